''' <summary>
''' Orders two ListView rows by the text of one subitem column. A value is compared as a date if it
''' parses as one, otherwise as a number, otherwise as text. The result's sign is flipped when the
''' stored order is descending.
''' </summary>
Friend Class CompararItensListview
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Index into SubItems, where index 0 is the row's own text; every row needs a subitem at this
    ''' index.
    ''' </summary>
    Private Coluna As Integer
    Private OrdemSort As System.Windows.Forms.SortOrder

    Public Sub New(ByVal ColunaClique As Integer, _
                    ByVal OrdemSort As System.Windows.Forms.SortOrder)
        Me.Coluna = ColunaClique
        '
        Me.OrdemSort = OrdemSort
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

        Dim Data1 As Date
        Dim Num1 As Double
        Dim Result1 As Integer
        Dim itemX As System.Windows.Forms.ListViewItem
        Dim itemY As System.Windows.Forms.ListViewItem

        itemX = CType(x, System.Windows.Forms.ListViewItem)
        itemY = CType(y, System.Windows.Forms.ListViewItem)

        ' The kind of comparison is chosen from x alone. Data1 and Num1 only receive the parse
        ' results, and the text is parsed again below. When x parses but y does not, x ranks
        ' first.
        If Date.TryParse(itemX.SubItems(Me.Coluna).Text, Data1) Then
            '' comparar datas
            If (Date.TryParse(itemY.SubItems(Me.Coluna).Text, Data1)) Then
                Result1 = Date.Compare(CDate(itemX.SubItems(Me.Coluna).Text), CDate(itemY.SubItems(Me.Coluna).Text))
            Else
                Result1 = -1
            End If
        ElseIf Double.TryParse(itemX.SubItems(Me.Coluna).Text, Num1) Then
            '' comparar números
            If Double.TryParse(itemY.SubItems(Me.Coluna).Text, Num1) Then
                ' Compared as numbers, 104.3 ranks after 14.3, though a text comparison would put
                ' it first.
                If Convert.ToDouble(itemX.SubItems(Me.Coluna).Text) = Convert.ToDouble(itemY.SubItems(Me.Coluna).Text) Then
                    Result1 = 0
                ElseIf Convert.ToDouble(itemX.SubItems(Me.Coluna).Text) > Convert.ToDouble(itemY.SubItems(Me.Coluna).Text) Then
                    Result1 = 1
                Else
                    Result1 = -1
                End If
            Else
                Result1 = -1
            End If
        Else
            '' comparar textos
            If (itemX.SubItems(Me.Coluna).Text.Trim = "") Then
                Result1 = 1
            Else
                Result1 = String.Compare(itemX.SubItems(Me.Coluna).Text, itemY.SubItems(Me.Coluna).Text)
            End If
        End If

        ' Negation also reverses the fixed -1 and 1 fallbacks.
        If (Me.OrdemSort = SortOrder.Descending) Then Result1 *= -1
        Return Result1

    End Function
End Class
