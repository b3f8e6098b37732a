' Draws a design object whose content is an image fetched by ImageID, either on screen or scaled
' to inches for printing. The constructor hooks DrawNormal and AdjustDrawnImageSize to the base
' DrawObject and SizeChanged events, so the base RenderObject and ResizeObject calls end up here.
' The image itself is not serialized, and OriginalImage reloads it on the first read after
' deserialization. On screen, DrawNormal layers the base class's selection border and hover
' decorations over the image.
Imports System.Drawing.Image

<Serializable()> Public Class ImageObject
    Inherits DesignObject
    Implements IDesignObject


    Private _imageID As Guid

    <NonSerialized()> _
    Private _originalImage As Image
    Private _originalImagePath As String

    <NonSerialized()> _
    Private _drawnImage As Image
    Private _drawnImagePath As String


    Dim ImagePath As String = Application.StartupPath & My.Settings.RegularImagePath & "\"


    Public Property ImageID() As Guid
        Get
            Return _imageID
        End Get
        Set(ByVal Value As Guid)
            _imageID = Value
        End Set
    End Property

    Public Property OriginalImage() As Image
        Get
            ' Lazy load: the first read fetches the image by ImageID through DBManager.LoadImage,
            ' passes it through SerializationManager.clone and caches the result. Later reads
            ' return the cache until the setter replaces it.
            If _originalImage Is Nothing Then
                _originalImage = SerializationManager.clone(DBManager.LoadImage(ImageID))
            End If

            Return _originalImage
        End Get
        Set(ByVal Value As Image)
            _originalImage = Value
        End Set
    End Property

    Public Property OriginalImagePath() As String
        Get
            Return _originalImagePath
        End Get
        Set(ByVal Value As String)
            _originalImagePath = Value
        End Set
    End Property

    Public Property DrawnImage() As Image
        Get
            Return _drawnImage
        End Get
        Set(ByVal Value As Image)
            _drawnImage = Value
        End Set
    End Property

    Public Property DrawnImagePath() As String
        Get
            Return _drawnImagePath
        End Get
        Set(ByVal Value As String)
            _drawnImagePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Equality uses only the bounding rectangle and ImageID; selection, z-order and paths are
    ''' ignored, so two objects at the same spot showing the same image compare equal.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Try
            If TypeOf obj Is ImageObject Then
                Dim imgObj As ImageObject = DirectCast(obj, ImageObject)
                If Not imgObj.BoundingRectangle.Equals(BoundingRectangle) Then Return False
                If imgObj.ImageID <> ImageID Then Return False
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' The handlers must be attached here; without them, RenderObject and ResizeObject raise events
    ''' that nothing handles.
    ''' </summary>
    Public Sub New()
        AddHandler DrawObject, AddressOf Me.DrawNormal
        AddHandler SizeChanged, AddressOf Me.AdjustDrawnImageSize
    End Sub

    Public Sub AdjustDrawnImageSize(ByVal g As Graphics)
        Try
            Dim newImage As Image = OriginalImage

            newImage = ResizeImage(newImage, New Size(CInt(Size.Width), _
             CInt(Size.Height)), g)

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The hover layer: a shaded background and the sizing border, with guide lines added only
    ''' while the mouse button is held down.
    ''' </summary>
    Public Sub DrawMouseOver(ByVal g As Graphics) Implements IDesignObject.DrawMouseOver
        DrawBackground(g)
        DrawSizingBorder(g)
        If MouseIsDown Then
            DrawGuideLines(g)
        End If
    End Sub

    Public Sub DrawMoving(ByVal g As Graphics) Implements IDesignObject.DrawMoving

    End Sub

    'Draws the original image and reads its resolution
    Public Sub DrawNormal(ByVal g As Graphics) Implements IDesignObject.DrawNormal
        Try

            Dim OriginalImage As Image
            OriginalImage = Me.OriginalImage

            Dim origWidth As Integer
            Dim origHeight As Integer

            origWidth = OriginalImage.HorizontalResolution
            origHeight = OriginalImage.VerticalResolution

            If DisplayDestination = DisplayDestinations.Screen Then

                g.DrawImage(OriginalImage, BoundingRectangle)
                ' Selection is drawn before hover. DrawSelected skips the border while hovering
                ' because DrawMouseOver draws it, so the border is not painted twice.
                If Selected Then
                    DrawSelected(g)
                End If
                If MouseOver Then
                    DrawMouseOver(g)
                End If

            ElseIf DisplayDestination = DisplayDestinations.Printer Then

                Dim destinationBounds As New RectangleF()
                ' Screen units become inches; for example, X 120 with SDpiX 100 and OffsetX 0.5
                ' gives (120-20)/100+0.5 = 1.5 inches, and a width of 200 gives 2 inches.
                destinationBounds _
                   = New RectangleF( _
                   (BoundingRectangle.X - 20) / SDpiX + OffsetX, _
                   (BoundingRectangle.Y - 20) / SDpiY + OffsetY, _
                   BoundingRectangle.Width / SDpiX, _
                   BoundingRectangle.Height / SDpiY)
                ' PageUnit stays at Inch on the caller's Graphics after this call returns.
                g.PageUnit = GraphicsUnit.Inch
                g.DrawImage(OriginalImage, destinationBounds)

            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Public Sub DrawResizing(ByVal g As Graphics) Implements IDesignObject.DrawResizing

    End Sub

    Public Overloads Sub DrawSelected(ByVal g As Graphics) Implements IDesignObject.DrawSelected
        If Not MouseOver Then
            DrawSizingBorder(g)
        End If
    End Sub

    'Handles building a new image resized 
    'also strips the resolution data so we can see changes
    Private Function ResizeImage(ByVal img As Image, _
         ByVal newSize As Size, _
         ByVal g As Graphics) As Image

        Dim canvas As New Bitmap(img)

        Dim origWidth As Integer = OriginalImage.HorizontalResolution
        Dim origHeight As Integer = OriginalImage.VerticalResolution

        ' The target pixel size scales the requested size from the Graphics DPI to the image's
        ' resolution; for example, width 200 at DpiX 96 with a resolution of 300 gives
        ' CInt(200/96*300) = 625 pixels.
        Dim sizeInPixels As Size = New Size(CInt(newSize.Width / g.DpiX * origWidth), CInt(newSize.Height / g.DpiY * origHeight))

        Dim bmp As New Bitmap(sizeInPixels.Width, sizeInPixels.Height)

        Dim Graph As Graphics = Graphics.FromImage(bmp)


        Graph.DrawImage(canvas, 0, 0, bmp.Width + 1, bmp.Height + 1)
        ' Graph and canvas are released here, while bmp is returned undisposed and the caller
        ' takes ownership of it.
        Graph.Dispose()
        canvas.Dispose()


        Return bmp

    End Function

End Class
