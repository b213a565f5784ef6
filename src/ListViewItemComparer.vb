' Sorts ListView items by the text of one subitem column using String.Compare, negating the result
' for descending order; the column and direction are fixed when the comparer is built, and the
' parameterless constructor uses column 0, ascending.
Imports System
Imports System.Collections
Imports System.Windows.Forms

Friend Class ListViewItemComparer
    Implements IComparer

    Private col As Integer

    Private order As SortOrder

    Public Sub New()
        col = 0
        order = SortOrder.Ascending
    End Sub

    Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
        col = column
        Me.order = order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare


        Dim returnVal As Integer = -1

        ' Any order other than Descending, including None, keeps the ascending result; for example
        ' "b" against "a" gives 1, which becomes -1 when descending.
        returnVal = [String].Compare( _
                     CType(x, ListViewItem).SubItems(col).Text, _
                     CType(y, ListViewItem).SubItems(col).Text)
        ' Determine whether the sort order is descending.
        If (order = SortOrder.Descending) Then
            ' Invert the value returned by String.Compare.
            returnVal = returnVal * (-1)
        End If

        Return returnVal

    End Function
End Class
