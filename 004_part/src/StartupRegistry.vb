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
    Private automaticUpdateOn As Boolean
    Private steroidBackgroundTaskOn As Boolean

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Reads the two options as SaveConfig stored them; both are off on a first start.
    ''' </summary>
    Public Sub New()
        Using config As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(ConfigKeyPath())
            If config IsNot Nothing Then
                automaticUpdateOn = CBool(config.GetValue("AutomaticUpdate", False))
                steroidBackgroundTaskOn = CBool(config.GetValue("BackgroundTask", False))
            End If
        End Using
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Adds one item per program entry under key that has a display name: name, version (empty,
    ''' filled later by getProgramVersion), publisher, uninstall command, entry key name, entry key
    ''' path, install folder. Each program's icon goes into both image lists, so their indexes stay
    ''' in step; a program without one keeps the default image 0.
    ''' </summary>
    Public Sub getProgramsAsListviewItems(ByVal list As ListView, ByVal smallImages As ImageList, ByVal largeImages As ImageList)
        If key Is Nothing Then Exit Sub
        RegKeys = key.GetSubKeyNames()
        For Each keyName As String In RegKeys
            Using entry As Microsoft.Win32.RegistryKey = key.OpenSubKey(keyName)
                If entry Is Nothing Then Continue For
                Dim name As String = CStr(entry.GetValue("DisplayName", String.Empty))
                If name.Length = 0 Then Continue For
                Dim item As New ListViewItem(name)
                item.SubItems.Add(String.Empty)
                item.SubItems.Add(CStr(entry.GetValue("Publisher", String.Empty)))
                item.SubItems.Add(CStr(entry.GetValue("UninstallString", String.Empty)))
                item.SubItems.Add(keyName)
                item.SubItems.Add(entry.Name)
                item.SubItems.Add(CStr(entry.GetValue("InstallLocation", String.Empty)))
                item.ImageIndex = AddProgramIcon(CStr(entry.GetValue("DisplayIcon", String.Empty)), smallImages, largeImages)
                list.Items.Add(item)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The icon of the file a DisplayIcon value names ("path" or "path,index"), added to both
    ''' lists; returns its index, or 0 when there is none.
    ''' </summary>
    Private Function AddProgramIcon(ByVal iconValue As String, ByVal smallImages As ImageList, ByVal largeImages As ImageList) As Integer
        Dim iconPath As String = iconValue.Trim(""""c)
        If iconPath.LastIndexOf(","c) > 0 Then iconPath = iconPath.Substring(0, iconPath.LastIndexOf(","c)).Trim(""""c)
        If Not IO.File.Exists(iconPath) Then Return 0
        Try
            Dim programIcon As Icon = Icon.ExtractAssociatedIcon(iconPath)
            smallImages.Images.Add(programIcon)
            largeImages.Images.Add(programIcon)
            Return smallImages.Images.Count - 1
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The version stored in the program's entry.
    ''' </summary>
    Public Function getProgramVersion(ByVal keyName As String, ByVal keyPath As String) As String
        Using entry As Microsoft.Win32.RegistryKey = key.OpenSubKey(keyName)
            Return CStr(entry.GetValue("DisplayVersion", String.Empty))
        End Using
    End Function

    Public Function ProgramExists(ByVal keyName As String) As Boolean
        If key Is Nothing Then Return False
        Using entry As Microsoft.Win32.RegistryKey = key.OpenSubKey(keyName)
            Return entry IsNot Nothing
        End Using
    End Function

    ''' <summary>
    ''' Deletes the program's entry; True when it is gone.
    ''' </summary>
    Public Function UninstallProgram(ByVal keyName As String) As Boolean
        Try
            key.DeleteSubKeyTree(keyName)
            Return Not ProgramExists(keyName)
        Catch
            Return False
        End Try
    End Function

    Public Function IsAutomaticUpdate() As Boolean
        Return automaticUpdateOn
    End Function

    Public Sub automaticUpdate(ByVal value As Boolean)
        automaticUpdateOn = value
    End Sub

    Public Function IsSteroidBackgroundTask() As Boolean
        Return steroidBackgroundTaskOn
    End Function

    Public Sub steroidBackgroundTask(ByVal value As Boolean)
        steroidBackgroundTaskOn = value
    End Sub

    ''' <summary>
    ''' With automatic update on, the list is brought in line with the registry at once.
    ''' </summary>
    Public Sub ProgramsListView(ByVal list As ListView)
        If automaticUpdateOn Then ListRemover.Refresh_All_Programs_On_Listview(list)
    End Sub

    ''' <summary>
    ''' Stores the two options for the next start.
    ''' </summary>
    Public Sub SaveConfig()
        Using config As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(ConfigKeyPath())
            config.SetValue("AutomaticUpdate", automaticUpdateOn)
            config.SetValue("BackgroundTask", steroidBackgroundTaskOn)
        End Using
    End Sub

    Private Shared Function ConfigKeyPath() As String
        Return "Software\" & AppRegistry.CompanyName & "\" & AppRegistry.ProductName
    End Function

#End Region

End Class
