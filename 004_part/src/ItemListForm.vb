Imports System.Windows.Forms

Public NotInheritable Class ItemListForm

#Region " Variables "

    ''' <summary>
    ''' Shared across all ItemListForm instances, like the other forms' context fields.
    ''' </summary>
    Public Shared _dialogContext As MainForm
    Private _registry As StartupRegistry

#End Region

#Region " Constructor "

    Public Sub New()

        ' This call is required by the Windows Form designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeUIElements()

    End Sub

#End Region

    ''' <summary>
    ''' The picker lists the programs of the main window and starts on the selected one.
    ''' </summary>
    Private Sub InitializeUIElements()
        Me.Text = AppInfo.GetTitle()
        _registry = New StartupRegistry
        For Each program As ListViewItem In _dialogContext.ItemList.Items
            Program_Picker.Items.Add(program.Text)
        Next
        AddHandler Program_Picker.SelectedIndexChanged, AddressOf ShowProgram
        Program_Picker.SelectedIndex = _dialogContext.ItemList.SelectedItems(0).Index
    End Sub

    ''' <summary>
    ''' Shows the picked program: name, version read from its entry, publisher, install folder, entry
    ''' key and uninstall command, and every column of its row in the list below.
    ''' </summary>
    Private Sub ShowProgram(ByVal sender As Object, ByVal e As EventArgs)
        Dim program As ListViewItem = _dialogContext.ItemList.Items(Program_Picker.SelectedIndex)
        Lblp_Name.Text = program.Text
        Lblp_Version.Text = _registry.getProgramVersion(program.SubItems(4).Text, program.SubItems(5).Text)
        Lblp_Author.Text = program.SubItems(2).Text
        Lblp_InstallLocation.Text = program.SubItems(6).Text
        Lblp_KeyPath.Text = program.SubItems(5).Text
        UninstallText.Text = program.SubItems(3).Text
        ColumnsListView.Items.Clear()
        For column As Integer = 1 To program.SubItems.Count - 1
            ColumnsListView.Items.Add(_dialogContext.ItemList.Columns(column).Text).SubItems.Add(program.SubItems(column).Text)
        Next
    End Sub
End Class
