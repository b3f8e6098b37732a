''' <summary>
''' The drawing part of LineObject. On screen the line runs between its two points in panel
''' pixels; on the printer each point becomes inches the way TextObject and ImageObject place
''' their boxes: (pixels - 20) / screen DPI + offset.
''' </summary>
Partial Public Class LineObject

    Public Sub DrawNormal(ByVal g As System.Drawing.Graphics) Implements IDesignObject.DrawNormal
        Try
            If DisplayDestination = DisplayDestinations.Screen Then
                g.DrawLine(New Pen(Color.Black, 1), LinePoint1, LinePoint2)

                If Selected Then
                    DrawSelected(g)
                End If
                If MouseOver Then
                    DrawMouseOver(g)
                End If
            ElseIf DisplayDestination = DisplayDestinations.Printer Then
                ' One screen pixel wide on paper as well.
                g.PageUnit = GraphicsUnit.Inch
                g.DrawLine(New Pen(Color.Black, 1 / SDpiX), _
                           CSng((LinePoint1.X - 20) / SDpiX + OffsetX), CSng((LinePoint1.Y - 20) / SDpiY + OffsetY), _
                           CSng((LinePoint2.X - 20) / SDpiX + OffsetX), CSng((LinePoint2.Y - 20) / SDpiY + OffsetY))
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

End Class
