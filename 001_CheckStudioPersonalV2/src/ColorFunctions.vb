' Color and shadow helpers for custom painting. HSBColor reads hue, saturation and brightness from
' a System.Drawing.Color and converts them back to RGB with the HSL formula, so callers can adjust
' the three values in between. The two shared drawing methods make soft shadows: they render into
' a bitmap shrunk by a blur factor, then stretch it back with bicubic interpolation. One draws a
' shadow for text, the other a filled rectangle. Each method catches its own exceptions, and only
' some write them to the console.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class ColorFunctions
    Friend Class HSBColor
        ''' <summary>
        ''' Hue is in degrees 0–360, and saturation and brightness are in 0–1, matching
        ''' Color.GetHue, GetSaturation and GetBrightness. The setters do not check these ranges.
        ''' </summary>
        Private _hue, _saturation, _brightness As Double

        Property Hue() As Double
            Get
                Return _hue
            End Get
            Set(ByVal value As Double)
                _hue = value
            End Set
        End Property
        Property Saturation() As Double
            Get
                Return _saturation
            End Get
            Set(ByVal value As Double)
                _saturation = value
            End Set
        End Property
        Property Brightness() As Double
            Get
                Return _brightness
            End Get
            Set(ByVal value As Double)
                _brightness = value
            End Set
        End Property

        ''' <summary>
        ''' Returns median plus range times the difference of two uniform draws, so results lie
        ''' between median − range and median + range and cluster near the median. Median 0.5 and
        ''' range 0.1 give values from 0.4 to 0.6. Any exception, such as from a Nothing rand,
        ''' yields 0.
        ''' </summary>
        Function RandomInRange(ByVal rand As Random, ByVal median As Double, ByVal range As Double) As Double
            Try
                Return median + range * rand.NextDouble() - range * rand.NextDouble()
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' If reading the color throws, all three values stay 0.
        ''' </summary>
        Sub New(ByVal color As Color)

            Try
                Hue = color.GetHue()
                Saturation = color.GetSaturation()
                Brightness = color.GetBrightness()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' temp3 and temp4 are the upper and lower channel bounds. Each channel samples a
        ''' piecewise-linear ramp at the hue shifted by +1/3, 0 and −1/3 of a turn.
        ''' </summary>
        Function ToColor() As Color
            Dim argb As Color
            Try
                Dim r As Double = 0
                Dim g As Double = 0
                Dim b As Double = 0

                ' Zero brightness gives black. Zero saturation gives a gray with every channel
                ' equal to the brightness. Neither case needs the hue.
                If Brightness = 0.0 Then
                    r = 0
                    g = 0
                    b = 0
                Else

                    If Saturation = 0.0 Then
                        r = Brightness
                        g = Brightness
                        b = Brightness
                    Else
                        Dim temp3 As Double = 0.0
                        Dim temp_h As Double = Hue / 360.0
                        Dim temp_r As Double = 0.0
                        Dim temp_g As Double = 0.0
                        Dim temp_b As Double = 0.0

                        temp_r = (temp_h + 0.3333333333333333)
                        temp_g = (temp_h)
                        temp_b = (temp_h - 0.3333333333333333)

                        Dim temp As Double() = {temp_r, temp_g, temp_b}
                        Dim rgbValues As Double() = {0.0, 0.0, 0.0}

                        ' The upper bound depends on which half of the brightness range applies.
                        ' The lower bound mirrors it, so the two bounds average to the brightness.
                        If Brightness <= 0.5 Then
                            temp3 = Brightness * (1.0 + Saturation)
                        Else
                            temp3 = Brightness + Saturation - Brightness * Saturation
                        End If

                        Dim temp4 As Double = 2 * Brightness - temp3

                        ' Trace for pure red (hue 0, saturation 1, brightness 0.5): temp3 is 1 and
                        ' temp4 is 0. Red samples 1/3, on the flat top, giving 1. Green samples 0,
                        ' the foot of the rising ramp, giving 0. Blue samples −1/3, wrapped to
                        ' 2/3, in the bottom segment, giving 0. The result is 255, 0, 0.
                        For i As Integer = 0 To 2
                            ' Each shifted hue is wrapped back into 0–1 before its segment is
                            ' chosen.
                            If temp(i) < 0 Then
                                temp(i) += 1.0
                            End If
                            If temp(i) > 1 Then
                                temp(i) -= 1.0
                            End If

                            If 6.0 * temp(i) < 1 Then
                                rgbValues(i) = temp4 + (temp3 - temp4) * temp(i) * 6.0
                            Else

                                If 2.0 * temp(i) < 1 Then
                                    rgbValues(i) = temp3
                                Else

                                    If 3.0 * temp(i) < 2.0 Then
                                        rgbValues(i) = (temp4 + (temp3 - temp4) * ((0.6666666666666666) - temp(i)) * 6.0)
                                    Else
                                        rgbValues(i) = temp4

                                    End If
                                End If
                            End If
                        Next i

                        r = rgbValues(0)
                        g = rgbValues(1)
                        b = rgbValues(2)
                    End If

                End If
                ' Channels are scaled to 0–255 and rounded by CInt. If anything above throws, argb
                ' keeps the default Color value.
                argb = Color.FromArgb(CInt((255 * r)), CInt((255 * g)), CInt((255 * b)))
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
            End Try
            Return argb

        End Function

    End Class

    ''' <summary>
    ''' Draws str in black, at alpha opacity, into a bitmap blurFactor times the size. A scale
    ''' transform makes the full-size layout fit that bitmap, which is then stretched back onto g at
    ''' its origin. Example: drawSize 100×20 with blurFactor 0.5 gives a 50×10 bitmap, and the
    ''' upscale softens the glyph edges.
    ''' </summary>
    Friend Shared Sub DrawTextDropShadow(ByVal str As String, ByVal opacity As Integer, ByVal blurFactor As Single, ByVal g As Graphics, ByVal font As Font, ByVal drawSize As Size, ByVal sFormat As StringFormat)
        Try

            Dim w As Integer = CInt((drawSize.Width * blurFactor))
            Dim h As Integer = CInt((drawSize.Height * blurFactor))
            ' A blurFactor that rounds a side to 0 makes the Bitmap constructor throw; an opacity
            ' outside 0–255 makes Color.FromArgb throw. Either exception is only logged.
            Dim b As New Bitmap(w, h)
            Dim b2 As Graphics = Graphics.FromImage(b)
            b2.TextRenderingHint = TextRenderingHint.AntiAlias
            Dim m As New Matrix(CSng(b.Width / drawSize.Width), 0, 0, CSng(b.Height / drawSize.Height), 0, 0)
            b2.Transform = m
            Dim br As New SolidBrush(Color.FromArgb(opacity, Color.Black))
            b2.DrawString(str, font, br, New Rectangle(New Point(0, 0), drawSize), sFormat)
            br.Dispose()
            b2.Dispose()
            m.Dispose()
            'now draw and blend the new image back
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.DrawImage(b, New Rectangle(New Point(0, 0), drawSize), 0, 0, b.Width, b.Height, GraphicsUnit.Pixel)
            b.Dispose()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Friend Shared Sub DrawTextDropShadowRect(ByVal opacity As Integer, ByVal blurFactor As Single, ByVal g As Graphics, ByVal drawSize As Size)
        Try
            ' The area grows by 2 in width and 4 in height. The final 1 in the matrix moves the
            ' fill down one bitmap pixel, which is two screen pixels at blurFactor 0.5.
            drawSize = New Size(drawSize.Width + 2, drawSize.Height + 4)
            Dim w As Integer = CInt((drawSize.Width * blurFactor))
            Dim h As Integer = CInt((drawSize.Height * blurFactor))
            Dim b As New Bitmap(w, h)
            Dim b2 As Graphics = Graphics.FromImage(b)
            Dim m As New Matrix(w / CSng(drawSize.Width), 0, 0, h / CSng(drawSize.Height), 0, 1)
            b2.Transform = m
            Dim br As New SolidBrush(Color.FromArgb(opacity, 0, 0, 0))
            b2.FillRectangle(br, New Rectangle(0, 0, drawSize.Width, drawSize.Height))
            br.Dispose()
            b2.Dispose()
            m.Dispose()
            'now draw and blend the new image back
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            ' Like the text version, the shadow is always drawn at g's origin.
            g.DrawImage(b, New Rectangle(New Point(0, 0), drawSize), 0, 0, b.Width, b.Height, GraphicsUnit.Pixel)
            b.Dispose()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
End Class
