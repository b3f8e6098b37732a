''' <summary>
''' A user control that shows one user's card and tracks two states, selected and hovered, drawing a
''' one-pixel border whose color and dash style reflect them. On load it wires the mouse-down,
''' mouse-move and double-click of every child control present at that moment, at any depth. A click
''' anywhere on those children selects the card, movement marks it hovered, and a double-click is
''' passed on as DoubleClicked. Turning Selected or MouseOver on raises CardSelected or
''' CardMouseOver and forces a repaint. When the address and email labels change text, the card
''' shows or hides the map and email links. The map link opens a URL built from the address, and the
''' email link opens a mailto URI.
''' </summary>
Public Class UserDisplayCard
#Region "Constructs"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Events"
    Public Event CardSelected(ByVal Card As UserDisplayCard)
    Public Event CardMouseOver(ByVal card As UserDisplayCard)
    Public Event DoubleClicked(ByVal Sender As Object, ByVal e As EventArgs)
#End Region

#Region "Properties"
    'Colors
    Private _headerUnselectColor As Color = Color.FromArgb(200, 200, 200)
    Public Property HeaderUnselectColor() As Color
        Get
            Return _headerUnselectColor
        End Get
        Set(ByVal value As Color)
            _headerUnselectColor = value
        End Set
    End Property

    Private _headerSelectColor As Color = Color.Navy
    Public Property HeaderSelectColor() As Color
        Get
            Return _headerSelectColor
        End Get
        Set(ByVal value As Color)
            _headerSelectColor = value
        End Set
    End Property

    Private _headerUnselectForeColor As Color = Color.Black
    Public Property HeaderUnselectForeColor() As Color
        Get
            Return _headerUnselectForeColor
        End Get
        Set(ByVal value As Color)
            _headerUnselectForeColor = value
        End Set
    End Property

    Private _headerSelectForeColor As Color = Color.White
    Public Property HeaderSelectForeColor() As Color
        Get
            Return _headerSelectForeColor
        End Get
        Set(ByVal value As Color)
            _headerSelectForeColor = value
        End Set
    End Property

    Private _borderUnselectColor As Color = Color.RosyBrown
    Public Property BorderUnselectColor() As Color
        Get
            Return _borderUnselectColor
        End Get
        Set(ByVal value As Color)
            _borderUnselectColor = value
        End Set
    End Property

    Private _borderSelectColor As Color = Color.Navy
    Public Property BorderSelectColor() As Color
        Get
            Return _borderSelectColor
        End Get
        Set(ByVal value As Color)
            _borderSelectColor = value
        End Set
    End Property

    Private _borderMouseOverColor As Color = Color.Crimson
    Public Property BorderMouseOverColor() As Color
        Get
            Return _borderMouseOverColor
        End Get
        Set(ByVal value As Color)
            _borderMouseOverColor = value
        End Set
    End Property

    Private _userID As Integer
    Public Property UserID() As Integer
        Get
            Return _userID
        End Get
        Set(ByVal value As Integer)
            _userID = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class sets this back to False, so the owner of the card has to clear it.
    ''' </summary>
    Private _selected As Boolean = False
    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            _selected = value
            ' Assigning True directly raises CardSelected even if the card was already selected,
            ' while assigning False raises nothing but still repaints.
            If value = True Then
                RaiseEvent CardSelected(Me)
            End If
            Me.Invalidate()
        End Set
    End Property

    'Mouseover property
    Private _mouseOver As Boolean = False
    ''' <summary>
    ''' Nothing in this class resets this to False, for example on mouse leave.
    ''' </summary>
    Public Property MouseOver() As Boolean
        Get
            Return _mouseOver
        End Get
        Set(ByVal value As Boolean)
            _mouseOver = value
            If value = True Then
                RaiseEvent CardMouseOver(Me)
            End If
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Written by addressLabel_TextChanged and read when the map link is clicked. When the address
    ''' reverts to the placeholder, it keeps its previous value, but the link is hidden.
    ''' </summary>
    Private _mapLink As String = ""
    Friend Property MapLink() As String
        Get
            Return _mapLink
        End Get
        Set(ByVal value As String)
            _mapLink = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Only controls that exist when this runs get handlers, so children added later are not wired.
    ''' Running it a second time would attach every handler twice.
    ''' </summary>
    Private Sub CreateHandlers(ByVal C As Control.ControlCollection)
        Dim Ctrl As Control
        For Each Ctrl In C
            AddHandler Ctrl.MouseDown, AddressOf SetSelected
            AddHandler Ctrl.MouseMove, AddressOf SetMouseOver
            AddHandler Ctrl.DoubleClick, AddressOf EditUser

            ' The recursion reaches controls inside panels, so nested labels also select and hover
            ' the card.
            If Ctrl.Controls.Count > 0 Then CreateHandlers(Ctrl.Controls)
        Next
    End Sub

    Private Sub SetSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The guard keeps repeated clicks from raising CardSelected and repainting each time.
        If Me.Selected = False Then Me.Selected = True
    End Sub

    Private Sub SetMouseOver(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' MouseMove fires continuously, so this guard raises CardMouseOver only on the first move
        ' after the flag was cleared.
        If Me.MouseOver = False Then Me.MouseOver = True
    End Sub

    Private Sub EditUser(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender passed on is the child control that was double-clicked, not the card.
        RaiseEvent DoubleClicked(sender, e)
    End Sub

#End Region

#Region "Event Handlers"
    Private Sub UserDisplayCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim renderer As New TD.Eyefinder.Rendering.Office2003Renderer(TD.Eyefinder.Rendering.Office2003ColorScheme.Blue)
        HeaderContainer.SetActiveRenderer(renderer)
        ' Only child controls are wired here, so mouse events on the card's own exposed surface do
        ' not select it.
        CreateHandlers(Me.Controls)
    End Sub

    Private Sub UserDisplayCard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            With e.Graphics
                ' Selected takes priority over hover. A selected card gets a solid border, and the
                ' other two states get dotted borders in their own colors.
                If Selected = True Then
                    Using pn As New Pen(Me.BorderSelectColor, 1)
                        pn.DashStyle = Drawing2D.DashStyle.Solid
                        ' With a one-pixel pen, DrawRectangle paints the right and bottom edges at
                        ' x+width and y+height. For a 100x40 card, the 99x39 rectangle puts those
                        ' edges at pixels 99 and 39, which are inside the control.
                        .DrawRectangle(pn, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                    End Using
                ElseIf MouseOver = True Then
                    Using pn As New Pen(Me.BorderMouseOverColor, 1)
                        pn.DashStyle = Drawing2D.DashStyle.Dot
                        .DrawRectangle(pn, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                    End Using
                Else
                    Using pn As New Pen(Me.BorderUnselectColor, 1)
                        pn.DashStyle = Drawing2D.DashStyle.Dot
                        .DrawRectangle(pn, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                    End Using
                End If
            End With
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub viewMapLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles viewMapLink.LinkClicked
        Try
            ' Any failure to start the URL is swallowed, so a bad or empty link does nothing
            ' visible.
            Process.Start(MapLink)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub addressLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addressLabel.TextChanged
        Try
            ' The emptiness test uses the untrimmed text, so an address made only of spaces still
            ' shows the map link. The placeholder comparison uses the trimmed text.
            If Not String.IsNullOrEmpty(addressLabel.Text) And addressLabel.Text.Trim <> "No address entered" Then
                viewMapLink.Visible = True
                Label1.Visible = False
                ' The map link is rebuilt from the full label text on every change.
                MapLink = EasterEggs.GetMapLink(addressLabel.Text)
            Else
                viewMapLink.Visible = False
                Label1.Visible = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub emailLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles emailLink.LinkClicked
        Try
            ' The trimmed label text follows the mailto: scheme, and the system's default mail
            ' handler opens it.
            Process.Start("mailto:" & emailLabel.Text.Trim)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub emailLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles emailLabel.TextChanged
        Try
            ' Unlike the address check, both tests here use the trimmed text, so an email made
            ' only of spaces counts as empty and keeps the link hidden.
            If Not String.IsNullOrEmpty(emailLabel.Text.Trim) And emailLabel.Text.Trim <> "No email address entered" Then
                Label3.Visible = False
                emailLink.Visible = True
            Else
                Label3.Visible = True
                emailLink.Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
