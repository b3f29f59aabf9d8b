Public NotInheritable Class VersionInfo

#Region "Fields"

    ''' <summary>
    ''' Read once from the entry assembly's file on first use of VersionInfo.
    ''' </summary>
    Private Shared Version As FileVersionInfo = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetEntryAssembly.Location)

#End Region

End Class
