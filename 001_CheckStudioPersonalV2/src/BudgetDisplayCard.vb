''' <summary>
''' A user control that shows one budget as a selectable card. It holds the budget's ID, name and
''' budgeted figures, and draws a one-pixel border whose color and dash style follow its state. On
''' load it styles the header and hooks mouse-down, mouse-move and double-click on every child
''' control, so a press anywhere inside selects the card, motion marks it moused-over, and a
''' double-click reports the header text. Setting Selected or MouseOver to True raises the matching
''' event, and every set repaints the card. Nothing here sets either flag back to False, so clearing
''' them is left to callers through the public setters.
''' </summary>
Public Class BudgetDisplayCard

#Region "Class Declarations"

    Private _budgetID As Integer
    Private _cardName As String
    ''' <summary>
    ''' Budgeted expenses and income are kept as strings and are only stored and returned; the card
    ''' neither parses nor draws them.
    ''' </summary>
    Private _budgetedExpenses As String
    Private _budgetedIncome As String

    Private _headerUnselectColor As Drawing.Color = Drawing.Color.FromArgb(200, 200, 200)
    Private _headerSelectColor As Drawing.Color = Drawing.Color.Navy
    Private _headerUnselectForeColor As Drawing.Color = Drawing.Color.Black
    Private _headerSelectForeColor As Drawing.Color = Drawing.Color.White

    ''' <summary>
    ''' The Paint handler picks one of these three colors. A selected card gets a solid line in
    ''' BorderSelectColor, a moused-over card a dotted line in BorderMouseOverColor, and any other
    ''' card a dotted line in BorderUnselectColor.
    ''' </summary>
    Private _borderUnselectColor As Drawing.Color = Drawing.Color.RosyBrown
    Private _borderSelectColor As Drawing.Color = Drawing.Color.Navy
    Private _borderMouseOverColor As Drawing.Color = Drawing.Color.Crimson


#End Region

    Public Event CardSelected(ByVal Card As BudgetDisplayCard)
    Public Event CardMouseOver(ByVal card As BudgetDisplayCard)
    Public Event DoubleClicked(ByVal BudgetName As String)

