' Provides an owner-drawn ListView subclass that keeps its last column stretched to the remaining
' width and sorts by the clicked column, plus a NativeWindow wrapper that filters two messages for
' a given handle. A column click records the sorted column in _selectedColumn and flips or resets
' Sorting, and the header painter reads both to choose the shaded background and the up or down
' image. The width-change, mouse-up and resize handlers all re-fit the last column with HeaderSize
' auto-resizing, and _canChangedColumn stops that re-fit from answering its own width event.
Namespace CSv2.ExtendedControls
#Region " ListviewHeader Class "
''' <summary>
''' Header canot be resize of listview.
''' </summary>
''' <remarks></remarks>
Public Class ListviewHeader
    Inherits NativeWindow

    Dim ptrHWnd As IntPtr

    ''' <summary>
    ''' Message codes &amp;H20 and &amp;H201 are rewritten to 0 before the base procedure runs, so
    ''' the window gets a null message in their place; every other message passes through unchanged.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case &H20
                m.Msg = 0
            Case &H201
                m.Msg = 0
        End Select
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Subclasses the given handle at once; it stays attached until it is released or the window is
    ''' destroyed.
    ''' </summary>
    Public Sub New(ByVal ControlHandle As IntPtr)
        ptrHWnd = ControlHandle
        AssignHandle(ptrHWnd)
    End Sub
End Class
#End Region

Public Class Listview
    Inherits System.Windows.Forms.ListView


#Region " Property for Headder "
    Private SysHdr32Handle As IntPtr
    Private ListViewHeader1 As ListviewHeader

    Dim headerForecolor As Color = Color.FromArgb(0, 50, 155)
    Dim _headerHoverColor As Color = Color.FromArgb(54, 120, 172)
    Dim _headerSizerColor As Color = Color.FromArgb(150, 54, 120, 172)
    Dim headerBGColor As Color = Color.FromArgb(224, 236, 245)
    Dim headerFont As Font = New Font("Tahoma", 8, FontStyle.Regular)
    Dim _headerSortedBG As Color = Color.FromArgb(169, 202, 229)
    Dim _mouseoverColumn As Integer = -1
    ''' <summary>
    ''' -1 means no column has been sorted yet; ColumnClick and the header painter both read it.
    ''' </summary>
    Dim _selectedColumn As Integer = -1
    Dim _autosizeColumn As Integer = 0
    ''' <summary>
    ''' Alternating flag for ColumnWidthChanged, so the auto-resize it triggers on the last column
    ''' is not answered with another one.
    ''' </summary>
    Dim _canChangedColumn As Boolean = False
    <System.ComponentModel.Category("Behavior")> _
    Public Property AutoSizeColumn() As Integer
        Get
            Return _autosizeColumn
        End Get
        Set(ByVal value As Integer)
            _autosizeColumn = value
        End Set
    End Property
    ''' <summary>
    ''' A second click on the sorted column flips the direction; a click on another column restarts
    ''' at Ascending. Any exception is discarded.
    ''' </summary>
    Private Sub Listview_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        Try
            Dim lastSelected As Integer = _selectedColumn
            Dim lswSorter As New ListviewSorter(e.Column)
            'If we are resorting the same column toggle the sort direction.
            If lastSelected = e.Column Then
                Select Case Me.Sorting
                    Case Windows.Forms.SortOrder.Ascending
                        Me.Sorting = Windows.Forms.SortOrder.Descending
                    Case Windows.Forms.SortOrder.Descending
                        Me.Sorting = Windows.Forms.SortOrder.Ascending
                End Select
            Else    'Otherwise start a new sort with an ascending sort...
                Me.Sorting = Windows.Forms.SortOrder.Ascending
            End If
            Select Case Me.Sorting
                Case Windows.Forms.SortOrder.Ascending
                    lswSorter.SetSortOrder(True)
                Case Windows.Forms.SortOrder.Descending
                    lswSorter.SetSortOrder(False)
            End Select
            _selectedColumn = e.Column
            ' Shrinking and regrowing the previously sorted column by one pixel changes its width,
            ' so its header is repainted without the sorted shading; the range check skips -1 when
            ' nothing was sorted.
            If lastSelected >= 0 And lastSelected <= Me.Columns.Count - 1 Then
                Me.Columns(lastSelected).Width -= 1
                Me.Columns(lastSelected).Width += 1
            End If
            Me.ListViewItemSorter = lswSorter
            Me.Sort()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any column but the last, or a last-column event while the flag is set, clears the flag and
    ''' re-fits the last column to the remaining width. Trace: a drag of column 0 clears the flag,
    ''' and the re-fit raises an event for the last column, which finds the flag clear and only sets
    ''' it; a later drag of the last column finds it set and is snapped back.
    ''' </summary>
    Private Sub Listview_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles Me.ColumnWidthChanged
        If _canChangedColumn Or e.ColumnIndex <> Columns.Count - 1 Then
            _canChangedColumn = False
            Me.AutoResizeColumn(Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)
        Else
            _canChangedColumn = True
        End If
    End Sub
    ''' <summary>
    ''' While a non-last column is being dragged, the last column is re-fitted live so the spare
    ''' width follows the drag.
    ''' </summary>
    Private Sub Listview_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles Me.ColumnWidthChanging
        If e.ColumnIndex <> Me.Columns.Count - 1 Then
            Me.AutoResizeColumn(Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
    End Sub
    ''' <summary>
    ''' Paints each header: a plain background, or for the sorted column a shaded one with an 11x11
    ''' image at the left and the text moved 12 px right to clear it; then a one-pixel line along
    ''' the bottom edge in the translucent sizer color.
    ''' </summary>
    Private Sub Listview_DrawColumnHeaderNew(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles Me.DrawColumnHeader
        Dim stFormat As New StringFormat
        Dim foreBrush As New SolidBrush(headerForecolor)
        Try
            Dim rect As New Rectangle(e.Bounds.X + 2, e.Bounds.Y, e.Bounds.Width - 2, e.Bounds.Height)
            ' Left alignment keeps the StringFormat default of Near.
            Select Case e.Header.TextAlign
                Case HorizontalAlignment.Center
                    stFormat.Alignment = StringAlignment.Center
                Case HorizontalAlignment.Right
                    stFormat.Alignment = StringAlignment.Far
            End Select
            stFormat.LineAlignment = StringAlignment.Center
            stFormat.FormatFlags = stFormat.FormatFlags Or StringFormatFlags.NoWrap
            e.DrawBackground()
            If e.ColumnIndex <> _selectedColumn Then
                Using bgBrush As New SolidBrush(headerBGColor)
                    e.Graphics.FillRectangle(bgBrush, e.Bounds)
                End Using
                e.Graphics.DrawString(e.Header.Text, headerFont, foreBrush, rect, stFormat)
            Else
                Using sortedBrush As New SolidBrush(_headerSortedBG)
                    e.Graphics.FillRectangle(sortedBrush, e.Bounds)
                End Using
                e.Graphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
                ' Descending shows SortUp and Ascending shows SortDown; with Sorting None the
                ' shaded background is drawn with no text.
                Select Case Me.Sorting
                    Case SortOrder.Descending
                        rect = New Rectangle(e.Bounds.X + 12, e.Bounds.Y, e.Bounds.Width - 12, e.Bounds.Height)
                        e.Graphics.DrawString(e.Header.Text, headerFont, foreBrush, rect, stFormat)
                        e.Graphics.DrawImage(My.Resources.SortUp, e.Bounds.X + 1, e.Bounds.Y + 4, 11, 11)
                    Case SortOrder.Ascending
                        rect = New Rectangle(e.Bounds.X + 12, e.Bounds.Y, e.Bounds.Width - 12, e.Bounds.Height)
                        e.Graphics.DrawString(e.Header.Text, headerFont, foreBrush, rect, stFormat)
                        e.Graphics.DrawImage(My.Resources.SortDown, e.Bounds.X + 1, e.Bounds.Y + 4, 11, 11)
                End Select
                e.Graphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.Default
            End If
            Using sizerPen As New Pen(_headerSizerColor)
                e.Graphics.DrawLine(sizerPen, e.Bounds.X, e.Bounds.Y + e.Bounds.Height - 1, e.Bounds.X + e.Bounds.Width, e.Bounds.Y + e.Bounds.Height - 1)
            End Using
        Catch ex As Exception

        Finally
            ' The brush and format are created before the Try so Finally can dispose them even
            ' when drawing throws.
            foreBrush.Dispose()
            stFormat.Dispose()
        End Try
    End Sub
    Private Sub Listview_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles Me.DrawItem
        e.DrawBackground()
        e.DrawFocusRectangle()
        e.DrawText()
    End Sub

    Private Sub Listview_DrawSubItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles Me.DrawSubItem
        Try
            Dim rect As New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height - 1)
            Dim stFormat As New StringFormat
            e.DrawBackground()
            e.DrawText()
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Double buffering cuts flicker from the custom header painting.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
    Private Sub Listview_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.HandleCreated
    End Sub

    ''' <summary>
    ''' Makes the column total equal the control width less a 4 px margin by changing only the
    ''' AutoSizeColumn column. Example: control 500 px, columns 200+250+100 = 550; space is 496 and
    ''' the excess 54, so that column loses 54 px if it is at least 54 wide, otherwise nothing
    ''' changes. With columns totalling 400 it gains 96.
    ''' </summary>
    Private Sub AutoSizeColumns()
        Try
            Dim colWidth As Integer = 0
            Dim totalWidth As Integer = 4
            Dim Hascheckbox As Boolean = False
            Hascheckbox = False
            Dim deltaX As Integer
            If Hascheckbox Then
                totalWidth = totalWidth + deltaX
            End If
            For i As Integer = 0 To Columns.Count - 1
                colWidth = colWidth + Columns(i).Width
            Next
            If colWidth > Me.Width - totalWidth And Me.Columns(AutoSizeColumn).Width >= colWidth - (Me.Width - totalWidth) Then
                Me.Columns(AutoSizeColumn).Width = Me.Columns(AutoSizeColumn).Width - (colWidth - (Me.Width - totalWidth))
            ElseIf colWidth < Me.Width - totalWidth Then
                Me.Columns(AutoSizeColumn).Width = Me.Columns(AutoSizeColumn).Width + (Me.Width - totalWidth - colWidth)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The Count check keeps the index from being -1 when there are no columns.
    ''' </summary>
    Private Sub Listview_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Columns.Count > 0 Then
            AutoResizeColumn(Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
    End Sub

    ''' <summary>
    ''' With no columns the index is -1 and AutoResizeColumn throws; the Catch discards that.
    ''' </summary>
    Private Sub Listview_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.AutoResizeColumn(Columns.Count - 1, ColumnHeaderAutoResizeStyle.HeaderSize)
        Catch ex As Exception

        End Try
    End Sub
End Class



End Namespace
