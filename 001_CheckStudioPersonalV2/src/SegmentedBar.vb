' Draws a horizontal bar made of segments whose widths match each segment's share of TotalValue.
' Each paint rebuilds the segment list from a fixed-seed Random. RenderBar then colors the
' segments, fills a vertical gradient background, draws a midline, places the segments left to
' right by advancing an x offset, and finally draws the border. Each drawing step catches its own
' exceptions. All but the background step write the exception to the console, so later steps still
' run after an earlier one fails.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Collections.ObjectModel

Partial Public Class SegmentedBar
    Public Sub New()
        ' This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Members"
    ' bar specific members
    Private _segments As New Collection(Of Segment)
    Private _backgroundStartGradientColor As Color = Color.FromArgb(182, 195, 220)
    Private _backgroundStopGradientColor As Color = Color.FromArgb(216, 225, 244)
    Private _borderColor As Color = SystemColors.AppWorkspace
    ''' <summary>
    ''' Every segment width is divided by this value, so a segment whose value equals it spans the
    ''' whole control width. With zero, the Decimal division throws inside the Try blocks and the
    ''' drawing is abandoned.
    ''' </summary>
    Private _totalValue As Integer = 400
    Private _colorTable As New Collection(Of Color)

#End Region
#Region "Properties"
    ''' <summary>
    ''' Segments of the bar
    ''' </summary>
    Public ReadOnly Property Segments() As Collection(Of Segment)
        Get
            Return _segments
        End Get
    End Property

    ''' <summary>
    ''' The color of the background gradient start color
    ''' </summary>
    Public Property BackgroundStartGradientColor() As Color
        Get
            Return _backgroundStartGradientColor
        End Get
        Set(ByVal value As Color)
            _backgroundStartGradientColor = value
        End Set
    End Property


    ''' <summary>
    ''' The color of the background gradient stop color
    ''' </summary>
    Public Property BackgroundStopGradientColor() As Color
        Get
            Return _backgroundStopGradientColor
        End Get
        Set(ByVal value As Color)
            _backgroundStopGradientColor = value
        End Set
    End Property

    ''' <summary>
    ''' The border (rectangle) color of the bar
    ''' </summary>
    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
        End Set
    End Property

    ''' <summary>
    ''' The total value the bar shows.
    ''' </summary>
    Public Property TotalValue() As Integer
        Get
            Return _totalValue
        End Get
        Set(ByVal value As Integer)
            _totalValue = value
            ' Repaints so the segment proportions follow the new total at once. The color setters
            ' don't invalidate, so their changes appear on the next repaint.
            Me.Invalidate()
        End Set
    End Property

    Private ReadOnly Property ColorTable() As Collection(Of Color)
        Get
            Return _colorTable
        End Get
    End Property

#End Region

#Region "Event overrides"
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Try
            ' test code
            Segments.Clear()
            Dim r As New Random(25)
            Dim total As Integer
            For ix As Integer = 0 To 20
                Dim s As New Segment
                ' Next's upper bound is exclusive, so each value is 10 to 99.
                s.Value = r.Next(10, 100)
                total += s.Value
                ' Stops before adding the segment that would overrun the total. For example, at a
                ' running total of 390, a draw of 20 makes 410 > 400, so the loop exits and the
                ' added values sum to at most 400.
                If total > TotalValue Then
                    Exit For
                End If
                Segments.Add(s)
            Next

            RenderBar(e.Graphics)
            MyBase.OnPaint(e)

        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub
#End Region

