''' <summary>
''' Holds the geometry and editing state shared by every designed item on the document, and draws
''' the editing decorations around it. Drawing is handed off to subclasses: RenderObject and
''' ResizeObject only raise the DrawObject and SizeChanged events, so a subclass must attach
''' handlers, as ImageObject does in its constructor. Location and Size feed BoundingRectangle,
''' which every decoration routine reads. When the runtime type name contains LINEOBJECT, the two
''' line points are used instead. Setting Selected to True copies the current geometry into the
''' Original properties so a later move or resize can be undone. DrawSizingBorder is the entry point
''' that calls the handle routines.
''' </summary>
<Serializable()> Public Class DesignObject

    Private _id As Integer
    Private _isData As Boolean

    Private _objCode As DragDropObjects.IDCodes


    'Where the object is located on the document
    Private _location As PointF

    'How large the object is
    Private _size As SizeF

    ''' <summary>
    ''' Exposed through Offset only; the printer path in ImageObject shifts by OffsetX and OffsetY
    ''' instead and never reads this value.
    ''' </summary>
    Private _offset As Double

    Private _scale As Double

    'Where the object is drawn (screen or printer)
    Private _displayDestination As DisplayDestinations

    'What level in order(on top,under something, etc) the object goes
    Private _zIndex As Integer

    'The starting point of a designed line
    Private _linePoint1 As PointF

    'The ending point of a designed line
    Private _linePoint2 As PointF
    'Used to track whether this object is selected or not
    Private _selected As Boolean

    ''' <summary>
    ''' True while the pointer is over the object; ImageObject.DrawNormal draws the hover layer only
    ''' when this is set.
    ''' </summary>
    Private _mouseOver As Boolean

    ''' <summary>
    ''' While this is true, ImageObject's hover layer also draws the guide lines.
    ''' </summary>
    Private _mouseIsDown As Boolean

    ''' <summary>
    ''' Moving and Resizing are only stored here; none of the drawing routines in this document
    ''' reads them.
    ''' </summary>
    Private _moving As Boolean

    Private _resizing As Boolean

    ''' <summary>
    ''' The pointer position recorded at button press, held as an integer Point, unlike the
    ''' floating-point geometry fields.
    ''' </summary>
    Private _mouseDownPosition As Point

    'Stores the coordinates before moving started
    'so undo will work
    Private _originalLocation As PointF

    ''' <summary>
    ''' The size captured together with OriginalLocation at the moment the object is selected.
    ''' </summary>
    Private _originalSize As SizeF

    ''' <summary>
    ''' The line start captured on selection, and only when the type name contains LINEOBJECT; for
    ''' other objects it keeps whatever value it had before.
    ''' </summary>
    Private _originalPoint1 As PointF

    Private _originalPoint2 As PointF
    'Holds the area the object is supposed to be
    'contained in
    <NonSerialized()> _
    Private _parentSize As Size

    ''' <summary>
    ''' Divisors in ImageObject's printer path, which divides screen coordinates by SDpiX and SDpiY
    ''' to get inches; a zero gives infinite coordinates rather than an exception, because Single
    ''' division does not throw.
    ''' </summary>
    Private _SDpiX As Single

    Private _SDpiY As Single

    ''' <summary>
    ''' PDpiX and PDpiY are stored only; the printer path in this document divides by the S values
    ''' instead.
    ''' </summary>
    Private _PDpiX As Single

    Private _PDpiY As Single

    ''' <summary>
    ''' Added in inches after the DPI division when printing; for example, an OffsetX of 0.5 moves
    ''' the printed image half an inch to the right.
    ''' </summary>
    Private _OffsetX As Double

    Private _OffsetY As Double

    <Serializable()> _
    Public Enum DisplayDestinations
        Screen   'Will be drawn on the object screen
        Printer  'Will be drawn on the printer
    End Enum

    ''' <summary>
    ''' Both events pass the target Graphics, so a handler draws onto whatever surface the caller
    ''' supplied, whether screen or printer.
    ''' </summary>
    Delegate Sub DrawObjectEventHandler(ByVal g As Graphics)
    Public Event DrawObject As DrawObjectEventHandler
    Delegate Sub SizeChangedEventHandler(ByVal g As Graphics)
    Public Event SizeChanged As SizeChangedEventHandler

    ''' <summary>
    ''' If no handler is attached, RaiseEvent does nothing, so a plain DesignObject with no subclass
    ''' wiring renders nothing at all.
    ''' </summary>
    Public Sub RenderObject(ByVal g As Graphics)
        RaiseEvent DrawObject(g)
    End Sub

    ''' <summary>
    ''' Lets a subclass rebuild size-dependent data through its SizeChanged handler; ImageObject
    ''' attaches AdjustDrawnImageSize here.
    ''' </summary>
    Public Sub ResizeObject(ByVal g As Graphics)
        RaiseEvent SizeChanged(g)

    End Sub

#Region "Common Properties"


    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property

    Public Property IsData() As Boolean
        Get
            Return _isData
        End Get
        Set(ByVal Value As Boolean)
            _isData = Value
        End Set
    End Property

    Public Property ObjCode() As DragDropObjects.IDCodes
        Get
            Return _objCode
        End Get
        Set(ByVal Value As DragDropObjects.IDCodes)
            _objCode = Value
        End Set
    End Property


    Public Property Location() As PointF
        Get
            Return _location
        End Get
        Set(ByVal Value As PointF)
            _location = Value
        End Set
    End Property

    Public Property Size() As SizeF
        Get
            Return _size
        End Get
        Set(ByVal Value As SizeF)
            _size = Value
        End Set
    End Property

    ''' <summary>
    ''' Built fresh from Location and Size on every read, so it always matches them; for example,
    ''' Location (10,20) and Size (100,40) span x 10 to 110 and y 20 to 60. The Catch returns
    ''' Nothing, which for this structure is an empty rectangle at the origin.
    ''' </summary>
    Public ReadOnly Property BoundingRectangle() As RectangleF
        Get
            Try
                Return New RectangleF(Location.X, Location.Y, Size.Width, Size.Height)
            Catch ex As Exception

                Return Nothing
            End Try


        End Get

    End Property

    Public Property Offset() As Double
        Get
            Return _offset
        End Get
        Set(ByVal Value As Double)
            _offset = Value
        End Set
    End Property

    Public Property Scale() As Double
        Get
            Return _scale
        End Get
        Set(ByVal Value As Double)
            _scale = Value
        End Set
    End Property

    Public Property DisplayDestination() As DisplayDestinations
        Get
            Return _displayDestination
        End Get
        Set(ByVal Value As DisplayDestinations)
            _displayDestination = Value
        End Set
    End Property

    Public Property ZIndex() As Integer
        Get
            Return _zIndex
        End Get
        Set(ByVal Value As Integer)
            _zIndex = Value
        End Set
    End Property

    Public Property LinePoint1() As PointF
        Get
            Return _linePoint1
        End Get
        Set(ByVal Value As PointF)
            _linePoint1 = Value
        End Set
    End Property

    Public Property LinePoint2() As PointF
        Get
            Return _linePoint2
        End Get
        Set(ByVal Value As PointF)
            _linePoint2 = Value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal Value As Boolean)

            ' Only selecting takes a snapshot. Deselecting leaves the Original values untouched,
            ' so the undo data remains until the next selection.
            If Value = True Then

                'Save the original object properties
                'for this object
                OriginalLocation = Location
                OriginalSize = Size
                ' Lines are detected by type name: any subclass whose full type name contains
                ' LINEOBJECT, in any letter case, also has its endpoints saved.
                Dim ClassName As String = UCase(Me.GetType.ToString.Trim)
                If (InStr(ClassName, "LINEOBJECT")) > 0 Then
                    'Save the point locations
                    OriginalPoint1 = LinePoint1
                    OriginalPoint2 = LinePoint2
                End If

            End If
            _selected = Value
        End Set
    End Property

