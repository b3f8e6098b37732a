' Defines a serializable line shape for the designer on top of DesignObject's drawing helpers. The
' constructor connects normal drawing to the DrawObject event, while hover and selection draw the
' line's sizing border.
Imports System.Drawing.Drawing2D

<Serializable()> _
Partial Public Class LineObject
    Inherits DesignObject
    Implements IDesignObject
#Region "Equals Override"
    ''' <summary>
    ''' Two lines are equal when their bounding rectangles and both end points match, and any object
    ''' that is not a LineObject gives False. If an exception reaches the empty Catch, the function
    ''' returns its default, False.
    ''' </summary>
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        Try


            If TypeOf obj Is LineObject Then
                Dim other As LineObject = CType(obj, LineObject)

                If Not other.BoundingRectangle.Equals(BoundingRectangle) Then Return False
                If Not other.LinePoint1.Equals(LinePoint1) Then Return False
                If Not other.LinePoint2.Equals(LinePoint2) Then Return False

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

        ' Raising the DrawObject event runs DrawNormal, which paints the line in its usual state.
        AddHandler DrawObject, AddressOf DrawNormal
    End Sub

    Public Sub DrawMouseOver(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawMouseOver
        DrawLineSizingBorder(g)
        ' Guide lines are added only while the mouse button is held down over the line.
        If MouseIsDown Then
            DrawGuideLines(g)
        End If
    End Sub

    Public Sub DrawMoving(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawMoving

    End Sub

    Public Sub DrawResizing(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawResizing

    End Sub

    Public Sub DrawSelected(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawSelected
        ' While the pointer is over the line, DrawMouseOver already draws this border, so it is
        ' skipped here to avoid drawing it twice.
        If Not MouseOver Then
            DrawLineSizingBorder(g)
        End If
    End Sub



End Class
