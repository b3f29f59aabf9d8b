<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemListForm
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

    Private Theme_Picker As System.Windows.Forms.ComboBox
    Private Theme_gb As System.Windows.Forms.GroupBox
    Private SaveandApply_bt As System.Windows.Forms.Button

    Private Lblp_Name As System.Windows.Forms.Label
    Private Lblp_Version As System.Windows.Forms.Label
    Private TheOhterTag As System.Windows.Forms.Label
    Private Lblp_Author As System.Windows.Forms.LinkLabel
    Private LblpThemeWeb As System.Windows.Forms.LinkLabel
    Private Lblp_Homepage As System.Windows.Forms.LinkLabel
    Private OtherText As System.Windows.Forms.Label
    Private ThemeListView As System.Windows.Forms.ListView
    Private ColumnHead_Themename As System.Windows.Forms.ColumnHeader
    Private ColumnHead_Desc As System.Windows.Forms.ColumnHeader

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Theme_Picker = New System.Windows.Forms.ComboBox()
        Me.Theme_gb = New System.Windows.Forms.GroupBox()
        Me.Lblp_Name = New System.Windows.Forms.Label()
        Me.Lblp_Version = New System.Windows.Forms.Label()
        Me.Lblp_Author = New System.Windows.Forms.LinkLabel()
        Me.Lblp_Homepage = New System.Windows.Forms.LinkLabel()
        Me.LblpThemeWeb = New System.Windows.Forms.LinkLabel()
        Me.TheOhterTag = New System.Windows.Forms.Label()
        Me.OtherText = New System.Windows.Forms.Label()
        Me.ThemeListView = New System.Windows.Forms.ListView()
        Me.ColumnHead_Themename = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHead_Desc = New System.Windows.Forms.ColumnHeader()
        Me.SaveandApply_bt = New System.Windows.Forms.Button()
        Me.Theme_gb.SuspendLayout()
        Me.SuspendLayout()
        '
        'Theme_Picker
        '
        Me.Theme_Picker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Theme_Picker.Location = New System.Drawing.Point(12, 12)
        Me.Theme_Picker.Name = "Theme_Picker"
        Me.Theme_Picker.Size = New System.Drawing.Size(436, 21)
        Me.Theme_Picker.TabIndex = 0
        '
        'Theme_gb
        '
        Me.Theme_gb.Controls.Add(Me.Lblp_Name)
        Me.Theme_gb.Controls.Add(Me.Lblp_Version)
        Me.Theme_gb.Controls.Add(Me.Lblp_Author)
        Me.Theme_gb.Controls.Add(Me.Lblp_Homepage)
        Me.Theme_gb.Controls.Add(Me.LblpThemeWeb)
        Me.Theme_gb.Controls.Add(Me.TheOhterTag)
        Me.Theme_gb.Controls.Add(Me.OtherText)
        Me.Theme_gb.Location = New System.Drawing.Point(12, 42)
        Me.Theme_gb.Name = "Theme_gb"
        Me.Theme_gb.Size = New System.Drawing.Size(436, 150)
        Me.Theme_gb.TabIndex = 1
        Me.Theme_gb.TabStop = False
        '
        'Lblp_Name
        '
        Me.Lblp_Name.AutoSize = True
        Me.Lblp_Name.Location = New System.Drawing.Point(10, 20)
        Me.Lblp_Name.Name = "Lblp_Name"
        '
        'Lblp_Version
        '
        Me.Lblp_Version.AutoSize = True
        Me.Lblp_Version.Location = New System.Drawing.Point(10, 40)
        Me.Lblp_Version.Name = "Lblp_Version"
        '
        'Lblp_Author
        '
        Me.Lblp_Author.AutoSize = True
        Me.Lblp_Author.Location = New System.Drawing.Point(10, 60)
        Me.Lblp_Author.Name = "Lblp_Author"
        '
        'Lblp_Homepage
        '
        Me.Lblp_Homepage.AutoSize = True
        Me.Lblp_Homepage.Location = New System.Drawing.Point(10, 80)
        Me.Lblp_Homepage.Name = "Lblp_Homepage"
        '
        'LblpThemeWeb
        '
        Me.LblpThemeWeb.AutoSize = True
        Me.LblpThemeWeb.Location = New System.Drawing.Point(10, 100)
        Me.LblpThemeWeb.Name = "LblpThemeWeb"
        '
        'TheOhterTag
        '
        Me.TheOhterTag.AutoSize = True
        Me.TheOhterTag.Location = New System.Drawing.Point(10, 122)
        Me.TheOhterTag.Name = "TheOhterTag"
        Me.TheOhterTag.Text = "Uninstall:"
        '
        'OtherText
        '
        Me.OtherText.AutoEllipsis = True
        Me.OtherText.Location = New System.Drawing.Point(80, 122)
        Me.OtherText.Name = "OtherText"
        Me.OtherText.Size = New System.Drawing.Size(346, 16)
        '
        'ThemeListView
        '
        Me.ThemeListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHead_Themename, Me.ColumnHead_Desc})
        Me.ThemeListView.FullRowSelect = True
        Me.ThemeListView.Location = New System.Drawing.Point(12, 200)
        Me.ThemeListView.Name = "ThemeListView"
        Me.ThemeListView.Size = New System.Drawing.Size(436, 170)
        Me.ThemeListView.TabIndex = 2
        Me.ThemeListView.UseCompatibleStateImageBehavior = False
        Me.ThemeListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHead_Themename
        '
        Me.ColumnHead_Themename.Text = "Column"
        Me.ColumnHead_Themename.Width = 140
        '
        'ColumnHead_Desc
        '
        Me.ColumnHead_Desc.Text = "Value"
        Me.ColumnHead_Desc.Width = 290
        '
        'SaveandApply_bt
        '
        Me.SaveandApply_bt.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SaveandApply_bt.Location = New System.Drawing.Point(373, 380)
        Me.SaveandApply_bt.Name = "SaveandApply_bt"
        Me.SaveandApply_bt.Size = New System.Drawing.Size(75, 23)
        Me.SaveandApply_bt.TabIndex = 3
        Me.SaveandApply_bt.Text = "OK"
        '
        'ItemListForm
        '
        Me.AcceptButton = Me.SaveandApply_bt
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 415)
        Me.Controls.Add(Me.Theme_Picker)
        Me.Controls.Add(Me.Theme_gb)
        Me.Controls.Add(Me.ThemeListView)
        Me.Controls.Add(Me.SaveandApply_bt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemListForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Theme_gb.ResumeLayout(False)
        Me.Theme_gb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
