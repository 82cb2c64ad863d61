''' <summary>
''' What Form1 does as it starts: the list it shows, and the sort a header click
''' gives.
''' </summary>
Public Class Form1Tests

    <Fact>
    Public Sub LoadFillsTheList()
        Using form As New OrdenarListview.Form1()
            form.Show()
            Dim lista = form.ListView1
            Assert.Equal(View.Details, lista.View)
            Assert.Equal({"COLUNA1", "COLUNA2", "COLUNA3"}, lista.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToArray())
            Assert.Equal(100, lista.Items.Count)
            Assert.Equal("ITEM101", lista.Items(0).Text)
            ' The expected text uses CStr on the same sum, so it matches the number format of the
            ' current culture.
            Assert.Equal(CStr(3.3 + 101), lista.Items(0).SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub HeaderClicksSortAndFlipTheOrder()
        Using form As New OrdenarListview.Form1()
            form.Show()
            Dim lista = form.ListView1
            Dim clicar = Sub(coluna As Integer)
                             ' OnColumnClick is protected, so reflection calls it to raise
                             ' ColumnClick the way a header click would.
                             GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                                 .Invoke(lista, {New ColumnClickEventArgs(coluna)})
                         End Sub
            Dim ordem = Function() lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
            ' ITEM101 through ITEM200 are the texts expected in ascending order.
            Dim crescente = Enumerable.Range(101, 100).Select(Function(i) "ITEM" & i).ToArray()

            clicar(0)
            Assert.Equal(SortOrder.Ascending, lista.Sorting)
            Assert.Equal(crescente, ordem())
            ' A second click on the same column flips the order to descending.
            clicar(0)
            Assert.Equal(SortOrder.Descending, lista.Sorting)
            Assert.Equal(crescente.Reverse(), ordem())
            ' Clicking a different column starts again at ascending, and that column's values are
            ' expected to put the rows in the same order as their texts.
            clicar(1)
            Assert.Equal(SortOrder.Ascending, lista.Sorting)
            Assert.Equal(crescente, ordem())
        End Using
    End Sub
End Class
