Imports System
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Windows.Forms

Public NotInheritable Class AppInfo

    ''' <summary>
    ''' Read once, from the entry assembly file, the first time the class is used.
    ''' </summary>
    Private Shared pi_VersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetEntryAssembly.Location)

    Public Shared Function GetCompany() As String
        Return pi_VersionInfo.CompanyName
    End Function
    Public Shared Function GetProduct() As String
        Return pi_VersionInfo.ProductName
    End Function
    Public Shared Function GetMajorVersion() As Integer
        Return pi_VersionInfo.FileMajorPart
    End Function
    Public Shared Function GetMinorVersion() As Integer
        Return pi_VersionInfo.FileMinorPart
    End Function
    ' Title of the programs' windows: product name and version.
    Public Shared Function GetTitle() As String
        Return AppName & " " & AppVer
    End Function
    Public Shared Function MainFormTitle() As String
        Return GetTitle()
    End Function
    Public Shared ReadOnly Property AppName() As String
        Get
            Return GetProduct()
        End Get
    End Property
    Public Shared ReadOnly Property AppVer() As String
        Get
            Return GetMajorVersion() & "." & GetMinorVersion()
        End Get
    End Property
    Public Shared ReadOnly Property AppBuild() As String
        Get
            Return pi_VersionInfo.FileBuildPart.ToString()
        End Get
    End Property

    Public Shared Function GetProcessName() As String
        Return Process.GetCurrentProcess.ProcessName
    End Function

    ' Held for the life of the process, so the name stays taken after a garbage collection.
    Private Shared mutex As System.Threading.Mutex

    Public Shared Function IsFirstInstance() As Boolean
        'A Mutex is a synchronization object used to synchronize the access to a shared resource. 
        Dim createdNew As Boolean
        ' The name comes from the process name in the Global namespace, so copies in other
        ' sessions share it, but a renamed executable does not.
        mutex = New System.Threading.Mutex(False, "Global\" + GetProcessName(), createdNew)

        Return createdNew
    End Function

End Class
