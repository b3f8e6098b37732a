''' <summary>
''' Holds the state a designer tool shares with its subclasses: the DesignerPanel it belongs to, set
''' once by the constructor and read-only after that, an Active flag that starts False, and three
''' Point values for the current pointer, the last button press and the last release. The properties
''' only store and return values. Nothing here updates the points, so the code that handles mouse
''' events must set them.
''' </summary>
Public Class BaseTool

    Private _owner As DesignerPanel
    Public ReadOnly Property Owner() As DesignerPanel
        Get
            Return _owner
        End Get
    End Property

    Private _active As Boolean = False
    Public Property Active() As Boolean
        Get
            Return _active
        End Get
        Set(ByVal Value As Boolean)
            _active = Value
        End Set
    End Property

    Private _currentMousePosition As Point
    Public Property CurrentMousePosition() As Point
        Get
            Return _currentMousePosition
        End Get
        Set(ByVal Value As Point)
            _currentMousePosition = Value
        End Set
    End Property

    Private _lastMouseDownAt As Point
    Public Property LastMouseDownAt() As Point
        Get
            Return _lastMouseDownAt
        End Get
        Set(ByVal Value As Point)
            _lastMouseDownAt = Value
        End Set
    End Property

    Private _lastMouseUpAt As Point
    Public Property LastMouseUpAt() As Point
        Get
            Return _lastMouseUpAt
        End Get
        Set(ByVal Value As Point)
            _LastMouseUpAt = Value
        End Set
    End Property



    Public Sub New(ByVal Owner As DesignerPanel)
        _Owner = Owner
    End Sub
End Class
