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
            Theme_Picker.Items.Add(program.Text)
        Next
        AddHandler Theme_Picker.SelectedIndexChanged, AddressOf ShowProgram
        Theme_Picker.SelectedIndex = _dialogContext.ItemList.SelectedItems(0).Index
    End Sub

    ''' <summary>
    ''' Shows the picked program: name, version read from its entry, publisher, install folder, entry
    ''' key and uninstall command, and every column of its row in the list below.
    ''' </summary>
    Private Sub ShowProgram(ByVal sender As Object, ByVal e As EventArgs)
        Dim program As ListViewItem = _dialogContext.ItemList.Items(Theme_Picker.SelectedIndex)
        Lblp_Name.Text = program.Text
        Lblp_Version.Text = _registry.getProgramVersion(program.SubItems(4).Text, program.SubItems(5).Text)
        Lblp_Author.Text = program.SubItems(2).Text
        Lblp_Homepage.Text = program.SubItems(6).Text
        LblpThemeWeb.Text = program.SubItems(5).Text
        OtherText.Text = program.SubItems(3).Text
        ThemeListView.Items.Clear()
        For column As Integer = 1 To program.SubItems.Count - 1
            ThemeListView.Items.Add(_dialogContext.ItemList.Columns(column).Text).SubItems.Add(program.SubItems(column).Text)
        Next
    End Sub
End Class
