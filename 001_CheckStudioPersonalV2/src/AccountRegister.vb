''' <summary>
''' The register screen: account and date-range pickers, the grouping box and balance label on
''' top, then a split whose upper panel (TableLayoutPanel1) takes the transaction entry box and
''' whose lower panel holds the transaction grid. The grid's right-click menu raises the events
''' below; the AccountPaneHandler does the work.
''' </summary>
Public Class AccountRegister

    Public Event GroupingEnabledChanged()
    Public Event DeleteSelected()
    Public Event EditTransaction()
    Public Event MakeCleared()
    Public Event MakeReconciled()
    Public Event MakeUnReconciled()
    Public Event MakeVoid()

    ''' <summary>
    ''' True after a mouse press on a column header, until the next press on a row or a key in the
    ''' grid, so that the selection changes caused by sorting load nothing into the entry box.
    ''' </summary>
    Public ReadOnly Property ColumnHeaderClicked() As Boolean
        Get
            Return _columnHeaderClicked
        End Get
    End Property
    Private _columnHeaderClicked As Boolean = False

    ''' <summary>
    ''' Row index of the last mouse press in the grid; -1 for a header.
    ''' </summary>
    Public ReadOnly Property RowClicked() As Integer
        Get
            Return _rowClicked
        End Get
    End Property
    Private _rowClicked As Integer = -1

    Private Sub enableGrouping_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enableGrouping.CheckedChanged
        RaiseEvent GroupingEnabledChanged()
    End Sub

    ''' <summary>
    ''' A right press on a row outside the selection selects that row alone, so the menu acts on
    ''' the row under the mouse.
    ''' </summary>
    Private Sub transactionList_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles transactionList.CellMouseDown
        _rowClicked = e.RowIndex
        _columnHeaderClicked = (e.RowIndex < 0)
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso e.RowIndex >= 0 Then
            If Not transactionList.Rows(e.RowIndex).Selected Then
                transactionList.ClearSelection()
                transactionList.Rows(e.RowIndex).Selected = True
            End If
        End If
    End Sub

    Private Sub transactionList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles transactionList.KeyDown
        _columnHeaderClicked = False
    End Sub

    Private Sub editItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editItem.Click
        RaiseEvent EditTransaction()
    End Sub

    Private Sub deleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteItem.Click
        RaiseEvent DeleteSelected()
    End Sub

    Private Sub clearedItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearedItem.Click
        RaiseEvent MakeCleared()
    End Sub

    Private Sub reconciledItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reconciledItem.Click
        RaiseEvent MakeReconciled()
    End Sub

    Private Sub unreconciledItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles unreconciledItem.Click
        RaiseEvent MakeUnReconciled()
    End Sub

    Private Sub voidItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles voidItem.Click
        RaiseEvent MakeVoid()
    End Sub

    ''' <summary>
    ''' The menu's items apply only when some row is selected.
    ''' </summary>
    Private Sub registerMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles registerMenu.Opening
        e.Cancel = (transactionList.SelectedRows.Count = 0)
    End Sub
End Class
