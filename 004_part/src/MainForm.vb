' Main window of a program-list tool. It fills ItemList through StartupRegistry, with icons in two
' image lists, and sends main-menu, right-click-menu and link actions to shared routines that run
' a row's command, remove an entry, export, import, back up and restore. Load reads the two option
' checkboxes from StartupRegistry and enables Timer1, whose single tick builds the first list.
' Every later rebuild goes through rebuildListview, which then starts a background thread that
' fills in version text row by row. Whether a row is selected sets availableProgramOperations,
' which showSelection and updateButtonsAndStatusStrip copy into the enabled state of the item
' actions.
Imports System.Threading

Partial Public NotInheritable Class MainForm

    ''' <summary>
    ''' Set True only by showSelection when a row is selected, and False by
    ''' updateButtonsAndStatusStrip when none is; both copy it into the item-action menus and links.
    ''' </summary>
    Private availableProgramOperations As Boolean
    ''' <summary>
    ''' Holds the most recent version-filling thread; each rebuild replaces it without waiting for
    ''' the earlier one to finish.
    ''' </summary>
    Private backgroundTask As Thread
    ''' <summary>
    ''' Stays True from Load until the first SteroidCheck change or the Timer1 tick, so setting the
    ''' checkbox from saved settings does not build the list a second time.
    ''' </summary>
    Private suppressRebuild As Boolean
    Private registrySettings As StartupRegistry
    ''' <summary>
    ''' Base folder for the backup and restore paths, read once in setFormItems.
    ''' </summary>
    Private windowsPath As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        setFormItems()

    End Sub

    ''' <summary>
    ''' Runs once from the constructor, after InitializeComponent has created the controls it sets.
    ''' </summary>
    Private Sub setFormItems()
        'First of all, set the main form text.
        Me.Text = AppInfo.MainFormTitle()

        Me.Icon = AppResources.AppIcon()


        ' The main menu and the right-click menu get the same icons; the right-click menu has no
        ' about entry to set.
        MnuUnn.Image = AppResources.UninstallIcon().ToBitmap
        MnuRefresh.Image = AppResources.RefreshIcon().ToBitmap
        MnuExport.Image = AppResources.ExportIcon().ToBitmap
        MnuImport.Image = AppResources.ImportIcon().ToBitmap
        MnuAbout.Image = AppResources.AboutIcon().ToBitmap
        MnuExit.Image = AppResources.ExitIcon().ToBitmap

        rclkmenu_unn.Image = AppResources.UninstallIcon().ToBitmap
        rclkmenu_refrsh.Image = AppResources.RefreshIcon().ToBitmap
        rclkmenu_export.Image = AppResources.ExportIcon().ToBitmap
        rclkmenu_import.Image = AppResources.ImportIcon().ToBitmap
        rclkmenu_exit.Image = AppResources.ExitIcon().ToBitmap


        ' The Windows folder, e.g. C:\Windows.
        windowsPath = Environment.GetEnvironmentVariable("windir")

        ' Each image list gets one image at index 0, and rebuildListview trims both lists back to
        ' this single entry.
        SIZE16_ICONSMALLIMGLIST.Images.Add(AppResources.SmallDefaultImage())
        LargeImageList.Images.Add(AppResources.LargeDefaultImage())
    End Sub
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' StartCheckUpdate runs on a worker thread and writes sub-item text straight into
        ' ItemList; with this check off, WinForms raises no cross-thread exception for those
        ' writes.
        Control.CheckForIllegalCrossThreadCalls = False

        'Set controls as Form
        ItemListForm._dialogContext = Me
        ' Hands this instance to shared fields of the other forms before any of them is opened.
        MainForm3.MainWindow = Me
        ResultsForm._resultsContext = Me

        ' Must exist before the checkbox lines below, because their CheckedChanged handlers call
        ' into it.
        registrySettings = New StartupRegistry

        ' Setting SteroidCheck.Checked below raises CheckedChanged only if the saved value differs
        ' from the designer value; with this flag True, that handler skips rebuildListview and
        ' clears the flag. If the value is unchanged, the flag stays True until Timer1_Tick clears
        ' it.
        suppressRebuild = True

        AutoCheck.Checked = registrySettings.IsAutomaticUpdate()
        SteroidCheck.Checked = registrySettings.IsSteroidBackgroundTask()

        Application.DoEvents()

        ' The list is built on the timer's first tick, after Load has returned, not here.
        Timer1.Enabled = True

    End Sub
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' If saving fails, End stops the process at once and skips any further closing code.
        Try
            Application.DoEvents()
            registrySettings.SaveConfig()
        Catch
            End
        End Try

    End Sub
    ''' <summary>
    ''' Saves the new state and rebuilds the list, except for the one change made while Load applies
    ''' the saved setting.
    ''' </summary>
    Private Sub SteroidsCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SteroidCheck.CheckedChanged

        registrySettings.steroidBackgroundTask(SteroidCheck.Checked)


        If (Not suppressRebuild) Then
            rebuildListview()
        End If

        ' Cleared after every change, so only the first change after Load can skip the rebuild.
        suppressRebuild = False

    End Sub
    Private Sub AutomaticallyUpdateTask_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoCheck.CheckedChanged

        ' This also runs during Load when the saved value differs from the checkbox default.
        registrySettings.automaticUpdate(AutoCheck.Checked)
        registrySettings.ProgramsListView(ItemList)

    End Sub
    Private Sub MnuUnn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuUnn.Click

        UninstallSelectedProgram()

    End Sub
    Private Sub MnuRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRemove.Click

        RemoveSelectedEntry()

    End Sub
    Private Sub MnuDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuDetails.Click
        Dim detailsForm As New ItemListForm
        detailsForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Cycles the views in the order large icon, list, details, then back to large icon; if none of
    ''' the three menu items is checked, nothing changes.
    ''' </summary>
    Private Sub MnuLsViewDisp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuLsViewDisp.ButtonClick

        'This control changes Listview display.
        '3 state control.
        If (LargeIconToolStripMenuItem.Checked) Then


            ListToolStripMenuItem.Checked = True
            LargeIconToolStripMenuItem.Checked = False
            DetailsToolStripMenuItem.Checked = False


            ' The name column is set to 350 before list mode, as in ListToolStripMenuItem_Click.
            ColHead_Name.Width = 350
            ItemList.View = View.List


            Exit Sub


        ElseIf (ListToolStripMenuItem.Checked) Then


            DetailsToolStripMenuItem.Checked = True
            LargeIconToolStripMenuItem.Checked = False
            ListToolStripMenuItem.Checked = False


            ItemList.View = View.Details


            Exit Sub


        ElseIf (DetailsToolStripMenuItem.Checked) Then


            LargeIconToolStripMenuItem.Checked = True
            ListToolStripMenuItem.Checked = False
            DetailsToolStripMenuItem.Checked = False


            ItemList.View = View.LargeIcon

        End If

    End Sub

    ''' <summary>
    ''' Only unchecks the other two view items; this item's own check state is left to the menu.
    ''' </summary>
    Private Sub LargeIconToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LargeIconToolStripMenuItem.Click

        ListToolStripMenuItem.Checked = False
        DetailsToolStripMenuItem.Checked = False
        ItemList.View = View.LargeIcon

    End Sub
    Private Sub ListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListToolStripMenuItem.Click

        LargeIconToolStripMenuItem.Checked = False
        DetailsToolStripMenuItem.Checked = False
        ColHead_Name.Width = 350
        ItemList.View = View.List

    End Sub
    Private Sub DetailsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailsToolStripMenuItem.Click

        LargeIconToolStripMenuItem.Checked = False
        ListToolStripMenuItem.Checked = False
        ItemList.View = View.Details

    End Sub
    Private Sub MnuRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRefresh.Click

        rebuildListview()

    End Sub
    ''' <summary>
    ''' Shows the wait cursor while SaveAndVerifyFile runs, since the call blocks the UI thread.
    ''' </summary>
    Private Sub exportTsk()

        Cursor = Cursors.WaitCursor

        FileDialogHelper.SaveAndVerifyFile(SaveTitlsDialoge, StatusLabel, True)

        Cursor = Cursors.Default

    End Sub
    Private Sub MnuExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuExport.Click

        exportTsk()

    End Sub
    ''' <summary>
    ''' The list is rebuilt only when OpenAndRunFile returns True; when it returns False, the
    ''' current rows stay as they are.
    ''' </summary>
    Private Sub loadTsk()

        Cursor = Cursors.WaitCursor

        StatusLabel.Text = ResourceStrings.LookupString(892940790)
        Application.DoEvents()


        If (FileDialogHelper.OpenAndRunFile(LoadTitlsDiag, StatusLabel)) Then
            Application.DoEvents()
            rebuildListview()
        End If

        Cursor = Cursors.Default
    End Sub
    Private Sub MnuImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuImport.Click

        loadTsk()

    End Sub
    ''' <summary>
    ''' Calls the close handler directly so the settings are saved before Application.Exit.
    ''' </summary>
    Private Sub MnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuExit.Click

        MainForm_FormClosed(Nothing, Nothing)

        'Close Directly
        Application.Exit()

    End Sub
    Private Sub SearchForTitle(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles TtlSrchLink.LinkClicked
        ' Static, so it keeps the index of the last match across clicks and the next search starts
        ' after it; the start value of -1 makes the first search begin at row 0.
        Static CurrentItem As Int16 = -1

        ' Runs Count + 1 times, so the search wraps once around the list and checks the starting
        ' row again. For example, with 3 rows and CurrentItem at 1, it checks rows 2, 0, 1 and 2.
        For Loopcount As Int16 = 0 To Me.ItemList.Items.Count

            CurrentItem = CurrentItem + 1

            If CurrentItem >= ItemList.Items.Count Then CurrentItem = 0
            ' An empty list has no item 0: it goes on to the message that nothing matches.
            If ItemList.Items.Count = 0 Then Exit For

            ' InStr returns the 1-based match position, or 0 when there is no match, and any
            ' nonzero value counts as True; both texts are lower-cased, so the match ignores case.
            If (InStr(ItemList.Items.Item(CurrentItem).Text.ToLower, TtlSerchTB.Text.ToLower)) Then
                ItemList.Focus()
                ItemList.Items.Item(CurrentItem).Selected = True
                ItemList.Items.Item(CurrentItem).EnsureVisible()

                Application.DoEvents()

                Exit Sub
            End If

        Next

        ' Clears the earlier selection so no old match stays highlighted while the message is
        ' shown.
        If ItemList.SelectedItems.Count > 0 Then ItemList.SelectedItems(0).Selected = False

        MessageBox.Show(String.Concat(ResourceStrings.LookupString(892940687), TtlSerchTB.Text, ResourceStrings.LookupString(892940721)), ResourceStrings.LookupString(892937591), MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Copies a file from the Windows folder into a backup folder under the startup path, then
    ''' edits the file in the Windows folder, not the copy, so RestoreProgramslist can put back the
    ''' unedited version.
    ''' </summary>
    Private Sub BackupProgramslist(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles BakuListLink.LinkClicked

        Try

            'Create a backup folder
            IO.Directory.CreateDirectory(Application.StartupPath + ResourceStrings.LookupString(892940366))
            Application.DoEvents()
            ' Passing True overwrites any earlier backup.
            IO.File.Copy(windowsPath + ResourceStrings.LookupString(892940352), Application.StartupPath + ResourceStrings.LookupString(892940397), True)

            Dim previousItems As String = PatchFile.readRegKeys(windowsPath + ResourceStrings.LookupString(892940352), ResourceStrings.LookupString(892940309))

            ' The names come back joined by null characters; every piece is looked up, including
            ' any empty piece left after a trailing null.
            For Each item As String In previousItems.Split(ControlChars.NullChar)

                Dim previousShowExtension As String = PatchFile.readRegValues(windowsPath + ResourceStrings.LookupString(892940352), ResourceStrings.LookupString(892940309), item)

                ' Both checks test the value as it was read, and each one writes back the value
                ' with only its own text removed.
                If InStr(previousShowExtension, ResourceStrings.LookupString(892940290)) Then
                    Dim setExtShow As String = previousShowExtension.Replace(ResourceStrings.LookupString(892940290), String.Empty)
                    PatchFile.addRegValue(windowsPath + ResourceStrings.LookupString(892940352), ResourceStrings.LookupString(892940309), item, setExtShow)
                End If

                If InStr(previousShowExtension, ResourceStrings.LookupString(892940345)) Then
                    Dim setExtHide As String = previousShowExtension.Replace(ResourceStrings.LookupString(892940345), String.Empty)
                    PatchFile.addRegValue(windowsPath + ResourceStrings.LookupString(892940352), ResourceStrings.LookupString(892940309), item, setExtHide)
                End If

            Next

            ' A Yes answer starts a process whose file and arguments come from resource strings.
            If MessageBox.Show(ResourceStrings.LookupString(892940332), ResourceStrings.LookupString(892940522), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                System.Diagnostics.Process.Start(ResourceStrings.LookupString(892940445), ResourceStrings.LookupString(892940424))
            End If

        Catch MoveError As Exception
            MessageBox.Show(MoveError.Message)
        End Try

    End Sub
    Private Sub RemoveLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles RemoveLink.LinkClicked
        RemoveSelectedEntry()
    End Sub
    ''' <summary>
    ''' Copies the backup over the file in the Windows folder; if the copy fails, for example
    ''' because no backup exists, the exception message is shown instead.
    ''' </summary>
    Private Sub RestoreProgramslist(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles RestoreLink.LinkClicked

        Try
            IO.File.Copy(Application.StartupPath + ResourceStrings.LookupString(892940397), windowsPath + ResourceStrings.LookupString(892940352), True)
            MessageBox.Show(ResourceStrings.LookupString(892941147), ResourceStrings.LookupString(892941180), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch MoveError As Exception
            MessageBox.Show(MoveError.Message)
        End Try

    End Sub
    Private Sub UninstallLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles UninstallLink.LinkClicked

        UninstallSelectedProgram()

    End Sub
    Private Sub InfoDetailsLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles InfoDetailsLink.LinkClicked
        Dim detailsForm As New ItemListForm
        detailsForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs on backgroundTask. Sub-items 4 and 5 of each row go to getProgramVersion, and the
    ''' result goes into sub-item 1; an exception for one row is ignored, so the remaining rows are
    ''' still filled.
    ''' </summary>
    Private Sub StartCheckUpdate()

        For Each currentItemPt As ListViewItem In ItemList.Items


            Try

                currentItemPt.SubItems(1).Text = registrySettings.getProgramVersion(currentItemPt.SubItems(4).Text, currentItemPt.SubItems(5).Text)

                Application.DoEvents()

            Catch

            End Try

        Next

    End Sub
    Private Sub rebuildListview()

        Cursor = Cursors.WaitCursor
        ' BeginUpdate holds back repainting while the rows are replaced; EndUpdate below releases
        ' it.
        ItemList.BeginUpdate()

        Dim waitForm As MainForm2
        waitForm = New MainForm2
        ' The wait form stays open, non-modal, until the rows are loaded, and DoEvents lets it
        ' paint first.
        waitForm.Show()
        Application.DoEvents()


        'First clean all programs from listview.
        ItemList.Items.Clear()

        ' Each pass drops the last image from both lists; the loop counts only the small list, so
        ' it relies on both lists holding the same number of images.
        While SIZE16_ICONSMALLIMGLIST.Images.Count <> 1
            SIZE16_ICONSMALLIMGLIST.Images.RemoveAt(SIZE16_ICONSMALLIMGLIST.Images.Count - 1)
            LargeImageList.Images.RemoveAt(LargeImageList.Images.Count - 1)
        End While

        'Update toolstripstatus
        StatusLabel.Text = ResourceStrings.LookupString(892941169)

        Application.DoEvents()


        'And now call the reading activity for populating the listview.
        registrySettings.getProgramsAsListviewItems(ItemList, SIZE16_ICONSMALLIMGLIST, LargeImageList)
        Application.DoEvents()


        'Update Button.
        btnProgramCount.Text = ResourceStrings.LookupString(892941057) & CStr(ItemList.Items.Count)

        'Update statusstrip.
        StatusLabel.Text = ResourceStrings.LookupString(892941089)

        ' Closed before EndUpdate, so the wait form is gone when the list repaints.
        waitForm.Close()

        ItemList.EndUpdate()

        Application.DoEvents()


        'We are using threading to start this task.
        Try

            ' The thread starts only after EndUpdate, so the version text goes into rows that are
            ' already shown; IsBackground keeps this thread from holding the process open once the
            ' forms have closed.
            backgroundTask = New System.Threading.Thread(AddressOf StartCheckUpdate)
            backgroundTask.IsBackground = True
            backgroundTask.Start()

        Catch

        End Try


        ' After Items.Clear nothing is selected, so this disables the item actions.
        ' showSelection then refreshes the info panel only if a selection exists.
        updateButtonsAndStatusStrip()

        showSelection()

        'Finally set the cursor back to default.
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Reads SelectedItems(0), so callers must first check that a row is selected; sub-item 1
    ''' supplies the version line and sub-item 2 the lblProgMkr line.
    ''' </summary>
    Private Sub ShowProgramInfo()

        lblProgName.Text = ItemList.SelectedItems(0).Text
        lblProgVer.Text = ResourceStrings.LookupString(892941257) & ItemList.SelectedItems(0).SubItems(1).Text
        lblProgMkr.Text = ResourceStrings.LookupString(892941302) & ItemList.SelectedItems(0).SubItems(2).Text

    End Sub
    ''' <summary>
    ''' Takes SelectedItems(0), so it relies on the item actions being disabled while nothing is
    ''' selected.
    ''' </summary>
    Private Sub UninstallSelectedProgram()

        ' The row is kept in a variable because the command and dialog below may change the
        ' selection before its sub-item 4 is read again.
        Dim clickedProgram As ListViewItem = ItemList.SelectedItems(0)

        ' Shell runs sub-item 3 as a command line and, with Wait set to True, blocks until that
        ' command exits; a failure is shown, and the steps after it still run.
        Try : Shell(clickedProgram.SubItems(3).Text, AppWinStyle.NormalFocus, True) : Catch Ex As Exception
            MessageBox.Show(Ex.Message & Environment.NewLine & ResourceStrings.LookupString(892941212) _
            & Environment.NewLine & ResourceStrings.LookupString(892941222), ResourceStrings.LookupString(892937771), _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Application.DoEvents()
        ' The MainForm3 dialog opens only after the command has finished.
        Dim leftoversForm As New MainForm3
        leftoversForm.ShowDialog()
        Application.DoEvents()
        'Try to detect existance of the program after the user is back in the program.
        'If not detected, refresh.
        If (Not registrySettings.ProgramExists(clickedProgram.SubItems(4).Text)) Then
            ' The list is refreshed only when ProgramExists no longer finds sub-item 4; otherwise
            ' the rows stay as they are.
            ListRemover.Refresh_All_Programs_On_Listview(ItemList)
        End If


        ' Here the count comes before the resource text, while rebuildListview puts its resource
        ' text before the count.
        btnProgramCount.Text = ItemList.Items.Count & ResourceStrings.LookupString(892940910)

    End Sub
    ''' <summary>
    ''' Dispose stops the timer, so this body runs only once: it builds the first list, then clears
    ''' suppressRebuild so later SteroidCheck changes rebuild.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Dispose()
        rebuildListview()
        suppressRebuild = False

    End Sub
    ''' <summary>
    ''' Same selection precondition as UninstallSelectedProgram. The list is refreshed only when
    ''' UninstallProgram reports success.
    ''' </summary>
    Private Sub RemoveSelectedEntry()

        ' Asks for confirmation with the selected row's name between two resource strings.
        If MessageBox.Show(ResourceStrings.LookupString(892940830) _
                           & ItemList.SelectedItems(0).Text & ResourceStrings.LookupString(892940821), _
                           ResourceStrings.LookupString(892940522), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Sub-item 4 identifies the entry passed to UninstallProgram.
            If (registrySettings.UninstallProgram(ItemList.SelectedItems(0).SubItems(4).Text)) Then
                ListRemover.Refresh_All_Programs_On_Listview(ItemList)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Also runs on every mouse-up in ItemList, so clicking empty space, which clears the
    ''' selection, disables the item actions.
    ''' </summary>
    Private Sub updateButtonsAndStatusStrip()

        ' This method only ever disables actions. They are enabled again only in showSelection
        ' when a selection exists.
        If ItemList.SelectedItems.Count = 0 Then
            availableProgramOperations = False
            StatusLabel.Text = ResourceStrings.LookupString(892941043)
        End If

        MnuUnn.Enabled = availableProgramOperations
        MnuRemove.Enabled = availableProgramOperations
        MnuDetails.Enabled = availableProgramOperations
        UninstallLink.Enabled = availableProgramOperations
        RemoveLink.Enabled = availableProgramOperations

    End Sub
    Private Sub showSelection()

        If ItemList.SelectedItems.Count > 0 Then

            'Change Values
            ShowProgramInfo()

            'Set form fields
            availableProgramOperations = True
            ' The status line shows the selected name followed by its sub-item 3 command text.
            StatusLabel.Text = ResourceStrings.LookupString(892940978) _
                                    & ItemList.SelectedItems(0).Text & ResourceStrings.LookupString(892941663) _
                                    & ItemList.SelectedItems(0).SubItems(3).Text
            ItemList.Focus()
        Else
            ' Nothing is selected, also when the code took the selection away: disables the actions.
            updateButtonsAndStatusStrip()
        End If

        MnuUnn.Enabled = availableProgramOperations
        MnuRemove.Enabled = availableProgramOperations
        MnuDetails.Enabled = availableProgramOperations
        UninstallLink.Enabled = availableProgramOperations
        RemoveLink.Enabled = availableProgramOperations

    End Sub

    Private Sub ItemList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ItemList.ColumnClick
        ' The clicked column's event data goes to the shared sorter, which reorders ItemList.
        ListViewItemComparer.SortListView(ItemList, e)
    End Sub
    Private Sub ItemList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemList.MouseUp
        updateButtonsAndStatusStrip()
    End Sub
    Private Sub ItemList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemList.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the selection is cleared, and then showSelection
        ' takes its Else branch.
        showSelection()
    End Sub
    Private Sub ReportsLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ReportsLink.LinkClicked
        Dim ShowLogs As New ResultsForm
        ShowLogs.ShowDialog()
    End Sub
    ''' <summary>
    ''' The right-click menu handlers call the same routines as the main menu and links, so they
    ''' share the same selection precondition.
    ''' </summary>
    Private Sub rclkmenu_unn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rclkmenu_unn.Click
        UninstallSelectedProgram()
    End Sub
    Private Sub rclkmenu_remove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rclkmenu_remove.Click
        RemoveSelectedEntry()
    End Sub
    Private Sub rclkmenu_details_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rclkmenu_details.Click
        Dim detailsForm As New ItemListForm
        detailsForm.ShowDialog()
    End Sub
    Private Sub rclkmenu_refrsh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rclkmenu_refrsh.Click
        rebuildListview()
    End Sub
    Private Sub rclkmenu_export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rclkmenu_export.Click
        exportTsk()
    End Sub
    Private Sub ImportList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rclkmenu_import.Click
        loadTsk()
    End Sub
    Private Sub ExitApp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rclkmenu_exit.Click
        ' Same order as MnuExit_Click: the settings are saved first, then the application exits.
        MainForm_FormClosed(Nothing, Nothing)
        Application.Exit()
    End Sub
    Private Sub MnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAbout.Click
        Dim aboutBox As New AboutForm
        ' Passing Me makes the main form the owner of the about dialog.
        aboutBox.ShowDialog(Me)
    End Sub

End Class