#Region "Rendering"
    ' simple color scheme
    Private Sub GenerateColorTable()
        Try
            Dim r As New Random(345)

            Dim lr, lg, lb As Integer

            lr = 10
            lg = 10
            lb = 10
            Dim la As Integer = 255
            Dim count As Integer = 0
            ' Segments cycle through the channels. The first changes red, the second green and the
            ' third blue, then count resets. Each segment therefore differs from the one before it
            ' in a single channel.
            For ix As Integer = 0 To Segments.Count - 1
                count += 1
                Select Case count
                    Case 1
                        ' The lower bound of 10 keeps the darker stop color, which is 10 less, at
                        ' or above zero, so FromArgb accepts it.
                        lr = r.Next(10, 255)
                    Case 2
                        lg = r.Next(10, 255)
                    Case 3
                        lb = r.Next(10, 255)
                        count = 0
                End Select

                Segments(ix).SegmentStartGradientColor = Color.FromArgb(la, lr, lg, lb)
                Segments(ix).SegmentStopGradientColor = Color.FromArgb(la, lr - 10, lg - 10, lb - 10)
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub
    Private Sub RenderBar(ByVal g As Graphics)
        Try
            ' The fixed seed 345 in GenerateColorTable gives the same colors on every paint.
            GenerateColorTable()

            ' draw the background
            DrawBackground(g)

            ' Drawn before the segments, so it stays visible only where no segment covers it.
            g.DrawLine(Pens.Black, 1, Me.Height \ 2, Me.Width - 1, Me.Height \ 2)

            ' draw the bar
            Dim location As New Point(0, 0)

            For Each s As Segment In Segments
                DrawSegment(s, g, location)

                ' Advances by the segment's share of the width. With Width 200 and Value 50 of
                ' 400, that is 25 pixels. The offset is rounded here separately from the width
                ' CInt gives in DrawSegment, so the two can differ by a pixel.
                location = New Point(location.X + (s.Value / TotalValue) * Me.Width, 0)
            Next
            DrawBorder(g)

        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try

    End Sub

    Private Sub DrawBorder(ByVal g As Graphics)
        Try
            Using borderPen As New Pen(BorderColor)
                ' Width - 1 and Height - 1 keep the outline inside the client area, because
                ' DrawRectangle covers one extra pixel to the right and below.
                g.DrawRectangle(borderPen, New Rectangle(0, 0, Width - 1, Height - 1))
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub
    Private Sub DrawBackground(ByVal g As Graphics)
        Try
            Dim pt As New Point(0, 0)
            Dim location As New Rectangle(pt, Me.Size)
            ' Vertical mode puts the start color at the top and the stop color at the bottom. A
            ' zero-sized control makes the brush constructor throw, and the empty Catch absorbs
            ' it.
            Using bb As New LinearGradientBrush(location, BackgroundStartGradientColor, BackgroundStopGradientColor, LinearGradientMode.Vertical)
                g.FillRectangle(bb, location)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DrawSegment(ByVal s As Segment, ByVal g As Graphics, ByVal startLocation As Point)
        Try
            ' A segment whose width rounds to 0 makes the brush constructor throw. The Catch then
            ' skips its fill and its delimiters.
            Dim size As New Size(CInt((s.Value / TotalValue) * Me.Width), Me.Height)
            ' draw a linear gradient

            Dim location As New Rectangle(startLocation, size)
            Using lgb As New LinearGradientBrush(location, s.SegmentStartGradientColor, s.SegmentStopGradientColor, LinearGradientMode.Vertical)
                g.FillRectangle(lgb, location)
            End Using

            ' draw right hand delimiter
            Using grayPen As New Pen(Color.FromArgb(150, Color.DarkGray.R, Color.DarkGray.G, Color.DarkGray.B))
                ' The delimiter occupies the segment's last two pixel columns, gray on the outside
                ' and black inside. Alpha 150 lets the gradient show through.
                g.DrawLine(grayPen, startLocation.X + size.Width - 1, startLocation.Y, startLocation.X + size.Width - 1, startLocation.Y + size.Height)
            End Using
            Using blackPen As New Pen(Color.FromArgb(150, Color.Black.R, Color.Black.G, Color.Black.B))
                g.DrawLine(blackPen, startLocation.X + size.Width - 2, startLocation.Y, startLocation.X + size.Width - 2, startLocation.Y + size.Height)
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Holds one segment's value and its gradient colors. The bar fills the colors in during
    ''' GenerateColorTable.
    ''' </summary>
    Public Class Segment
        Private _text As String = ""
        ''' <summary>
        ''' Decimal, so value / TotalValue is computed without integer truncation.
        ''' </summary>
        Private _value As Decimal = 0.0
        Private _segmentStartGradientColor As Color
        Private _segmentStopGradientColor As Color
        Private _toolTipText As String = ""
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property


        ''' <summary>
        ''' The actual value of this segment.
        ''' </summary>
        Public Property Value() As Decimal
            Get
                Return _value
            End Get
            Set(ByVal value As Decimal)
                _value = value
            End Set
        End Property


        Public Property SegmentStartGradientColor() As Color
            Get
                Return _segmentStartGradientColor
            End Get
            Set(ByVal value As Color)
                _segmentStartGradientColor = value
            End Set
        End Property

        Public Property SegmentStopGradientColor() As Color
            Get
                Return _segmentStopGradientColor
            End Get
            Set(ByVal value As Color)
                _segmentStopGradientColor = value
            End Set
        End Property


        Public Property ToolTipText() As Object
            Get
                Return _toolTipText
            End Get
            Set(ByVal value As Object)
                ' Whatever object is assigned is stored as its string conversion.
                _toolTipText = CStr(value)
            End Set
        End Property
    End Class
End Class
