''' <summary>
''' Orders ListViewItems by the text of one subitem column. Numbers are compared as numbers when
''' both sides are numeric, dates as dates when both are dates, and everything else as plain text.
''' Descending order swaps the operands.
''' </summary>
Public Class clsListviewSorter
    Implements IComparer

    Private m_ColumnNumber As Integer
    Private m_SortOrder As SortOrder

    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim item_x As ListViewItem = CType(x, ListViewItem)
        Dim item_y As ListViewItem = CType(y, ListViewItem)

        ' While SaltaSortListView is set, the function exits with the default 0, so every pair
        ' counts as equal.
        If Libreria.SaltaSortListView Then Exit Function

        Dim col_a As String
        Dim col_b As String
        ' A row with no subitem at this column is compared as an empty string.
        If item_x.SubItems.Count <= m_ColumnNumber Then
            col_a = ""
        Else
            col_a = item_x.SubItems(m_ColumnNumber).Text
        End If

        If item_y.SubItems.Count <= m_ColumnNumber Then
            col_b = ""
        Else
            col_b = item_y.SubItems(m_ColumnNumber).Text
        End If

        If (m_SortOrder = SortOrder.Ascending) Then
            ' Example: "10" against "9" compares 10 to 9 and returns a positive result, where a
            ' text compare would put "10" first. If only one side is numeric, the text compare is
            ' used.
            If (IsNumeric(col_a) And IsNumeric(col_b)) Then
                'if it's numeric, we convert it to a "Double" and compare
                Return CDbl(col_a).CompareTo(CDbl(col_b))
            ElseIf (IsDate(col_a) And IsDate(col_b)) Then
                ' Date.Parse reads the text with the current culture, matching the IsDate test
                ' just before it.
                Return (Date.Parse(col_a)).CompareTo(Date.Parse(col_b))
            Else
                Return String.Compare(col_a, col_b)
            End If
        Else
            ' Same three cases as the ascending branch, with col_b and col_a swapped to reverse
            ' the order.
            If (IsNumeric(col_a) And IsNumeric(col_b)) Then
                Return CDbl(col_b).CompareTo(CDbl(col_a))
            ElseIf (IsDate(col_a) And IsDate(col_b)) Then
                Return (Date.Parse(col_b)).CompareTo(Date.Parse(col_a))
            Else
                Return String.Compare(col_b, col_a)
            End If
        End If
    End Function

End Class
