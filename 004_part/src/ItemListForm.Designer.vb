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

    Private Program_Picker As System.Windows.Forms.ComboBox
    Private Program_gb As System.Windows.Forms.GroupBox
    Private Ok_bt As System.Windows.Forms.Button

    Private Lblp_Name As System.Windows.Forms.Label
    Private Lblp_Version As System.Windows.Forms.Label
    Private UninstallTag As System.Windows.Forms.Label
    Private Lblp_Author As System.Windows.Forms.LinkLabel
    Private Lblp_KeyPath As System.Windows.Forms.LinkLabel
    Private Lblp_InstallLocation As System.Windows.Forms.LinkLabel
    Private UninstallText As System.Windows.Forms.Label
    Private ColumnsListView As System.Windows.Forms.ListView
    Private ColumnHead_Column As System.Windows.Forms.ColumnHeader
    Private ColumnHead_Value As System.Windows.Forms.ColumnHeader

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Program_Picker = New System.Windows.Forms.ComboBox()
        Me.Program_gb = New System.Windows.Forms.GroupBox()
        Me.Lblp_Name = New System.Windows.Forms.Label()
        Me.Lblp_Version = New System.Windows.Forms.Label()
        Me.Lblp_Author = New System.Windows.Forms.LinkLabel()
        Me.Lblp_InstallLocation = New System.Windows.Forms.LinkLabel()
        Me.Lblp_KeyPath = New System.Windows.Forms.LinkLabel()
        Me.UninstallTag = New System.Windows.Forms.Label()
        Me.UninstallText = New System.Windows.Forms.Label()
        Me.ColumnsListView = New System.Windows.Forms.ListView()
        Me.ColumnHead_Column = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHead_Value = New System.Windows.Forms.ColumnHeader()
        Me.Ok_bt = New System.Windows.Forms.Button()
        Me.Program_gb.SuspendLayout()
        Me.SuspendLayout()
        '
        'Program_Picker
        '
        Me.Program_Picker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Program_Picker.Location = New System.Drawing.Point(12, 12)
        Me.Program_Picker.Name = "Theme_Picker"
        Me.Program_Picker.Size = New System.Drawing.Size(436, 21)
        Me.Program_Picker.TabIndex = 0
        '
        'Program_gb
        '
        Me.Program_gb.Controls.Add(Me.Lblp_Name)
        Me.Program_gb.Controls.Add(Me.Lblp_Version)
        Me.Program_gb.Controls.Add(Me.Lblp_Author)
        Me.Program_gb.Controls.Add(Me.Lblp_InstallLocation)
        Me.Program_gb.Controls.Add(Me.Lblp_KeyPath)
        Me.Program_gb.Controls.Add(Me.UninstallTag)
        Me.Program_gb.Controls.Add(Me.UninstallText)
        Me.Program_gb.Location = New System.Drawing.Point(12, 42)
        Me.Program_gb.Name = "Theme_gb"
        Me.Program_gb.Size = New System.Drawing.Size(436, 150)
        Me.Program_gb.TabIndex = 1
        Me.Program_gb.TabStop = False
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
        'Lblp_InstallLocation
        '
        Me.Lblp_InstallLocation.AutoSize = True
        Me.Lblp_InstallLocation.Location = New System.Drawing.Point(10, 80)
        Me.Lblp_InstallLocation.Name = "Lblp_Homepage"
        '
        'Lblp_KeyPath
        '
        Me.Lblp_KeyPath.AutoSize = True
        Me.Lblp_KeyPath.Location = New System.Drawing.Point(10, 100)
        Me.Lblp_KeyPath.Name = "LblpThemeWeb"
        '
        'UninstallTag
        '
        Me.UninstallTag.AutoSize = True
        Me.UninstallTag.Location = New System.Drawing.Point(10, 122)
        Me.UninstallTag.Name = "TheOhterTag"
        Me.UninstallTag.Text = "Uninstall:"
        '
        'UninstallText
        '
        Me.UninstallText.AutoEllipsis = True
        Me.UninstallText.Location = New System.Drawing.Point(80, 122)
        Me.UninstallText.Name = "OtherText"
        Me.UninstallText.Size = New System.Drawing.Size(346, 16)
        '
        'ColumnsListView
        '
        Me.ColumnsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHead_Column, Me.ColumnHead_Value})
        Me.ColumnsListView.FullRowSelect = True
        Me.ColumnsListView.Location = New System.Drawing.Point(12, 200)
        Me.ColumnsListView.Name = "ThemeListView"
        Me.ColumnsListView.Size = New System.Drawing.Size(436, 170)
        Me.ColumnsListView.TabIndex = 2
        Me.ColumnsListView.UseCompatibleStateImageBehavior = False
        Me.ColumnsListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHead_Column
        '
        Me.ColumnHead_Column.Text = "Column"
        Me.ColumnHead_Column.Width = 140
        '
        'ColumnHead_Value
        '
        Me.ColumnHead_Value.Text = "Value"
        Me.ColumnHead_Value.Width = 290
        '
        'Ok_bt
        '
        Me.Ok_bt.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Ok_bt.Location = New System.Drawing.Point(373, 380)
        Me.Ok_bt.Name = "SaveandApply_bt"
        Me.Ok_bt.Size = New System.Drawing.Size(75, 23)
        Me.Ok_bt.TabIndex = 3
        Me.Ok_bt.Text = "OK"
        '
        'ItemListForm
        '
        Me.AcceptButton = Me.Ok_bt
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 415)
        Me.Controls.Add(Me.Program_Picker)
        Me.Controls.Add(Me.Program_gb)
        Me.Controls.Add(Me.ColumnsListView)
        Me.Controls.Add(Me.Ok_bt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemListForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Program_gb.ResumeLayout(False)
        Me.Program_gb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
