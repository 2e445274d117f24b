''' <summary>
''' Compares two list view rows by the text at Column as ListViewColumnType.AutoDetect does:
''' two numbers as numbers, two dates as dates, else text. A row lacking that subitem counts as "".
''' </summary>
Public Class ListViewItemSorter
    Implements IComparer

    Public Column As Integer
    Private Order As SortOrder = SortOrder.Descending

    ''' <summary>
    ''' Flips the direction, so the first call sorts ascending.
    ''' </summary>
    Public Sub InvertSortOrder()
        If Order = SortOrder.Ascending Then Order = SortOrder.Descending Else Order = SortOrder.Ascending
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a As String = CellText(x), b As String = CellText(y)
        Dim result As CompareResult
        If IsNumeric(a) And IsNumeric(b) Then
            result = Math.Sign(CDbl(a).CompareTo(CDbl(b)))
        ElseIf IsDate(a) And IsDate(b) Then
            result = Math.Sign(Date.Compare(CDate(a), CDate(b)))
        Else
            result = Math.Sign(String.Compare(a, b))
        End If
        If Order = SortOrder.Descending Then Return -result
        Return result
    End Function

    Private Function CellText(ByVal item As ListViewItem) As String
        If Column < item.SubItems.Count Then Return item.SubItems(Column).Text
        Return ""
    End Function

End Class
