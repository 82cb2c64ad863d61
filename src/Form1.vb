''' <summary>
''' Fills a three-column details ListView with sample rows and re-sorts it when a header is clicked.
''' Each click builds a new comparer from the clicked column and the order kept in the control's
''' Sorting property.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' -1 matches no column index, so the first click on any header sorts ascending.
    ''' </summary>
    Private ColunaSelecionada As Integer = -1

    ''' <summary>
    ''' A repeated click on the same column toggles the order. Assigning the new sorter at the end
    ''' makes the control re-sort.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        '' verificar qual a coluna clicada
        If (e.Column <> Me.ColunaSelecionada) Then
            Me.ColunaSelecionada = e.Column
            Me.ListView1.Sorting = SortOrder.Ascending
        Else
            '' definir a ordem de ordenação
            If (Me.ListView1.Sorting = SortOrder.Ascending) Then
                Me.ListView1.Sorting = SortOrder.Descending
            Else
                Me.ListView1.Sorting = SortOrder.Ascending
            End If
        End If
        '' aplicar ordenação ao listvew
        Me.ListView1.ListViewItemSorter = New CompararItensListview(e.Column, _
                                                                    Me.ListView1.Sorting)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each column is half the control's width, so the three together are wider than the
        ' control.
        Me.ListView1.Columns.Add("COLUNA1", Convert.ToInt32(Me.ListView1.Width / 2))
        Me.ListView1.Columns.Add("COLUNA2", Convert.ToInt32(Me.ListView1.Width / 2))
        Me.ListView1.Columns.Add("COLUNA3", Convert.ToInt32(Me.ListView1.Width / 2))
        '
        Me.ListView1.View = View.Details
        '
        Dim item As ListViewItem
        ' Column 2 holds today plus 101 to 200 days and column 3 holds 104.3 to 203.3. Both are
        ' written as current-culture text, which the comparer parses back.
        For i As Int16 = 101 To 200
            item = New ListViewItem("ITEM" & i)
            item.SubItems.Add(CStr(Date.Now.AddDays(i)))
            item.SubItems.Add(CStr(3.3 + i))
            '
            Me.ListView1.Items.Add(item)
        Next

    End Sub
End Class
