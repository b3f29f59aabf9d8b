Public NotInheritable Class VersionInfo

#Region "Fields"

    ''' <summary>
    ''' Read once from the entry assembly's file on first use of VersionInfo.
    ''' </summary>
    Private Shared Version As FileVersionInfo = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetEntryAssembly.Location)

#End Region

#Region "Methods"

    ' Company, product and version (major.minor) of the entry assembly's file, as 002's AppInfo reads them.
    Public Shared Function GetCompany() As String
        Return Version.CompanyName
    End Function

    Public Shared Function GetProduct() As String
        Return Version.ProductName
    End Function

    Public Shared Function GetVersion() As String
        Return Version.FileMajorPart & "." & Version.FileMinorPart
    End Function

#End Region

End Class
