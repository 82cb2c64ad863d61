''' <summary>
''' CompararItensListview's rules: the kind of value a column holds picks how two rows compare.
''' </summary>
Public Class CompararItensListviewTests

    ''' <summary>
    ''' Dates compare as dates (as plain text, 2020-1-5 would come after 2020-01-10), 9 comes before
    ''' 10 as numbers, and a blank or empty cell sorts after a filled one.
    ''' </summary>
    <Theory>
    <InlineData("2020-1-5", "2020-01-10", SortOrder.Ascending, -1)>
    <InlineData("9", "10", SortOrder.Ascending, -1)>
    <InlineData("b", "a", SortOrder.Ascending, 1)>
    <InlineData(" ", "a", SortOrder.Ascending, 1)>
    <InlineData("2020-1-5", "", SortOrder.Ascending, -1)>
    <InlineData("9", "", SortOrder.Ascending, -1)>
    <InlineData("9", "10", SortOrder.Descending, 1)>
    Public Sub CompareFollowsTheValueKind(x As String, y As String, ordem As SortOrder, esperado As Integer)
        Dim comparar As New OrdenarListview.CompararItensListview(1, ordem)
        ' Values sit in subitem 1, the column index the comparer was given.
        Dim resultado = comparar.Compare(New ListViewItem({"", x}), New ListViewItem({"", y}))
        Assert.Equal(esperado, Math.Sign(resultado))
    End Sub
End Class
