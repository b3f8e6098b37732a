Namespace CSv2.ExtendedControls
''' <summary>
''' IComparer the Listview hands to ListViewItemSorter when a column header is clicked. It compares
''' the text of one subitem column, as numbers when both texts are numeric and as dates when both
''' are dates, otherwise as text. Descending order negates the result.
''' </summary>
Public Class ListviewSorter
    Implements System.Collections.IComparer

    Private _column As Integer
    Private _ascending As Boolean = True

    Public Sub New(ByVal column As Integer)
        _column = column
    End Sub

    Public Sub SetSortOrder(ByVal ascending As Boolean)
        _ascending = ascending
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim result As Integer = 0
        Dim xText As String = SubItemText(x)
        Dim yText As String = SubItemText(y)

        If IsNumeric(xText) And IsNumeric(yText) Then
            result = Decimal.Compare(CDec(xText), CDec(yText))
        ElseIf IsDate(xText) And IsDate(yText) Then
            result = Date.Compare(CDate(xText), CDate(yText))
        Else
            result = String.Compare(xText, yText, True)
        End If

        If _ascending Then
            Return result
        Else
            Return -result
        End If
    End Function

    ''' <summary>
    ''' An item without that many subitems sorts as an empty text.
    ''' </summary>
    Private Function SubItemText(ByVal item As Object) As String
        Dim lvi As ListViewItem = TryCast(item, ListViewItem)
        If lvi Is Nothing OrElse _column >= lvi.SubItems.Count Then
            Return ""
        End If
        Return lvi.SubItems(_column).Text
    End Function
End Class
End Namespace