#End Region

    Public Property MouseOver() As Boolean
        Get
            Return _mouseOver
        End Get
        Set(ByVal Value As Boolean)
            _mouseOver = Value
        End Set
    End Property

    Public Property MouseIsDown() As Boolean
        Get
            Return _mouseIsDown
        End Get
        Set(ByVal Value As Boolean)
            _mouseIsDown = Value
        End Set
    End Property

    Public Property Moving() As Boolean
        Get
            Return _moving
        End Get
        Set(ByVal Value As Boolean)
            _moving = Value
        End Set
    End Property

    Public Property Resizing() As Boolean
        Get
            Return _resizing
        End Get
        Set(ByVal Value As Boolean)
            _resizing = Value
        End Set
    End Property

    Public Property MouseDownPosition() As Point
        Get
            Return _mouseDownPosition
        End Get
        Set(ByVal Value As Point)
            _mouseDownPosition = Value
        End Set
    End Property

    Public Property OriginalLocation() As PointF
        Get
            Return _originalLocation
        End Get
        Set(ByVal Value As PointF)
            _originalLocation = Value
        End Set
    End Property

    Public Property OriginalSize() As SizeF
        Get
            Return _originalSize
        End Get
        Set(ByVal Value As SizeF)
            _originalSize = Value
        End Set
    End Property

    Public Property OriginalPoint1() As PointF
        Get
            Return _originalPoint1
        End Get
        Set(ByVal Value As PointF)
            _originalPoint1 = Value
        End Set
    End Property

    Public Property OriginalPoint2() As PointF
        Get
            Return _originalPoint2
        End Get
        Set(ByVal Value As PointF)
            _originalPoint2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is not serialized, so after deserialization this is an empty Size and the
    ''' guide lines end at 0 until the caller assigns it again.
    ''' </summary>
    Public Property ParentSize() As Size
        Get
            Return _parentSize
        End Get
        Set(ByVal Value As Size)
            _parentSize = Value
        End Set
    End Property

    Public Property SDpiX() As Single
        Get
            Return _SDpiX
        End Get
        Set(ByVal value As Single)
            _SDpiX = value
        End Set
    End Property

    Public Property SDpiY() As Single
        Get
            Return _SDpiY
        End Get
        Set(ByVal value As Single)
            _SDpiY = value
        End Set
    End Property

    Public Property PDpiX() As Single
        Get
            Return _PDpiX
        End Get
        Set(ByVal value As Single)
            _PDpiX = value
        End Set
    End Property

    Public Property PDpiY() As Single
        Get
            Return _PDpiY
        End Get
        Set(ByVal value As Single)
            _PDpiY = value
        End Set
    End Property

    Public Property OffsetX() As Double
        Get
            Return _OffsetX
        End Get
        Set(ByVal Value As Double)
            _OffsetX = Value
        End Set
    End Property

    Public Property OffsetY() As Double
        Get
            Return _OffsetY
        End Get
        Set(ByVal Value As Double)
            _OffsetY = Value
        End Set
    End Property

    'Shade the area of the object
    Public Sub DrawBackground(ByVal g As Graphics)
        Try
            ' An alpha of 50 out of 255 gives a faint gray wash that leaves the object's content
            ' visible underneath.
            Dim b As Color = Color.FromArgb(50, 150, 150, 150)
            Using br As New SolidBrush(b)
                g.FillRectangle(br, BoundingRectangle)
            End Using

        Catch ex As Exception
        End Try
    End Sub

    'Draw the sizing boxes on all four corners
    Public Sub DrawSizingBorder(ByVal g As Graphics)
        Dim r(0) As RectangleF
        Dim p As New Pen(Color.Blue, 1)


        Try
            ' Decorations are screen-only; when the destination is Printer, this method draws
            ' nothing.
            If DisplayDestination = DisplayDestinations.Screen Then

                r(0) = BoundingRectangle
                p.DashStyle = Drawing2D.DashStyle.Dot
                g.DrawRectangles(p, r)
                ' The handles are skipped for objects less than 30 units tall; the dotted outline
                ' is still drawn for them.
                If BoundingRectangle.Height >= 30 Then

                    DrawLeftSizeBoxes(g)
                    DrawRightSizeBoxes(g)
                    DrawSizingCorners(g)
                    DrawTopBottomSizeBoxes(g)
                End If
            End If
        Catch ex As Exception
        End Try
        ' Disposed after the Try block so the pen is released even when a drawing call throws.
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Each endpoint gets a 6x6 black outline with a 5x5 white fill inset by one unit, both
    ''' centered on the point; for example, point (50,80) gives an outline starting at (47,77).
    ''' </summary>
    Public Sub DrawLineSizingBorder(ByVal g As Graphics)

        Try

            'Draw the beginning point
            g.DrawRectangle(Pens.Black, New Rectangle(CInt(LinePoint1.X - 3), CInt(LinePoint1.Y - 3), 6, 6))
            g.FillRectangle(Brushes.White, New Rectangle(CInt(LinePoint1.X - 2), CInt(LinePoint1.Y - 2), 5, 5))

            'Draw the ending point 
            g.DrawRectangle(Pens.Black, New Rectangle(CInt(LinePoint2.X - 3), CInt(LinePoint2.Y - 3), 6, 6))
            g.FillRectangle(Brushes.White, New Rectangle(CInt(LinePoint2.X - 2), CInt(LinePoint2.Y - 2), 5, 5))


        Catch ex As Exception
        End Try
    End Sub

    Public Sub DrawLeftSizeBoxes(ByVal g As Graphics)
        Try
            ' The handle is centered on the left edge. CInt rounds halves to even, so a height of
            ' 45 gives 22 and the box starts at Y+19. For X 10, Y 20 and height 40, the outline
            ' starts at (7,37).
            g.DrawRectangle(Pens.Black, New Rectangle(CInt(BoundingRectangle.X - 3), CInt(BoundingRectangle.Y + CInt(BoundingRectangle.Height / 2) - 3), 6, 6))
            g.FillRectangle(Brushes.White, BoundingRectangle.X - 2, BoundingRectangle.Y + CInt(BoundingRectangle.Height / 2) - 2, 5, 5)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DrawRightSizeBoxes(ByVal g As Graphics)
        Try
            ' Same layout on the right edge, but the width is rounded with CInt first; for
            ' example, X 10.4 with width 99.6 gives CInt(10.4+100-3) = 107.
            g.DrawRectangle(Pens.Black, New Rectangle(CInt(BoundingRectangle.X + CInt(BoundingRectangle.Width) - 3), CInt(BoundingRectangle.Y + CInt(CInt(BoundingRectangle.Height) / 2) - 3), 6, 6))
            g.FillRectangle(Brushes.White, BoundingRectangle.X + CInt(BoundingRectangle.Width) - 2, BoundingRectangle.Y + CInt(CInt(BoundingRectangle.Height) / 2) - 2, 5, 5)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Four handles, each a 6x6 outline with a white 5x5 fill centered on one corner of
    ''' BoundingRectangle: top-left, bottom-left, top-right, then bottom-right.
    ''' </summary>
    Public Sub DrawSizingCorners(ByVal g As Graphics)
        Try
            g.DrawRectangle(Pens.Black, New Rectangle(CInt(BoundingRectangle.X - 3), CInt(BoundingRectangle.Y - 3), 6, 6))
            g.FillRectangle(Brushes.White, BoundingRectangle.X - 2, BoundingRectangle.Y - 2, 5, 5)

            g.DrawRectangle(Pens.Black, New Rectangle(CInt(BoundingRectangle.X - 3), CInt(BoundingRectangle.Y + CInt(BoundingRectangle.Height) - 3), 6, 6))
            g.FillRectangle(Brushes.White, BoundingRectangle.X - 2, BoundingRectangle.Y + CInt(BoundingRectangle.Height) - 2, 5, 5)

            g.DrawRectangle(Pens.Black, New Rectangle(CInt(BoundingRectangle.X + CInt(BoundingRectangle.Width) - 3), CInt(BoundingRectangle.Y - 3), 6, 6))
            g.FillRectangle(Brushes.White, BoundingRectangle.X + CInt(BoundingRectangle.Width) - 2, BoundingRectangle.Y - 2, 5, 5)

            g.DrawRectangle(Pens.Black, New Rectangle(CInt(BoundingRectangle.X + CInt(BoundingRectangle.Width) - 3), CInt(BoundingRectangle.Y + CInt(BoundingRectangle.Height) - 3), 6, 6))
            g.FillRectangle(Brushes.White, BoundingRectangle.X + CInt(BoundingRectangle.Width) - 2, BoundingRectangle.Y + CInt(BoundingRectangle.Height) - 2, 5, 5)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles at the midpoints of the top and bottom edges; for example, X 10 with width 100
    ''' centers both at x 60, so each outline starts at x 57.
    ''' </summary>
    Public Sub DrawTopBottomSizeBoxes(ByVal g As Graphics)
        Try
            g.DrawRectangle(Pens.Black, New Rectangle(CInt(BoundingRectangle.X + CInt(BoundingRectangle.Width / 2) - 3), CInt(BoundingRectangle.Y - 3), 6, 6))
            g.FillRectangle(Brushes.White, BoundingRectangle.X + CInt(BoundingRectangle.Width / 2) - 2, BoundingRectangle.Y - 2, 5, 5)

            g.DrawRectangle(Pens.Black, New Rectangle(CInt(BoundingRectangle.X + CInt(BoundingRectangle.Width / 2) - 3), CInt(BoundingRectangle.Y + BoundingRectangle.Height - 3), 6, 6))
            g.FillRectangle(Brushes.White, BoundingRectangle.X + CInt((BoundingRectangle.Width / 2)) - 2, BoundingRectangle.Y + BoundingRectangle.Height - 2, 5, 5)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Dotted guide lines that start at 20 on both axes and run out to ParentSize, so they depend
    ''' on ParentSize being assigned first.
    ''' </summary>
    Public Sub DrawGuideLines(ByVal g As Graphics)
        Dim colorVal As Color = Color.BlueViolet
        Dim p As New Pen(colorVal, 1)
        Try
            p.DashStyle = Drawing2D.DashStyle.Dot
            If InStr(UCase(Me.GetType.ToString), "LINEOBJECT") > 0 Then


                ' A horizontal and then a vertical guide through the start point; for example,
                ' point (50,80) gives a horizontal line from (20,80) to (ParentSize.Width,80).
                g.DrawLine(p, 20, LinePoint1.Y, ParentSize.Width, LinePoint1.Y)
                g.DrawLine(p, LinePoint1.X, 20, LinePoint1.X, ParentSize.Height)

                g.DrawLine(p, 20, LinePoint2.Y, ParentSize.Width, LinePoint2.Y)
                g.DrawLine(p, LinePoint2.X, 20, LinePoint2.X, ParentSize.Height)
            Else

                ' For non-line objects, the top and bottom edges are extended horizontally, then
                ' the left and right edges vertically, giving four lines in all.
                g.DrawLine(p, 20, BoundingRectangle.Y, ParentSize.Width, BoundingRectangle.Y)
                g.DrawLine(p, 20, (BoundingRectangle.Y + BoundingRectangle.Height), ParentSize.Width, (BoundingRectangle.Y + BoundingRectangle.Height))

                g.DrawLine(p, (BoundingRectangle.X), 20, (BoundingRectangle.X), ParentSize.Height)
                g.DrawLine(p, (BoundingRectangle.X + BoundingRectangle.Width), 20, (BoundingRectangle.X + BoundingRectangle.Width), ParentSize.Height)

            End If

        Catch ex As Exception
        End Try
        p.Dispose()

    End Sub

End Class
