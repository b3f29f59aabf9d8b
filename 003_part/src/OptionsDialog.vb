''' <summary>
''' The dialog that the check-list window's OK and Register open; it lists the rows checked there.
''' </summary>
Public NotInheritable Class OptionsDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The check-list window, stored by its Load handler.
    ''' </summary>
    Public Shared CheckListWindow As CheckListForm

    Private CheckedItems As New ListBox()
    Private AppOptionsOk As New Button()

    Public Sub New()
        CheckedItems.SetBounds(12, 12, 360, 160)
        AppOptionsOk.SetBounds(297, 180, 75, 23)
        AppOptionsOk.DialogResult = DialogResult.OK
        Controls.Add(CheckedItems)
        Controls.Add(AppOptionsOk)
        AcceptButton = AppOptionsOk
        ClientSize = New Size(384, 215)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        Text = ""
        Icon = Resources2.GetMainIcon()
        If CheckListWindow IsNot Nothing Then
            For Each list As ListView In New ListView() {CheckListWindow.FirstList, CheckListWindow.SecondList}
                For Each item As ListViewItem In list.CheckedItems
                    CheckedItems.Items.Add(item.Text)
                Next
            Next
        End If
    End Sub

End Class