#Region "Property Definitions"

    Public Property BudgetID() As Integer
        Get
            Return _budgetID
        End Get
        Set(ByVal value As Integer)
            _budgetID = value
        End Set
    End Property

    Public Property cardName() As String
        Get
            Return _cardName
        End Get
        Set(ByVal value As String)
            _cardName = value
            ' The header text is also what EditBudget sends in DoubleClicked, so renaming the card
            ' changes what double-click listeners receive.
            Me.HeaderContainer.Text = _cardName
        End Set
    End Property

    Public Property BudgetedExpenses() As String
        Get
            Return _budgetedExpenses
        End Get
        Set(ByVal value As String)
            _budgetedExpenses = value
        End Set
    End Property

    Public Property BudgetedIncome() As String
        Get
            Return _budgetedIncome
        End Get
        Set(ByVal value As String)
            _budgetedIncome = value
        End Set
    End Property

    Public Property HeaderUnselectColor() As Drawing.Color
        Get
            Return _headerUnselectColor
        End Get
        Set(ByVal value As Drawing.Color)
            _headerUnselectColor = value
        End Set
    End Property

    Public Property HeaderSelectColor() As Drawing.Color
        Get
            Return _headerSelectColor
        End Get
        Set(ByVal value As Drawing.Color)
            _headerSelectColor = value
        End Set
    End Property

    Public Property HeaderUnselectForeColor() As Drawing.Color
        Get
            Return _headerUnselectForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            _headerUnselectForeColor = value
        End Set
    End Property

    Public Property HeaderSelectForeColor() As Drawing.Color
        Get
            Return _headerSelectForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            _headerSelectForeColor = value
        End Set
    End Property

    Public Property BorderUnselectColor() As Drawing.Color
        Get
            Return _borderUnselectColor
        End Get
        Set(ByVal value As Drawing.Color)
            _borderUnselectColor = value
        End Set
    End Property

    Public Property BorderSelectColor() As Drawing.Color
        Get
            Return _borderSelectColor
        End Get
        Set(ByVal value As Drawing.Color)
            _borderSelectColor = value
        End Set
    End Property

    Public Property BorderMouseOverColor() As Drawing.Color
        Get
            Return _borderMouseOverColor
        End Get
        Set(ByVal value As Drawing.Color)
            _borderMouseOverColor = value
        End Set
    End Property

    Private _selected As Boolean = False
    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            ' The value is stored before the event is raised, so handlers that read Selected see
            ' True. Invalidate runs for both True and False, so a deselect also redraws the
            ' border.
            _selected = value
            If value = True Then
                RaiseEvent CardSelected(Me)
            End If
            Me.Invalidate()
        End Set
    End Property

    Private _mouseOver As Boolean = False
    Public Property MouseOver() As Boolean
        Get
            Return _mouseOver
        End Get
        Set(ByVal value As Boolean)
            ' Same order as Selected: store, raise on True only, then repaint in every case.
            _mouseOver = value
            If value = True Then
                RaiseEvent CardMouseOver(Me)
            End If
            Me.Invalidate()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Unlike SetSelected, this has no guard, so it raises CardSelected even when the card is
    ''' already selected.
    ''' </summary>
    Private Sub ActivateCard(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Selected = True
    End Sub

    Private Sub BudgetDisplayCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The header gets an Office 2003-style renderer with the default color scheme before the
        ' child handlers are attached.
        Dim renderer As TD.Eyefinder.Rendering.Office2003Renderer = New TD.Eyefinder.Rendering.Office2003Renderer(TD.Eyefinder.Rendering.Office2003ColorScheme.Default)
        'Render the control
        Me.HeaderContainer.SetActiveRenderer(renderer)
        'Create and assign handlers to all the children of the control.

        CreateHandlers(Me.Controls)
    End Sub

    ''' <summary>
    ''' Walks the child tree depth-first, so controls nested inside containers also forward their
    ''' mouse events to the card. Children added after load get no handlers. A second call on the
    ''' same controls would attach each handler again and repeat every event.
    ''' </summary>
    Private Sub CreateHandlers(ByVal C As System.Windows.Forms.Control.ControlCollection)
        For Each item As Control In C
            AddHandler item.MouseDown, AddressOf SetSelected
            AddHandler item.MouseMove, AddressOf SetMouseOver
            AddHandler item.DoubleClick, AddressOf EditBudget
            If item.Controls.Count > 0 Then
                CreateHandlers(item.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' CreateHandlers covers only children, so the card's own surface needs this handler. The guard
    ''' avoids raising CardMouseOver and repainting on every movement.
    ''' </summary>
    Private Sub BudgetDisplayCard_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If MouseOver = False Then
            MouseOver = True
        End If
    End Sub

    Private Sub BudgetCard_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim selectedPen As Drawing.Pen
        Dim unselectedPen As Drawing.Pen
        Dim mouseOverPen As Drawing.Pen

        Try
            Dim g As Drawing.Graphics
            g = e.Graphics
            ' Selection outranks mouse-over. For example, a selected card under the pointer still
            ' draws the solid selected border.
            If Me.Selected = True Then
                selectedPen = New Drawing.Pen(BorderSelectColor, 1)
                selectedPen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                ' One is taken off each side because a 1-pixel DrawRectangle covers width+1
                ' pixels. On a 200x100 card the outline spans x 0..199 and y 0..99, so it stays
                ' inside the visible area.
                g.DrawRectangle(selectedPen, New Drawing.Rectangle(New Drawing.Point(0, 0), New Drawing.Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                selectedPen.Dispose()
            ElseIf Me.MouseOver = True Then
                mouseOverPen = New Drawing.Pen(BorderMouseOverColor, 1)
                mouseOverPen.DashStyle = Drawing.Drawing2D.DashStyle.Dot
                g.DrawRectangle(mouseOverPen, New Drawing.Rectangle(New Drawing.Point(0, 0), New Drawing.Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                mouseOverPen.Dispose()
            Else
                unselectedPen = New Drawing.Pen(BorderUnselectColor, 1)
                unselectedPen.DashStyle = Drawing.Drawing2D.DashStyle.Dot
                g.DrawRectangle(unselectedPen, New Drawing.Rectangle(New Drawing.Point(0, 0), New Drawing.Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                unselectedPen.Dispose()
            End If
            g = Nothing
        Catch ex As Exception
            ' Painting errors are written to the console instead of escaping the paint cycle.
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Selection happens on mouse-down. The guard keeps repeated presses on an already-selected
    ''' card from raising CardSelected again.
    ''' </summary>
    Private Sub SetSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.Selected = False Then
            Selected = True
        End If
    End Sub

    Private Sub SetMouseOver(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.MouseOver = False Then
            MouseOver = True
        End If
    End Sub

    Private Sub EditBudget(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Listeners get the displayed name, not BudgetID, so they identify the budget by its
        ' header text.
        RaiseEvent DoubleClicked(Me.HeaderContainer.Text)
    End Sub

End Class
