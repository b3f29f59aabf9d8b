''' <summary>
''' Lets a type report, through a single Boolean call, whether it can be used.
''' </summary>
Public Interface IAvailable
    Function IsAvailable() As Boolean
End Interface
