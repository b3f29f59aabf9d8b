Partial Class MainForm3
  Inherits System.Windows.Forms.Form

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private components As System.ComponentModel.IContainer

  Private GroupBox1 As System.Windows.Forms.GroupBox
  Private lblName As System.Windows.Forms.Label
  Private lblFiles As System.Windows.Forms.Label
  Private lblTotal As System.Windows.Forms.Label
  Private StatusStrip1 As System.Windows.Forms.StatusStrip
  Private chkSelectAll As System.Windows.Forms.CheckBox
  Private btnRefresh As System.Windows.Forms.Button
  Private btnClear As System.Windows.Forms.Button
  Private btnOpen As System.Windows.Forms.Button
  Private btnCancel As System.Windows.Forms.Button
  Private Timer As System.Windows.Forms.Timer
  Private SaveFileDialog As System.Windows.Forms.SaveFileDialog
  Private colFilename As System.Windows.Forms.ColumnHeader
  Private colType As System.Windows.Forms.ColumnHeader
  Private colFullPath As System.Windows.Forms.ColumnHeader
  Public _iconList As System.Windows.Forms.ImageList
  Public _entryList As System.Windows.Forms.ListView
  Public _statusLabel As System.Windows.Forms.ToolStripStatusLabel

  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm3))
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.lblName = New System.Windows.Forms.Label()
    Me.lblFiles = New System.Windows.Forms.Label()
    Me.lblTotal = New System.Windows.Forms.Label()
    Me._entryList = New System.Windows.Forms.ListView()
    Me.colFilename = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colFullPath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me._iconList = New System.Windows.Forms.ImageList(Me.components)
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
    Me._statusLabel = New System.Windows.Forms.ToolStripStatusLabel()
    Me.chkSelectAll = New System.Windows.Forms.CheckBox()
    Me.btnRefresh = New System.Windows.Forms.Button()
    Me.btnClear = New System.Windows.Forms.Button()
    Me.btnOpen = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.Timer = New System.Windows.Forms.Timer(Me.components)
    Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
    Me.GroupBox1.SuspendLayout()
    Me.StatusStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.lblName)
    Me.GroupBox1.Controls.Add(Me.lblFiles)
    Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
    Me.GroupBox1.Name = LookupString(892937354)
    Me.GroupBox1.Size = New System.Drawing.Size(200, 100)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    '
    'lblName
    '
    Me.lblName.AutoSize = True
    Me.lblName.Location = New System.Drawing.Point(17, 69)
    Me.lblName.Name = LookupString(892939440)
    Me.lblName.Size = New System.Drawing.Size(36, 13)
    Me.lblName.TabIndex = 1
    Me.lblName.Text = LookupString(892939440)
    '
    'lblFiles
    '
    Me.lblFiles.Location = New System.Drawing.Point(17, 25)
    Me.lblFiles.Name = LookupString(892937383)
    Me.lblFiles.Size = New System.Drawing.Size(43, 34)
    Me.lblFiles.TabIndex = 0
    '
    'lblTotal
    '
    Me.lblTotal.Location = New System.Drawing.Point(234, 22)
    Me.lblTotal.Name = LookupString(892937217)
    Me.lblTotal.Size = New System.Drawing.Size(407, 59)
    Me.lblTotal.TabIndex = 1
    Me.lblTotal.Text = resources.GetString(LookupString(892937973))
    '
    '_entryList
    '
    Me._entryList.CheckBoxes = True
    Me._entryList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFilename, Me.colType, Me.colFullPath})
    Me._entryList.FullRowSelect = True
    Me._entryList.HideSelection = False
    Me._entryList.Location = New System.Drawing.Point(17, 133)
    Me._entryList.Name = LookupString(892939429)
    Me._entryList.Size = New System.Drawing.Size(629, 246)
    Me._entryList.SmallImageList = Me._iconList
    Me._entryList.TabIndex = 2
    Me._entryList.UseCompatibleStateImageBehavior = False
    Me._entryList.View = System.Windows.Forms.View.Details
    AddHandler Me._entryList.SelectedIndexChanged, AddressOf Me.EntryList_SelectedIndexChanged
    AddHandler Me._entryList.DoubleClick, AddressOf Me.EntryList_DoubleClick
    AddHandler Me._entryList.ColumnClick, AddressOf Me.ColumnClicked
    '
    'colFilename
    '
    Me.colFilename.Text = LookupString(892938212)
    Me.colFilename.Width = 368
    '
    'colType
    '
    Me.colType.Text = LookupString(892940114)
    Me.colType.Width = 130
    '
    'colFullPath
    '
    Me.colFullPath.Text = LookupString(892940096)
    Me.colFullPath.Width = 118
    '
    '_iconList
    '
    Me._iconList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
    Me._iconList.ImageSize = New System.Drawing.Size(16, 16)
    Me._iconList.TransparentColor = System.Drawing.Color.Transparent
    '
    'StatusStrip1
    '
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._statusLabel})
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 438)
    Me.StatusStrip1.Name = LookupString(892937955)
    Me.StatusStrip1.Size = New System.Drawing.Size(655, 22)
    Me.StatusStrip1.TabIndex = 3
    Me.StatusStrip1.Text = LookupString(892937955)
    '
    '_statusLabel
    '
    Me._statusLabel.Name = LookupString(892937870)
    Me._statusLabel.Size = New System.Drawing.Size(0, 17)
    '
    'chkSelectAll
    '
    Me.chkSelectAll.AutoSize = True
    Me.chkSelectAll.Location = New System.Drawing.Point(17, 403)
    Me.chkSelectAll.Name = LookupString(892940142)
    Me.chkSelectAll.Size = New System.Drawing.Size(70, 17)
    Me.chkSelectAll.TabIndex = 4
    Me.chkSelectAll.Text = LookupString(892938548)
    Me.chkSelectAll.UseVisualStyleBackColor = True
    AddHandler Me.chkSelectAll.CheckedChanged, AddressOf Me.chkSelectAll_CheckedChanged
    '
    'btnRefresh
    '
    Me.btnRefresh.Location = New System.Drawing.Point(326, 403)
    Me.btnRefresh.Name = LookupString(892940061)
    Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
    Me.btnRefresh.TabIndex = 5
    Me.btnRefresh.Text = LookupString(892938942)
    Me.btnRefresh.UseVisualStyleBackColor = True
    AddHandler Me.btnRefresh.Click, AddressOf Me.btnRefresh_Click
    '
    'btnClear
    '
    Me.btnClear.Enabled = False
    Me.btnClear.Location = New System.Drawing.Point(407, 403)
    Me.btnClear.Name = LookupString(892940042)
    Me.btnClear.Size = New System.Drawing.Size(75, 23)
    Me.btnClear.TabIndex = 6
    Me.btnClear.Text = LookupString(892940090)
    Me.btnClear.UseVisualStyleBackColor = True
    AddHandler Me.btnClear.Click, AddressOf Me.btnClear_Click
    '
    'btnOpen
    '
    Me.btnOpen.Enabled = False
    Me.btnOpen.Location = New System.Drawing.Point(488, 403)
    Me.btnOpen.Name = LookupString(892940079)
    Me.btnOpen.Size = New System.Drawing.Size(75, 23)
    Me.btnOpen.TabIndex = 7
    Me.btnOpen.Text = LookupString(892940065)
    Me.btnOpen.UseVisualStyleBackColor = True
    AddHandler Me.btnOpen.Click, AddressOf Me.OpenSelectedEntry
    '
    'btnCancel
    '
    Me.btnCancel.Location = New System.Drawing.Point(566, 403)
    Me.btnCancel.Name = LookupString(892938072)
    Me.btnCancel.Size = New System.Drawing.Size(75, 23)
    Me.btnCancel.TabIndex = 8
    Me.btnCancel.Text = LookupString(892938059)
    Me.btnCancel.UseVisualStyleBackColor = True
    AddHandler Me.btnCancel.Click, AddressOf Me.btnCancel_Click
    '
    'Timer
    '
    AddHandler Me.Timer.Tick, AddressOf Me.Timer_Tick
    '
    'MainForm3
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(655, 460)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOpen)
    Me.Controls.Add(Me.btnClear)
    Me.Controls.Add(Me.btnRefresh)
    Me.Controls.Add(Me.chkSelectAll)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me._entryList)
    Me.Controls.Add(Me.lblTotal)
    Me.Controls.Add(Me.GroupBox1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = LookupString(892940244)
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = LookupString(892940244)
    AddHandler Me.Load, AddressOf Me.LeftOversForm_Load
    AddHandler Me.FormClosed, AddressOf Me.LeftOversForm_FormClosed
    AddHandler Me.Resize, AddressOf Me.LeftOversResizing
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
