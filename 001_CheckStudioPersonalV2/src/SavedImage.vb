''' <summary>
''' Records one stored image as a Guid ID, an integer reference ID that defaults to -1, a path
''' string, and a kind from the nested ImageTypes enum, which defaults to Design. The properties
''' read and write the fields directly with no validation, and the Serializable attribute on the
''' class and the enum lets instances be saved with .NET serialization.
''' </summary>
<Serializable()> Public Class SavedImage
    Private _id As Guid
    Private _referenceID As Integer = -1
    Private _imagePath As String
    Private _imageType As ImageTypes = ImageTypes.Design
#Region "Properties"
    Public Property ID() As Guid
        Get
            Return Me._id
        End Get
        Set(ByVal value As Guid)
            Me._id = value
        End Set
    End Property
    Public Property ReferenceID() As Integer
        Get
            Return Me._referenceID
        End Get
        Set(ByVal value As Integer)
            Me._referenceID = value
        End Set
    End Property
    Public Property ImagePath() As String
        Get
            Return Me._imagePath
        End Get
        Set(ByVal value As String)
            Me._imagePath = value
        End Set
    End Property

    Public Property ImageType() As ImageTypes
        Get
            Return Me._imageType
        End Get
        Set(ByVal value As ImageTypes)
            Me._imageType = value
        End Set
    End Property
#End Region
#Region "Enumerations"
    <Serializable()> Public Enum ImageTypes
        Design = 0
        Logo = 1
        [Signature] = 2
        Other = 3
    End Enum
#End Region
End Class
