' Defines a serializable rectangle shape for the designer, whose LineThickness starts at 1. Two
' rectangles are equal when their bounding rectangles and thicknesses match, and any other type
' gives False. The constructor connects DrawNormal to the DrawObject event. On hover the shape
' draws its background and sizing border, plus guide lines while the button is held. When selected
' it draws the border only if the pointer is not over it, because the hover drawing already
' includes it.
<Serializable()> _
Partial Public Class RectangleObject
    Inherits DesignObject
    Implements IDesignObject

    Private _lineThickness As Double = 1

    Public Property LineThickness() As Double
        Get
            Return _lineThickness
        End Get
        Set(ByVal Value As Double)
            _lineThickness = Value
        End Set
    End Property

#Region "Equals Override"
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        Try


            If TypeOf obj Is RectangleObject Then
                Dim other As RectangleObject = CType(obj, RectangleObject)

                If Not other.BoundingRectangle.Equals(BoundingRectangle) Then Return False
                If Not other.LineThickness = LineThickness Then Return False

                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try
    End Function

#End Region

    Public Sub New()
        MyBase.New()

        AddHandler DrawObject, AddressOf DrawNormal
    End Sub

    Public Sub DrawMouseOver(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawMouseOver
        DrawBackground(g)
        DrawSizingBorder(g)

        If MouseIsDown Then
            DrawGuideLines(g)
        End If
    End Sub

    Public Sub DrawMoving(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawMoving

    End Sub

    Public Sub DrawResizing(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawResizing

    End Sub

    Public Sub DrawSelected(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawSelected
        If Not MouseOver Then
            DrawSizingBorder(g)
        End If
    End Sub


End Class
