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

End Class
