Imports System.Globalization

Partial Public NotInheritable Class ListViewItemComparer

    Public Enum SortType
        [String]
        Number
        Time
    End Enum

    ''' <summary>
    ''' Culture-aware comparison; CompareMethod.Text ignores case.
    ''' </summary>
    Public Shared Function CompareStrings(ByVal x As String, ByVal y As String, ByVal culture As CultureInfo, ByVal method As CompareMethod) As Integer
        Return culture.CompareInfo.Compare(x, y, If(method = CompareMethod.Text, CompareOptions.IgnoreCase, CompareOptions.None))
    End Function

    ''' <summary>
    ''' The sort a column click calls: the list's comparer keeps its column and direction, so a
    ''' second click on the same column reverses the order. The first click sorts ascending. A
    ''' column whose filled cells all read as numbers sorts as numbers, else as dates if they all
    ''' read as dates, else as text.
    ''' </summary>
    Public Shared Sub SortListView(ByVal list As ListView, ByVal e As ColumnClickEventArgs)
        Dim sorter As ListViewItemComparer = TryCast(list.ListViewItemSorter, ListViewItemComparer)
        If sorter Is Nothing OrElse sorter._sortColumn <> e.Column Then
            sorter = New ListViewItemComparer()
            sorter._sortColumn = e.Column
            sorter._sortDirection = -1
        Else
            sorter._sortDirection = -sorter._sortDirection
        End If
        sorter._sortType = ColumnSortType(list, e.Column, sorter._culture)
        list.ListViewItemSorter = sorter
        list.Sort()
    End Sub

    Private Shared Function ColumnSortType(ByVal list As ListView, ByVal column As Integer, ByVal culture As CultureInfo) As SortType
        Dim numbers As Boolean = True
        Dim dates As Boolean = True
        Dim number As Double
        Dim moment As Date
        For Each item As ListViewItem In list.Items
            If column >= item.SubItems.Count OrElse item.SubItems(column).Text.Length = 0 Then Continue For
            numbers = numbers AndAlso Double.TryParse(item.SubItems(column).Text, NumberStyles.Float Or NumberStyles.AllowThousands, culture.NumberFormat, number)
            dates = dates AndAlso Date.TryParse(item.SubItems(column).Text, culture.DateTimeFormat, DateTimeStyles.None, moment)
        Next
        If numbers Then Return SortType.Number
        If dates Then Return SortType.Time
        Return SortType.String
    End Function

End Class
