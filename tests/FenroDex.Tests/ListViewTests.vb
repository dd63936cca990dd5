Imports CBListView

' The program's state (AppState) is shared, so the test classes take turns.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ListViewTests
    ' A list on a form saves its column widths and order, and a new one loads them back.
    <Fact>
    Public Sub ColumnWidthsAndOrderSurviveANewList()
        Dim First = MakeList()
        First.Columns(0).Width = 123
        First.Columns(2).DisplayIndex = 0
        First.SaveColumnOrder()
        First.FindForm().Dispose()

        Dim Second = MakeList()
        Second.LoadColumnOrder()
        Assert.Equal(123, Second.Columns(0).Width)
        Assert.Equal(New Integer() {2, 0, 1}, ReorderableListView.ColumnOrderNative.GetColumnOrder(Second))
        Second.FindForm().Dispose()
    End Sub

    Private Function MakeList() As ReorderableListView
        Dim Form As New Form With {.Name = "OrderForm"}
        Dim List As New ReorderableListView With {.Name = "OrderList", .Tag = "t"}
        List.Columns.Add("A", 50)
        List.Columns.Add("B", 50)
        List.Columns.Add("C", 50)
        Form.Controls.Add(List)
        Form.Show()
        Return List
    End Function
End Class
