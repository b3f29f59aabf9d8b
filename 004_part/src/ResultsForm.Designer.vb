<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsForm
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

    Private lblTitle As System.Windows.Forms.Label
    Private Status As System.Windows.Forms.StatusStrip
    Private DirList As System.Windows.Forms.ListView
    Private ColumnFolderName As System.Windows.Forms.ColumnHeader
    Private ColumnSize As System.Windows.Forms.ColumnHeader
    Private ColumnPath As System.Windows.Forms.ColumnHeader
    Private CancelBttn As System.Windows.Forms.Button
    Private SelAllBttn As System.Windows.Forms.Button
    Private DelBttn As System.Windows.Forms.Button
    Private UnSelBttn As System.Windows.Forms.Button
    Private BackupBttn As System.Windows.Forms.Button
    Private FolderStatus As System.Windows.Forms.ToolStripStatusLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Status = New System.Windows.Forms.StatusStrip()
        Me.FolderStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DirList = New System.Windows.Forms.ListView()
        Me.ColumnFolderName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnSize = New System.Windows.Forms.ColumnHeader()
        Me.ColumnPath = New System.Windows.Forms.ColumnHeader()
        Me.SelAllBttn = New System.Windows.Forms.Button()
        Me.UnSelBttn = New System.Windows.Forms.Button()
        Me.DelBttn = New System.Windows.Forms.Button()
        Me.BackupBttn = New System.Windows.Forms.Button()
        Me.CancelBttn = New System.Windows.Forms.Button()
        Me.Status.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Text = "Install folders of the listed programs"
        '
        'Status
        '
        Me.Status.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FolderStatus})
        Me.Status.Name = "Status"
        '
        'FolderStatus
        '
        Me.FolderStatus.Name = "FolderStatus"
        '
        'DirList
        '
        Me.DirList.CheckBoxes = True
        Me.DirList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnFolderName, Me.ColumnSize, Me.ColumnPath})
        Me.DirList.FullRowSelect = True
        Me.DirList.Location = New System.Drawing.Point(12, 30)
        Me.DirList.Name = "DirList"
        Me.DirList.Size = New System.Drawing.Size(560, 290)
        Me.DirList.TabIndex = 0
        Me.DirList.UseCompatibleStateImageBehavior = False
        Me.DirList.View = System.Windows.Forms.View.Details
        '
        'ColumnFolderName
        '
        Me.ColumnFolderName.Text = "Program"
        Me.ColumnFolderName.Width = 180
        '
        'ColumnSize
        '
        Me.ColumnSize.Text = "KB"
        Me.ColumnSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnSize.Width = 80
        '
        'ColumnPath
        '
        Me.ColumnPath.Text = "Folder"
        Me.ColumnPath.Width = 280
        '
        'SelAllBttn
        '
        Me.SelAllBttn.Location = New System.Drawing.Point(12, 330)
        Me.SelAllBttn.Name = "SelAllBttn"
        Me.SelAllBttn.Size = New System.Drawing.Size(90, 23)
        Me.SelAllBttn.TabIndex = 1
        Me.SelAllBttn.Text = "Select all"
        '
        'UnSelBttn
        '
        Me.UnSelBttn.Location = New System.Drawing.Point(108, 330)
        Me.UnSelBttn.Name = "UnSelBttn"
        Me.UnSelBttn.Size = New System.Drawing.Size(90, 23)
        Me.UnSelBttn.TabIndex = 2
        Me.UnSelBttn.Text = "Unselect all"
        '
        'DelBttn
        '
        Me.DelBttn.Enabled = False
        Me.DelBttn.Location = New System.Drawing.Point(204, 330)
        Me.DelBttn.Name = "DelBttn"
        Me.DelBttn.Size = New System.Drawing.Size(90, 23)
        Me.DelBttn.TabIndex = 3
        Me.DelBttn.Text = "Delete"
        '
        'BackupBttn
        '
        Me.BackupBttn.Enabled = False
        Me.BackupBttn.Location = New System.Drawing.Point(300, 330)
        Me.BackupBttn.Name = "BackupBttn"
        Me.BackupBttn.Size = New System.Drawing.Size(90, 23)
        Me.BackupBttn.TabIndex = 4
        Me.BackupBttn.Text = "Backup"
        '
        'CancelBttn
        '
        Me.CancelBttn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBttn.Location = New System.Drawing.Point(497, 330)
        Me.CancelBttn.Name = "CancelBttn"
        Me.CancelBttn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBttn.TabIndex = 5
        Me.CancelBttn.Text = "Close"
        '
        'ResultsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBttn
        Me.ClientSize = New System.Drawing.Size(584, 385)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.DirList)
        Me.Controls.Add(Me.SelAllBttn)
        Me.Controls.Add(Me.UnSelBttn)
        Me.Controls.Add(Me.DelBttn)
        Me.Controls.Add(Me.BackupBttn)
        Me.Controls.Add(Me.CancelBttn)
        Me.Controls.Add(Me.Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ResultsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Status.ResumeLayout(False)
        Me.Status.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
