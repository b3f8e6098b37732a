' Defines a serializable text element for the designer, holding its string, font (Arial 10 regular
' by default), color (black by default) and horizontal alignment, and supplying equality and
' drawing. DrawNormal runs through the DrawObject event. On each call it builds a new StringFormat
' from TextAlign. It then draws either on screen inside BoundingRectangle, adding hover and
' selection decorations, or for the printer in scaled coordinates. The StringFormat is not
' serialized and is used only while drawing.
Imports System.Drawing.Drawing2D

<Serializable()> _
Public Class TextObject
    Inherits DesignObject
    Implements IDesignObject

    Private _text As String = ""
    Private _font As New Font("Arial", 10, FontStyle.Regular)
    Private _color As Color = Drawing.Color.Black

    ''' <summary>
    ''' Until it is set, this holds HorizontalAlignment.Left, the enum's zero value, so new text is
    ''' drawn near-aligned.
    ''' </summary>
    Private _textAlign As Windows.Forms.HorizontalAlignment

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property

    Public Property Font() As Font
        Get
            Return _font
        End Get
        Set(ByVal Value As Font)
            _font = Value
        End Set
    End Property

    Public Property Color() As System.Drawing.Color
        Get
            Return _color
        End Get
        Set(ByVal Value As Color)
            _color = Value
        End Set
    End Property

    Public Property TextAlign() As Windows.Forms.HorizontalAlignment
        Get
            Return _textAlign
        End Get
        Set(ByVal Value As Windows.Forms.HorizontalAlignment)
            _textAlign = Value
        End Set
    End Property

    ''' <summary>
    ''' Left out of serialization. Because DrawNormal creates a new StringFormat on every call, a
    ''' deserialized object needs no value here.
    ''' </summary>
    <NonSerialized()> _
    Private _sFormat As StringFormat
    Private Property StringFormat() As StringFormat
        Get
            Return _sFormat
        End Get
        Set(ByVal Value As System.Drawing.StringFormat)
            _sFormat = Value
        End Set
    End Property

#Region "Equals Override"
    ''' <summary>
    ''' Equal when bounding rectangle, color, text, font (by Font.Equals) and alignment all match.
    ''' Any object that is not a TextObject gives False. An exception is written to the console and
    ''' the function then returns its default, False.
    ''' </summary>
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        Try
            If TypeOf obj Is TextObject Then
                Dim other As TextObject = CType(obj, TextObject)

                If Not other.BoundingRectangle.Equals(BoundingRectangle) Then Return False
                If Not other.Color = Color Then Return False
                If Not other.Text = Text Then Return False
                If Not other.Font.Equals(Font) Then Return False
                If Not other.TextAlign = TextAlign Then Return False

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Function

#End Region


    Public Sub New()
        MyBase.New()

        ' Raising DrawObject runs this class's DrawNormal, the overload that takes a Graphics.
        AddHandler DrawObject, AddressOf DrawNormal
    End Sub


    ''' <summary>
    ''' Draws the hover state: background, sizing border, and guide lines while the mouse button is
    ''' held.
    ''' </summary>
    Public Sub DrawMouseOver(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawMouseOver
        DrawBackground(g)
        DrawSizingBorder(g)

        If MouseIsDown Then
            DrawGuideLines(g)
        End If
    End Sub

    Public Sub DrawMoving(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawMoving
        Try

        Catch ex As Exception

        End Try
    End Sub

    Overloads Sub DrawNormal(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawNormal
        Try
            ' A new StringFormat is made on each call, so the flags that printing adds below never
            ' carry over to a later screen draw.
            StringFormat = New System.Drawing.StringFormat

            ' Each HorizontalAlignment value maps to one StringAlignment, with Left as Near.
            Select Case TextAlign
                Case Windows.Forms.HorizontalAlignment.Center
                    StringFormat.Alignment = StringAlignment.Center
                Case Windows.Forms.HorizontalAlignment.Left
                    StringFormat.Alignment = StringAlignment.Near
                Case Windows.Forms.HorizontalAlignment.Right
                    StringFormat.Alignment = StringAlignment.Far
            End Select


            If DisplayDestination = DisplayDestinations.Screen Then
                g.DrawString(Text, Font, New SolidBrush(Color), BoundingRectangle, StringFormat)

                ' Hover and selection decorations are drawn after the text so they appear on top
                ' of it.
                If MouseOver Then
                    DrawMouseOver(g)
                End If

                If Selected Then
                    DrawSelected(g)
                End If
            ElseIf DisplayDestination = DisplayDestinations.Printer Then
                Dim printRect As New RectangleF

                ' FitBlackBox is set for every printed text, and only data fields also get the
                ' no-wrap, no-clip flags.
                StringFormat.FormatFlags = StringFormat.FormatFlags Or StringFormatFlags.FitBlackBox
                ' A data field's box is only as large as its sample text, so its value is neither
                ' wrapped nor cut at the box.
                If IsData Then
                    StringFormat.FormatFlags = StringFormat.FormatFlags Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip
                    StringFormat.Trimming = StringTrimming.None
                End If
                ' The designer rectangle is scaled for printing: 20 is subtracted from X and Y,
                ' the result is divided by SDpiX or SDpiY, and OffsetX or OffsetY is added, while
                ' width and height are only divided. For example, X = 116, SDpiX = 96 and OffsetX
                ' = 0.25 give (116 - 20) / 96 + 0.25 = 1.25.
                printRect = New RectangleF(CSng((Me.BoundingRectangle.X - 20) / SDpiX + OffsetX), CSng((Me.BoundingRectangle.Y - 20) / SDpiY + OffsetY), Me.BoundingRectangle.Width / SDpiX, Me.BoundingRectangle.Height / SDpiY)
                ' The text is placed at PDpiX and PDpiY units an inch, in the page unit and scale
                ' that PrintChecksHandler.TextDpi set on g for it.
                g.DrawString(Text, Font, New SolidBrush(Color), New RectangleF(printRect.X * PDpiX, printRect.Y * PDpiY, printRect.Width * PDpiX, printRect.Height * PDpiY), StringFormat)
                ' Leaves g with an inch page unit after the text is drawn, ready for whatever is
                ' drawn on it next.
                g.PageUnit = GraphicsUnit.Inch
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DrawResizing(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawResizing
        Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While the pointer is over the text, DrawMouseOver already draws the sizing border, so it is
    ''' not drawn again here.
    ''' </summary>
    Public Sub DrawSelected(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawSelected
        If Not MouseOver Then
            DrawSizingBorder(g)
        End If
    End Sub


End Class
