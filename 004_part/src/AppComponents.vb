''' <summary>
''' Finds what a program left behind after its uninstall: registry keys, files and folders named
''' after it, listed in the leftovers window (LeftoversForm) checked, with the type text in column 2
''' and the icon of _iconList (0 folder, 1 file, 2 registry key, 3 program file).
''' </summary>
Public NotInheritable Class AppComponents

    Public Shared LeftoversForm As MainForm3
    Public Shared FormWidth As Integer

    Private ReadOnly _name As String
    Private ReadOnly _installLocation As String
    Private ReadOnly _keyName As String
    Private ReadOnly _entryKeyPath As String

    ''' <summary>
    ''' name is the program's display name, installLocation its folder, keyName the name of its
    ''' uninstall entry key and entryKeyPath that key's full path (hive name first).
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal installLocation As String, ByVal keyName As String, ByVal entryKeyPath As String)
        _name = name
        _installLocation = installLocation
        _keyName = keyName
        _entryKeyPath = entryKeyPath
    End Sub

    ''' <summary>
    ''' The uninstall entry if it is still there, and the keys named after the program under
    ''' Software and under each vendor key of Software, in both user and machine hives.
    ''' </summary>
    Public Sub LeftOversSearcherRegFolders()
        If Not String.IsNullOrEmpty(_entryKeyPath) AndAlso KeyExists(_entryKeyPath) Then
            AddEntry(_entryKeyPath, ResourceStrings.LookupString(892939550), 2)
        End If
        For Each root As Microsoft.Win32.RegistryKey In New Microsoft.Win32.RegistryKey() {Microsoft.Win32.Registry.CurrentUser, Microsoft.Win32.Registry.LocalMachine}
            Try
                Using software As Microsoft.Win32.RegistryKey = root.OpenSubKey("Software")
                    If software Is Nothing Then Continue For
                    For Each subName As String In software.GetSubKeyNames()
                        If IsProgramName(subName) Then
                            AddEntry(software.Name & "\" & subName, ResourceStrings.LookupString(892939550), 2)
                            Continue For
                        End If
                        Try
                            Using vendor As Microsoft.Win32.RegistryKey = software.OpenSubKey(subName)
                                For Each vendorSub As String In vendor.GetSubKeyNames()
                                    If IsProgramName(vendorSub) Then
                                        AddEntry(vendor.Name & "\" & vendorSub, ResourceStrings.LookupString(892939550), 2)
                                    End If
                                Next
                            End Using
                        Catch
                        End Try
                    Next
                End Using
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The install folder if it is still there, folders named after the program in the program,
    ''' application data and start menu folders, and files named after it (shortcuts) on the
    ''' desktops and start menus.
    ''' </summary>
    Public Sub LeftOversSearcherFileFolders()
        If Not String.IsNullOrEmpty(_installLocation) AndAlso IO.Directory.Exists(_installLocation) Then
            AddEntry(IO.Path.GetFullPath(_installLocation), ResourceStrings.LookupString(892939341), 0)
        End If
        For Each folder As Environment.SpecialFolder In New Environment.SpecialFolder() {Environment.SpecialFolder.ProgramFiles, Environment.SpecialFolder.ProgramFilesX86, Environment.SpecialFolder.CommonProgramFiles, Environment.SpecialFolder.ApplicationData, Environment.SpecialFolder.LocalApplicationData, Environment.SpecialFolder.CommonApplicationData, Environment.SpecialFolder.Programs, Environment.SpecialFolder.CommonPrograms}
            For Each path As String In ListEntries(folder, True)
                AddEntry(path, ResourceStrings.LookupString(892939341), 0)
            Next
        Next
        For Each folder As Environment.SpecialFolder In New Environment.SpecialFolder() {Environment.SpecialFolder.Desktop, Environment.SpecialFolder.CommonDesktopDirectory, Environment.SpecialFolder.StartMenu, Environment.SpecialFolder.Programs, Environment.SpecialFolder.CommonPrograms}
            For Each path As String In ListEntries(folder, False)
                Select Case IO.Path.GetExtension(path).ToLowerInvariant()
                    Case ".lnk"
                        AddEntry(path, ResourceStrings.LookupString(892939690), 1)
                    Case ".exe"
                        AddEntry(path, ResourceStrings.LookupString(892939354), 3)
                    Case Else
                        AddEntry(path, ResourceStrings.LookupString(892939707), 1)
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' Deletes the key at keyPath (hive name first) with all it holds; True once it is gone.
    ''' </summary>
    Public Function DeleteRegistryKey(ByVal keyPath As String) As Boolean
        Dim root As Microsoft.Win32.RegistryKey = Nothing
        Dim subPath As String = SplitKeyPath(keyPath, root)
        If root Is Nothing Then Return False
        Try
            root.DeleteSubKeyTree(subPath, False)
            Return Not KeyExists(keyPath)
        Catch
            Return False
        End Try
    End Function

    Private Function IsProgramName(ByVal name As String) As Boolean
        Return String.Equals(name, _name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(name, _keyName, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The folders (directories True) or files in a special folder whose name, without extension
    ''' for files, is the program's.
    ''' </summary>
    Private Function ListEntries(ByVal folder As Environment.SpecialFolder, ByVal directories As Boolean) As List(Of String)
        Dim found As New List(Of String)
        Dim parent As String = Environment.GetFolderPath(folder)
        If parent = String.Empty OrElse Not IO.Directory.Exists(parent) Then Return found
        Try
            For Each path As String In If(directories, IO.Directory.GetDirectories(parent), IO.Directory.GetFiles(parent))
                If IsProgramName(If(directories, IO.Path.GetFileName(path), IO.Path.GetFileNameWithoutExtension(path))) Then found.Add(path)
            Next
        Catch
        End Try
        Return found
    End Function

    Private Shared Function SplitKeyPath(ByVal keyPath As String, ByRef root As Microsoft.Win32.RegistryKey) As String
        For Each hive As Microsoft.Win32.RegistryKey In New Microsoft.Win32.RegistryKey() {Microsoft.Win32.Registry.CurrentUser, Microsoft.Win32.Registry.LocalMachine, Microsoft.Win32.Registry.ClassesRoot, Microsoft.Win32.Registry.Users}
            If keyPath.StartsWith(hive.Name & "\", StringComparison.OrdinalIgnoreCase) Then
                root = hive
                Return keyPath.Substring(hive.Name.Length + 1)
            End If
        Next
        Return Nothing
    End Function

    Private Shared Function KeyExists(ByVal keyPath As String) As Boolean
        Dim root As Microsoft.Win32.RegistryKey = Nothing
        Dim subPath As String = SplitKeyPath(keyPath, root)
        If root Is Nothing Then Return False
        Using key As Microsoft.Win32.RegistryKey = root.OpenSubKey(subPath)
            Return key IsNot Nothing
        End Using
    End Function

    ''' <summary>
    ''' One row: the full path, its last part, the type text; checked. A path already listed is
    ''' skipped.
    ''' </summary>
    Private Sub AddEntry(ByVal path As String, ByVal type As String, ByVal imageIndex As Integer)
        Dim list As ListView = LeftoversForm._entryList
        For Each existing As ListViewItem In list.Items
            If String.Equals(existing.Text, path, StringComparison.OrdinalIgnoreCase) Then Return
        Next
        Dim itm As New ListViewItem(path, imageIndex)
        itm.SubItems.Add(path.Substring(path.LastIndexOfAny(New Char() {"\"c, IO.Path.DirectorySeparatorChar}) + 1))
        itm.SubItems.Add(type)
        itm.Checked = True
        list.Items.Add(itm)
    End Sub

End Class
