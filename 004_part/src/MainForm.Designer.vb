Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.statusBar = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainForm_ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.MnuUnn = New System.Windows.Forms.ToolStripButton()
        Me.MnuRemove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuDetails = New System.Windows.Forms.ToolStripButton()
        Me.MnuLsViewDisp = New System.Windows.Forms.ToolStripSplitButton()
        Me.LargeIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuExport = New System.Windows.Forms.ToolStripButton()
        Me.MnuImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuAbout = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuExit = New System.Windows.Forms.ToolStripButton()
        Me.MainForm_SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ReportsLink = New System.Windows.Forms.LinkLabel()
        Me.BackupGB = New System.Windows.Forms.GroupBox()
        Me.lblBackupInfo = New System.Windows.Forms.Label()
        Me.RestoreLink = New System.Windows.Forms.LinkLabel()
        Me.BakuListLink = New System.Windows.Forms.LinkLabel()
        Me.FilterGB = New System.Windows.Forms.GroupBox()
        Me.TtlSerchTB = New System.Windows.Forms.TextBox()
        Me.TtlSrchLink = New System.Windows.Forms.LinkLabel()
        Me.OptionsGB = New System.Windows.Forms.GroupBox()
        Me.SteroidCheck = New System.Windows.Forms.CheckBox()
        Me.AutoCheck = New System.Windows.Forms.CheckBox()
        Me.InfoGB = New System.Windows.Forms.GroupBox()
        Me.lblProgName = New System.Windows.Forms.Label()
        Me.lblProgVer = New System.Windows.Forms.Label()
        Me.lblProgMkr = New System.Windows.Forms.Label()
        Me.InfoDetailsLink = New System.Windows.Forms.LinkLabel()
        Me.UninstallGB = New System.Windows.Forms.GroupBox()
        Me.RemoveLink = New System.Windows.Forms.LinkLabel()
        Me.UninstallLink = New System.Windows.Forms.LinkLabel()
        Me.ItemList = New System.Windows.Forms.ListView()
        Me.ColHead_Name = New System.Windows.Forms.ColumnHeader()
        Me.ColHead_Version = New System.Windows.Forms.ColumnHeader()
        Me.ColHead_Publisher = New System.Windows.Forms.ColumnHeader()
        Me.ColHead_Uninstall = New System.Windows.Forms.ColumnHeader()
        Me.ColHeadUppath = New System.Windows.Forms.ColumnHeader()
        Me.ColHeadUnPath = New System.Windows.Forms.ColumnHeader()
        Me.ColHead_InstallLocation = New System.Windows.Forms.ColumnHeader()
        Me.ContextMenuUnn = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.rclkmenu_unn = New System.Windows.Forms.ToolStripMenuItem()
        Me.rclkmenu_remove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.rclkmenu_details = New System.Windows.Forms.ToolStripMenuItem()
        Me.rclkmenu_refrsh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.rclkmenu_export = New System.Windows.Forms.ToolStripMenuItem()
        Me.rclkmenu_import = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.rclkmenu_exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SIZE16_ICONSMALLIMGLIST = New System.Windows.Forms.ImageList(Me.components)
        Me.btnProgramCount = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveTitlsDialoge = New System.Windows.Forms.SaveFileDialog()
        Me.LoadTitlsDiag = New System.Windows.Forms.OpenFileDialog()
        Me.statusBar.SuspendLayout()
        Me.MainForm_ToolStrip.SuspendLayout()
        Me.MainForm_SplitContainer.Panel1.SuspendLayout()
        Me.MainForm_SplitContainer.Panel2.SuspendLayout()
        Me.MainForm_SplitContainer.SuspendLayout()
        Me.BackupGB.SuspendLayout()
        Me.FilterGB.SuspendLayout()
        Me.OptionsGB.SuspendLayout()
        Me.InfoGB.SuspendLayout()
        Me.UninstallGB.SuspendLayout()
        Me.ContextMenuUnn.SuspendLayout()
        Me.SuspendLayout()
        '
        'statusBar
        '
        Me.statusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.statusBar.Location = New System.Drawing.Point(0, 541)
        Me.statusBar.Name = ResourceStrings.LookupString(892937955)
        Me.statusBar.Size = New System.Drawing.Size(774, 22)
        Me.statusBar.TabIndex = 0
        Me.statusBar.Text = ResourceStrings.LookupString(892937955)
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = ResourceStrings.LookupString(892937870)
        Me.StatusLabel.Size = New System.Drawing.Size(52, 17)
        Me.StatusLabel.Text = ResourceStrings.LookupString(892937870)
        '
        'MainForm_ToolStrip
        '
        Me.MainForm_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuUnn, Me.MnuRemove, Me.ToolStripSeparator1, Me.MnuDetails, Me.MnuLsViewDisp, Me.MnuRefresh, Me.ToolStripSeparator2, Me.MnuExport, Me.MnuImport, Me.ToolStripSeparator7, Me.MnuAbout, Me.ToolStripSeparator3, Me.MnuExit})
        Me.MainForm_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainForm_ToolStrip.Name = ResourceStrings.LookupString(892941639)
        Me.MainForm_ToolStrip.Size = New System.Drawing.Size(774, 25)
        Me.MainForm_ToolStrip.TabIndex = 1
        Me.MainForm_ToolStrip.Text = ResourceStrings.LookupString(892941688)
        '
        'MnuUnn
        '
        Me.MnuUnn.Image = CType(resources.GetObject(ResourceStrings.LookupString(892941673)), System.Drawing.Image)
        Me.MnuUnn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuUnn.Name = ResourceStrings.LookupString(892941578)
        Me.MnuUnn.Size = New System.Drawing.Size(73, 22)
        Me.MnuUnn.Text = ResourceStrings.LookupString(892941621)
        '
        'MnuRemove
        '
        Me.MnuRemove.Image = CType(resources.GetObject(ResourceStrings.LookupString(892941605)), System.Drawing.Image)
        Me.MnuRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuRemove.Name = ResourceStrings.LookupString(892941771)
        Me.MnuRemove.Size = New System.Drawing.Size(62, 22)
        Me.MnuRemove.Text = ResourceStrings.LookupString(892941815)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = ResourceStrings.LookupString(892941800)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'MnuDetails
        '
        Me.MnuDetails.Image = CType(resources.GetObject(ResourceStrings.LookupString(892941710)), System.Drawing.Image)
        Me.MnuDetails.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuDetails.Name = ResourceStrings.LookupString(892941749)
        Me.MnuDetails.Size = New System.Drawing.Size(62, 22)
        Me.MnuDetails.Text = ResourceStrings.LookupString(892941406)
        '
        'MnuLsViewDisp
        '
        Me.MnuLsViewDisp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LargeIconToolStripMenuItem, Me.ListToolStripMenuItem, Me.DetailsToolStripMenuItem})
        Me.MnuLsViewDisp.Image = CType(resources.GetObject(ResourceStrings.LookupString(892941392)), System.Drawing.Image)
        Me.MnuLsViewDisp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuLsViewDisp.Name = ResourceStrings.LookupString(892941432)
        Me.MnuLsViewDisp.Size = New System.Drawing.Size(64, 22)
        Me.MnuLsViewDisp.Text = ResourceStrings.LookupString(892941414)
        '
        'LargeIconToolStripMenuItem
        '
        Me.LargeIconToolStripMenuItem.Checked = True
        Me.LargeIconToolStripMenuItem.CheckOnClick = True
        Me.LargeIconToolStripMenuItem.Name = ResourceStrings.LookupString(892941341)
        Me.LargeIconToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.LargeIconToolStripMenuItem.Text = ResourceStrings.LookupString(892941374)
        '
        'ListToolStripMenuItem
        '
        Me.ListToolStripMenuItem.CheckOnClick = True
        Me.ListToolStripMenuItem.Name = ResourceStrings.LookupString(892941356)
        Me.ListToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ListToolStripMenuItem.Text = ResourceStrings.LookupString(892941527)
        '
        'DetailsToolStripMenuItem
        '
        Me.DetailsToolStripMenuItem.CheckOnClick = True
        Me.DetailsToolStripMenuItem.Name = ResourceStrings.LookupString(892941514)
        Me.DetailsToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.DetailsToolStripMenuItem.Text = ResourceStrings.LookupString(892941406)
        '
        'MnuRefresh
        '
        Me.MnuRefresh.Image = CType(resources.GetObject(ResourceStrings.LookupString(892941552)), System.Drawing.Image)
        Me.MnuRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuRefresh.Name = ResourceStrings.LookupString(892941463)
        Me.MnuRefresh.Size = New System.Drawing.Size(66, 22)
        Me.MnuRefresh.Text = ResourceStrings.LookupString(892941440)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = ResourceStrings.LookupString(892941490)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'MnuExport
        '
        Me.MnuExport.Image = CType(resources.GetObject(ResourceStrings.LookupString(892942168)), System.Drawing.Image)
        Me.MnuExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuExport.Name = ResourceStrings.LookupString(892942198)
        Me.MnuExport.Size = New System.Drawing.Size(111, 22)
        Me.MnuExport.Text = ResourceStrings.LookupString(892942106)
        '
        'MnuImport
        '
        Me.MnuImport.Image = CType(resources.GetObject(ResourceStrings.LookupString(892942084)), System.Drawing.Image)
        Me.MnuImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuImport.Name = ResourceStrings.LookupString(892942115)
        Me.MnuImport.Size = New System.Drawing.Size(111, 22)
        Me.MnuImport.Text = ResourceStrings.LookupString(892942276)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = ResourceStrings.LookupString(892942319)
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'MnuAbout
        '
        Me.MnuAbout.Image = CType(resources.GetObject(ResourceStrings.LookupString(892942229)), System.Drawing.Image)
        Me.MnuAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAbout.Name = ResourceStrings.LookupString(892942266)
        Me.MnuAbout.Size = New System.Drawing.Size(60, 22)
        Me.MnuAbout.Text = ResourceStrings.LookupString(892938955)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = ResourceStrings.LookupString(892942249)
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'MnuExit
        '
        Me.MnuExit.Image = CType(resources.GetObject(ResourceStrings.LookupString(892941903)), System.Drawing.Image)
        Me.MnuExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuExit.Name = ResourceStrings.LookupString(892941943)
        Me.MnuExit.Size = New System.Drawing.Size(45, 22)
        Me.MnuExit.Text = ResourceStrings.LookupString(892941925)
        '
        'MainForm_SplitContainer
        '
        Me.MainForm_SplitContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainForm_SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainForm_SplitContainer.Location = New System.Drawing.Point(0, 25)
        Me.MainForm_SplitContainer.Name = ResourceStrings.LookupString(892941848)
        '
        'MainForm_SplitContainer.Panel1
        '
        Me.MainForm_SplitContainer.Panel1.Controls.Add(Me.ReportsLink)
        Me.MainForm_SplitContainer.Panel1.Controls.Add(Me.BackupGB)
        Me.MainForm_SplitContainer.Panel1.Controls.Add(Me.FilterGB)
        Me.MainForm_SplitContainer.Panel1.Controls.Add(Me.OptionsGB)
        Me.MainForm_SplitContainer.Panel1.Controls.Add(Me.InfoGB)
        Me.MainForm_SplitContainer.Panel1.Controls.Add(Me.UninstallGB)
        '
        'MainForm_SplitContainer.Panel2
        '
        Me.MainForm_SplitContainer.Panel2.Controls.Add(Me.ItemList)
        Me.MainForm_SplitContainer.Panel2.Controls.Add(Me.btnProgramCount)
        Me.MainForm_SplitContainer.Size = New System.Drawing.Size(774, 516)
        Me.MainForm_SplitContainer.SplitterDistance = 217
        Me.MainForm_SplitContainer.TabIndex = 2
        '
        'ReportsLink
        '
        Me.ReportsLink.AutoSize = True
        Me.ReportsLink.Location = New System.Drawing.Point(11, 484)
        Me.ReportsLink.Name = ResourceStrings.LookupString(892941826)
        Me.ReportsLink.Size = New System.Drawing.Size(155, 13)
        Me.ReportsLink.TabIndex = 6
        Me.ReportsLink.TabStop = True
        Me.ReportsLink.Text = ResourceStrings.LookupString(892941863)
        '
        'BackupGB
        '
        Me.BackupGB.Controls.Add(Me.lblBackupInfo)
        Me.BackupGB.Controls.Add(Me.RestoreLink)
        Me.BackupGB.Controls.Add(Me.BakuListLink)
        Me.BackupGB.Location = New System.Drawing.Point(11, 350)
        Me.BackupGB.Name = ResourceStrings.LookupString(892942079)
        Me.BackupGB.Size = New System.Drawing.Size(200, 120)
        Me.BackupGB.TabIndex = 4
        Me.BackupGB.TabStop = False
        Me.BackupGB.Text = ResourceStrings.LookupString(892942063)
        '
        'lblBackupInfo
        '
        Me.lblBackupInfo.Location = New System.Drawing.Point(12, 16)
        Me.lblBackupInfo.Name = ResourceStrings.LookupString(892937217)
        Me.lblBackupInfo.Size = New System.Drawing.Size(179, 45)
        Me.lblBackupInfo.TabIndex = 6
        Me.lblBackupInfo.Text = ResourceStrings.LookupString(892941983)
        '
        'RestoreLink
        '
        Me.RestoreLink.AutoSize = True
        Me.RestoreLink.Location = New System.Drawing.Point(12, 66)
        Me.RestoreLink.Name = ResourceStrings.LookupString(892942709)
        Me.RestoreLink.Size = New System.Drawing.Size(44, 13)
        Me.RestoreLink.TabIndex = 5
        Me.RestoreLink.TabStop = True
        Me.RestoreLink.Text = ResourceStrings.LookupString(892942616)
        '
        'BakuListLink
        '
        Me.BakuListLink.AutoSize = True
        Me.BakuListLink.Location = New System.Drawing.Point(12, 89)
        Me.BakuListLink.Name = ResourceStrings.LookupString(892942602)
        Me.BakuListLink.Size = New System.Drawing.Size(83, 13)
        Me.BakuListLink.TabIndex = 4
        Me.BakuListLink.TabStop = True
        Me.BakuListLink.Text = ResourceStrings.LookupString(892942645)
        '
        'FilterGB
        '
        Me.FilterGB.Controls.Add(Me.TtlSerchTB)
        Me.FilterGB.Controls.Add(Me.TtlSrchLink)
        Me.FilterGB.Location = New System.Drawing.Point(11, 267)
        Me.FilterGB.Name = ResourceStrings.LookupString(892942814)
        Me.FilterGB.Size = New System.Drawing.Size(200, 77)
        Me.FilterGB.TabIndex = 3
        Me.FilterGB.TabStop = False
        Me.FilterGB.Text = ResourceStrings.LookupString(892938514)
        '
        'TtlSerchTB
        '
        Me.TtlSerchTB.Location = New System.Drawing.Point(15, 19)
        Me.TtlSerchTB.Name = ResourceStrings.LookupString(892942798)
        Me.TtlSerchTB.Size = New System.Drawing.Size(163, 20)
        Me.TtlSerchTB.TabIndex = 0
        '
        'TtlSrchLink
        '
        Me.TtlSrchLink.AutoSize = True
        Me.TtlSrchLink.Location = New System.Drawing.Point(12, 51)
        Me.TtlSrchLink.Name = ResourceStrings.LookupString(892942846)
        Me.TtlSrchLink.Size = New System.Drawing.Size(27, 13)
        Me.TtlSrchLink.TabIndex = 3
        Me.TtlSrchLink.TabStop = True
        Me.TtlSrchLink.Text = ResourceStrings.LookupString(892938514)
        '
        'OptionsGB
        '
        Me.OptionsGB.Controls.Add(Me.SteroidCheck)
        Me.OptionsGB.Controls.Add(Me.AutoCheck)
        Me.OptionsGB.Location = New System.Drawing.Point(11, 184)
        Me.OptionsGB.Name = ResourceStrings.LookupString(892942833)
        Me.OptionsGB.Size = New System.Drawing.Size(200, 77)
        Me.OptionsGB.TabIndex = 2
        Me.OptionsGB.TabStop = False
        Me.OptionsGB.Text = ResourceStrings.LookupString(892942817)
        '
        'SteroidCheck
        '
        Me.SteroidCheck.AutoSize = True
        Me.SteroidCheck.Location = New System.Drawing.Point(15, 50)
        Me.SteroidCheck.Name = ResourceStrings.LookupString(892942739)
        Me.SteroidCheck.Size = New System.Drawing.Size(163, 17)
        Me.SteroidCheck.TabIndex = 1
        Me.SteroidCheck.Text = ResourceStrings.LookupString(892942779)
        Me.SteroidCheck.UseVisualStyleBackColor = True
        '
        'AutoCheck
        '
        Me.AutoCheck.AutoSize = True
        Me.AutoCheck.Location = New System.Drawing.Point(15, 24)
        Me.AutoCheck.Name = ResourceStrings.LookupString(892942424)
        Me.AutoCheck.Size = New System.Drawing.Size(157, 17)
        Me.AutoCheck.TabIndex = 0
        Me.AutoCheck.Text = ResourceStrings.LookupString(892942407)
        Me.AutoCheck.UseVisualStyleBackColor = True
        '
        'InfoGB
        '
        Me.InfoGB.Controls.Add(Me.lblProgName)
        Me.InfoGB.Controls.Add(Me.lblProgVer)
        Me.InfoGB.Controls.Add(Me.lblProgMkr)
        Me.InfoGB.Controls.Add(Me.InfoDetailsLink)
        Me.InfoGB.Location = New System.Drawing.Point(11, 78)
        Me.InfoGB.Name = ResourceStrings.LookupString(892939234)
        Me.InfoGB.Size = New System.Drawing.Size(200, 90)
        Me.InfoGB.TabIndex = 1
        Me.InfoGB.TabStop = False
        Me.InfoGB.Text = ResourceStrings.LookupString(892937591)
        '
        'lblProgName
        '
        Me.lblProgName.AutoSize = True
        Me.lblProgName.Location = New System.Drawing.Point(12, 16)
        Me.lblProgName.Name = ResourceStrings.LookupString(892942437)
        Me.lblProgName.Size = New System.Drawing.Size(38, 13)
        Me.lblProgName.TabIndex = 1
        Me.lblProgName.Text = ResourceStrings.LookupString(892942353)
        '
        'lblProgVer
        '
        Me.lblProgVer.AutoSize = True
        Me.lblProgVer.Location = New System.Drawing.Point(12, 32)
        Me.lblProgVer.Name = ResourceStrings.LookupString(892942341)
        Me.lblProgVer.Size = New System.Drawing.Size(30, 13)
        Me.lblProgVer.TabIndex = 1
        Me.lblProgVer.Text = ResourceStrings.LookupString(892942385)
        '
        'lblProgMkr
        '
        Me.lblProgMkr.AutoSize = True
        Me.lblProgMkr.Location = New System.Drawing.Point(12, 49)
        Me.lblProgMkr.Name = ResourceStrings.LookupString(892942373)
        Me.lblProgMkr.Size = New System.Drawing.Size(33, 13)
        Me.lblProgMkr.TabIndex = 3
        Me.lblProgMkr.Text = ResourceStrings.LookupString(892942536)
        '
        'InfoDetailsLink
        '
        Me.InfoDetailsLink.AutoSize = True
        Me.InfoDetailsLink.Location = New System.Drawing.Point(12, 67)
        Me.InfoDetailsLink.Name = ResourceStrings.LookupString(892942588)
        Me.InfoDetailsLink.Size = New System.Drawing.Size(39, 13)
        Me.InfoDetailsLink.TabIndex = 2
        Me.InfoDetailsLink.TabStop = True
        Me.InfoDetailsLink.Text = ResourceStrings.LookupString(892941406)
        '
        'UninstallGB
        '
        Me.UninstallGB.Controls.Add(Me.RemoveLink)
        Me.UninstallGB.Controls.Add(Me.UninstallLink)
        Me.UninstallGB.Location = New System.Drawing.Point(11, 12)
        Me.UninstallGB.Name = ResourceStrings.LookupString(892937354)
        Me.UninstallGB.Size = New System.Drawing.Size(200, 60)
        Me.UninstallGB.TabIndex = 0
        Me.UninstallGB.TabStop = False
        Me.UninstallGB.Text = ResourceStrings.LookupString(892942572)
        '
        'RemoveLink
        '
        Me.RemoveLink.AutoSize = True
        Me.RemoveLink.Location = New System.Drawing.Point(12, 37)
        Me.RemoveLink.Name = ResourceStrings.LookupString(892942561)
        Me.RemoveLink.Size = New System.Drawing.Size(120, 13)
        Me.RemoveLink.TabIndex = 1
        Me.RemoveLink.TabStop = True
        Me.RemoveLink.Text = ResourceStrings.LookupString(892942478)
        '
        'UninstallLink
        '
        Me.UninstallLink.AutoSize = True
        Me.UninstallLink.Location = New System.Drawing.Point(12, 16)
        Me.UninstallLink.Name = ResourceStrings.LookupString(892942510)
        Me.UninstallLink.Size = New System.Drawing.Size(88, 13)
        Me.UninstallLink.TabIndex = 0
        Me.UninstallLink.TabStop = True
        Me.UninstallLink.Text = ResourceStrings.LookupString(892943194)
        '
        'ItemList
        '
        Me.ItemList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColHead_Name, Me.ColHead_Version, Me.ColHead_Publisher, Me.ColHead_Uninstall, Me.ColHeadUppath, Me.ColHeadUnPath, Me.ColHead_InstallLocation})
        Me.ItemList.ContextMenuStrip = Me.ContextMenuUnn
        Me.ItemList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemList.FullRowSelect = True
        Me.ItemList.LargeImageList = Me.LargeImageList
        Me.ItemList.Location = New System.Drawing.Point(0, 23)
        Me.ItemList.MultiSelect = False
        Me.ItemList.Name = ResourceStrings.LookupString(892943170)
        Me.ItemList.Size = New System.Drawing.Size(551, 491)
        Me.ItemList.SmallImageList = Me.SIZE16_ICONSMALLIMGLIST
        Me.ItemList.TabIndex = 2
        Me.ItemList.UseCompatibleStateImageBehavior = False
        '
        'ColHead_Name
        '
        Me.ColHead_Name.Text = ResourceStrings.LookupString(892943215)
        Me.ColHead_Name.Width = 300
        '
        'ColHead_Version
        '
        Me.ColHead_Version.Text = ResourceStrings.LookupString(892943202)
        Me.ColHead_Version.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColHead_Version.Width = 75
        '
        'ColHead_Publisher
        '
        Me.ColHead_Publisher.Text = ResourceStrings.LookupString(892943121)
        '
        'ColHead_Uninstall
        '
        Me.ColHead_Uninstall.Text = ResourceStrings.LookupString(892943161)
        '
        'ColHeadUppath
        '
        Me.ColHeadUppath.Text = ResourceStrings.LookupString(892943326)
        '
        'ColHeadUnPath
        '
        Me.ColHeadUnPath.Text = ResourceStrings.LookupString(892943311)
        '
        'ColHead_InstallLocation
        '
        Me.ColHead_InstallLocation.Text = ResourceStrings.LookupString(892943348)
        '
        'ContextMenuUnn
        '
        Me.ContextMenuUnn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.rclkmenu_unn, Me.rclkmenu_remove, Me.ToolStripSeparator4, Me.rclkmenu_details, Me.rclkmenu_refrsh, Me.ToolStripSeparator5, Me.rclkmenu_export, Me.rclkmenu_import, Me.ToolStripSeparator6, Me.rclkmenu_exit})
        Me.ContextMenuUnn.Name = ResourceStrings.LookupString(892943332)
        Me.ContextMenuUnn.Size = New System.Drawing.Size(159, 176)
        '
        'rclkmenu_unn
        '
        Me.rclkmenu_unn.Name = ResourceStrings.LookupString(892943249)
        Me.rclkmenu_unn.Size = New System.Drawing.Size(158, 22)
        Me.rclkmenu_unn.Text = ResourceStrings.LookupString(892941621)
        '
        'rclkmenu_remove
        '
        Me.rclkmenu_remove.Name = ResourceStrings.LookupString(892943280)
        Me.rclkmenu_remove.Size = New System.Drawing.Size(158, 22)
        Me.rclkmenu_remove.Text = ResourceStrings.LookupString(892941815)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = ResourceStrings.LookupString(892942932)
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(155, 6)
        '
        'rclkmenu_details
        '
        Me.rclkmenu_details.Name = ResourceStrings.LookupString(892942970)
        Me.rclkmenu_details.Size = New System.Drawing.Size(158, 22)
        Me.rclkmenu_details.Text = ResourceStrings.LookupString(892941406)
        '
        'rclkmenu_refrsh
        '
        Me.rclkmenu_refrsh.Name = ResourceStrings.LookupString(892942879)
        Me.rclkmenu_refrsh.Size = New System.Drawing.Size(158, 22)
        Me.rclkmenu_refrsh.Text = ResourceStrings.LookupString(892941440)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = ResourceStrings.LookupString(892942848)
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(155, 6)
        '
        'rclkmenu_export
        '
        Me.rclkmenu_export.Name = ResourceStrings.LookupString(892942886)
        Me.rclkmenu_export.Size = New System.Drawing.Size(158, 22)
        Me.rclkmenu_export.Text = ResourceStrings.LookupString(892942106)
        '
        'rclkmenu_import
        '
        Me.rclkmenu_import.Name = ResourceStrings.LookupString(892943042)
        Me.rclkmenu_import.Size = New System.Drawing.Size(158, 22)
        Me.rclkmenu_import.Text = ResourceStrings.LookupString(892942276)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = ResourceStrings.LookupString(892943007)
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(155, 6)
        '
        'rclkmenu_exit
        '
        Me.rclkmenu_exit.Name = ResourceStrings.LookupString(892942981)
        Me.rclkmenu_exit.Size = New System.Drawing.Size(158, 22)
        Me.rclkmenu_exit.Text = ResourceStrings.LookupString(892941925)
        '
        'LargeImageList
        '
        Me.LargeImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.LargeImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'SIZE16_ICONSMALLIMGLIST
        '
        Me.SIZE16_ICONSMALLIMGLIST.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.SIZE16_ICONSMALLIMGLIST.ImageSize = New System.Drawing.Size(16, 16)
        Me.SIZE16_ICONSMALLIMGLIST.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnProgramCount
        '
        Me.btnProgramCount.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnProgramCount.Enabled = False
        Me.btnProgramCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProgramCount.Location = New System.Drawing.Point(0, 0)
        Me.btnProgramCount.Name = ResourceStrings.LookupString(892943019)
        Me.btnProgramCount.Size = New System.Drawing.Size(551, 23)
        Me.btnProgramCount.TabIndex = 1
        Me.btnProgramCount.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 563)
        Me.Controls.Add(Me.MainForm_SplitContainer)
        Me.Controls.Add(Me.MainForm_ToolStrip)
        Me.Controls.Add(Me.statusBar)
        Me.Name = ResourceStrings.LookupString(892943706)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.LookupString(892943692)
        Me.statusBar.ResumeLayout(False)
        Me.statusBar.PerformLayout()
        Me.MainForm_ToolStrip.ResumeLayout(False)
        Me.MainForm_ToolStrip.PerformLayout()
        Me.MainForm_SplitContainer.Panel1.ResumeLayout(False)
        Me.MainForm_SplitContainer.Panel1.PerformLayout()
        Me.MainForm_SplitContainer.Panel2.ResumeLayout(False)
        Me.MainForm_SplitContainer.ResumeLayout(False)
        Me.BackupGB.ResumeLayout(False)
        Me.BackupGB.PerformLayout()
        Me.FilterGB.ResumeLayout(False)
        Me.FilterGB.PerformLayout()
        Me.OptionsGB.ResumeLayout(False)
        Me.OptionsGB.PerformLayout()
        Me.InfoGB.ResumeLayout(False)
        Me.InfoGB.PerformLayout()
        Me.UninstallGB.ResumeLayout(False)
        Me.UninstallGB.PerformLayout()
        Me.ContextMenuUnn.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents statusBar As System.Windows.Forms.StatusStrip
    Private WithEvents MainForm_ToolStrip As System.Windows.Forms.ToolStrip
    Private WithEvents MnuUnn As System.Windows.Forms.ToolStripButton
    Private WithEvents MnuRemove As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MnuDetails As System.Windows.Forms.ToolStripButton
    Private WithEvents MnuLsViewDisp As System.Windows.Forms.ToolStripSplitButton
    Private WithEvents LargeIconToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MnuRefresh As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MnuExport As System.Windows.Forms.ToolStripButton
    Private WithEvents MnuImport As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MnuExit As System.Windows.Forms.ToolStripButton
    Private WithEvents MainForm_SplitContainer As System.Windows.Forms.SplitContainer
    Private WithEvents BackupGB As System.Windows.Forms.GroupBox
    Private WithEvents FilterGB As System.Windows.Forms.GroupBox
    Private WithEvents OptionsGB As System.Windows.Forms.GroupBox
    Private WithEvents InfoGB As System.Windows.Forms.GroupBox
    Private WithEvents UninstallGB As System.Windows.Forms.GroupBox
    Private WithEvents RestoreLink As System.Windows.Forms.LinkLabel
    Private WithEvents BakuListLink As System.Windows.Forms.LinkLabel
    Private WithEvents TtlSerchTB As System.Windows.Forms.TextBox
    Private WithEvents TtlSrchLink As System.Windows.Forms.LinkLabel
    Private WithEvents SteroidCheck As System.Windows.Forms.CheckBox
    Private WithEvents AutoCheck As System.Windows.Forms.CheckBox
    Private WithEvents InfoDetailsLink As System.Windows.Forms.LinkLabel
    Private WithEvents RemoveLink As System.Windows.Forms.LinkLabel
    Private WithEvents UninstallLink As System.Windows.Forms.LinkLabel
    Private WithEvents ReportsLink As System.Windows.Forms.LinkLabel
    Private WithEvents lblProgName As System.Windows.Forms.Label
    Private WithEvents lblProgVer As System.Windows.Forms.Label
    Private WithEvents lblProgMkr As System.Windows.Forms.Label
    Private WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents SaveTitlsDialoge As System.Windows.Forms.SaveFileDialog
    Private WithEvents LoadTitlsDiag As System.Windows.Forms.OpenFileDialog
    Private WithEvents SIZE16_ICONSMALLIMGLIST As System.Windows.Forms.ImageList
    Private WithEvents btnProgramCount As System.Windows.Forms.Button
    Private WithEvents ColHead_Name As System.Windows.Forms.ColumnHeader
    Private WithEvents ColHead_Version As System.Windows.Forms.ColumnHeader
    Private WithEvents ColHead_Publisher As System.Windows.Forms.ColumnHeader
    Private WithEvents ColHead_Uninstall As System.Windows.Forms.ColumnHeader
    Private WithEvents ColHeadUppath As System.Windows.Forms.ColumnHeader
    Private WithEvents ColHeadUnPath As System.Windows.Forms.ColumnHeader
    Public WithEvents ItemList As System.Windows.Forms.ListView
    Public WithEvents LargeImageList As System.Windows.Forms.ImageList
    Public WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ContextMenuUnn As System.Windows.Forms.ContextMenuStrip
    Private WithEvents rclkmenu_unn As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents rclkmenu_remove As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents rclkmenu_details As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents rclkmenu_refrsh As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents rclkmenu_export As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents rclkmenu_import As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents rclkmenu_exit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ColHead_InstallLocation As System.Windows.Forms.ColumnHeader
    Private WithEvents lblBackupInfo As System.Windows.Forms.Label
    Private WithEvents MnuAbout As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
End Class
