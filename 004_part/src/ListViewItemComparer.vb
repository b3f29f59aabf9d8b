Imports Microsoft.VisualBasic
Imports System.Collections
Imports System.Globalization
Imports System.Windows.Forms

#Region " Specialized ListView Sorting "

Partial Public NotInheritable Class ListViewItemComparer
    Implements System.Collections.IComparer

#Region " Variables "

    Private Shared bmCaseSensitive As ListViewItemComparer
    Private mCol As ListViewItemComparer
    Protected _textCompare As Boolean = True
    Protected _sortColumn As Integer = -1
    Protected _sortType As SortType = SortType.String
    Protected _compareMethod As CompareMethod = CompareMethod.Text
    Protected _sortDirection As Integer = 1
    Protected _culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture

#End Region

    ''' <summary>
    ''' Every result is -_sortDirection times the natural order, so a direction of 1 puts larger
    ''' values first and -1 puts smaller ones first. Empty text ranks below any value. If
    ''' _sortColumn is negative, the function ends without a Return and yields 0, so all items count
    ''' as equal.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

        ' implementation of the IComparer interface - we are comparing X to Y
        Dim sItemX As String = String.Empty
        Dim sItemY As String = String.Empty

        ' convert X and Y to ListViewItems
        Dim lviItemX As ListViewItem
        Dim lviItemY As ListViewItem
        Try
            lviItemX = DirectCast(x, ListViewItem)
            lviItemY = DirectCast(y, ListViewItem)
        Catch
            ' Anything that is not a ListViewItem compares equal.
            Return 0
        End Try

        ' An item with fewer subitems than the sort column keeps empty text and sorts as empty.
        If _sortColumn >= 0 Then

            ' check to make sure there are still sub items at those indexes
            ' move X subitem
            If _sortColumn < lviItemX.SubItems.Count Then
                sItemX = lviItemX.SubItems(_sortColumn).Text
            End If
            ' move Y subitem
            If _sortColumn < lviItemY.SubItems.Count Then
                sItemY = lviItemY.SubItems(_sortColumn).Text
            End If

            ' X = null  - sort null lowest
            If Len(sItemX) = 0 Then
                ' both null
                If Len(sItemY) = 0 Then Return 0
                ' only X null, so sort is always in order
                Return _sortDirection
            Else ' X <> null

                ' Y = null, so sort is never in order
                If Len(sItemY) = 0 Then
                    Return -_sortDirection
                Else ' X & Y <> null

                    Select Case _sortType
                        Case SortType.String

                            ' Here CompareMethod.Text selects a case-insensitive comparison in the
                            ' sort culture.
                            If _textCompare = False Then
                                Return -_sortDirection * _
                                String.Compare(sItemX, sItemY, _compareMethod = CompareMethod.Text, _
                                _culture)
                            Else
                                Return -_sortDirection * _
                                CompareStrings(sItemX, sItemY, _culture, _compareMethod)
                            End If

                        Case SortType.Number

                            ' read as doubles
                            Dim dX As Double
                            Dim dY As Double

                            ' convert X to double
                            Try
                                dX = CDbl(sItemX)
                                ' Parsing uses _culture's number format. Text that does not parse
                                ' makes the pair compare equal, so such rows are not ordered
                                ' against the others.
                                dX = Double.Parse(sItemX, _culture.NumberFormat)
                            Catch
                                ' X or Y invalid - sort order subverted
                                Return 0
                            End Try
                            ' convert Y to double
                            Try
                                dY = Double.Parse(sItemY, _culture.NumberFormat)
                            Catch
                                ' X or Y invalid - sort order subverted
                                Return 0
                            End Try

                            ' return compare value
                            If dX < dY Then
                                ' Example with direction 1: "2" against "10" gives 2 < 10 and
                                ' returns 1, so "10" is placed first.
                                Return _sortDirection
                            ElseIf dX > dY Then
                                Return -_sortDirection
                            End If

                        Case SortType.Time

                            Dim x_date As Date
                            Dim y_date As Date

                            ' convert X string to date
                            Try
                                ' Dates parse with _culture's date format. A failed parse makes
                                ' the pair equal, as for numbers.
                                x_date = Date.Parse(sItemX, _culture.DateTimeFormat)
                            Catch
                                ' X or Y invalid - sort order subverted
                                Return 0
                            End Try
                            ' convert Y string to date
                            Try
                                y_date = Date.Parse(sItemY, _culture.DateTimeFormat)
                            Catch
                                ' X or Y invalid - sort order subverted
                                Return 0
                            End Try

                            ' return compare value
                            Return -_sortDirection * Date.Compare(x_date, y_date)

                    End Select

                    ' Reached when two numbers are equal, or when _sortType matches no case.
                    Return 0

                End If

            End If

        End If

    End Function

End Class
#End Region
