Public NotInheritable Class StartupRegistry

#Region " Variables "

    Private RegProgram As String = System.Windows.Forms.Application.StartupPath
    ''' <summary>
    ''' Opened writable under HKEY_LOCAL_MACHINE when the object is built; Nothing if the key is
    ''' absent.
    ''' </summary>
    Private key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ResourceStrings.LookupString(892937339), True)
    Private tmpCount As Short
    Private RegValues() As String
    Private RegKeys() As String

#End Region

End Class
