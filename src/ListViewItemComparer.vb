''' <summary>
''' Sorts ListView1 rows by the text of one column, set up by Form1.ColumnClick with the column
''' clicked and the ListView's Sorting.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Private col As Integer
    Private order As SortOrder

    Public Sub New(ByVal column As Integer, ByVal order As SortOrder)
        col = column
        Me.order = order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim result As Integer = String.Compare(ColumnText(x), ColumnText(y))
        If order = SortOrder.Descending Then
            result = -result
        End If
        Return result
    End Function

    ' Mono's ListView sorts on each Items.Add, before QueryValues has added the row's other
    ' columns, so a row without the sorted column compares as if its text were empty.
    Private Function ColumnText(ByVal item As Object) As String
        Dim subItems As ListViewItem.ListViewSubItemCollection = CType(item, ListViewItem).SubItems
        If col < subItems.Count Then Return subItems(col).Text
        Return ""
    End Function
End Class
