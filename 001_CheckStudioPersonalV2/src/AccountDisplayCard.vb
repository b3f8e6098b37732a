''' <summary>
''' A user control that shows one account as a card whose border shows whether it is selected,
''' hovered or idle. On load it styles the header panel and walks every nested child control, so
''' that presses, moves and double-clicks anywhere on the card reach the card's own handlers. A
''' press sets Selected and raises CardSelected, a move sets MouseOver and raises CardMouseOver, and
''' a double-click raises DoubleClicked with the header text. Each state change invalidates the
''' control so the Paint handler redraws the border; nothing here sets either flag back to False.
''' </summary>
Public Class AccountDisplayCard

    Public Event CardSelected(ByVal Card As AccountDisplayCard)
    Public Event CardMouseOver(ByVal card As AccountDisplayCard)
    Public Event DoubleClicked(ByVal AccountName As String)

    Public Property cardName() As String
        Get

            Return _cardName

        End Get
        Set(ByVal value As String)

            _cardName = value
            ' The header shows the card name, and DoubleClicked later reports this header text
            ' rather than the stored field.
            HeaderContainer.Text = _cardName

        End Set
    End Property

    Public Property BankName() As String
        Get
            Return _bankName
        End Get
        Set(ByVal value As String)
            ' Stored only; no painting or event in this class reads it.
            _bankName = value

        End Set
    End Property


    Public Property HeaderUnselectColor() As Color
        Get
            Return _headerUnselectColor

        End Get
        Set(ByVal value As Color)

            _headerUnselectColor = value

        End Set
    End Property

    Public Property HeaderSelectColor() As Color
        Get
            Return _headerSelectColor

        End Get
        Set(ByVal value As Color)

            _headerSelectColor = value

        End Set
    End Property

    Public Property HeaderUnselectForeColor() As Color
        Get
            Return _headerUnselectForeColor

        End Get
        Set(ByVal value As Color)

            _headerUnselectForeColor = value

        End Set
    End Property

    Public Property HeaderSelectForeColor() As Color
        Get
            Return _headerSelectForeColor

        End Get
        Set(ByVal value As Color)

            _headerSelectForeColor = value

        End Set
    End Property

    ''' <summary>
    ''' Setting a colour does not invalidate the control, so a new border colour appears only at the
    ''' next repaint.
    ''' </summary>
    Public Property BorderUnselectColor() As Color
        Get
            Return _borderUnselectColor

        End Get
        Set(ByVal value As Color)

            _borderUnselectColor = value

        End Set
    End Property

    Public Property BorderSelectColor() As Color
        Get
            Return _borderSelectColor

        End Get
        Set(ByVal value As Color)

            _borderSelectColor = value

        End Set
    End Property
    Public Property BorderMouseOverColor() As Color
        Get
            Return _borderMouseOverColor

        End Get
        Set(ByVal value As Color)

            _borderMouseOverColor = value

        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            _selected = value
            ' The event is raised on every assignment of True, even when the card is already
            ' selected; SetSelected checks first to avoid repeats. Invalidate runs for both True
            ' and False.
            If value = True Then
                RaiseEvent CardSelected(Me)
            End If
            Me.Invalidate()
        End Set
    End Property

 
    Public Property MouseOver() As Boolean
        Get
            Return _mouseOver
        End Get
        Set(ByVal value As Boolean)
            _mouseOver = value
            ' As with Selected, every assignment of True raises the event, so callers check the
            ' current value first.
            If value = True Then
                RaiseEvent CardMouseOver(Me)
            End If
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Its signature matches a plain EventArgs handler, so it can be attached to any control event
    ''' to select the card.
    ''' </summary>
    Private Sub ActivateCard(ByVal sender As Object, ByVal e As System.EventArgs)
        Selected = True
    End Sub

    Private _cardName As String
    Private _bankName As String
    Private _headerUnselectColor As Color = Color.FromArgb(200, 200, 200)
    Private _headerSelectColor As Color = Color.Navy
    Private _headerUnselectForeColor As Color = Color.Black
    Private _headerSelectForeColor As Color = Color.White
    Private _borderUnselectColor As Color = Color.RosyBrown
    Private _borderSelectColor As Color = Color.Navy
    Private _borderMouseOverColor As Color = Color.Crimson
    Private _selected As Boolean = False
    Private _mouseOver As Boolean = False

    Private Sub AccountDisplayCard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        HeaderContainer.SetActiveRenderer(New TD.Eyefinder.Rendering.Office2003Renderer(CType(0, TD.Eyefinder.Rendering.Office2003ColorScheme)))
        ' Runs once per load; running it again would attach each handler twice and double every
        ' event.
        CreateHandlers(Me.Controls)
    End Sub

    Private Sub CreateHandlers(ByVal C As System.Windows.Forms.Control.ControlCollection)
        ' Recursion reaches every level of nesting, but only controls present at load time get
        ' handlers.
        For Each ctl As Control In C
            AddHandler ctl.MouseDown, AddressOf SetSelected
            AddHandler ctl.MouseMove, AddressOf SetMouseOver
            AddHandler ctl.DoubleClick, AddressOf EditAccount
            If ctl.Controls.Count > 0 Then
                CreateHandlers(ctl.Controls)
            End If
        Next
    End Sub

    Private Sub AccountDisplayCard_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        ' The check keeps continuous mouse movement from raising CardMouseOver and repainting on
        ' every pixel.
        If MouseOver = False Then
            MouseOver = True
        End If

    End Sub

    Private Sub AccountCard_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Try
            With e.Graphics
                ' Selected takes priority over MouseOver: a solid select-colour border wins, then
                ' a dotted hover border, then a dotted idle border.
                If Selected = True Then
                    Dim CardBorder As New Pen(BorderSelectColor, 1)
                    CardBorder.DashStyle = Drawing2D.DashStyle.Solid
                    ' One pixel is subtracted because DrawRectangle with a 1-pixel pen covers
                    ' width plus one pixels. For a 200 by 100 card the border runs from (0,0) to
                    ' (199,99), the last visible pixels.
                    .DrawRectangle(CardBorder, New Rectangle(New Point(0, 0), New Size(Size.Width - 1, Size.Height - 1)))
                    CardBorder.Dispose()
                Else
                    If MouseOver = True Then
                        Dim CardBorder As New Pen(BorderMouseOverColor, 1)
                        CardBorder.DashStyle = Drawing2D.DashStyle.Dot
                        .DrawRectangle(CardBorder, New Rectangle(New Point(0, 0), New Size(Size.Width - 1, Size.Height - 1)))
                        CardBorder.Dispose()
                    Else
                        Dim CardBorder As New Pen(BorderUnselectColor, 1)
                        CardBorder.DashStyle = Drawing2D.DashStyle.Dot
                        .DrawRectangle(CardBorder, New Rectangle(New Point(0, 0), New Size(Size.Width - 1, Size.Height - 1)))
                        CardBorder.Dispose()
                    End If
                End If
            End With
        Catch ex As Exception
            ' Paint errors are written to the console rather than thrown, so a failed draw leaves
            ' the border missing.
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    Private Sub SetSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Selected = False Then
            Selected = True
        End If
    End Sub

    Private Sub SetMouseOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If MouseOver = False Then
            MouseOver = True
        End If

    End Sub

    Private Sub EditAccount(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reports the header text, which matches cardName only while nothing else writes to the
        ' header.
        RaiseEvent DoubleClicked(HeaderContainer.Text)
    End Sub

End Class
