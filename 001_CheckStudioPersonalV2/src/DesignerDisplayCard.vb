' Draws a one-pixel border around a design card, with its color and dash style showing whether the
' card is selected, hovered or neither, and shows a tooltip with a rendered preview of the card's
' check design. On load it applies an Office 2003 blue renderer to the header and hooks
' mouse-down, mouse-move and double-click on every nested child control. A click anywhere on the
' card therefore sets Selected, mouse movement sets MouseOver, and a double-click re-raises
' DoubleClicked. Setting either flag invalidates the card so that the Paint handler redraws the
' border.
Imports TD.Eyefinder.Rendering

<Serializable()> _
Public Class DesignerDisplayCard

    Public Event CardSelected(ByVal Card As DesignerDisplayCard)
    Public Event CardMouseOver(ByVal card As DesignerDisplayCard)
    Public Event DoubleClicked(ByVal Sender As Object, ByVal e As EventArgs)

    Private _headerUnselectColor As Color = Color.FromArgb(200, 200, 200)
    Private _headerSelectColor As Color = Color.Navy
    Private _headerUnselectForeColor As Color = Color.Black
    Private _headerSelectForeColor As Color = Color.White
    Private _borderUnselectColor As Color = Color.RosyBrown
    Private _borderSelectColor As Color = Color.Navy
    Private _borderMouseOverColor As Color = Color.Crimson
    ''' <summary>
    ''' The key passed to DBManager.GetCheckDesign when the tooltip preview is built.
    ''' </summary>
    Private _designID As Integer
    Private _selected As Boolean = False
    Private _mouseOver As Boolean = False
    Private lastTooltipLocation As Point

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
    Public Property DesignID() As Integer
        Get
            Return _designID
        End Get
        Set(ByVal value As Integer)
            _designID = value
        End Set
    End Property

    ''' <summary>
    ''' CardSelected is raised only when the value is True; setting False clears the flag without an
    ''' event. Both cases invalidate the card so the border is repainted.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            _selected = value
            If (value = True) Then
                RaiseEvent CardSelected(Me)
            End If
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Works like Selected: CardMouseOver is raised only for True, and the card repaints on every
    ''' set.
    ''' </summary>
    Public Property MouseOver() As Boolean
        Get
            Return _mouseOver
        End Get
        Set(ByVal value As Boolean)
            _mouseOver = value
            If (value = True) Then
                RaiseEvent CardMouseOver(Me)
            End If
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Walks the child tree recursively, so a label nested inside a panel is hooked too. The card's
    ''' own events are not hooked here, only those of its descendants. A second call would attach
    ''' duplicate handlers, and each event would then fire twice.
    ''' </summary>
    Private Sub CreateHandlers(ByVal C As Control.ControlCollection)
        For Each Ctrl As Control In C
            AddHandler Ctrl.MouseDown, AddressOf SetSelected
            AddHandler Ctrl.MouseMove, AddressOf SetMouseOver
            AddHandler Ctrl.DoubleClick, AddressOf EditDesign
            If Ctrl.Controls.Count > 0 Then
                CreateHandlers(Ctrl.Controls)
            End If
        Next

    End Sub
    ''' <summary>
    ''' The guard keeps repeated clicks from raising CardSelected again. Nothing in this class sets
    ''' Selected back to False.
    ''' </summary>
    Private Sub SetSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Selected = False Then
            Selected = True
        End If
    End Sub

    ''' <summary>
    ''' The guard stops every mouse move from raising CardMouseOver. MouseOver is never reset here,
    ''' so the crimson dotted border stays until outside code clears it.
    ''' </summary>
    Private Sub SetMouseOver(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If MouseOver = False Then
            MouseOver = True
        End If
    End Sub

    ''' <summary>
    ''' Passes on the child control that was double-clicked as the sender, not the card itself.
    ''' </summary>
    Private Sub EditDesign(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent DoubleClicked(sender, e)
    End Sub

    Private Sub DesignerDisplayCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        HeaderContainer.SetActiveRenderer(New Office2003Renderer(Office2003ColorScheme.Blue))
        ' Runs after the designer has created the child controls, so the recursion sees the full
        ' tree.
        CreateHandlers(Me.Controls)
    End Sub

    Private Sub DesignerDisplayCard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            Dim g As Graphics = e.Graphics
            ' The checks run in priority order: selected (solid) beats hover (dotted), which beats
            ' the default dotted border.
            If Selected = True Then
                Using borderColor As Pen = New Pen(BorderSelectColor, 1)
                    borderColor.DashStyle = Drawing2D.DashStyle.Solid
                    ' One pixel is taken off each size because DrawRectangle includes the far
                    ' edge. For a 200x100 card the rectangle ends at x=199, y=99, the last visible
                    ' pixel.
                    g.DrawRectangle(borderColor, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                End Using

            ElseIf MouseOver = True Then
                Using borderColor As Pen = New Pen(BorderMouseOverColor, 1)
                    borderColor.DashStyle = Drawing2D.DashStyle.Dot
                    g.DrawRectangle(borderColor, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                End Using

            Else
                Using borderColor As Pen = New Pen(BorderUnselectColor, 1)
                    borderColor.DashStyle = Drawing2D.DashStyle.Dot
                    g.DrawRectangle(borderColor, New Rectangle(New Point(0, 0), New Size(Me.Size.Width - 1, Me.Size.Height - 1)))
                End Using
            End If
        Catch ex As Exception
            ' Paint errors are written to the console, so a failed draw leaves the border blank
            ' rather than throwing.
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Sub SuperTooltip1_BeforeTooltipDisplay(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.SuperTooltipEventArgs) Handles SuperTooltip1.BeforeTooltipDisplay
        Try
            Dim designPrevDlg As New DesignPreview()
            ' The card itself is passed along with the design that is fetched by DesignID.
            designPrevDlg.SetDesign(DBManager.GetCheckDesign(Me.DesignID), Me)
            ' Renders the preview at 0.6 scale.
            Dim img As Image = designPrevDlg.RenderDesign(0.6)
            e.TooltipInfo.HeaderText = "Check Design Preview - " + DBManager.GetCheckDesign(Me.DesignID).Name
            e.TooltipInfo.BodyImage = img
            ' Pads the tooltip around the image, for example a 300x150 image gives a 315x183
            ' tooltip. If any step throws, the exception is written to the console and the tooltip
            ' keeps whatever fields were already set.
            e.TooltipInfo.CustomSize = New Size(img.Size.Width + 15, img.Size.Height + 33)
        Catch ex As Exception
            Console.WriteLine(ex.ToString())

        End Try
    End Sub

    Private Sub showPreviewLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles showPreviewLink.LinkClicked
        Try
            ' Places the tooltip 20 pixels below the current screen mouse position. Exceptions are
            ' ignored.
            Me.SuperTooltip1.ShowTooltip(showPreviewLink, New Point(Control.MousePosition.X, Control.MousePosition.Y + 20))
        Catch ex As Exception

        End Try
    End Sub
End Class
