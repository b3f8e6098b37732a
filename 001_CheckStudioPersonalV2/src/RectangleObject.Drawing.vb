''' <summary>
''' The drawing part of RectangleObject: an outline LineThickness screen pixels wide. On the
''' printer the box and the pen width become inches: (pixels - 20) / screen DPI + offset.
''' </summary>
Partial Public Class RectangleObject

    Public Sub DrawNormal(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawNormal
        Try
            If DisplayDestination = DisplayDestinations.Screen Then
                g.DrawRectangle(New Pen(Color.Black, CSng(LineThickness)), BoundingRectangle.X, BoundingRectangle.Y, BoundingRectangle.Width, BoundingRectangle.Height)

                If Selected Then
                    DrawSelected(g)
                End If
                If MouseOver Then
                    DrawMouseOver(g)
                End If
            ElseIf DisplayDestination = DisplayDestinations.Printer Then
                g.PageUnit = GraphicsUnit.Inch
                g.DrawRectangle(New Pen(Color.Black, CSng(LineThickness / SDpiX)), _
                                CSng((BoundingRectangle.X - 20) / SDpiX + OffsetX), CSng((BoundingRectangle.Y - 20) / SDpiY + OffsetY), _
                                BoundingRectangle.Width / SDpiX, BoundingRectangle.Height / SDpiY)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

End Class
