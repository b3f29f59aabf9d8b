Public NotInheritable Class MainForm

#Region "Fields"

    Private DataLoader As ListDataLoader

#End Region

    ''' <summary>
    ''' There is no InitializeComponent call here; construction runs only ei, then ej.
    ''' </summary>
    Public Sub New()
        ei()
        ej()
    End Sub

End Class
