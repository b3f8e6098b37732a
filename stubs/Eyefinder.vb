' Stand-in for TD.Eyefinder, TD.Eyefinder.Rendering and TD.Eyefinder.Alerts: only the types and
' members the program calls. A navigation bar of panes, header containers, plain renderers and
' small desktop alert windows.

Namespace TD.Eyefinder.Rendering

    Public Enum Office2003ColorScheme
        [Default]
        Automatic
        Blue
        Black
    End Enum

    Public Interface IEyefinderRenderer
    End Interface

    ''' <summary>Gives the header and border colours of its colour scheme.</summary>
    Public Class Office2003Renderer
        Implements IEyefinderRenderer

        Public Property ColorScheme As Office2003ColorScheme

        Public Sub New()
        End Sub

        Public Sub New(ByVal scheme As Office2003ColorScheme)
            ColorScheme = scheme
        End Sub

        Public ReadOnly Property BorderColor As Color
            Get
                Select Case ColorScheme
                    Case Office2003ColorScheme.Black : Return Color.Black
                    Case Office2003ColorScheme.Blue : Return Color.FromArgb(0, 45, 150)
                    Case Else : Return SystemColors.ControlDark
                End Select
            End Get
        End Property

        Friend ReadOnly Property HeaderColor As Color
            Get
                Select Case ColorScheme
                    Case Office2003ColorScheme.Black : Return Color.DimGray
                    Case Office2003ColorScheme.Blue : Return Color.FromArgb(60, 110, 200)
                    Case Else : Return SystemColors.ActiveCaption
                End Select
            End Get
        End Property
    End Class

    Public Class Office2007Renderer
        Implements IEyefinderRenderer
    End Class

End Namespace

Namespace TD.Eyefinder

    Public Enum HeaderStyle
        GradientHeader
        Header1
        Office2003
        Style2
    End Enum

    Friend Module Painting
        ''' <summary>Fills a strip with a gradient towards the renderer's header colour and writes the text in it.</summary>
        Friend Sub DrawStrip(ByVal g As Graphics, ByVal r As Rectangle, ByVal text As String, ByVal f As Font, ByVal renderer As Rendering.IEyefinderRenderer)
            If r.Width <= 0 OrElse r.Height <= 0 Then Exit Sub
            Dim rend As Rendering.Office2003Renderer = TryCast(renderer, Rendering.Office2003Renderer)
            Dim dark As Color = If(rend Is Nothing, SystemColors.ActiveCaption, rend.HeaderColor)
            Using b As New Drawing2D.LinearGradientBrush(r, ControlPaint.Light(dark), dark, Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(b, r)
            End Using
            Using sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
                g.DrawString(text, f, Brushes.White, New RectangleF(r.X + 4, r.Y, r.Width - 4, r.Height), sf)
            End Using
        End Sub
    End Module

    ''' <summary>A scrollable container with a header strip at the top showing Text in HeaderFont.</summary>
    Public Class HeaderControl
        Inherits Panel
        Private _headerFont As Font
        Private _renderer As Rendering.IEyefinderRenderer

        Public Property HeaderStyle As HeaderStyle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            HeaderFont = New Font("Tahoma", 9.75!, FontStyle.Bold)
        End Sub

        Public Property HeaderFont As Font
            Get
                Return _headerFont
            End Get
            Set(ByVal value As Font)
                _headerFont = value
                ' Docked children sit below the header strip.
                Padding = New Padding(0, value.Height + 6, 0, 0)
                Invalidate()
            End Set
        End Property

        Public Sub SetActiveRenderer(ByVal renderer As Rendering.IEyefinderRenderer)
            _renderer = renderer
            Invalidate()
        End Sub

        <Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            DrawStrip(e.Graphics, New Rectangle(0, 0, ClientSize.Width, Padding.Top), Text, _headerFont, _renderer)
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub
    End Class

    ''' <summary>One page of a NavigationBar.</summary>
    Public Class NavigationPane
        Inherits Panel
        Private _listed As Boolean = True
        Private _shown As Boolean = True

        Public Property LargeImage As Image
        Public Property SmallImage As Image

        Public Property Listed As Boolean
            Get
                Return _listed
            End Get
            Set(ByVal value As Boolean)
                _listed = value
                If Parent IsNot Nothing Then Parent.PerformLayout()
            End Set
        End Property

        ''' <summary>The pane's own Visible setting, whether or not its parent is shown.</summary>
        Friend ReadOnly Property Shown As Boolean
            Get
                Return _shown
            End Get
        End Property

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            _shown = value
            MyBase.SetVisibleCore(value)
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' Shows the selected pane under a header with its name, and below it one button for each
    ''' listed, visible pane. Clicking a button selects that pane.
    ''' </summary>
    Public Class NavigationBar
        Inherits Control
        Private _selected As NavigationPane
        Private _headerFont As Font
        Private _paneFont As Font
        Private _buttons As New List(Of KeyValuePair(Of NavigationPane, Rectangle))

        Public Property Renderer As Rendering.IEyefinderRenderer
        Public Property ShowPanes As Integer = 5
        Public Event SelectedPaneChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
            _headerFont = New Font("Tahoma", 9.75!, FontStyle.Bold)
            _paneFont = New Font("Tahoma", 8.25!, FontStyle.Bold)
        End Sub

        Public Property HeaderFont As Font
            Get
                Return _headerFont
            End Get
            Set(ByVal value As Font)
                _headerFont = value
                PerformLayout()
            End Set
        End Property

        Public Property PaneFont As Font
            Get
                Return _paneFont
            End Get
            Set(ByVal value As Font)
                _paneFont = value
                PerformLayout()
            End Set
        End Property

        Public Property SelectedPane As NavigationPane
            Get
                Return _selected
            End Get
            Set(ByVal value As NavigationPane)
                If value Is _selected Then Exit Property
                _selected = value
                PerformLayout()
                Invalidate()
                RaiseEvent SelectedPaneChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The panes in the order of their buttons (the reverse of the order they were added).</summary>
        Private Function Panes() As List(Of NavigationPane)
            Dim list As New List(Of NavigationPane)
            For Each c As Control In Controls
                If TypeOf c Is NavigationPane Then list.Insert(0, CType(c, NavigationPane))
            Next
            Return list
        End Function

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return _headerFont.Height + 8
            End Get
        End Property

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            _buttons.Clear()
            Dim buttonHeight As Integer = Math.Max(_paneFont.Height, 16) + 12
            Dim bottom As Integer = ClientSize.Height
            Dim listed As New List(Of NavigationPane)
            For Each p As NavigationPane In Panes()
                If p.Listed AndAlso p.Shown Then listed.Add(p)
            Next
            For i As Integer = listed.Count - 1 To 0 Step -1
                bottom -= buttonHeight
                _buttons.Insert(0, New KeyValuePair(Of NavigationPane, Rectangle)(listed(i), New Rectangle(0, bottom, ClientSize.Width, buttonHeight)))
            Next
            Dim area As New Rectangle(0, HeaderHeight, ClientSize.Width, Math.Max(0, bottom - HeaderHeight))
            ' Panes that are not selected keep their size but are moved out of sight, so their
            ' own Visible setting stays as the program left it.
            For Each p As NavigationPane In Panes()
                If p Is _selected Then
                    p.Bounds = area
                Else
                    p.Bounds = New Rectangle(area.X, -area.Height - 10000, area.Width, area.Height)
                End If
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(SystemColors.Control)
            DrawStrip(g, New Rectangle(0, 0, ClientSize.Width, HeaderHeight), If(_selected Is Nothing, "", _selected.Text), _headerFont, Renderer)
            For Each b As KeyValuePair(Of NavigationPane, Rectangle) In _buttons
                Dim r As Rectangle = b.Value
                Dim back As Color = If(b.Key Is _selected, Color.FromArgb(255, 210, 120), SystemColors.ControlLight)
                Using br As New Drawing2D.LinearGradientBrush(r, Color.White, back, Drawing2D.LinearGradientMode.Vertical)
                    g.FillRectangle(br, r)
                End Using
                g.DrawLine(SystemPens.ControlDark, r.Left, r.Top, r.Right, r.Top)
                Dim x As Integer = 6
                If b.Key.SmallImage IsNot Nothing Then
                    g.DrawImage(b.Key.SmallImage, New Rectangle(x, r.Y + (r.Height - 16) \ 2, 16, 16))
                    x += 22
                End If
                Using sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
                    g.DrawString(b.Key.Text, _paneFont, If(b.Key.Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), New RectangleF(x, r.Y, r.Width - x, r.Height), sf)
                End Using
            Next
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each b As KeyValuePair(Of NavigationPane, Rectangle) In _buttons.ToArray
                If b.Value.Contains(e.Location) AndAlso b.Key.Enabled Then SelectedPane = b.Key
            Next
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            PerformLayout()
        End Sub
    End Class

End Namespace

Namespace TD.Eyefinder.Alerts

    ''' <summary>What a DesktopAlert shows: an image and a text, in a window of GetSize.</summary>
    Public Class Alert
        Public Property Image As Image
        Public Property Text As String = ""

        Protected Overridable Function GetSize() As Size
            Return New Size(280, 90)
        End Function

        Friend Function SizeToShow() As Size
            Return GetSize()
        End Function
    End Class

    Public Class AlertActivateEventArgs
        Inherits EventArgs
        Public Property Alert As Alert
        Public Sub New(ByVal alert As Alert)
            Me.Alert = alert
        End Sub
    End Class

    ''' <summary>
    ''' Pops each alert in a small window above the bottom-right corner of the screen (Location is
    ''' an offset from there). The window closes by itself after some seconds or on its close box;
    ''' clicking it elsewhere raises AlertActivated and closes it. Call it on the UI thread.
    ''' </summary>
    Public Class DesktopAlert
        Inherits Component
        Private _open As New List(Of Form)

        Public Property Location As Point
        Public Property Opacity As Double = 1.0R
        Public Property OwnerForm As Form
        Public Property Renderer As Rendering.IEyefinderRenderer
        Public Event AlertActivated(ByVal sender As Object, ByVal e As AlertActivateEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub ShowAlert(ByVal alert As Alert)
            Dim w As New AlertWindow(Me, alert)
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            Dim above As Integer = 0
            For Each f As Form In _open
                above += f.Height + 4
            Next
            w.Location = New Point(area.Right - w.Width - 8 + Location.X, area.Bottom - w.Height - 8 - above + Location.Y)
            w.Opacity = Opacity
            _open.Add(w)
            AddHandler w.FormClosed, Sub() _open.Remove(w)
            w.Show()
        End Sub

        Friend Sub Activated(ByVal alert As Alert)
            RaiseEvent AlertActivated(Me, New AlertActivateEventArgs(alert))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                For Each f As Form In _open.ToArray
                    f.Close()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Class AlertWindow
            Inherits Form
            Private _owner As DesktopAlert
            Private _alert As Alert
            Private WithEvents _timer As New Timer With {.Interval = 8000}

            Public Sub New(ByVal owner As DesktopAlert, ByVal alert As Alert)
                _owner = owner
                _alert = alert
                FormBorderStyle = FormBorderStyle.None
                ShowInTaskbar = False
                TopMost = True
                StartPosition = FormStartPosition.Manual
                BackColor = Color.FromArgb(227, 239, 255)
                Size = alert.SizeToShow()
                Cursor = Cursors.Hand
                _timer.Start()
            End Sub

            Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
                Get
                    Return True
                End Get
            End Property

            Private ReadOnly Property CloseBox As Rectangle
                Get
                    Return New Rectangle(Width - 18, 4, 14, 14)
                End Get
            End Property

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                Dim g As Graphics = e.Graphics
                Dim x As Integer = 8
                If _alert.Image IsNot Nothing Then
                    g.DrawImage(_alert.Image, New Rectangle(8, 8, 32, 32))
                    x = 48
                End If
                g.DrawString(_alert.Text, Font, SystemBrushes.ControlText, New RectangleF(x, 8, Width - x - 22, Height - 12))
                Dim cb As Rectangle = CloseBox
                g.DrawLine(Pens.DimGray, cb.Left + 3, cb.Top + 3, cb.Right - 3, cb.Bottom - 3)
                g.DrawLine(Pens.DimGray, cb.Left + 3, cb.Bottom - 3, cb.Right - 3, cb.Top + 3)
                g.DrawRectangle(Pens.SteelBlue, 0, 0, Width - 1, Height - 1)
            End Sub

            Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
                MyBase.OnMouseClick(e)
                If Not CloseBox.Contains(e.Location) Then _owner.Activated(_alert)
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

End Namespace
