Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Data
Imports System.Linq
Imports System.Collections.Generic

Namespace GridListControls

    ''' <summary>
    ''' A read-only grid that fills itself from a DataView. A data column named "Tag" gets no grid
    ''' column; its value goes into each row's Tag, as a Guid when it holds one. Columns already on
    ''' the grid (from the designer) are matched to data columns by Name; the others are added.
    ''' A header click sorts by that column (SortColumns: column name to "1" ascending or "2"
    ''' descending) and raises RefreshDataSource so the owner can sort the view and fill again.
    ''' With UseGrouping on, a group row heads each run of rows sharing one value of the group
    ''' column: the first sorted column, or the first column when that one is excluded from grouping.
    ''' </summary>
    Public Class GridList
        Inherits DataGridView

        Public Event RefreshDataSource(ByVal sender As Object)

        Private _dataSource As DataView
        Private _useGrouping As Boolean = False
        Private _excludeColumns As New Collection(Of Integer)
        Private _sortColumns As New NameValueCollection
        Private _filling As Boolean = False

        Public Property GFDataSource() As DataView
            Get
                Return _dataSource
            End Get
            Set(ByVal value As DataView)
                _dataSource = value
            End Set
        End Property

        Public Property UseGrouping() As Boolean
            Get
                Return _useGrouping
            End Get
            Set(ByVal value As Boolean)
                _useGrouping = value
            End Set
        End Property

        ''' <summary>
        ''' Grid column indexes that are never used as the group column.
        ''' </summary>
        Public ReadOnly Property ExcludeColumnsFromGrouping() As Collection(Of Integer)
            Get
                Return _excludeColumns
            End Get
        End Property

        Public ReadOnly Property SortColumns() As NameValueCollection
            Get
                Return _sortColumns
            End Get
        End Property

        Public Sub New()
            MyBase.New()
            Me.AllowUserToAddRows = False
            Me.AllowUserToDeleteRows = False
            Me.ReadOnly = True
            Me.RowHeadersVisible = False
            Me.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End Sub

        ''' <summary>
        ''' Rebuilds every row from GFDataSource, in the view's order, with group rows when
        ''' grouping is on. No row is left selected.
        ''' </summary>
        Public Sub FillGrid()
            ' Rows the grid selects by itself while filling raise no selection change.
            _filling = True
            Try
                FillRows()
            Finally
                _filling = False
            End Try
            Me.ClearSelection()
        End Sub

        Private Sub FillRows()
            Me.Rows.Clear()
            If _dataSource Is Nothing Then Exit Sub

            For Each dc As DataColumn In _dataSource.Table.Columns
                If dc.ColumnName <> "Tag" AndAlso Not Me.Columns.Contains(dc.ColumnName) Then
                    Dim col As New DataGridViewTextBoxColumn
                    col.Name = dc.ColumnName
                    col.HeaderText = dc.Caption
                    col.ValueType = dc.DataType
                    Me.Columns.Add(col)
                End If
            Next
            For Each col As DataGridViewColumn In Me.Columns
                col.SortMode = DataGridViewColumnSortMode.Programmatic
                Select Case _sortColumns.Item(col.Name)
                    Case "1"
                        col.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                    Case "2"
                        col.HeaderCell.SortGlyphDirection = SortOrder.Descending
                    Case Else
                        col.HeaderCell.SortGlyphDirection = SortOrder.None
                End Select
            Next

            Dim rows As IEnumerable(Of DataRowView) = _dataSource.Cast(Of DataRowView)()
            Dim groupCol As DataGridViewColumn = GroupColumn()
            If groupCol IsNot Nothing Then
                ' The rows of one group must be next to each other. The stable ordering by group
                ' keeps the view's own order within each group; dates group by day.
                Dim key As Func(Of DataRowView, Object) = Function(r) GroupKey(r.Item(groupCol.Name))
                If _sortColumns.Item(groupCol.Name) = "2" Then
                    rows = rows.OrderByDescending(key)
                Else
                    rows = rows.OrderBy(key)
                End If
            End If

            Dim lastGroup As String = Nothing
            For Each drv As DataRowView In rows.ToList
                If groupCol IsNot Nothing Then
                    Dim groupText As String = CellText(drv.Item(groupCol.Name))
                    If lastGroup Is Nothing OrElse groupText <> lastGroup Then
                        Dim header As New GroupRow
                        header.CreateCells(Me)
                        header.Text = groupCol.HeaderText + ": " + groupText
                        header.Cells(0).Value = header.Text
                        header.DefaultCellStyle.Font = New Font(Me.Font, FontStyle.Bold)
                        header.DefaultCellStyle.BackColor = Color.Lavender
                        Me.Rows.Add(header)
                        lastGroup = groupText
                    End If
                End If

                Dim row As New DataGridViewRow
                row.CreateCells(Me)
                For Each col As DataGridViewColumn In Me.Columns
                    If _dataSource.Table.Columns.Contains(col.Name) Then
                        row.Cells(col.Index).Value = drv.Item(col.Name)
                    End If
                Next
                If _dataSource.Table.Columns.Contains("Tag") Then
                    Dim id As Guid
                    If Guid.TryParse(CStr(drv.Item("Tag")), id) Then
                        row.Tag = id
                    Else
                        row.Tag = drv.Item("Tag")
                    End If
                End If
                Me.Rows.Add(row)
            Next
        End Sub

        ''' <summary>
        ''' Builds the group rows again over the current data source.
        ''' </summary>
        Public Sub ReGroup()
            If _useGrouping Then
                FillGrid()
            End If
        End Sub

        Private Function GroupColumn() As DataGridViewColumn
            If Not _useGrouping OrElse Me.Columns.Count = 0 Then Return Nothing
            Dim index As Integer = 0
            If _sortColumns.Count > 0 AndAlso Me.Columns.Contains(_sortColumns.Keys(0)) Then
                index = Me.Columns(_sortColumns.Keys(0)).Index
            End If
            If _excludeColumns.Contains(index) Then index = 0
            If _excludeColumns.Contains(index) Then Return Nothing
            Return Me.Columns(index)
        End Function

        Private Function GroupKey(ByVal value As Object) As Object
            If IsDBNull(value) Then Return Nothing
            If TypeOf value Is Date Then Return CDate(value).Date
            Return value
        End Function

        Private Function CellText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is Date Then Return CDate(value).ToShortDateString
            Return value.ToString
        End Function

        ''' <summary>
        ''' A click on a header sorts by that column alone: ascending first, then the other way on
        ''' each further click.
        ''' </summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnColumnHeaderMouseClick(e)
            If e.Button <> MouseButtons.Left OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim name As String = Me.Columns(e.ColumnIndex).Name
            Dim order As String = If(_sortColumns.Item(name) = "1", "2", "1")
            _sortColumns.Clear()
            _sortColumns.Add(name, order)
            RaiseEvent RefreshDataSource(Me)
        End Sub

        ''' <summary>
        ''' A right press on a selected row keeps the selection, so a menu acts on every selected row.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Right Then
                Dim hit As HitTestInfo = Me.HitTest(e.X, e.Y)
                If hit.RowIndex >= 0 AndAlso Me.Rows(hit.RowIndex).Selected Then Exit Sub
            End If
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>
        ''' A group row stands for no record, so it is dropped from a selection of several rows.
        ''' </summary>
        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            If _filling Then Exit Sub
            If Me.SelectedRows.Count > 1 Then
                Dim rows(Me.SelectedRows.Count - 1) As DataGridViewRow
                Me.SelectedRows.CopyTo(rows, 0)
                For Each row As DataGridViewRow In rows
                    If row.IsGroupRow Then row.Selected = False
                Next
            End If
            MyBase.OnSelectionChanged(e)
        End Sub

        ''' <summary>
        ''' A group row is drawn as one band across the grid with its text.
        ''' </summary>
        Protected Overrides Sub OnRowPrePaint(ByVal e As DataGridViewRowPrePaintEventArgs)
            MyBase.OnRowPrePaint(e)
            Dim header As GroupRow = TryCast(Me.Rows.SharedRow(e.RowIndex), GroupRow)
            If header Is Nothing Then Exit Sub
            Dim bounds As Rectangle = e.RowBounds
            Dim back As Color = header.DefaultCellStyle.BackColor
            If header.Selected Then back = Me.DefaultCellStyle.SelectionBackColor
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, bounds)
            End Using
            Dim fore As Color = If(header.Selected, Me.DefaultCellStyle.SelectionForeColor, Me.DefaultCellStyle.ForeColor)
            TextRenderer.DrawText(e.Graphics, header.Text, header.DefaultCellStyle.Font, bounds, fore, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End Sub

    End Class

    ''' <summary>
    ''' The heading row of a group; it carries no Tag.
    ''' </summary>
    Friend Class GroupRow
        Inherits DataGridViewRow

        Friend Text As String = ""
    End Class

    Public Module GridRowExtensions
        <System.Runtime.CompilerServices.Extension()> _
        Public Function IsGroupRow(ByVal row As DataGridViewRow) As Boolean
            Return TypeOf row Is GroupRow
        End Function
    End Module

End Namespace
