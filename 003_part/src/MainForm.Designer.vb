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
    Private ExportCSV As System.Windows.Forms.SplitContainer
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
End Class
