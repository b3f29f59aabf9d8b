Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private ToolStrip1 As System.Windows.Forms.ToolStrip
    Private StatusStrip1 As System.Windows.Forms.StatusStrip
    Private MainSplitContainer As System.Windows.Forms.SplitContainer
    Private be_Toolbar As System.Windows.Forms.Button
    Private be_WorkPath As System.Windows.Forms.Button
    Private be_ConfigFile As System.Windows.Forms.Button
    Private be_Data As System.Windows.Forms.Button
    Private SplitContainer1 As System.Windows.Forms.SplitContainer
    Private ListView1 As System.Windows.Forms.ListView
    Private be_ClearAll As System.Windows.Forms.Button
    Private ToolStripSBLoad As System.Windows.Forms.ToolStripSplitButton
    Private ConfigFileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WorkPathToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private be_Save As System.Windows.Forms.ToolStripButton
    Private be_SaveAs As System.Windows.Forms.ToolStripButton
    Private be_Close As System.Windows.Forms.ToolStripButton
    Private be_ConfigInfos As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private be_Undo As System.Windows.Forms.ToolStripButton
    Private be_Redo As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private be_View As System.Windows.Forms.ToolStripButton
    Private be_Hide As System.Windows.Forms.ToolStripButton
    Private be_ForceHide As System.Windows.Forms.ToolStripButton
    Private be_ShowAll As System.Windows.Forms.ToolStripSplitButton
    Private ConfigFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private be_Git As System.Windows.Forms.ToolStripButton
    Private ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private be_Options As System.Windows.Forms.ToolStripButton
    Private WorkPathIncludigClosedAppToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ExportWorker As System.ComponentModel.BackgroundWorker
    Private ExportBarTimer As System.Windows.Forms.Timer
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Private PointLabel As System.Windows.Forms.Label
    Private CopyRight As System.Windows.Forms.PictureBox
    Private ExportVersion As System.Windows.Forms.ToolStripStatusLabel
    Private ExportWeb As System.Windows.Forms.ToolStripStatusLabel
    Private ListSmallImages As System.Windows.Forms.ImageList
    Private MFileContextMenu As System.Windows.Forms.ContextMenuStrip
    Private FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private AssemblyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private DependenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator50 As System.Windows.Forms.ToolStripSeparator
    Private UserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private GroundToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    Private ClassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private VariableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator52 As System.Windows.Forms.ToolStripSeparator
    Private DatasetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SecureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private BarCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SelectedCheckBoxesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator53 As System.Windows.Forms.ToolStripSeparator
    Private ValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator54 As System.Windows.Forms.ToolStripSeparator
    Private AllCheckBoxesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private be_BarCode As System.Windows.Forms.ToolStripButton

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSBLoad = New System.Windows.Forms.ToolStripSplitButton()
        Me.ConfigFileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkPathToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.be_Save = New System.Windows.Forms.ToolStripButton()
        Me.be_SaveAs = New System.Windows.Forms.ToolStripButton()
        Me.be_Close = New System.Windows.Forms.ToolStripButton()
        Me.be_ConfigInfos = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.be_Undo = New System.Windows.Forms.ToolStripButton()
        Me.be_Redo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.be_View = New System.Windows.Forms.ToolStripButton()
        Me.be_Hide = New System.Windows.Forms.ToolStripButton()
        Me.be_ForceHide = New System.Windows.Forms.ToolStripButton()
        Me.be_ShowAll = New System.Windows.Forms.ToolStripSplitButton()
        Me.ConfigFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkPathIncludigClosedAppToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.be_Git = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.be_Options = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.be_BarCode = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ExportVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ExportWeb = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.be_Toolbar = New System.Windows.Forms.Button()
        Me.be_WorkPath = New System.Windows.Forms.Button()
        Me.be_ConfigFile = New System.Windows.Forms.Button()
        Me.be_Data = New System.Windows.Forms.Button()
        Me.be_ClearAll = New System.Windows.Forms.Button()
        Me.CopyRight = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.PointLabel = New System.Windows.Forms.Label()
        Me.ListSmallImages = New System.Windows.Forms.ImageList(Me.components)
        Me.MFileContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssemblyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DependenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.UserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClassToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VariableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator52 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatasetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectedCheckBoxesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator53 = New System.Windows.Forms.ToolStripSeparator()
        Me.ValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllCheckBoxesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportWorker = New System.ComponentModel.BackgroundWorker()
        Me.ExportBarTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.CopyRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MFileContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSBLoad, Me.ToolStripSeparator1, Me.be_Save, Me.be_SaveAs, Me.be_Close, Me.be_ConfigInfos, Me.ToolStripSeparator2, Me.be_Undo, Me.be_Redo, Me.ToolStripSeparator3, Me.be_View, Me.be_Hide, Me.be_ForceHide, Me.be_ShowAll, Me.ToolStripSeparator4, Me.be_Git, Me.ToolStripSeparator5, Me.be_Options, Me.ToolStripSeparator6, Me.be_BarCode})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(884, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStripSBLoad.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigFileToolStripMenuItem1, Me.WorkPathToolStripMenuItem1})
        Me.be_ShowAll.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigFileToolStripMenuItem, Me.WorkPathIncludigClosedAppToolStripMenuItem})
        For Each Item As System.Windows.Forms.ToolStripItem In Me.ToolStrip1.Items
            Item.Text = ""
        Next
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportVersion, Me.ExportWeb})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 539)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(884, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.ExportVersion.Text = ""
        Me.ExportWeb.Spring = True
        Me.ExportWeb.Text = ""
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplitContainer.Location = New System.Drawing.Point(0, 25)
        Me.MainSplitContainer.Name = "ExportCSV"
        Me.MainSplitContainer.Size = New System.Drawing.Size(884, 514)
        Me.MainSplitContainer.SplitterDistance = 130
        Me.MainSplitContainer.TabIndex = 1
        Me.MainSplitContainer.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.be_Toolbar, Me.be_WorkPath, Me.be_ConfigFile, Me.be_Data, Me.be_ClearAll, Me.CopyRight})
        Me.MainSplitContainer.Panel2.Controls.Add(Me.SplitContainer1)
        Dim Top As Integer = 12
        For Each Item As System.Windows.Forms.Button In New System.Windows.Forms.Button() {Me.be_Toolbar, Me.be_WorkPath, Me.be_ConfigFile, Me.be_Data, Me.be_ClearAll}
            Item.Location = New System.Drawing.Point(12, Top)
            Item.Size = New System.Drawing.Size(106, 23)
            Item.Text = ""
            Item.UseVisualStyleBackColor = True
            Top += 29
        Next
        '
        'CopyRight
        '
        Me.CopyRight.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.CopyRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CopyRight.Location = New System.Drawing.Point(12, 466)
        Me.CopyRight.Name = "CopyRight"
        Me.CopyRight.Size = New System.Drawing.Size(106, 36)
        Me.CopyRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.CopyRight.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(750, 514)
        Me.SplitContainer1.SplitterDistance = 480
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PointLabel)
        '
        'ListView1
        '
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.ListView1.ContextMenuStrip = Me.MFileContextMenu
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Name = "ListView1"
        Me.ListView1.SmallImageList = Me.ListSmallImages
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        For Each Item As System.Windows.Forms.ColumnHeader In Me.ListView1.Columns
            Item.Text = ""
            Item.Width = 80
        Next
        '
        'PointLabel
        '
        Me.PointLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PointLabel.Name = "PointLabel"
        Me.PointLabel.Text = ""
        Me.PointLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListSmallImages
        '
        Me.ListSmallImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ListSmallImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.ListSmallImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'MFileContextMenu
        '
        Me.MFileContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ProjectToolStripMenuItem, Me.AssemblyToolStripMenuItem, Me.DependenceToolStripMenuItem, Me.ToolStripSeparator50, Me.UserToolStripMenuItem, Me.GroundToolStripMenuItem, Me.ParameterToolStripMenuItem, Me.ToolStripSeparator51, Me.ClassToolStripMenuItem, Me.VariableToolStripMenuItem, Me.ToolStripSeparator52, Me.DatasetToolStripMenuItem, Me.SystemToolStripMenuItem, Me.SecureToolStripMenuItem, Me.PathToolStripMenuItem, Me.BarCodeToolStripMenuItem, Me.SelectedCheckBoxesToolStripMenuItem, Me.ToolStripSeparator53, Me.ValueToolStripMenuItem, Me.ToolStripSeparator54, Me.AllCheckBoxesToolStripMenuItem})
        Me.MFileContextMenu.Name = "MFileContextMenu"
        For Each Item As System.Windows.Forms.ToolStripItem In Me.MFileContextMenu.Items
            Item.Text = ""
        Next
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MainForm"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        Me.MainSplitContainer.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.CopyRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MFileContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
