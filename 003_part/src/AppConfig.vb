Public NotInheritable Class AppConfig

#Region "Fields"

    ''' <summary>
    ''' Shared field, built when AppConfig is first used, from two VersionInfo calls.
    ''' </summary>
    Private Shared AppCopyRight As String = "Copyright © 2014 " & VersionInfo.kg() & " " & VersionInfo.ki()

    Private Shared WebSite As String = "http://www.servicetools.example"

    Private Shared ItemCount As Integer = 12

#End Region

End Class
