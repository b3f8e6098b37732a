' Stand-in for TD.SandBar: only the types and members the program calls. A container bar with a
' caption, a row of items (labels and buttons) and the selected client panel below them.

Namespace TD.SandBar

    Public Enum ToolBarLayout
        Vertical
    End Enum

    Public MustInherit Class ToolbarItemBase
        Private _text As String = ""
        Friend Owner As ContainerBar

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class LabelItem
        Inherits ToolbarItemBase
    End Class

    Public Class ButtonItem
        Inherits ToolbarItemBase
        Public Property Image As Image
        Public Property BeginGroup As Boolean
        Public Event Activate(ByVal sender As Object, ByVal e As EventArgs)

        Friend Sub PerformActivate()
            RaiseEvent Activate(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ToolbarItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ToolbarItemBase)
        Private _owner As ContainerBar

        Friend Sub New(ByVal owner As ContainerBar)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal items() As ToolbarItemBase)
            For Each item As ToolbarItemBase In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ToolbarItemBase)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            _owner.Invalidate()
        End Sub
    End Class

    Public Class ContainerBarClientPanel
        Inherits Panel
    End Class

    ''' <summary>
    ''' Shows Text in a caption strip, the items in a row below it (a ButtonItem raises Activate
    ''' when clicked) and the selected client panel filling the rest.
    ''' </summary>
    Public Class ContainerBar
        Inherits Control
        Private _selected As ContainerBarClientPanel
        Private _shown As Boolean = True
        Private _itemRects As New List(Of KeyValuePair(Of ToolbarItemBase, Rectangle))

        Public Property Closable As Boolean
        Public Property DrawActionsButton As Boolean
        ''' <summary>
        ''' Flow is only stored in this stub: items are always drawn in one horizontal row below the
        ''' caption, even when Flow is Vertical, whereas SandBar lays a bar's items out vertically
        ''' with that setting.
        ''' </summary>
        Public Property Flow As ToolBarLayout
        Public Property Guid As Guid
        Public ReadOnly Property Items As ToolbarItemCollection

        Public Sub New()
            Items = New ToolbarItemCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        ''' <summary>True until the bar is hidden or disposed.</summary>
        Public ReadOnly Property IsOpen As Boolean
            Get
                Return _shown AndAlso Not IsDisposed
            End Get
        End Property

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            _shown = value
            MyBase.SetVisibleCore(value)
        End Sub

        Public Property SelectedClientPanel As ContainerBarClientPanel
            Get
                Return _selected
            End Get
            Set(ByVal value As ContainerBarClientPanel)
                _selected = value
                PerformLayout()
            End Set
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return Font.Height + 8
            End Get
        End Property

        Private ReadOnly Property ItemsHeight As Integer
            Get
                Return Math.Max(Font.Height, 16) + 8
            End Get
        End Property

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            Dim top As Integer = CaptionHeight + ItemsHeight + 1
            For Each c As Control In Controls
                If TypeOf c Is ContainerBarClientPanel Then
                    c.Visible = c Is _selected
                    If c Is _selected Then c.SetBounds(2, top, ClientSize.Width - 4, Math.Max(0, ClientSize.Height - top - 2))
                End If
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(SystemColors.Control)
            Dim cap As New Rectangle(0, 0, ClientSize.Width, CaptionHeight)
            Using b As New Drawing2D.LinearGradientBrush(cap, Color.FromArgb(120, 160, 225), Color.FromArgb(30, 70, 160), Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(b, cap)
            End Using
            Dim sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap, .Trimming = StringTrimming.EllipsisCharacter}
            g.DrawString(Text, Font, Brushes.White, New RectangleF(4, 0, cap.Width - 4, cap.Height), sf)
            ' The item row: labels as text, buttons as their image (or text) in a raised box.
            _itemRects.Clear()
            Dim x As Integer = 4
            Dim y As Integer = CaptionHeight
            For Each item As ToolbarItemBase In Items
                Dim btn As ButtonItem = TryCast(item, ButtonItem)
                If btn IsNot Nothing AndAlso btn.BeginGroup Then
                    g.DrawLine(SystemPens.ControlDark, x, y + 4, x, y + ItemsHeight - 4)
                    x += 4
                End If
                Dim w As Integer = CInt(g.MeasureString(item.Text, Font).Width)
                If btn IsNot Nothing AndAlso btn.Image IsNot Nothing Then w = If(item.Text = "", 16, w + 20)
                Dim r As New Rectangle(x, y + 2, w + 6, ItemsHeight - 4)
                If btn IsNot Nothing Then
                    ControlPaint.DrawButton(g, r, ButtonState.Normal)
                    If btn.Image IsNot Nothing Then g.DrawImage(btn.Image, New Rectangle(r.X + 3, r.Y + (r.Height - 16) \ 2, 16, 16))
                End If
                Dim tx As Integer = If(btn IsNot Nothing AndAlso btn.Image IsNot Nothing, r.X + 22, r.X + 3)
                g.DrawString(item.Text, Font, SystemBrushes.ControlText, New RectangleF(tx, r.Y, r.Right - tx, r.Height), sf)
                _itemRects.Add(New KeyValuePair(Of ToolbarItemBase, Rectangle)(item, r))
                x = r.Right + 4
            Next
            sf.Dispose()
            g.DrawLine(SystemPens.ControlDark, 0, y + ItemsHeight, ClientSize.Width, y + ItemsHeight)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each ir As KeyValuePair(Of ToolbarItemBase, Rectangle) In _itemRects.ToArray
                If ir.Value.Contains(e.Location) AndAlso TypeOf ir.Key Is ButtonItem Then CType(ir.Key, ButtonItem).PerformActivate()
            Next
        End Sub
    End Class

End Namespace
