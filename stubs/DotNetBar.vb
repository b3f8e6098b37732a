' Stand-in for DevComponents.DotNetBar and DevComponents.DotNetBar.Controls: only the types and
' members the program calls. Tooltips are ordinary WinForms tooltips, the panels plain containers.

Namespace DevComponents.DotNetBar

    Public Enum eTooltipColor
        System
        Gray
        Lemon
        Lime
        Yellow
        Office2007
    End Enum

    Public Enum eBorderType
        SingleLine
        RaisedInner
    End Enum

    Public Enum eColorSchemePart
        BarBackground
        BarDockedBorder
        ItemPressedBackground
        ItemPressedBackground2
        ItemText
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Enum eDotNetBarStyle
        Office2007
    End Enum

    Public Enum eOrientation
        Vertical
    End Enum

    Public Enum eSplitterStyle
        Office2007
    End Enum

    Public Enum eStyleBorderType
        Solid
    End Enum

    Public Class SuperTooltipInfo
        Public Property HeaderText As String
        Public Property BodyText As String
        Public Property BodyImage As Image
        Public Property Color As eTooltipColor
        Public Property CustomSize As Size

        Public Sub New()
        End Sub

        ''' <summary>
        ''' footerText and footerImage are taken but dropped in this stub, so no footer is kept or
        ''' shown, unlike DotNetBar, whose SuperTooltipInfo keeps and displays a footer.
        ''' </summary>
        Public Sub New(ByVal headerText As String, ByVal footerText As String, ByVal bodyText As String, ByVal bodyImage As Image, ByVal footerImage As Image, ByVal color As eTooltipColor)
            Me.HeaderText = headerText
            Me.BodyText = bodyText
            Me.BodyImage = bodyImage
            Me.Color = color
        End Sub

        ''' <summary>
        ''' headerVisible and footerVisible are ignored in this stub, and the header shows whenever
        ''' HeaderText is not empty, unlike DotNetBar, which hides the header or footer when its
        ''' flag is False.
        ''' </summary>
        Public Sub New(ByVal headerText As String, ByVal footerText As String, ByVal bodyText As String, ByVal bodyImage As Image, ByVal footerImage As Image, ByVal color As eTooltipColor, ByVal headerVisible As Boolean, ByVal footerVisible As Boolean, ByVal customSize As Size)
            Me.New(headerText, footerText, bodyText, bodyImage, footerImage, color)
            Me.CustomSize = customSize
        End Sub
    End Class

    Public Class SuperTooltipEventArgs
        Inherits EventArgs
        Public Property TooltipInfo As SuperTooltipInfo
        Public Sub New(ByVal info As SuperTooltipInfo)
            TooltipInfo = info
        End Sub
    End Class

    Public Interface ISuperTooltipInfoProvider
        Sub Show()
        Sub Hide()
        ReadOnly Property ComponentRectangle As Rectangle
        Event DisplayTooltip(ByVal sender As Object, ByVal e As EventArgs)
        Event HideTooltip(ByVal sender As Object, ByVal e As EventArgs)
    End Interface

    ''' <summary>
    ''' Keeps one SuperTooltipInfo per target. Controls get the body text as an ordinary tooltip;
    ''' ShowTooltip pops a small window with the header, image and body.
    ''' </summary>
    Public Class SuperTooltip
        Inherits Component

        Private _tip As New ToolTip
        Private _infos As New Dictionary(Of Object, SuperTooltipInfo)
        Private _popup As Form

        Public Property DefaultTooltipSettings As SuperTooltipInfo
        ''' <summary>
        ''' LicenseKey is only stored in this stub and checks nothing.
        ''' </summary>
        Public Property LicenseKey As String
        ''' <summary>
        ''' PositionBelowControl and ShowTooltipImmediately are stored but never read here, so
        ''' tooltips keep the ordinary ToolTip placement and delay, unlike DotNetBar, where they put
        ''' the tooltip below the control and show it without delay.
        ''' </summary>
        Public Property PositionBelowControl As Boolean
        Public Property ShowTooltipImmediately As Boolean

        Public Event BeforeTooltipDisplay(ByVal sender As Object, ByVal e As SuperTooltipEventArgs)

        Public Sub New()
            AddHandler _tip.Popup, AddressOf TipPopup
        End Sub

        Public Property Enabled As Boolean
            Get
                Return _tip.Active
            End Get
            Set(ByVal value As Boolean)
                _tip.Active = value
            End Set
        End Property

        Public Sub SetSuperTooltip(ByVal target As Object, ByVal info As SuperTooltipInfo)
            _infos(target) = info
            If TypeOf target Is Control Then
                _tip.SetToolTip(CType(target, Control), If(info Is Nothing, Nothing, info.BodyText))
            End If
        End Sub

        ''' <summary>Shows the tooltips even while the form is not the active one.</summary>
        Public Property IgnoreFormActiveState As Boolean
            Get
                Return _tip.ShowAlways
            End Get
            Set(ByVal value As Boolean)
                _tip.ShowAlways = value
            End Set
        End Property

        Public Function GetSuperTooltip(ByVal target As Object) As SuperTooltipInfo
            Dim info As SuperTooltipInfo = Nothing
            _infos.TryGetValue(target, info)
            Return info
        End Function

        Private Sub TipPopup(ByVal sender As Object, ByVal e As PopupEventArgs)
            Dim info As SuperTooltipInfo = GetSuperTooltip(e.AssociatedControl)
            If info IsNot Nothing Then RaiseEvent BeforeTooltipDisplay(Me, New SuperTooltipEventArgs(info))
        End Sub

        ''' <summary>Shows the target's tooltip at a screen point, image included.</summary>
        Public Sub ShowTooltip(ByVal target As Control, ByVal screenPoint As Point)
            Dim info As SuperTooltipInfo = GetSuperTooltip(target)
            If info Is Nothing Then Exit Sub
            RaiseEvent BeforeTooltipDisplay(Me, New SuperTooltipEventArgs(info))
            If _popup IsNot Nothing Then _popup.Dispose()
            _popup = New TooltipWindow(info)
            _popup.Location = screenPoint
            _popup.Show()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                _tip.Dispose()
                If _popup IsNot Nothing Then _popup.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>A borderless window with the header, body image and body text; a click or ten seconds close it.</summary>
        Private Class TooltipWindow
            Inherits Form
            Private _info As SuperTooltipInfo
            Private WithEvents _timer As New Timer With {.Interval = 10000}

            Public Sub New(ByVal info As SuperTooltipInfo)
                _info = info
                FormBorderStyle = FormBorderStyle.None
                ShowInTaskbar = False
                TopMost = True
                StartPosition = FormStartPosition.Manual
                BackColor = SystemColors.Info
                Dim sz As Size = info.CustomSize
                If sz.Width <= 0 OrElse sz.Height <= 0 Then sz = New Size(250, 80)
                Size = sz
                _timer.Start()
            End Sub

            Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
                Get
                    Return True
                End Get
            End Property

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                Dim g As Graphics = e.Graphics
                Dim y As Integer = 4
                If Not String.IsNullOrEmpty(_info.HeaderText) Then
                    Using f As New Font(Font, FontStyle.Bold)
                        g.DrawString(_info.HeaderText, f, SystemBrushes.InfoText, 4, y)
                        y += f.Height + 4
                    End Using
                End If
                If _info.BodyImage IsNot Nothing Then
                    g.DrawImage(_info.BodyImage, 6, y, _info.BodyImage.Width, _info.BodyImage.Height)
                    y += _info.BodyImage.Height + 4
                End If
                If Not String.IsNullOrEmpty(_info.BodyText) Then
                    g.DrawString(_info.BodyText, Font, SystemBrushes.InfoText, New RectangleF(4, y, Width - 8, Height - y))
                End If
                g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            End Sub

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                Close()
            End Sub

            Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
                Close()
            End Sub

            Protected Overrides Sub Dispose(ByVal disposing As Boolean)
                If disposing Then _timer.Dispose()
                MyBase.Dispose(disposing)
            End Sub
        End Class
    End Class

    Public Class ColorPart
        Public Property Color As Color
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>The style settings of PanelEx and ExpandablePanel (Style, TitleStyle).</summary>
    Public Class PanelStyle
        Public Property Alignment As StringAlignment
        Public Property BackColor1 As New ColorPart
        Public Property BackColor2 As New ColorPart
        Public Property BorderColor As New ColorPart
        Public Property ForeColor As New ColorPart
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
        Public Property Font As Font
        Public Property MarginLeft As Integer
    End Class

    Public Class ColorScheme
        Public Property ItemDesignTimeBorder As Color
    End Class

    Public Class PanelEx
        Inherits Panel
        Public Property CanvasColor As Color
        Public Property ColorScheme As New ColorScheme
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property Style As New PanelStyle
    End Class

    ''' <summary>A panel with a title strip of TitleHeight showing TitleText; children sit below it.</summary>
    Public Class ExpandablePanel
        Inherits PanelEx
        Private _titleHeight As Integer
        Private _titleText As String = ""

        Public Property TitleStyle As New PanelStyle
        ''' <summary>
        ''' ExpandButtonVisible is only stored, and this stub draws no expand button and never
        ''' collapses, unlike DotNetBar's ExpandablePanel, which can collapse to its title.
        ''' </summary>
        Public Property ExpandButtonVisible As Boolean

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
            TitleHeight = 26
        End Sub

        Public Property TitleHeight As Integer
            Get
                Return _titleHeight
            End Get
            Set(ByVal value As Integer)
                _titleHeight = value
                Padding = New Padding(0, value, 0, 0)
                Invalidate()
            End Set
        End Property

        Public Property TitleText As String
            Get
                Return _titleText
            End Get
            Set(ByVal value As String)
                _titleText = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Only TitleStyle's Font, Alignment and MarginLeft are used here, and the title strip
        ''' always takes the system caption colours, unlike DotNetBar, which paints the title with
        ''' the Style and TitleStyle colours and gradient.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As New Rectangle(0, 0, Width, _titleHeight)
            e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, r)
            Dim f As Font = If(TitleStyle.Font, Font)
            Using sf As New StringFormat With {.Alignment = TitleStyle.Alignment, .LineAlignment = StringAlignment.Center}
                r.X += TitleStyle.MarginLeft
                e.Graphics.DrawString(_titleText, f, SystemBrushes.ActiveCaptionText, r, sf)
            End Using
        End Sub
    End Class

    ''' <summary>The background settings of ItemPanel.</summary>
    Public Class BackgroundStyle
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
    End Class

    Public Class ItemPanel
        Inherits Panel
        Public Property BackgroundStyle As New BackgroundStyle
        Public Property LayoutOrientation As eOrientation
        Public Property LicenseKey As String
    End Class

    ''' <summary>
    ''' This stub is a bare control that paints nothing and resizes nothing, unlike DotNetBar's
    ''' ExpandableSplitter, which drags to resize and collapses the control it is bound to.
    ''' </summary>
    Public Class ExpandableSplitter
        Inherits Control
        Public Property Style As eSplitterStyle
        Public Property BackColor2 As Color
        Public Property ExpandFillColor As Color
        Public Property ExpandLineColor As Color
        Public Property GripDarkColor As Color
        Public Property GripLightColor As Color
        Public Property HotBackColor As Color
        Public Property HotBackColor2 As Color
        Public Property HotExpandFillColor As Color
        Public Property HotExpandLineColor As Color
        Public Property HotGripDarkColor As Color
        Public Property HotGripLightColor As Color
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property ExpandFillColorSchemePart As eColorSchemePart
        Public Property ExpandLineColorSchemePart As eColorSchemePart
        Public Property GripDarkColorSchemePart As eColorSchemePart
        Public Property GripLightColorSchemePart As eColorSchemePart
        Public Property HotBackColorSchemePart As eColorSchemePart
        Public Property HotBackColor2SchemePart As eColorSchemePart
        Public Property HotExpandFillColorSchemePart As eColorSchemePart
        Public Property HotExpandLineColorSchemePart As eColorSchemePart
        Public Property HotGripDarkColorSchemePart As eColorSchemePart
        Public Property HotGripLightColorSchemePart As eColorSchemePart
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Controls

    Public Class ProgressBarX
        Inherits ProgressBar
    End Class

End Namespace
