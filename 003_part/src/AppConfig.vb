Public NotInheritable Class AppConfig

#Region "Fields"

    ''' <summary>
    ''' Shared field, built when AppConfig is first used, from two VersionInfo calls.
    ''' </summary>
    Private Shared AppCopyRight As String = "Copyright © 2014 " & VersionInfo.GetProduct() & " " & VersionInfo.GetVersion()

    Private Shared WebSite As String = "http://www.servicetools.example"

    Private Shared ItemCount As Integer = 12

#End Region

#Region "Methods"

    ''' <summary>
    ''' The licence check. No licence key exists for this build, so nothing passes it.
    ''' </summary>
    Public Shared Function aw() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The stored serial; none is stored here, so it is empty.
    ''' </summary>
    Public Shared Function kf() As String
        Return String.Empty
    End Function

#End Region

End Class
