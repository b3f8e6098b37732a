''' <summary>
''' Draws a combo box whose items are ComboItem objects and shows them as an indented tree, plus an
''' optional second text column and a dotted group separator. DrawItem and MeasureItem are wired to
''' the base events and both call GetIndentLevel, which counts an item's Parent chain to get its
''' depth. The measure handler also widens DropDownWidth so the widest measured item fits.
''' Exceptions in either handler are written to the console instead of being raised.
''' </summary>
Public Class ComboBoxTree
    Inherits System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Horizontal pixels added per tree level; drawing and measuring both multiply it by the item's
    ''' depth.
    ''' </summary>
    Private _indentWidth As Integer = 10


    Public Sub New()
        MyBase.New()
    End Sub

    Public Property IndentWidth() As Integer
        Get
            Return _indentWidth
        End Get
        Set(ByVal Value As Integer)
            _indentWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Owner-draw painter: chooses colours from the item state, fills the background, optionally
    ''' splits the row into a text part and a right-hand alternative-text part, then draws the text
    ''' shifted right by IndentWidth times the depth.
    ''' </summary>
    Private Sub ComboBoxTree_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles MyBase.DrawItem
        Dim StrFmt As New StringFormat
        Dim AltStrFmt As New StringFormat
        Try
            Dim ItemLevel As Integer = 0
            Dim TextRect As Rectangle
            Dim BackColor As Color
            Dim ForeColor As Color

            ' An index of -1 means there is no item to paint, so nothing is drawn.
            If e.Index = -1 Then Exit Sub
            ' Every entry in Items must be a ComboItem; any other type throws here and is logged
            ' by the Catch.
            Dim curItem As ComboItem = DirectCast(Items(e.Index), ComboItem)

            ItemLevel = GetIndentLevel(curItem)
            StrFmt.Alignment = curItem.TextAlign
            AltStrFmt.Alignment = CInt(curItem.AlternativeTextAlign)

            ' The state flags are tested by matching their names in the flag string. Selected
            ' takes priority; otherwise a state naming None, NoFocusRect, NoAccelerator or
            ' ComboBoxEdit uses the item's normal colours.
            If e.State.ToString.Contains(DrawItemState.Selected.ToString) Then
                ' Item sedang diseleksi
                ForeColor = curItem.SelectedForeColor
                BackColor = curItem.SelectedColor
            ElseIf _
                e.State.ToString.Contains(DrawItemState.None.ToString) Or _
                e.State.ToString.Contains(DrawItemState.NoFocusRect.ToString) Or _
                e.State.ToString.Contains(DrawItemState.NoAccelerator.ToString) Or _
                e.State.ToString.Contains(DrawItemState.ComboBoxEdit.ToString) Then
                ' Item tidak diseleksi
                ForeColor = curItem.ForeColor
                BackColor = curItem.BackColor
            End If

            ' The closed box's edit area shows the chosen item without tree indentation.
            If e.State.ToString.Contains(DrawItemState.ComboBoxEdit.ToString) Then
                ItemLevel = 0
            End If

            ' Fill in the background of the item 
            Using BackBrush As New SolidBrush(BackColor)
                e.Graphics.FillRectangle(BackBrush, e.Bounds)
            End Using

            If Not String.IsNullOrEmpty(curItem.AlternativeText) Then
                ' The text column width is the measured text plus the indent plus 10 pixels. With
                ' text 60 wide, IndentWidth 10 and depth 2, that is 60 + 20 + 10 = 90.
                Dim RectWidth As Integer = _
                    CInt(e.Graphics.MeasureString( _
                                    curItem.Text, _
                                    curItem.Font, _
                                    e.Bounds.Width, StrFmt).Width + IndentWidth * ItemLevel + 10)

                TextRect = New Rectangle(e.Bounds.X, e.Bounds.Y, RectWidth, e.Bounds.Height)

                ' The alternative text takes whatever lies to the right of the text column. In the
                ' example above it starts at X + 90 and is Bounds.Width - 90 wide.
                Dim AltRect As New Rectangle(e.Bounds.X + RectWidth, e.Bounds.Y, e.Bounds.Width - RectWidth, e.Bounds.Height)

                Using AltBrush As New SolidBrush(ForeColor)
                    e.Graphics.DrawString(curItem.AlternativeText, curItem.Font, AltBrush, _
                                        New Rectangle(AltRect.X, AltRect.Y, AltRect.Width, AltRect.Height), AltStrFmt)
                End Using
            Else
                TextRect = e.Bounds
            End If

            ' draw the indentation/text 
            Using TextBrush As New SolidBrush(ForeColor)
                ' The text is shifted right and narrowed by the indent. At depth 2 it is drawn at
                ' X + 20 with a width of 70 inside the 90-pixel column.
                e.Graphics.DrawString(curItem.Text, curItem.Font, TextBrush, _
                                    New Rectangle(TextRect.X + (ItemLevel * IndentWidth), TextRect.Y, _
                                    TextRect.Width - (ItemLevel * IndentWidth), TextRect.Height), StrFmt)
            End Using

            ' Items flagged BeginGroup get a dotted line along their bottom edge in the drop-down
            ' list only, not in the edit area.
            If curItem.BeginGroup And Not e.State.ToString.Contains(DrawItemState.ComboBoxEdit.ToString) Then
                Using p As New Pen(ForeColor)
                    p.DashStyle = Drawing2D.DashStyle.Dot
                    e.Graphics.DrawLine(p, e.Bounds.X + 2, e.Bounds.Y + e.Bounds.Height - 1, e.Bounds.X + e.Bounds.Width - 2, e.Bounds.Y + e.Bounds.Height - 1)
                End Using
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        Finally
            StrFmt.Dispose()
            AltStrFmt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs only in a variable owner-draw mode. It reports each item's width as text width plus
    ''' alternative-text width, each with its own indent and 10-pixel padding.
    ''' </summary>
    Private Sub ComboBoxTree_MeasureItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles MyBase.MeasureItem
        Try
            Dim ItemLevel As Integer = 0
            Dim StrFmt As New StringFormat
            Dim AltStrFmt As New StringFormat

            Dim curItem As ComboItem = DirectCast(Items(e.Index), ComboItem)
            ItemLevel = GetIndentLevel(curItem)

            StrFmt.Alignment = curItem.TextAlign
            AltStrFmt.Alignment = CInt(curItem.AlternativeTextAlign)

            ' The measuring width is capped at 500 pixels, so longer text wraps in the measurement
            ' rather than widening further.
            Dim textLen As Integer = CInt(e.Graphics.MeasureString(curItem.Text, curItem.Font, 500, StrFmt).Width + IndentWidth * ItemLevel + 10)
            Dim altTextLen As Integer = 0

            If Not String.IsNullOrEmpty(curItem.AlternativeText) Then
                altTextLen = CInt(e.Graphics.MeasureString(curItem.AlternativeText, curItem.Font, 500, AltStrFmt).Width + IndentWidth * ItemLevel + 10)
            End If

            ' Every item gets the control's fixed ItemHeight; only the width varies per item.
            e.ItemHeight = ItemHeight
            e.ItemWidth = textLen + altTextLen
            ' DropDownWidth only ever grows here, so the list ends up as wide as the widest
            ' measured item.
            If DropDownWidth < e.ItemWidth Then DropDownWidth = e.ItemWidth
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Depth is the number of ancestors: a top-level item (Parent is Nothing) gives 0, and a
    ''' grandchild gives 2.
    ''' </summary>
    Private Function GetIndentLevel(ByVal cItem As ComboItem) As Integer
        Try
            Dim level As Integer = 0
            Dim Parent As ComboItem = cItem.Parent

            While Parent IsNot Nothing
                level = level + 1
                Parent = Parent.Parent
            End While
            Return level
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Function


End Class
