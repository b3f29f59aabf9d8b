''' <summary>
''' Removes the selected items from a ListView, then selects and scrolls to the item now at the
''' first removed item's old index. When that index equals the new count, it wraps to the first
''' item, and an empty list only gets focus.
''' </summary>
Public NotInheritable Class ListViewHelper
    Public Shared Sub RemoveSelectedItems(ByVal ListControl As ListView)

        If ListControl.SelectedItems.Count > 0 Then

            Dim MyIndex As Int16 = ListControl.SelectedItems.Item(0).Index

            For Each item As ListViewItem In ListControl.SelectedItems
                item.Remove()
            Next

            If ListControl.Items.Count > 0 Then

                If Not MyIndex = ListControl.Items.Count Then
                    ListControl.Items.Item(MyIndex).EnsureVisible()
                    ListControl.Items.Item(MyIndex).Selected = True
                Else
                    ListControl.Items.Item(0).EnsureVisible()
                    ListControl.Items.Item(0).Selected = True
                End If

            End If


            ListControl.Focus()

        End If

    End Sub
End Class
