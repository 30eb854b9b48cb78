''' <summary>
''' Sorts a ListView by the clicked column; a second click on the same column reverses the order.
''' </summary>
Public NotInheritable Class ColumnSorter
    Implements IComparer

    Private ReadOnly Column As Integer
    Private ReadOnly Order As SortOrder

    Private Sub New(ByVal column As Integer, ByVal order As SortOrder)
        Me.Column = column
        Me.Order = order
    End Sub

    Public Shared Sub SortColumn(ByVal list As ListView, ByVal e As ColumnClickEventArgs)
        Dim order As SortOrder = SortOrder.Ascending
        Dim current As ColumnSorter = TryCast(list.ListViewItemSorter, ColumnSorter)
        If current IsNot Nothing AndAlso current.Column = e.Column AndAlso current.Order = SortOrder.Ascending Then
            order = SortOrder.Descending
        End If
        list.ListViewItemSorter = New ColumnSorter(e.Column, order)
        list.Sort()
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim result As Integer = String.Compare(CellText(x), CellText(y), StringComparison.CurrentCultureIgnoreCase)
        If Order = SortOrder.Descending Then result = -result
        Return result
    End Function

    Private Function CellText(ByVal item As Object) As String
        Dim lvi As ListViewItem = CType(item, ListViewItem)
        If Column < lvi.SubItems.Count Then Return lvi.SubItems(Column).Text
        Return String.Empty
    End Function
End Class
