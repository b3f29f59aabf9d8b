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

End Class
