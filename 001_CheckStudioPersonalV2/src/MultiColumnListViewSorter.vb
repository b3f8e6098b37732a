''' <summary>
''' Compares two ListViewItem objects by the text of the subitem at Column, with a missing column
''' read as empty text. ColumnDataType picks the comparison: "Numeric" parses cells as Decimal and
''' "DateTime" as DateTime, both in the current culture, and any other value compares the text with
''' String.Compare. For example, Numeric puts "9" before "10", while text order puts "10" first. Two
''' parsed cells compare by value, two unparsed cells compare as text, and an unparsed cell sorts
''' before a parsed one. Any SortOrder other than Ascending flips the sign, so None also sorts
''' descending, and any exception makes the result 0.
''' </summary>
Public Class MultiColumnListViewSorter
    Implements System.Collections.IComparer


    Private _column As Integer
    Public Property Column() As Integer
        Get
            Return _column
        End Get
        Set(ByVal Value As Integer)
            _column = Value
        End Set
    End Property

    Private _columnDataType As String
    Public Property ColumnDataType() As String
        Get
            Return _columnDataType
        End Get
        Set(ByVal Value As String)
            _columnDataType = Value
        End Set
    End Property


    Private _sortOrder As SortOrder = Windows.Forms.SortOrder.Ascending
    Public Property SortOrder() As SortOrder
        Get
            Return _sortOrder
        End Get
        Set(ByVal Value As SortOrder)
            _sortOrder = Value
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim listViewX As ListViewItem = CType(x, ListViewItem)
        Dim listViewY As ListViewItem = CType(y, ListViewItem)

        Dim result As Integer = 0

        Try
            If listViewX Is Nothing And listViewY Is Nothing Then
                Return 0
            ElseIf listViewX Is Nothing Then
                result = -1
            ElseIf listViewY Is Nothing Then
                result = 1
            End If

            Select Case ColumnDataType
                Case "Numeric"
                    ' Parsing uses the current culture. A value that fails to parse, or a Column
                    ' beyond the item's subitems, sorts before every parseable value.
                    Dim numX As Decimal, numY As Decimal
                    Dim okX As Boolean = Decimal.TryParse(CellText(listViewX), numX)
                    Dim okY As Boolean = Decimal.TryParse(CellText(listViewY), numY)
                    result = CompareParsed(okX, okY, Decimal.Compare(numX, numY), listViewX, listViewY)
                Case "DateTime"
                    Dim date1 As DateTime, date2 As DateTime
                    Dim okX As Boolean = DateTime.TryParse(CellText(listViewX), date1)
                    Dim okY As Boolean = DateTime.TryParse(CellText(listViewY), date2)
                    result = CompareParsed(okX, okY, DateTime.Compare(date1, date2), listViewX, listViewY)
                Case Else
                    Dim xVal As String = CellText(listViewX)
                    Dim yVal As String = CellText(listViewY)
                    result = System.String.Compare(xVal, yVal)
            End Select

            If SortOrder = Windows.Forms.SortOrder.Ascending Then
                Return result
            Else
                Return -result
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Two parsed cells compare by their parsed values, two unparsed ones as text, and an
    ''' unparsed cell sorts before a parsed one.
    ''' </summary>
    Private Function CompareParsed(ByVal okX As Boolean, ByVal okY As Boolean, ByVal parsedResult As Integer, ByVal x As ListViewItem, ByVal y As ListViewItem) As Integer
        If okX AndAlso okY Then Return parsedResult
        If okX = okY Then Return System.String.Compare(CellText(x), CellText(y))
        Return okX.CompareTo(okY)
    End Function

    Private Function CellText(ByVal item As ListViewItem) As String
        If Column < 0 OrElse Column >= item.SubItems.Count Then Return String.Empty
        Return item.SubItems(Column).Text
    End Function
End Class
