''' <summary>
''' Sorts list view rows by the text of one column, read as text, size, date or number.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Public Enum enmSortItem
        strText = 0
        Size = 1
        FullDate = 2
        GGFSNumeric = 3
    End Enum

    Private _column As Integer
    Private _order As SortOrder
    Private _sortItem As enmSortItem

    Public Sub New(ByVal column As Integer, ByVal order As SortOrder, ByVal sortItem As enmSortItem)
        _column = column
        _order = order
        _sortItem = sortItem
    End Sub

    ''' <summary>
    ''' Reads the sort column's text from both rows, compares it by the chosen kind, then flips the
    ''' sign for descending order.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim textX As String = CellText(CType(x, ListViewItem))
        Dim textY As String = CellText(CType(y, ListViewItem))
        Dim result As Integer
        Dim dateX, dateY As Date
        Dim numX, numY As Double
        Select Case _sortItem
            Case enmSortItem.FullDate
                Dim isDateX As Boolean = Date.TryParse(textX, dateX)
                Dim isDateY As Boolean = Date.TryParse(textY, dateY)
                If isDateX And isDateY Then
                    result = Date.Compare(dateX, dateY)
                Else
                    ' With only one side parsed, False sorts below True, so a non-date row comes
                    ' before a date row in ascending order; with neither parsed the result is 0.
                    result = isDateX.CompareTo(isDateY)
                End If
            ' Size and GGFSNumeric sort alike, as Double values when both cells parse.
            Case enmSortItem.Size, enmSortItem.GGFSNumeric
                ' And, not AndAlso, runs both parses; if either fails, both cells are compared as
                ' text instead.
                If Double.TryParse(textX, numX) And Double.TryParse(textY, numY) Then
                    result = numX.CompareTo(numY)
                Else
                    result = String.Compare(textX, textY)
                End If
            Case Else
                ' strText and any other value use String.Compare.
                result = String.Compare(textX, textY)
        End Select
        If _order = SortOrder.Descending Then result = -result
        Return result
    End Function

    Private Function CellText(ByVal item As ListViewItem) As String
        ' A row lacking the column reads as empty text, which parses as neither a date nor a
        ' number.
        If _column < item.SubItems.Count Then Return item.SubItems(_column).Text
        Return ""
    End Function
End Class
