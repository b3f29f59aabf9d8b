Imports System.Globalization
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Mono keeps HKEY_LOCAL_MACHINE in files under MONO_REGISTRY_PATH, read the first time the
''' registry is touched: Init points it at a temp folder before that. Programs are the subkeys of
''' the placeholder key that StartupRegistry opens.
''' </summary>
Public Module TestRegistry

    ''' <summary>
    ''' The process id keeps concurrent test processes on separate registry files.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "uninstaller-tests-" & Process.GetCurrentProcess().Id)
    Public Const ProgramsKey As String = "892937339"

    ''' <summary>
    ''' Repeated calls create nothing new and set the same value; it only matters before the first
    ''' registry access.
    ''' </summary>
    Public Sub Init()
        Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Folder)
    End Sub

    ''' <summary>Empties the programs key, then registers each (name, uninstall command, install folder).</summary>
    Public Sub Register(ByVal ParamArray programs As String()())
        ' Init runs here too, so a class whose first registry access is Register still gets the
        ' temp folder.
        Init()
        ' False makes a missing key no error, so the first Register in a fresh folder works.
        Registry.LocalMachine.DeleteSubKeyTree(ProgramsKey, False)
        For Each p As String() In programs
            AddProgram(p(0), p(1), p(2))
        Next
    End Sub

    Public Sub AddProgram(ByVal name As String, ByVal uninstall As String, ByVal folder As String)
        ' The subkey is the name without spaces, so "Beta App" is stored as BetaApp, the name
        ' Exists checks.
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(ProgramsKey & "\" & name.Replace(" ", ""))
            k.SetValue("DisplayName", name)
            ' Version is the name length plus ".0": "Beta App" has 8 characters and gives "8.0",
            ' "Alpha Tool" gives "10.0", the values the list and details tests expect.
            k.SetValue("DisplayVersion", name.Length & ".0")
            k.SetValue("Publisher", "Maker of " & name)
            k.SetValue("UninstallString", uninstall)
            k.SetValue("InstallLocation", folder)
        End Using
    End Sub

    Public Function Exists(ByVal keyName As String) As Boolean
        Using k As RegistryKey = Registry.LocalMachine.OpenSubKey(ProgramsKey & "\" & keyName)
            Return k IsNot Nothing
        End Using
    End Function

End Module

Public Class MainFormTests

    ''' <summary>
    ''' Beta is registered before Alpha, so sorting by name visibly changes the order; neither has
    ''' an install folder.
    ''' </summary>
    Private Shared ReadOnly Programs As String()() = {New String() {"Beta App", "/bin/true", ""}, New String() {"Alpha Tool", "/bin/true", ""}}

    ''' <summary>
    ''' Polls with message pumping and a 20 ms sleep for up to 15 seconds, then checks once more so
    ''' a timeout fails the assertion instead of returning quietly.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(15)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(condition())
    End Sub

    ''' <summary>Opens the main window as the start does and waits for the first list.</summary>
    Private Shared Function Open() As MainForm
        Dim form As New MainForm
        form.Show()
        ' "892941043" is the status expected once the list is filled and nothing is selected, the
        ' value AssertActionsOff also checks.
        WaitFor(Function() form.StatusLabel.Text = "892941043")
        Return form
    End Function

    ''' <summary>
    ''' Properties come first because WithEvents controls are properties; shared members are not
    ''' searched.
    ''' </summary>
    Private Shared Function Ctl(ByVal form As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim prop As PropertyInfo = form.GetType().GetProperty(name, flags)
        If prop IsNot Nothing Then Return prop.GetValue(form, Nothing)
        Return form.GetType().GetField(name, flags).GetValue(form)
    End Function

    Private Shared Sub Click(ByVal form As Object, ByVal name As String)
        Dim c As Object = Ctl(form, name)
        ' LinkLabel has no PerformClick, so its protected OnLinkClicked is called with the first
        ' link to raise LinkClicked; anything else gets PerformClick by late binding, which fits
        ' Button and ToolStripItem alike.
        If TypeOf c Is LinkLabel Then
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {New LinkLabelLinkClickedEventArgs(DirectCast(c, LinkLabel).Links(0))})
        Else
            CallByName(c, "PerformClick", CallType.Method)
        End If
    End Sub

    Private Shared Sub ClickColumn(ByVal list As ListView, ByVal column As Integer)
        ' OnColumnClick is protected; calling it raises ColumnClick so the form's own sorting
        ' handler runs.
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, New Object() {New ColumnClickEventArgs(column)})
    End Sub

    ''' <summary>
    ''' Answers every modal window the action opens (the last opened first) with reply, and returns
    ''' the windows answered.
    ''' </summary>
    Private Shared Function Answering(ByVal action As Action, ByVal reply As Func(Of Form, DialogResult)) As List(Of Form)
        ' seen keeps a window that is still closing from being answered twice, and is returned in
        ' answering order.
        Dim seen As New List(Of Form)
        ' Only modal forms are answered, and the timer ticks while their modal loop pumps
        ' messages; one form is answered per tick.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim forms As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
                               For i As Integer = forms.Length - 1 To 0 Step -1
                                   If forms(i).Modal AndAlso Not seen.Contains(forms(i)) Then
                                       seen.Add(forms(i))
                                       ' Setting DialogResult on a modal form closes it and makes
                                       ' its ShowDialog return that value.
                                       forms(i).DialogResult = reply(forms(i))
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            ' Disposing in Finally stops the timer even when the action throws, so it cannot
            ' answer windows of a later test.
            t.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Each name is followed by ";", so two rows give "Alpha Tool;Beta App;".
    ''' </summary>
    Private Shared Function Names(ByVal form As MainForm) As String
        Dim result As String = ""
        For Each item As ListViewItem In form.ItemList.Items
            result &= item.Text & ";"
        Next
        Return result
    End Function

    <Fact>
    Public Sub StartListsProgramsWithColumnsAndSelectionFillsInfo()
        Register(Programs)
        Using form As MainForm = Open()
            Assert.Equal(2, form.ItemList.Items.Count)
            Assert.False(Application.OpenForms.OfType(Of MainForm2).Any())
            Dim beta As ListViewItem = form.ItemList.FindItemWithText("Beta App")
            ' Publisher, uninstall command and key name fill columns 2, 3 and 4; the key name is
            ' compared in lower case so its casing does not matter.
            Assert.Equal("Maker of Beta App", beta.SubItems(2).Text)
            Assert.Equal("/bin/true", beta.SubItems(3).Text)
            Assert.Equal("betaapp", beta.SubItems(4).Text.ToLowerInvariant())
            ' The version column fills after the list does, so it is waited for.
            WaitFor(Function() beta.SubItems(1).Text = "8.0")
            Assert.EndsWith("2", DirectCast(Ctl(form, "btnProgramCount"), Button).Text)
            Assert.False(DirectCast(Ctl(form, "MnuUnn"), ToolStripButton).Enabled)

            ' Selecting and pumping lets the selection handler fill the name label, append the
            ' uninstall command to the status and turn Remove on.
            beta.Selected = True
            Application.DoEvents()
            Assert.Equal("Beta App", DirectCast(Ctl(form, "lblProgName"), Label).Text)
            Assert.EndsWith("/bin/true", form.StatusLabel.Text)
            Assert.True(DirectCast(Ctl(form, "MnuRemove"), ToolStripButton).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ViewButtonCyclesAndMenuPicksView()
        Register(Programs)
        Using form As MainForm = Open()
            Dim split As Object = Ctl(form, "MnuLsViewDisp")
            ' The split button's button part moves to the next view on each click; a menu item
            ' sets its view directly.
            CallByName(split, "PerformButtonClick", CallType.Method)
            Assert.Equal(View.List, form.ItemList.View)
            CallByName(split, "PerformButtonClick", CallType.Method)
            Assert.Equal(View.Details, form.ItemList.View)
            CallByName(split, "PerformButtonClick", CallType.Method)
            Assert.Equal(View.LargeIcon, form.ItemList.View)
            Click(form, "ListToolStripMenuItem")
            Assert.Equal(View.List, form.ItemList.View)
        End Using
    End Sub

    <Fact>
    Public Sub ColumnClickSortsBothWays()
        Register(Programs)
        Using form As MainForm = Open()
            ClickColumn(form.ItemList, 0)
            Assert.Equal("Alpha Tool;Beta App;", Names(form))
            ClickColumn(form.ItemList, 0)
            Assert.Equal("Beta App;Alpha Tool;", Names(form))
        End Using
    End Sub

    <Fact>
    Public Sub FindSelectsMatchWrapsOnEmptyAndTellsWhenNothingMatches()
        Register(Programs)
        Using form As MainForm = Open()
            Dim box As TextBox = DirectCast(Ctl(form, "TtlSerchTB"), TextBox)
            ' Find ignores case, so "TOOL" selects "Alpha Tool".
            box.Text = "TOOL"
            Click(form, "TtlSrchLink")
            Assert.Equal("Alpha Tool", form.ItemList.SelectedItems(0).Text)

            box.Text = ""
            ' An empty find moves to the next row and wraps: with two rows, row 0 leads to 1 and
            ' row 1 back to 0.
            Dim nextIndex As Integer = (form.ItemList.SelectedItems(0).Index + 1) Mod 2
            Click(form, "TtlSrchLink")
            Assert.True(form.ItemList.Items(nextIndex).Selected)

            box.Text = "zzz"
            ' A text matching nothing shows exactly one message box and leaves nothing selected.
            Dim boxes As List(Of Form) = Answering(Sub() Click(form, "TtlSrchLink"), Function(f) DialogResult.OK)
            Assert.Equal(1, boxes.Count)
            Assert.Equal(0, form.ItemList.SelectedItems.Count)
            AssertActionsOff(form)
        End Using
    End Sub

    <Fact>
    Public Sub FindAfterTheLastMatchedRowIsRemovedWrapsToTheFirstMatch()
        Register(Programs)
        Using form As MainForm = Open()
            Dim box As TextBox = DirectCast(Ctl(form, "TtlSerchTB"), TextBox)
            ' Searching for row 1's text selects it, so the Remove below deletes that row.
            box.Text = form.ItemList.Items(1).Text
            Click(form, "TtlSrchLink")
            Answering(Sub() Click(form, "MnuRemove"), Function(f) DialogResult.Yes)
            box.Text = ""
            ' With the matched row gone, the empty find wraps to the first row.
            Click(form, "TtlSrchLink")
            Assert.True(form.ItemList.Items(0).Selected)

            ' With the last entry removed too, a find on the empty list tells that nothing matches.
            Answering(Sub() Click(form, "MnuRemove"), Function(f) DialogResult.Yes)
            Assert.Equal(0, form.ItemList.Items.Count)
            Assert.Equal(1, Answering(Sub() Click(form, "TtlSrchLink"), Function(f) DialogResult.OK).Count)
        End Using
    End Sub

    ''' <summary>Toolbar Uninstall and Remove are off, as the code leaves them with nothing selected.</summary>
    Private Shared Sub AssertActionsOff(ByVal form As MainForm)
        Assert.False(DirectCast(Ctl(form, "MnuUnn"), ToolStripButton).Enabled)
        Assert.False(DirectCast(Ctl(form, "MnuRemove"), ToolStripButton).Enabled)
        Assert.Equal("892941043", form.StatusLabel.Text)
    End Sub

    <Fact>
    Public Sub RemoveEntryDeletesKeyAfterYes()
        Register(Programs)
        Using form As MainForm = Open()
            form.ItemList.FindItemWithText("Beta App").Selected = True
            ' No keeps the key; only Yes deletes it and drops the row.
            Answering(Sub() Click(form, "MnuRemove"), Function(f) DialogResult.No)
            Assert.True(Exists("BetaApp"))
            Answering(Sub() Click(form, "MnuRemove"), Function(f) DialogResult.Yes)
            Assert.False(Exists("BetaApp"))
            Assert.Equal("Alpha Tool;", Names(form))
            AssertActionsOff(form)
        End Using
    End Sub

    <Fact>
    Public Sub UninstallRunsCommandOpensLeftoversAndDropsGoneProgram()
        Dim marker As String = Path.Combine(Folder, "uninstalled")
        Dim script As String = Path.Combine(Folder, "uninstall.sh")
        ' The script leaves a marker file and deletes the program's key directory from the
        ' registry files under Folder, so the program is gone when the list is read again.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch """ & marker & """" & vbLf & "rm -rf """ & Path.Combine(Folder, "LocalMachine", ProgramsKey, "betaapp") & """" & vbLf)
        ' The script is run as the uninstall command, so it needs the execute bit.
        Process.Start("chmod", "+x " & script).WaitForExit()
        Register(New String() {"Beta App", script, ""}, Programs(1))
        Using form As MainForm = Open()
            form.ItemList.FindItemWithText("Beta App").Selected = True
            ' Every modal window is answered OK, the leftovers window among them, which is checked
            ' by type below.
            Dim opened As List(Of Form) = Answering(Sub() Click(form, "MnuUnn"), Function(f) DialogResult.OK)
            Assert.True(File.Exists(marker))
            Assert.Contains(opened, Function(f) TypeOf f Is MainForm3)
            Assert.Equal("Alpha Tool;", Names(form))
            AssertActionsOff(form)
        End Using
    End Sub

    <Fact>
    Public Sub DetailsShowSelectedProgramAndRefreshRereadsRegistry()
        Register(Programs)
        Using form As MainForm = Open()
            form.ItemList.FindItemWithText("Alpha Tool").Selected = True
            Dim shown As String = Nothing
            ' The labels are read inside reply, while the details window is still open.
            Answering(Sub() Click(form, "MnuDetails"), Function(f)
                                                           shown = DirectCast(Ctl(f, "Lblp_Name"), Label).Text & "|" & DirectCast(Ctl(f, "Lblp_Version"), Label).Text
                                                           Return DialogResult.OK
                                                       End Function)
            Assert.Equal("Alpha Tool|10.0", shown)

            ' AddProgram adds without clearing, so Refresh must reread the registry and show three
            ' rows.
            AddProgram("Gamma", "/bin/true", "")
            Click(form, "MnuRefresh")
            Assert.Equal(3, form.ItemList.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ReportsListInstallFolderWithSize()
        Dim installed As String = Path.Combine(Folder, "Alpha")
        Directory.CreateDirectory(installed)
        ' New Byte(4095) holds 4096 bytes, which the report shows as size 4.
        File.WriteAllBytes(Path.Combine(installed, "a.bin"), New Byte(4095) {})
        Register(New String() {"Alpha Tool", "/bin/true", installed})
        Using form As MainForm = Open()
            Dim rows As String = Nothing
            Answering(Sub() Click(form, "ReportsLink"), Function(f)
                                                            Dim row As ListViewItem = DirectCast(Ctl(f, "DirList"), ListView).Items(0)
                                                            rows = row.Text & "|" & row.SubItems(1).Text & "|" & row.SubItems(2).Text
                                                            Return DialogResult.Cancel
                                                        End Function)
            Assert.Equal("Alpha Tool|4|" & installed, rows)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsAreStoredAtCloseAndReadAtNextStart()
        Register(Programs)
        Try
            Using form As MainForm = Open()
                DirectCast(Ctl(form, "AutoCheck"), CheckBox).Checked = True
                DirectCast(Ctl(form, "SteroidCheck"), CheckBox).Checked = True
                ' Closing the first window stores the options; the second Open reads them back.
                form.Close()
            End Using
            Using form As MainForm = Open()
                Assert.True(DirectCast(Ctl(form, "AutoCheck"), CheckBox).Checked)
                Assert.True(DirectCast(Ctl(form, "SteroidCheck"), CheckBox).Checked)
            End Using
        Finally
            ' Removing the settings key in Finally lets later runs start from defaults; False
            ' makes a missing key no error.
            Registry.CurrentUser.DeleteSubKeyTree("Software\" & AppInfo.GetCompany() & "\" & AppInfo.GetProduct(), False)
        End Try
    End Sub

    ''' <summary>
    ''' The shared column sort: numbers by value, dates by time, text without case, empty cells first
    ''' going up and last going down.
    ''' </summary>
    <Theory>
    <InlineData("10|9|100", "9|10|100")>
    <InlineData("3/1/2024|12/31/2023|1/15/2024", "12/31/2023|1/15/2024|3/1/2024")>
    <InlineData("B||a", "|a|B")>
    Public Sub ColumnSortOrders(ByVal cells As String, ByVal ascending As String)
        Dim saved As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' The invariant culture reads the dates as month/day/year and keeps the text order
        ' independent of the machine.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Try
            Using list As New ListView
                list.Columns.Add("c")
                For Each cell As String In cells.Split("|"c)
                    list.Items.Add(cell)
                Next
                ' Reading Handle creates the native list before SortListView runs.
                Dim handle As IntPtr = list.Handle
                Dim order As Func(Of String) = Function() String.Join("|", list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                ' Numbers sort by value: "10|9|100" gives "9|10|100" where text order would give
                ' "10|100|9"; "B||a" puts the empty cell first and "a" before "B".
                ListViewItemComparer.SortListView(list, New ColumnClickEventArgs(0))
                Assert.Equal(ascending, order())
                ' A second sort on the same column must give the exact reverse, empty cells last.
                ListViewItemComparer.SortListView(list, New ColumnClickEventArgs(0))
                Assert.Equal(String.Join("|", ascending.Split("|"c).Reverse()), order())
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

End Class
