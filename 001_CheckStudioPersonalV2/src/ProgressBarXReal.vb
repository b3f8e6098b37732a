' A ProgressBar painted entirely in code. It draws a background image chosen by an over-budget
' flag, a fill image sized to the current value, a fading shadow at the fill's edge, and optional
' text over a drop shadow. Text and Font are kept in plain backing fields. OverBudget, Image,
' TextVisible and TextAlign are read only in OnPaint, so a change shows on the next repaint.
Imports System.Drawing.Text

Public Class ProgressBarXReal
    Inherits ProgressBar


    Private _overBudget As Boolean = False
    Public Property OverBudget() As Boolean
        Get
            Return _overBudget
        End Get
        Set(ByVal value As Boolean)
            _overBudget = value
        End Set
    End Property


    Private _gradientStart As Color = Color.Blue
    ''' <summary>
    ''' Alpha is 255 − 100 = 155, a partly transparent blue.
    ''' </summary>
    Private _gradientStop As Color = Color.FromArgb((Color.Blue.A - 100), Color.Blue.R, Color.Blue.G, Color.Blue.B)

    Public Property GradientStart() As Color
        Get
            Return _gradientStart
        End Get
        Set(ByVal value As Color)
            _gradientStart = value
        End Set
    End Property
    Public Property GradientStop() As Color
        Get
            Return _gradientStop
        End Get
        Set(ByVal value As Color)
            _gradientStop = value
        End Set
    End Property

    Private _textVisible As Boolean

    Public Property TextVisible() As Boolean
        Get
            Return _textVisible
        End Get
        Set(ByVal value As Boolean)
            _textVisible = value
        End Set
    End Property
    Private _textAlign As HorizontalAlignment = HorizontalAlignment.Left
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return _textAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            _textAlign = value
        End Set
    End Property

    Private _text As String = ""
    ''' <summary>
    ''' Stored only in a backing field; OnPaint draws it only when TextVisible is True.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property
    Private _font As Font = New Font("Arial", 8, FontStyle.Bold)
    Public Overrides Property Font() As Font
        Get
            Return _font
        End Get
        Set(ByVal value As Font)
            _font = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to the expense fill image; BudgetPaneHandler gives the income bar a different one.
    ''' </summary>
    Private _image As Image = My.Resources.expenseProgress
    Public Property Image() As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            _image = value
        End Set
    End Property


    ''' <summary>
    ''' UserPaint makes the control paint through OnPaint instead of the native progress-bar
    ''' drawing. The other two styles route painting through a double buffer.
    ''' </summary>
    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.UserPaint, True)
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Try
            ' Requires a parent. With no parent the exception is logged and nothing is drawn.
            e.Graphics.Clear(Me.Parent.BackColor)
            ' The fill width is the value's share of the control width, rounded up: Value 62,
            ' Maximum 100 and Width 200 give 124.
            Dim b As New Rectangle(0, 0, System.Math.Ceiling((Value / Maximum) * Width), Height)

            If OverBudget Then
                ' The background is always stretched over the whole control, whatever the fill
                ' width.
                e.Graphics.DrawImage(My.Resources.progressBarOverBudgetBG, New Rectangle(b.X, b.Y, Me.Width, Me.Height))
            Else
                e.Graphics.DrawImage(My.Resources.progressBarBG, New Rectangle(b.X, b.Y, Me.Width, Me.Height))
            End If

            ' At Value 0 only the background is drawn.
            If Value > 0 Then
                Dim gapWidth As Integer = 0
                e.Graphics.DrawImage(Image, b.X + 1, b.Y + 1, b.Width - 2, b.Height - 2)
                ' When the fill stops short of the full width, up to six fading dark lines start
                ' two pixels inside the fill's right edge. With Width 200 and a fill of 124 the
                ' gap is 76, so all six lines appear. A fill of 198 leaves a gap of 2, so only the
                ' first three are drawn.
                If b.Width < Width Then
                    gapWidth = Width - b.Width
                    Dim gap As New Rectangle(b.X + 1 + b.Width - 2, b.Y + 1, gapWidth, b.Height - 2)
                    Using p30 As New Pen(Color.FromArgb(30, 0, 0, 0)), p50 As New Pen(Color.FromArgb(50, 0, 0, 0)), p40 As New Pen(Color.FromArgb(40, 0, 0, 0)), p20 As New Pen(Color.FromArgb(20, 0, 0, 0)), p10 As New Pen(Color.FromArgb(10, 0, 0, 0))
                        e.Graphics.DrawLine(p30, gap.X - 1, gap.Y, gap.X - 1, gap.Y + gap.Height)
                        e.Graphics.DrawLine(p50, gap.X, gap.Y, gap.X, gap.Y + gap.Height)
                        If gapWidth >= 2 Then e.Graphics.DrawLine(p40, gap.X + 1, gap.Y, gap.X + 1, gap.Y + gap.Height - 1)
                        If gapWidth >= 3 Then e.Graphics.DrawLine(p30, gap.X + 2, gap.Y, gap.X + 2, gap.Y + gap.Height - 1)
                        If gapWidth >= 4 Then e.Graphics.DrawLine(p20, gap.X + 3, gap.Y, gap.X + 3, gap.Y + gap.Height - 1)
                        If gapWidth >= 5 Then e.Graphics.DrawLine(p10, gap.X + 4, gap.Y, gap.X + 4, gap.Y + gap.Height - 1)
                    End Using
                End If
            End If
            If TextVisible Then
                Using stf As New StringFormat()
                    Select Case TextAlign
                        Case HorizontalAlignment.Center
                            stf.Alignment = StringAlignment.Center
                        Case HorizontalAlignment.Left
                            stf.Alignment = StringAlignment.Near
                        Case HorizontalAlignment.Right
                            stf.Alignment = StringAlignment.Far
                    End Select
                    stf.LineAlignment = StringAlignment.Center
                    e.Graphics.TextRenderingHint = TextRenderingHint.SystemDefault
                    ' The shadow is sized from the measured text and drawn at the top-left corner,
                    ' whatever TextAlign is.
                    ColorFunctions.DrawTextDropShadowRect(100, 0.5F, e.Graphics, e.Graphics.MeasureString(Text, Font).ToSize())
                    Using textBrush As New SolidBrush(ForeColor)
                        ' The text is centred vertically and placed horizontally by TextAlign, in
                        ' ForeColor.
                        e.Graphics.DrawString(Text, Font, textBrush, New Rectangle(0, 0, Width - 1, Height - 1), stf)
                    End Using
                End Using

            End If

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

End Class
