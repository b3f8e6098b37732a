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
                DrawCheck(des, g, oSet, Nothing)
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
    ''' </summary>
    Friend Shared Sub DrawCheck(ByVal des As CheckDesign, ByVal g As Graphics, ByVal oSet As PointF, ByVal fillData As Action(Of DesignObject))
        For Each images As Boolean In New Boolean() {True, False}
            For Each o As DesignObject In des.DesignObjects
                If (TypeOf o Is ImageObject) = images Then
                    o.DisplayDestination = DesignObject.DisplayDestinations.Printer
                    o.SDpiX = des.ScreenDpiX : o.SDpiY = des.ScreenDpiY
                    o.PDpiX = g.DpiX : o.PDpiY = g.DpiY
                    o.OffsetX = oSet.X : o.OffsetY = oSet.Y
                    o.Selected = False : o.MouseOver = False
                    If o.IsData AndAlso fillData IsNot Nothing Then fillData(o)
                    o.RenderObject(g)
                End If
            Next
        Next
    End Sub

End Class
