''' <summary>
''' Win32 declarations for kernel32, user32 and shell32, with handles and window ids carried as
''' 32-bit Integers. They also declare a ShellExecuteInfo structure. The one public member,
''' OpenRegEdit, starts the registry editor at a given key by writing regedit's own per-user LastKey
''' setting first.
''' </summary>
Public NotInheritable Class NativeMethods

#Region " FunctionCalls "

    'Kernel32
    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal Handle As Integer) As Integer
    ''' <summary>
    ''' Returns a process handle, or 0 on failure. Each handle it opens is meant to be passed to
    ''' CloseHandle.
    ''' </summary>
    Private Declare Function OpenProcess Lib "kernel32.dll" (ByVal Access As Integer, ByVal Inherit As Integer, ByVal ProcessId As Integer) As Integer

    'User32
    Private Declare Function GetWindowThread Lib "user32.dll" Alias "GetWindowThreadProcessId" (ByVal hwnd As Integer, ByRef lpdwProcessId As Integer) As Integer
    Private Declare Function WaitForInputIdle Lib "user32.dll" (ByVal hProcess As Integer, ByVal dwMilliseconds As Integer) As Integer
    ''' <summary>
    ''' FindWindowA is the ANSI entry point, so strings are marshalled as single-byte text. The same
    ''' applies to FindWindowExA and SendMessageA.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal ClassName As String, ByVal WindowName As String) As Integer
    Private Declare Function FindWindowEx Lib "user32.dll" Alias "FindWindowExA" (ByVal hWnd1 As Integer, ByVal hWnd2 As Integer, ByVal lpsz1 As String, ByVal lpsz2 As String) As Integer
    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hwnd As Integer) As Integer
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    ''' <summary>
    ''' lParam is passed by reference, so the callee receives a pointer to the Integer.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Private Declare Function SetFocus Lib "user32.dll" (ByVal hwnd As Integer) As Integer

    'Shell32 
    Private Declare Function ShellExecuteEx Lib "shell32.dll" (ByRef data As ShellExecuteInfo) As Integer

#End Region

#Region " Methods "

#Region " OpenRegEdit "

    ''' <summary>
    ''' The registry editor opens at the key kept in its LastKey setting, so the key is stored there
    ''' and the editor started. value is not selected.
    ''' </summary>
    Public Shared Sub OpenRegEdit(ByVal key As String, ByVal value As String)
        ' CreateSubKey opens the regedit settings key or creates it if it does not exist yet.
        Using settings As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Applets\Regedit")
            settings.SetValue("LastKey", key)
        End Using
        ' The key must be written before this call, because regedit reads LastKey when it starts.
        ' If regedit is already running, it may not move to the new key.
        System.Diagnostics.Process.Start("regedit")
    End Sub

#End Region

#Region " ShellExecute "

    ''' <summary>
    ''' Field order follows the shell's SHELLEXECUTEINFO layout. Size must hold the structure's byte
    ''' size before ShellExecuteEx is called.
    ''' </summary>
    Private Structure ShellExecuteInfo
        Dim Size As Integer
        Dim Mask As Integer
        Dim Hwnd As Integer
        Dim Verb As String
        Dim File As String
        Dim Parameters As String
        Dim Directory As String
        Dim Show As Integer
        Dim InstApp As Integer
        Dim IdList As Integer
        Dim ClassName As String
        Dim ClassKey As Integer
        Dim HotKey As Integer
        Dim Icon As Integer
        Dim Process As Integer
    End Structure

#End Region

#End Region

End Class
