''' <summary>
''' Shows two check lists that ListDataLoader fills on load, and opens OptionsDialog from both
''' buttons. On load the form stores itself in the shared OptionsDialog.CheckListWindow before
''' filling the lists. The register button asks first, and on a yes it clears every check in both
''' lists and then opens the dialog just as the OK button does.
''' </summary>
Public NotInheritable Class CheckListForm

#Region "Fields"

    Private Options As OptionsDialog

    Private BCI As ListViewItem
    Private DataLoader As ListDataLoader

#End Region

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    Private Sub InitializeForm()
        Me.Text = ""
        Icon = Resources2.GetMainIcon()
        DataLoader = New ListDataLoader()
    End Sub

    Private Sub AppBarcodeRegister_Click(ByVal sender As Object, ByVal e As EventArgs)

        If MessageBox.Show("", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            For Each item As ListViewItem In FirstList.Items
                item.Checked = False
            Next

            For Each item As ListViewItem In SecondList.Items
                item.Checked = False
            Next

            ' Passing Nothing is harmless because the OK handler never reads its arguments.
            AppBarcodeOk_Click(Nothing, Nothing)

        End If

    End Sub

    Private Sub AppBarcodeOk_Click(ByVal sender As Object, ByVal e As EventArgs)
        Options = New OptionsDialog()
        Options.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        Options.Dispose()
    End Sub

    Private Sub CheckListForm_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' This form is stored in OptionsDialog.CheckListWindow before LoadLists fills both lists.
        OptionsDialog.CheckListWindow = Me
        DataLoader.LoadLists(FirstList, SecondList)
    End Sub

    Private Sub SecondList_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        ' ItemCheck runs before the new state is stored, so Checked still holds the old state. A
        ' row being checked gets its second column blanked, and a row being unchecked gets its
        ' sixth column copied back into the second, so each row needs at least six subitems.
        If Not SecondList.Items(e.Index).Checked Then
            SecondList.Items(e.Index).SubItems(1).Text = ""
        Else
            SecondList.Items(e.Index).SubItems(1).Text = SecondList.Items(e.Index).SubItems(5).Text
        End If
    End Sub

    Private Sub FirstList_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        If Not FirstList.Items(e.Index).Checked Then
            FirstList.Items(e.Index).SubItems(1).Text = ""
        Else
            FirstList.Items(e.Index).SubItems(1).Text = FirstList.Items(e.Index).SubItems(5).Text
        End If
    End Sub

End Class
