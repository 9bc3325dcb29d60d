''' <summary>
''' Checks MiscSettings as a ListView comparer that orders rows by one column's text. Row builds
''' items from bare strings, so column 0 is the item text and column 1 its first subitem.
''' </summary>
Public Class SortingTests
    Private Shared Function Row(ByVal ParamArray texts As String()) As ListViewItem
        Return New ListViewItem(texts)
    End Function

    <Fact>
    Public Sub SortsListViewRowsByColumnInEitherOrder()
        Dim view As New ListView()
        view.CreateControl()
        view.Items.AddRange(New ListViewItem() {Row("a", "Manual"), Row("b", "Auto"), Row("c", "Disabled")})
        view.ListViewItemSorter = New MiscSettings(1, True)
        ' Ascending by column 1, Auto, Disabled, Manual gives b, c, a.
        Assert.Equal({"b", "c", "a"}, view.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        view.ListViewItemSorter = New MiscSettings(1, False)
        Assert.Equal({"a", "c", "b"}, view.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub ShortRowAndNothingCompareAsEqual()
        Dim sorter As New MiscSettings(1, True)
        ' Row a has no column 1, so the rows compare equal rather than throwing.
        Assert.Equal(0, sorter.Compare(Row("a"), Row("b", "x")))
        Assert.Equal(0, sorter.Compare(Nothing, Row("b", "x")))
        Assert.Equal(0, sorter.Compare(Row("b", "x"), Nothing))
    End Sub
End Class
