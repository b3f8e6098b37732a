' A user-control card for one scheduled payment that draws a one-pixel border showing its state:
' solid in the select color when selected, dotted in the mouse-over color when hovered, and dotted
' in the unselect color otherwise. On load it attaches mouse-down, mouse-move and double-click
' handlers to every nested child control, so a press or hover anywhere inside sets Selected or
' MouseOver, and a double-click raises DoubleClicked. Setting either state flag raises its event
' only for True and always invalidates the card, which reruns the paint handler. AccountID and
' ScheduledPaymentID are only stored here; the card's own code never reads them.
Imports System.Drawing.Drawing2D

Public Class ScheduledPaymentDisplayCard

    Public Event CardSelected(ByVal Card As ScheduledPaymentDisplayCard)
    Public Event CardMouseOver(ByVal card As ScheduledPaymentDisplayCard)
    Public Event DoubleClicked(ByVal Sender As Object, ByVal e As System.EventArgs)

    Private _headerUnselectColor As Color = Color.FromArgb(200, 200, 200)
    Private _headerSelectColor As Color = Color.Navy
    Private _headerUnselectForeColor As Color = Color.Black
    Private _headerSelectForeColor As Color = Color.White
    Private _borderUnselectColor As Color = Color.RosyBrown
    Private _borderSelectColor As Color = Color.Navy
    Private _borderMouseOverColor As Color = Color.Crimson
    ''' <summary>
    ''' Both flags start False, so a new card paints the unselect border; when both are True,
    ''' painting uses the selected style.
    ''' </summary>
    Private _selected As Boolean = False
    Private _mouseOver As Boolean = False
    Private _accountID As Integer
    Private _scheduledPaymentID As Integer

    Public Property HeaderUnselectColor() As Color
        Get
            Return _headerUnselectColor
        End Get
        Set(ByVal Value As Color)
            _headerUnselectColor = Value
        End Set
    End Property

    Public Property HeaderSelectColor() As Color
        Get
            Return _headerSelectColor
        End Get
        Set(ByVal Value As Color)
            _headerSelectColor = Value
        End Set
    End Property

    Public Property HeaderUnselectForeColor() As Color
        Get
            Return _headerUnselectForeColor
        End Get
        Set(ByVal Value As Color)
            _headerUnselectForeColor = Value
        End Set
    End Property

    Public Property HeaderSelectForeColor() As Color
        Get
            Return _headerSelectForeColor
        End Get
        Set(ByVal Value As Color)
            _headerSelectForeColor = Value
        End Set
    End Property

    Public Property BorderUnselectColor() As Color
        Get
            Return _borderUnselectColor
        End Get
        Set(ByVal Value As Color)
            _borderUnselectColor = Value
        End Set
    End Property

    Public Property BorderSelectColor() As Color
        Get
            Return _borderSelectColor
        End Get
        Set(ByVal Value As Color)
            _borderSelectColor = Value
        End Set
    End Property

    Public Property BorderMouseOverColor() As Color
        Get
            Return _borderMouseOverColor
        End Get
        Set(ByVal Value As Color)
            _borderMouseOverColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning True raises CardSelected even if the card is already selected, and assigning False
    ''' raises nothing. Either way, Invalidate queues a repaint so the border matches the new value.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal Value As Boolean)
            _selected = Value
            If Value = True Then
                RaiseEvent CardSelected(Me)
            End If

            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Works like Selected: CardMouseOver is raised only on a True assignment, and every assignment
    ''' triggers a repaint.
    ''' </summary>
    Public Property MouseOver() As Boolean
        Get
            Return _mouseOver
        End Get
        Set(ByVal Value As Boolean)
            _mouseOver = Value
            If Value = True Then
                RaiseEvent CardMouseOver(Me)
            End If

            Me.Invalidate()
        End Set
    End Property

    Public Property AccountID() As Integer
        Get
            Return _accountID
        End Get
        Set(ByVal Value As Integer)
            _accountID = Value
        End Set
    End Property

    Public Property ScheduledPaymentID() As Integer
        Get
            Return _scheduledPaymentID
        End Get
        Set(ByVal Value As Integer)
            _scheduledPaymentID = Value
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree depth-first so deeply nested children also report to the card.
    ''' Handlers go on children only, not on the card's own surface, and each call adds another full
    ''' set of handlers.
    ''' </summary>
    Private Sub CreateHandlers(ByVal C As Control.ControlCollection)
        For Each CTL As Control In C
            AddHandler CTL.MouseDown, AddressOf SetSelected
            AddHandler CTL.MouseMove, AddressOf SetMouseOver
            AddHandler CTL.DoubleClick, AddressOf EditPayment

            If CTL.Controls.Count > 0 Then
                CreateHandlers(CTL.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The guard means repeated presses on an already selected card do nothing, so CardSelected
    ''' fires once for each change from False to True.
    ''' </summary>
    Private Sub SetSelected(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        If Selected = False Then Selected = True
    End Sub

    ''' <summary>
    ''' MouseMove fires continuously while the pointer moves, so this guard stops a flood of
    ''' CardMouseOver events and repaints after the first one.
    ''' </summary>
    Private Sub SetMouseOver(ByVal sender As System.Object, ByVal e As MouseEventArgs)
        If MouseOver = False Then MouseOver = True
    End Sub

    ''' <summary>
    ''' Passes on the child control that was double-clicked as the sender, not the card, so
    ''' listeners must not assume the sender is this card.
    ''' </summary>
    Private Sub EditPayment(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent DoubleClicked(sender, e)
    End Sub

    ''' <summary>
    ''' Handlers are wired once, at Load, so only child controls that exist at that moment receive
    ''' them.
    ''' </summary>
    Private Sub ScheduledPaymentDisplayCard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HeaderContainer.SetActiveRenderer(New TD.Eyefinder.Rendering.Office2003Renderer(TD.Eyefinder.Rendering.Office2003ColorScheme.Automatic))
        CreateHandlers(Controls)
    End Sub

    Private Sub ScheduledPaymentDisplayCard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try
            Dim G As Graphics = e.Graphics
            If Selected = True Then
                Dim selectedPen As New Pen(BorderSelectColor, 1)
                selectedPen.DashStyle = Drawing2D.DashStyle.Solid
                ' Width and height are reduced by one because DrawRectangle covers the far edge
                ' coordinate itself. For example, a 200x80 card gets a rectangle from (0,0) to
                ' (199,79), its last visible pixels.
                G.DrawRectangle(selectedPen, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                selectedPen.Dispose()
            ElseIf MouseOver = True Then
                Dim mouseOverPen As New Pen(BorderMouseOverColor, 1)
                mouseOverPen.DashStyle = Drawing2D.DashStyle.Dot
                G.DrawRectangle(mouseOverPen, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                mouseOverPen.Dispose()
            Else
                Dim unselectedPen As New Pen(BorderUnselectColor, 1)
                unselectedPen.DashStyle = Drawing2D.DashStyle.Dot
                G.DrawRectangle(unselectedPen, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                unselectedPen.Dispose()
            End If
            G = Nothing
        Catch ex As Exception
            ' Paint errors are written to the console and swallowed, so a failed paint leaves the
            ' border undrawn instead of throwing.
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

End Class
