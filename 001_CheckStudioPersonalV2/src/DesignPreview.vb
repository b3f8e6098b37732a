Imports TD.Eyefinder


''' <summary>
''' DesignPreview renders a CheckDesign object for display in the designer environment
''' </summary>
Public Class DesignPreview

    ''' <summary>
    ''' The CheckDesign object to render
    ''' </summary>
    Private _des As CheckDesign

    ''' <summary>
    ''' The parent container
    ''' </summary>
    Private parent As Control

    ''' <summary>
    ''' Set the design object
    ''' </summary>
    Friend Sub SetDesign(ByVal Design As CheckDesign, ByVal Container As Control)
        Try
            ' RenderDesign moves the objects of a copy of _des by 20 pixels and clears Selected and
            ' MouseOver, so the instance stored here is not changed by rendering.
            _des = CType(SerializationManager.clone(Design), CheckDesign)
            parent = Container
        Catch ex As Exception
            ' If clone throws, _des and parent keep their earlier values.
            System.Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Render the contents
    ''' </summary>
    Friend Function RenderDesign(ByVal ZoomFactor As Single) As Image
        Dim withBackgroundImage As Boolean = True
        Try
            'Get the DPI for printing at
            Dim g As Graphics = Graphics.FromHwnd(parent.Handle())
            Dim dpix As Single = g.DpiX()
            Dim dpiy As Single = g.DpiY()
            g.Dispose()

            'Create a graphic at the correct DPI
            Dim bitm As Bitmap = New Bitmap(CInt(dpix * _des.CheckSize.Width), _
                                            CInt(dpiy * _des.CheckSize.Height))
            g = Graphics.FromImage(bitm)
            g.PageUnit = GraphicsUnit.Pixel
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            g.Clear(Color.White)

            'Loop through all items adjusting for a 20 pixel translation in the drawing
            Dim o As DesignObject
            Dim objects As Collections.ObjectModel.Collection(Of DesignObject) = CType(SerializationManager.clone(_des), CheckDesign).DesignObjects
            ' Image objects are drawn in a first pass so that text and line fields drawn in the
            ' second pass appear on top of them.
            If Not objects Is Nothing Then
                For Each o In objects
                    If TypeOf (o) Is ImageObject Then
                        o.DisplayDestination = DesignObject.DisplayDestinations.Screen
                        o.Location = New Point(o.Location.X - 20, o.Location.Y - 20)
                        o.ParentSize = bitm.Size
                        o.Selected = False
                        o.MouseOver = False
                        o.RenderObject(g)
                    End If
                Next


                For Each o In objects
                    If Not TypeOf (o) Is ImageObject Then
                        o.DisplayDestination = DesignObject.DisplayDestinations.Screen
                        If TypeOf (o) Is LineObject Then
                            ' Line objects are placed by their two end points rather than
                            ' Location, so both points get the same 20 pixel shift.
                            o.LinePoint1 = New Point(o.LinePoint1.X - 20, o.LinePoint1.Y - 20)
                            o.LinePoint2 = New Point(o.LinePoint2.X - 20, o.LinePoint2.Y - 20)
                        Else
                            o.Location = New Point(o.Location.X - 20, o.Location.Y - 20)
                        End If
                        o.ParentSize = bitm.Size
                        o.Selected = False
                        o.MouseOver = False
                        o.RenderObject(g)
                    End If
                Next

            End If

            'Draw the MICR line
            DrawMICRInformation(g)

            'Restore the system default text rendering
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault

            'Return the rendered bitmap scaled to the correct screen size
            RenderDesign = ResizeImage(bitm, ZoomFactor)
        Catch ex As Exception
            ' On any failure the function returns Nothing, so callers must handle a missing image.
            System.Console.WriteLine(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Draw a fake MICR line
    ''' </summary>
    ''' <param name="g">The target Graphics object to render on</param>
    Private Sub DrawMICRInformation(ByVal g As Graphics)
        Dim micrHeight As Double = g.DpiY * 0.625
        ' At 96 DPI the baseline sits 36 pixels (0.375 inch) above the bottom edge.
        Dim bottomPad As Double = g.DpiY * 0.375

        Dim dp As New Pen(Color.DarkGray, 1.0F)
        Try
            dp.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
            If _des.ShowMicrLine Then
                ' Starts 5.6875 inches left of the right edge: a 6 inch check gives 0.3125 inch,
                ' or 30 pixels at 96 DPI.
                Dim rightPos As Double = (_des.CheckSize.Width - 5 - 0.6875) * g.DpiX

                ' Checks narrower than 7 inches put the check number last; wider ones put it
                ' first.
                If _des.CheckSize.Width < 7 Then
                    g.DrawString("A053110400A 100000123456C 1001", New Font("CS MICR E13B", 12, FontStyle.Regular), Brushes.Black, rightPos, CInt(_des.CheckSize.Height * g.DpiY - bottomPad))
                Else
                    Dim fmt As New StringFormat
                    ' Without this flag the trailing space of the check number part would not be
                    ' counted in its width.
                    fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
                    Dim sSize As Double = g.MeasureString("C001001C ", New Font("CS MICR E13B", 12, FontStyle.Regular), 5000, fmt).Width
                    ' Shifting left by the measured check number width keeps the rest of the line
                    ' starting at rightPos in both layouts.
                    g.DrawString("C001001C A053110400A 100000123456", New Font("CS MICR E13B", 12, FontStyle.Regular), Brushes.Black, rightPos - sSize, CInt(_des.CheckSize.Height * g.DpiY - bottomPad))
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Resizes a bitmap based on a scale factor
    ''' </summary>
    ''' <param name="Img">The image to resize</param>
    ''' <returns>The resized image</returns>
    Private Function ResizeImage(ByVal Img As Image, ByVal Scale As Single) As Image
        Try

            Dim rend As New TD.Eyefinder.Rendering.Office2003Renderer()
            rend.ColorScheme = TD.Eyefinder.Rendering.Office2003ColorScheme.Black
            Dim bitm As New Bitmap(Img)
            ' A 576 by 264 pixel bitmap at a Scale of 0.5 becomes 288 by 132.
            Dim resized As New Bitmap(CInt(bitm.Width() * Scale), _
                                  CInt(bitm.Height * Scale))

            Dim g As Graphics = Graphics.FromImage(resized)
            g.DrawImage(bitm, 0, 0, resized.Width + 1, resized.Height + 1)
            ' The one pixel border uses Width - 1 and Height - 1 so its right and bottom edges
            ' stay inside the bitmap.
            g.DrawRectangle(New Pen(rend.BorderColor), 0, 0, resized.Width - 1, resized.Height - 1)
            Return resized
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
            Return Nothing
        End Try
    End Function

End Class
