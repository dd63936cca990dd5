Imports System.Globalization
Imports FenroDex

Public Class HelperTests

    ' "1 October" comes first as text, "15 September" as a date.
    <Fact>
    Public Sub ColumnSorterOrdersByTextAndByDateEitherWay()
        Dim September As String = New Date(2026, 9, 15).ToString("d MMMM yyyy", CultureInfo.CurrentCulture)
        Dim October As String = New Date(2026, 10, 1).ToString("d MMMM yyyy", CultureInfo.CurrentCulture)

        Assert.Equal({October, September}, SortedColumn(ColumnSorter.SortDirection.Text, False, September, October))
        Assert.Equal({September, October}, SortedColumn(ColumnSorter.SortDirection.Alpha, True, September, October))
        Assert.Equal({September, October}, SortedColumn(ColumnSorter.SortDirection.[Date], False, October, September))
        Assert.Equal({October, September}, SortedColumn(ColumnSorter.SortDirection.DateTime, True, September, October))
    End Sub

    Private Function SortedColumn(ByVal Mode As ColumnSorter.SortDirection, ByVal Descending As Boolean, ByVal ParamArray Values() As String) As String()
        Dim Items As New ArrayList
        For Each Value As String In Values
            Items.Add(New ListViewItem(New String() {"x", Value}))
        Next
        Dim Sorter As New ColumnSorter(1)
        Sorter.SortMode = Mode
        Sorter.Descending = Descending
        Items.Sort(Sorter)
        Return (From Item As ListViewItem In Items Select Item.SubItems(1).Text).ToArray()
    End Function

End Class
