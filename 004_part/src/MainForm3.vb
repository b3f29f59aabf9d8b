' Shows and removes what an uninstalled program left behind, for the row selected in
' MainWindow.ItemList. Load builds an AppComponents finder from that row. btnRefresh and
' StartScanningLeftovers run its registry and file searches, and the results fill _entryList. Each
' entry's type is read from subitem 2 and compared with looked-up strings. That type picks how
' btnClear_Click deletes the entry and how OpenSelectedEntry opens it. After a deletion a Timer
' keeps the form on top until its first tick, and closing the form stops BackThread if it is still
' running.
Partial Public NotInheritable Class MainForm3

  ''' <summary>
  ''' Must be set before this form loads, because Load reads MainWindow.ItemList and
  ''' MainWindow.LargeImageList.
  ''' </summary>
  Public Shared MainWindow As MainForm

  ''' <summary>
  ''' Created in Load, so StartScanningLeftovers and btnClear_Click depend on Load having run first.
  ''' </summary>
  Private LeftoverFinder As AppComponents

  Private BackThread As System.Threading.Thread

  Public Sub New()

    InitializeComponent()
    InitializeUIElements()

  End Sub

  Private Sub InitializeUIElements()
    Me.Text = AppInfo.GetTitle()
    Me.Icon = AppResources.CurrentUninstallerIcon()
    ' The order of these adds sets each image's index in _iconList: 0 directory, 1 file, 2
    ' registry, 3 task manager.
    _iconList.Images.Add(AppResources.FileFinderDirectoryIcon())
    _iconList.Images.Add(AppResources.FileFinderFileIcon())
    _iconList.Images.Add(AppResources.RegistryIcon())
    _iconList.Images.Add(AppResources.TaskManagerIcon())
  End Sub

  Private Sub LeftOversForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    ' This runs on Load. MainWindow.ItemList must have a selected item with at least seven subitems,
    ' since indexes 4, 5 and 6 are read.
    Dim itm As ListViewItem = MainWindow.ItemList.SelectedItems.Item(0)
    AppComponents.LeftoversForm = Me
    lblName.Text = itm.Text
    lblFiles.ImageList = MainWindow.LargeImageList
    lblFiles.ImageIndex = itm.ImageIndex
    ' The subitems are passed in the order 6, 4, 5, not in index order.
    LeftoverFinder = New AppComponents(itm.Text, itm.SubItems(6).Text, itm.SubItems(4).Text, itm.SubItems(5).Text)
  End Sub


  ''' <summary>
  ''' The button's caption holds the mode. If it equals the string for 892938942, the click clears
  ''' the list and scans. Otherwise it restores that caption and shows the count.
  ''' </summary>
  Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      ' The button is disabled for the length of the handler, and Finally enables it again even
      ' when the scan throws.
      btnRefresh.Enabled = False
      If btnRefresh.Text = LookupString(892938942) Then
        btnRefresh.Text = LookupString(892938928)
        _entryList.Items.Clear()
        btnClear.Enabled = False
        ' StartScanningLeftovers sets the caption back itself, and it may close the form when no
        ' entry ends up checked.
        StartScanningLeftovers()
      Else
        btnRefresh.Text = LookupString(892938942)
        _statusLabel.Text = LookupString(892938919)
        ' Lets the status label repaint before the buttons are re-enabled and the count is
        ' written.
        Application.DoEvents()
        If _entryList.CheckedItems.Count > 0 Then
          btnClear.Enabled = True
          chkSelectAll.Enabled = True
        Else
          btnClear.Enabled = False
          chkSelectAll.Enabled = False
        End If
        _statusLabel.Text = LookupString(892939646) & _entryList.Items.Count
      End If
    Catch ex As Exception
      MessageBox.Show(Me, ex.Message, LookupString(892939628), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Finally
      btnRefresh.Enabled = True
    End Try
  End Sub

  ''' <summary>
  ''' When no backup has been saved and a checked entry is a registry key, the user is first offered
  ''' a backup. The checked entries are then deleted under a progress dialog.
  ''' </summary>
  Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim obj As New ProgressDialog()
    Dim LVItems As ListView.CheckedListViewItemCollection = _entryList.CheckedItems
    Dim LVItemIF As Integer
    If Not FileDialogHelper._backupSaved Then
      For Each LVItem As ListViewItem In LVItems
        If LVItem.SubItems(2).Text = LookupString(892939550) Then
          If MessageBox.Show(LookupString(892939533), LookupString(892939769), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            FileDialogHelper.SaveAndVerifyFile(SaveFileDialog, MainWindow.StatusLabel, False)
            Me.Cursor = Cursors.Default
          End If
          ' Exit For comes after the first registry entry, whether the user answered Yes or No, so
          ' the question is asked at most once.
          Exit For
        End If
      Next
    End If
    Application.DoEvents()
    obj.SetAnimation(ProgressDialog.DialogAnimation.DeleteFile)
    obj.StartProgress(Me.Handle.ToInt32(), LookupString(892939755), LookupString(892939674))
    Threading.Thread.Sleep(1000)
    _entryList.BeginUpdate()
    Dim pass As Byte = 0
    LVItemIF = 0
    ' Taken before the walk: CheckedItems shrinks as items are removed, while LVItemIF keeps rising.
    Dim LVItemsTotal As Integer = LVItems.Count * 2
    ' The list is walked twice (pass 0 and 1), and the progress total is Count * 2 to match. Errors
    ' are silent on the first pass and shown only on the second, so a failed item gets a retry
    ' before the user hears of it.
    Do
      For Each itm As ListViewItem In LVItems
        ' A True return ends the whole operation at once; items already handled stay removed. The
        ' code after the loop closes the dialog, repaints the list and updates status and buttons.
        If obj.UpdateProgressFull(LVItemIF, LVItemsTotal, LookupString(892938450) & itm.Text) Then
          Exit Do
        End If
        ' An entry whose type matches no case stays in the list but still moves the progress count
        ' forward.
        Select Case itm.SubItems(2).Text
          Case LookupString(892939550)
            If LeftoverFinder.DeleteRegistryKey(itm.Text) Then
              ' A registry entry leaves the list only when DeleteRegistryKey returns True.
              ' Otherwise it is tried again on pass 1.
              itm.Remove()
            End If
          Case LookupString(892939707), LookupString(892939690), LookupString(892939354)
            Try
              ' An item leaves the list only when DeleteFile returns 0, the shell's success.
              If ShellFileOperation.DeleteFile(itm.Text, True) = 0 Then
                itm.Remove()
              End If
            Catch ex As Exception
              If pass = 1 Then
                MessageBox.Show(ex.Message, LookupString(892937591), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
              End If
            End Try
          Case LookupString(892939341)
            Try
              If ShellFileOperation.DeleteFile(itm.Text, True) = 0 Then
                itm.Remove()
              End If
            Catch ex As Exception
              ' A directory whose deletion threw is still removed from the list if the directory
              ' no longer exists.
              If Not IO.Directory.Exists(itm.Text) Then
                itm.Remove()
              End If
              If pass = 1 Then
                MessageBox.Show(ex.Message, LookupString(892937591), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
              End If
            End Try
        End Select
        ' Example with 3 checked entries: LVItemsTotal is 6. If pass 0 removes 2 of them, pass 1
        ' walks the 1 that is left, and LVItemIF ends at 4 of 6.
        LVItemIF += 1
        Application.DoEvents()
      Next
      pass += 1
    Loop While pass <= 1
    obj.Dispose()
    Application.DoEvents()
    ' The window stays on top until the first Timer tick, when Timer_Tick clears TopMost and stops
    ' the timer.
    TopMost = True
    Application.DoEvents()
    Timer.Enabled = True
    _entryList.EndUpdate()
    ' Only entries still checked are counted. btnClear stays usable while any failed entry remains
    ' checked.
    If _entryList.CheckedItems.Count = 0 Then
      _statusLabel.Text = LookupString(892939386)
      btnClear.Enabled = False
    Else
      _statusLabel.Text = _entryList.CheckedItems.Count & LookupString(892939279)
    End If
  End Sub

  ''' <summary>
  ''' A registry key opens in the editor, and errors there are ignored. A file-type entry is passed
  ''' to one looked-up program with a looked-up prefix, and a directory to another.
  ''' </summary>
  Private Sub OpenSelectedEntry(ByVal sender As Object, ByVal e As System.EventArgs)
    ' btnOpen is only enabled while a row is selected, so SelectedItems(0) exists here.
    Select Case _entryList.SelectedItems(0).SubItems(2).Text
      Case LookupString(892939550)
        Try
          NativeMethods.OpenRegEdit(_entryList.SelectedItems(0).Text, String.Empty)
        Catch
        End Try
      Case LookupString(892939707), LookupString(892939690), LookupString(892939354)
        Try
          Process.Start(LookupString(892938395), LookupString(892939302) & _entryList.SelectedItems(0).Text)
        Catch ex As Exception
          MessageBox.Show(ex.Message, LookupString(892937591), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
      Case LookupString(892939341)
        Try
          Process.Start(LookupString(892939474), _entryList.SelectedItems(0).Text)
        Catch ex As Exception
          MessageBox.Show(ex.Message, LookupString(892937591), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Select
    Application.DoEvents()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Disabling the button first blocks a second click while the form is closing.
    btnCancel.Enabled = False
    Me.Close()
  End Sub

  Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Every row gets the box's state, so unchecking the box also clears rows the user checked by
    ' hand.
    For Each itm As ListViewItem In _entryList.Items
      itm.Checked = chkSelectAll.Checked
    Next
  End Sub

  Private Sub LeftOversForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
    ' If the thread is still running, it is aborted and the form pumps messages until the thread
    ' reports Stopped, so the close waits for it.
    If BackThread IsNot Nothing Then
      If Not BackThread.ThreadState = Threading.ThreadState.Stopped Then
        BackThread.Abort()
        While Not BackThread.ThreadState = Threading.ThreadState.Stopped
          Application.DoEvents()
        End While
      End If
    End If
  End Sub

  Private Sub LeftOversResizing(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' The width is recorded on every resize, whether maximized or not.
    AppComponents.FormWidth = Me.Width
    If Me.WindowState = FormWindowState.Maximized Then
      Dim lx As Byte
      For lx = 0 To CByte(_entryList.Columns.Count - 1)
        ' A width of -2 makes the ListView size each column to fit its header and content.
        _entryList.Columns.Item(lx).Width = -2
      Next
    End If
  End Sub


  Private Sub ColumnClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
    ' Which column is sorted, and in which direction, is decided by
    ' ListViewItemComparer.SortListView.
    ListViewItemComparer.SortListView(_entryList, e)
  End Sub


  Private Sub EntryList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      ' A double-click opens the entry as the Open button does.
      OpenSelectedEntry(sender, e)
    Catch
    End Try
  End Sub

  Private Sub EntryList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ' OpenSelectedEntry reads SelectedItems(0), so Open is enabled only while a row is selected.
    If _entryList.SelectedItems.Count > 0 Then
      btnOpen.Enabled = True
    Else
      btnOpen.Enabled = False
    End If
  End Sub


  Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Runs once: the timer is stopped on its first tick.
    Timer.Enabled = False
    Me.TopMost = False
  End Sub


  Private Sub StartScanningLeftovers()
    ' Registry locations are searched first, then files. Both searches run on the UI thread before
    ' the results are checked.
    LeftoverFinder.LeftOversSearcherRegFolders()
    LeftoverFinder.LeftOversSearcherFileFolders()
    Application.DoEvents()
    btnRefresh.Text = LookupString(892938942)
    ' Whether the scan found anything is judged by checked entries. With none checked, the user is
    ' told and the form closes.
    If _entryList.CheckedItems.Count > 0 Then
      btnClear.Enabled = True
      chkSelectAll.Enabled = True
      _statusLabel.Text = LookupString(892939646) & _entryList.Items.Count
    Else
      MessageBox.Show(LookupString(892939457), LookupString(892937591), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
      Me.Close()
    End If
  End Sub

End Class
