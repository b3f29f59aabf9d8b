' Leftovers window (MainForm3), reached as a user reaches it: a registered program is uninstalled
' from MainForm and the window opens. Registry in the temp folder of TestRegistry (MainFormTests.vb).
Public Class LeftoversTests

    ''' <summary>
    ''' Runs before any member of the class touches the registry, so Mono already reads its registry
    ''' from the per-process temp folder when Program writes its keys.
    ''' </summary>
    Shared Sub New()
        TestRegistry.Init()
    End Sub

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic

    ''' <summary>
    ''' Calls the shared LookupString of the ResourceStrings type in the application's assembly by
    ''' reflection, with Nothing as target, so expected texts come from the same table the windows
    ''' use.
    ''' </summary>
    Private Shared Function Lookup(ByVal id As Integer) As String
        Return CStr(GetType(MainForm).Assembly.GetType("ResourceStrings").GetMethod("LookupString", Flags).Invoke(Nothing, New Object() {id}))
    End Function

    ''' <summary>
    ''' Tries a field first, then a property; a Visual Basic WithEvents control is a property over a
    ''' hidden underscore field, so names like btnRefresh resolve through the property.
    ''' </summary>
    Private Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim f As Reflection.FieldInfo = target.GetType().GetField(name, Flags)
        If f IsNot Nothing Then Return f.GetValue(target)
        Return target.GetType().GetProperty(name, Flags).GetValue(target, Nothing)
    End Function

    Private Shared Sub Click(ByVal form As Object, ByVal name As String)
        DirectCast(Member(form, name), Button).PerformClick()
    End Sub

    ''' <summary>A program with an uninstall entry, two leftover keys and an install folder with files.</summary>
    Private Class Program
        ''' <summary>
        ''' The random eight-character suffix gives every test its own program, keys and folder, so
        ''' tests sharing the process's registry do not see each other's leftovers; "Test Leftover
        ''' 1f2e3d4c" gives KeyName "TestLeftover1f2e3d4c".
        ''' </summary>
        Public ReadOnly Name As String = "Test Leftover " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Public ReadOnly KeyName As String = Name.Replace(" ", "")
        Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), KeyName)
        ''' <summary>
        ''' Each holds RegistryKey.Name, the full name starting with the hive, which is the text Row
        ''' matches and KeyExists strips.
        ''' </summary>
        Public ReadOnly EntryKey, OwnKey, VendorKey As String

        Public Sub New()
            Directory.CreateDirectory(Folder)
            File.WriteAllText(Path.Combine(Folder, "a.txt"), "a")
            ' Keyed by KeyName but with the spaced Name as DisplayName, which is what MainForm
            ' lists; /bin/true ends at once with success, and InstallLocation ties the entry to
            ' Folder.
            Using entry As RegistryKey = Registry.LocalMachine.CreateSubKey(Lookup(892937339) & "\" & KeyName)
                entry.SetValue("DisplayName", Name)
                entry.SetValue("UninstallString", "/bin/true")
                entry.SetValue("InstallLocation", Folder)
                EntryKey = entry.Name
            End Using
            ' One key named after the program directly under Software and one a level deeper under
            ' a vendor key; the scan test expects both as rows.
            Using own As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\" & Name)
                own.SetValue("Path", Folder)
                OwnKey = own.Name
            End Using
            Using vendor As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Test Vendor\" & Name)
                VendorKey = vendor.Name
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Drops the hive up to the first backslash and opens the rest under LocalMachine:
    ''' "HKEY_LOCAL_MACHINE\Software\X" becomes "Software\X". Without a backslash IndexOf gives -1,
    ''' so the whole string is used.
    ''' </summary>
    Private Shared Function KeyExists(ByVal path As String) As Boolean
        Using k As RegistryKey = Registry.LocalMachine.OpenSubKey(path.Substring(path.IndexOf("\"c) + 1))
            Return k IsNot Nothing
        End Using
    End Function

    Private Shared Function Row(ByVal form As MainForm3, ByVal text As String) As ListViewItem
        ' Exact text match; Nothing when no row has it, which the clearing tests use to check a
        ' row went away.
        Return form._entryList.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = text)
    End Function

    ''' <summary>
    ''' Starts MainForm, selects the program, clicks Uninstall; once the leftovers window is open,
    ''' its scan is started and action runs on it. Message boxes are answered by closing them; with
    ''' cancelProgress the progress window's Cancel is clicked as soon as it shows.
    ''' </summary>
    Private Shared Sub Uninstall(ByVal prog As Program, ByVal action As Action(Of MainForm3), Optional ByVal cancelProgress As Boolean = False)
        Dim main As New MainForm()
        main.Show()
        Dim item As ListViewItem = Nothing
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' The list fills after Show returns, so messages are pumped for up to 20 seconds until the
        ' DisplayName shows up.
        Do While item Is Nothing AndAlso sw.ElapsedMilliseconds < 20000
            Application.DoEvents()
            item = main.ItemList.FindItemWithText(prog.Name)
        Loop
        Assert.NotNull(item)
        item.Selected = True
        Application.DoEvents()
        Dim failure As Exception = Nothing
        Dim opened As Boolean = False
        ' Windows Forms timers tick only while a message loop runs, which here means inside the
        ' modal windows the Uninstall click opens.
        Dim driver As New Timer With {.Interval = 100}
        Dim closer As New Timer With {.Interval = 100}
        ' Waits for the first MainForm3, stops itself so the action runs once, starts the scan and
        ' runs the checks. An exception is stored rather than thrown, since thrown in a tick it
        ' would reach the message loop instead of the test; closing f lets the click return.
        AddHandler driver.Tick, Sub()
                    Dim f As MainForm3 = Application.OpenForms.OfType(Of MainForm3)().FirstOrDefault()
                    If f Is Nothing Then Return
                    driver.Stop()
                    opened = True
                    Try
                        Click(f, "btnRefresh")
                        action(f)
                    Catch ex As Exception
                        failure = ex
                    End Try
                    f.Close()
                End Sub
        ' Loops over a snapshot because closing forms changes Application.OpenForms. Message boxes
        ' are found by type name; with cancelProgress, a form holding a ProgressBar gets its first
        ' Button clicked, taken to be Cancel.
        AddHandler closer.Tick, Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        If f.GetType().Name = "MessageBoxForm" Then f.Close()
                        Dim bar As Boolean = f.Controls.OfType(Of ProgressBar)().Any()
                        If cancelProgress AndAlso bar Then f.Controls.OfType(Of Button)().First().PerformClick()
                    Next
                End Sub
        driver.Start()
        closer.Start()
        ' The assertions below expect this click to return only after the leftovers window has
        ' opened and been closed by driver.
        DirectCast(Member(main, "MnuUnn"), ToolStripItem).PerformClick()
        driver.Dispose()
        closer.Dispose()
        main.Close()
        main.Dispose()
        If Directory.Exists(prog.Folder) Then Directory.Delete(prog.Folder, True)
        Assert.True(opened)
        ' Rethrowing through ExceptionDispatchInfo keeps the assertion's original stack trace, and
        ' doing it last lets forms and folder be cleaned up first.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    <Fact>
    Public Sub Scan_lists_leftover_keys_and_folder_checked_with_types_and_count_and_select_all_toggles_them()
        Dim prog As New Program()
        Uninstall(prog, Sub(f)
            Dim keyType As String = Lookup(892939550)
            For Each key As String In New String() {prog.EntryKey, prog.OwnKey, prog.VendorKey}
                Dim r As ListViewItem = Row(f, key)
                Assert.NotNull(r)
                Assert.Equal(keyType, r.SubItems(2).Text)
                Assert.Equal(2, r.ImageIndex)
            Next
            Dim folderRow As ListViewItem = Row(f, prog.Folder)
            Assert.Equal(Lookup(892939341), folderRow.SubItems(2).Text)
            Assert.Equal(0, folderRow.ImageIndex)
            Assert.Equal(4, f._entryList.Items.Count)
            Assert.Equal(4, f._entryList.CheckedItems.Count)
            ' & turns the count 4 into text appended to the resource string.
            Assert.Equal(Lookup(892939646) & 4, f._statusLabel.Text)
            Dim all As CheckBox = DirectCast(Member(f, "chkSelectAll"), CheckBox)
            ' Setting True first makes the following False a real change, so the checkbox raises
            ' its change event even if it started unchecked.
            all.Checked = True
            all.Checked = False
            Assert.Equal(0, f._entryList.CheckedItems.Count)
            all.Checked = True
            Assert.Equal(4, f._entryList.CheckedItems.Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub Clear_deletes_the_checked_keys_and_the_list_and_status_follow()
        Dim prog As New Program()
        Uninstall(prog, Sub(f)
            ' Only the entry key and the own key stay checked, so Clear must delete just those
            ' two.
            Row(f, prog.VendorKey).Checked = False
            Row(f, prog.Folder).Checked = False
            Click(f, "btnClear")
            Assert.False(KeyExists(prog.OwnKey))
            Assert.False(KeyExists(prog.EntryKey))
            Assert.True(KeyExists(prog.VendorKey))
            Assert.Null(Row(f, prog.OwnKey))
            Assert.Null(Row(f, prog.EntryKey))
            Assert.NotNull(Row(f, prog.VendorKey))
            Assert.Equal(Lookup(892939386), f._statusLabel.Text)
            Assert.False(DirectCast(Member(f, "btnClear"), Button).Enabled)
        End Sub)
    End Sub

    <Fact>
    Public Sub Clear_keeps_a_folder_row_only_while_the_folder_is_there()
        Dim prog As New Program()
        Uninstall(prog, Sub(f)
            DirectCast(Member(f, "chkSelectAll"), CheckBox).Checked = False
            Row(f, prog.Folder).Checked = True
            Click(f, "btnClear")
            ' Folder rows are counted by type text; the expected count follows the folder's
            ' presence after Clear, one if still there, none if deleted.
            Dim folderRows As Integer = f._entryList.Items.Cast(Of ListViewItem)().Count(Function(i) i.SubItems(2).Text = Lookup(892939341))
            Assert.Equal(If(Directory.Exists(prog.Folder), 1, 0), folderRows)
        End Sub)
    End Sub

    <Fact>
    Public Sub Cancel_in_the_progress_window_stops_the_clearing()
        Dim prog As New Program()
        Uninstall(prog, Sub(f)
            ' Three key rows stay checked, and the closer presses Cancel as soon as the progress
            ' window shows, so the vendor key and its row survive.
            Row(f, prog.Folder).Checked = False
            Click(f, "btnClear")
            Assert.True(KeyExists(prog.VendorKey))
            Assert.NotNull(Row(f, prog.VendorKey))
            Assert.Equal(f._entryList.CheckedItems.Count & Lookup(892939279), f._statusLabel.Text)
        End Sub, cancelProgress:=True)
    End Sub

    ' The clearing's progress window: progress reported before a total is set is taken, and
    ' turning off the time left hides the estimate, not the bar.
    <Fact>
    Public Sub Progress_window_takes_progress_before_a_total_and_hides_only_the_time_left()
        Using dialog As New ProgressDialog()
            dialog.SetShowTimeRemaining(False)
            dialog.StartProgress(0, "title", "line")
            Assert.False(dialog.UpdateProgress(1))
            dialog.UpdateProgressWithTotal(1, 2)
            Dim window As Form = Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Controls.OfType(Of ProgressBar)().Any())
            Assert.True(window.Controls.OfType(Of ProgressBar)().Single().Visible)
            ' The third Label is the time-left line, left empty while the bar stays visible.
            Assert.Equal("", window.Controls.OfType(Of Label)().ElementAt(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Open_shows_the_selected_key_in_the_registry_editor()
        Dim prog As New Program()
        Uninstall(prog, Sub(f)
            ' Open is expected to write the selected key's full name, hive included, to the
            ' LastKey value the registry editor starts at.
            Row(f, prog.OwnKey).Selected = True
            Click(f, "btnOpen")
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Applets\Regedit")
                Assert.Equal(prog.OwnKey, k.GetValue("LastKey"))
            End Using
        End Sub)
    End Sub

    <Fact>
    Public Sub Double_click_opens_a_key_row_in_the_registry_editor_and_not_a_folder_row()
        Dim prog As New Program()
        Uninstall(prog, Sub(f)
            ' OnDoubleClick is protected on Control, so reflection raises the list's DoubleClick
            ' without a mouse.
            Dim doubleClick As Reflection.MethodInfo = GetType(Control).GetMethod("OnDoubleClick", Flags)
            Dim lastKey As Func(Of Object) = Function()
                                                 Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Applets\Regedit")
                                                     Return If(k Is Nothing, Nothing, k.GetValue("LastKey"))
                                                 End Using
                                             End Function
            Row(f, prog.Folder).Selected = True
            doubleClick.Invoke(f._entryList, New Object() {EventArgs.Empty})
            Assert.NotEqual(prog.Folder, lastKey())
            f._entryList.SelectedItems.Clear()
            Row(f, prog.VendorKey).Selected = True
            doubleClick.Invoke(f._entryList, New Object() {EventArgs.Empty})
            Assert.Equal(prog.VendorKey, lastKey())
        End Sub)
    End Sub

    <Fact>
    Public Sub Column_click_sorts_both_ways_and_Cancel_closes_the_window()
        Dim prog As New Program()
        Uninstall(prog, Sub(f)
            Dim texts As Func(Of String()) = Function() f._entryList.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
            Dim sorted As String() = texts().OrderBy(Function(t) t, StringComparer.CurrentCultureIgnoreCase).ToArray()
            Dim clickColumn As Reflection.MethodInfo = GetType(MainForm3).GetMethod("ColumnClicked", Flags)
            clickColumn.Invoke(f, New Object() {f._entryList, New ColumnClickEventArgs(0)})
            Dim first As String() = texts()
            clickColumn.Invoke(f, New Object() {f._entryList, New ColumnClickEventArgs(0)})
            Dim second As String() = texts()
            ' Either direction is accepted for the first click; the second must give the exact
            ' reverse.
            Assert.True(first.SequenceEqual(sorted) OrElse first.SequenceEqual(sorted.Reverse()))
            Assert.Equal(first.Reverse(), second)
            Click(f, "btnCancel")
            Assert.False(f.Visible)
        End Sub)
    End Sub

End Class
