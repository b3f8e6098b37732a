Option Explicit On

Imports System.Drawing.Printing

Partial Public Class PrintChecksHandler

    ''' <summary>
    ''' PrintPage handler of the test check: one page holding the design's checks per page, each
    ''' with the design's own sample texts and, when the design shows it, the sample coded line.
    ''' </summary>
    Private Sub PrintHandler(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Try
            g.PageUnit = GraphicsUnit.Inch
            checkOnPage = 0
            Do While checkOnPage < perPage
                ' Each further check on the page sits one check height lower.
                oSet = New PointF(des.CheckLocation.X, des.CheckLocation.Y + checkOnPage * des.CheckSize.Height)
                DrawCheck(des, g, oSet, Nothing, pDoc.PrintController.IsPreview)
                g.PageUnit = GraphicsUnit.Inch
                If des.ShowMicrLine Then DrawMICRInformation(e.PageSettings, g, oSet)
                checkOnPage += 1
            Loop
            e.HasMorePages = False
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one check of the design for the printer at the offset (inches), pictures first so texts
    ''' and lines are drawn over them. Data fields are handed to fillData first, when one is given.
    ''' Texts are placed at the PDpiX and PDpiY that TextDpi gives for this page.
    ''' </summary>
    Friend Shared Sub DrawCheck(ByVal des As CheckDesign, ByVal g As Graphics, ByVal oSet As PointF, ByVal fillData As Action(Of DesignObject), ByVal preview As Boolean)
        For Each images As Boolean In New Boolean() {True, False}
            For Each o As DesignObject In des.DesignObjects
                If (TypeOf o Is ImageObject) = images Then
                    o.DisplayDestination = DesignObject.DisplayDestinations.Printer
                    o.SDpiX = des.ScreenDpiX : o.SDpiY = des.ScreenDpiY
                    o.PDpiX = g.DpiX : o.PDpiY = g.DpiY
                    o.OffsetX = oSet.X : o.OffsetY = oSet.Y
                    o.Selected = False : o.MouseOver = False
                    If o.IsData AndAlso fillData IsNot Nothing Then fillData(o)
                    If TypeOf o Is TextObject Then
                        Dim dpi As SizeF = TextDpi(g, preview)
                        o.PDpiX = dpi.Width : o.PDpiY = dpi.Height
                    End If
                    o.RenderObject(g)
                    g.ResetTransform()
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Sets g up for text and returns how many units an inch text is placed at. A preview's page,
    ''' and a printer under Windows, take text in device pixels. Mono's printer places text in
    ''' points whatever the page unit, with fonts sized for 96 units an inch, so there text is placed
    ''' at 96 units an inch scaled down to points. The caller resets the transform after the text.
    ''' </summary>
    Friend Shared Function TextDpi(ByVal g As Graphics, ByVal preview As Boolean) As SizeF
        If preview OrElse Environment.OSVersion.Platform = PlatformID.Win32NT Then
            g.PageUnit = GraphicsUnit.Pixel
            Return New SizeF(g.DpiX, g.DpiY)
        End If
        g.PageUnit = GraphicsUnit.Point
        g.ScaleTransform(72 / 96, 72 / 96)
        Return New SizeF(96, 96)
    End Function

End Class
