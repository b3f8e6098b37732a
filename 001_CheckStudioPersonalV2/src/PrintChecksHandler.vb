' Prints checks through one PrintDocument that is kept and reused across calls. LoadPrintForm
' attaches PrintHandler to its PrintPage event and shows a print dialog preset to the saved
' default check printer. On OK, it stores the design returned by SerializationManager.clone,
' resets the page counter and starts printing. DrawMICRInformation draws a fixed MICR-font line
' near the bottom of a check, working in inches and scaling the result through TextDpi.
Option Explicit On 

Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class PrintChecksHandler
    Private des As New CheckDesign
    Private pDoc As New Printing.PrintDocument
    Private perPage As Integer
    Private checkOnPage As Integer
    Private curCheck As Integer = 0
    Private oSet As PointF

    ''' <summary>
    ''' pForm is ByRef, so when the caller passes Nothing, the PrintDialog created here is also
    ''' handed back to the caller.
    ''' </summary>
    Public Sub LoadPrintForm(ByRef pForm As Windows.Forms.PrintDialog, ByVal d As CheckDesign)

        Try
            Dim previewdialog As New Windows.Forms.PrintPreviewDialog


            If pForm Is Nothing Then
                pForm = New PrintDialog()
            End If

            ' Removing before adding keeps exactly one PrintHandler subscription on the reused
            ' pDoc. Without it, PrintHandler would run once more per page for each earlier call.
            RemoveHandler pDoc.PrintPage, AddressOf PrintHandler
            AddHandler pDoc.PrintPage, AddressOf PrintHandler
            ' If assigning the saved printer name throws, the error is shown and the dialog still
            ' opens with its own printer.
            If Not String.IsNullOrEmpty(My.Settings.DefaultCheckPrinter) Then
                Try
                    pForm.PrinterSettings.PrinterName = My.Settings.DefaultCheckPrinter
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            End If
            
            If pForm.ShowDialog = DialogResult.OK Then

                des = SerializationManager.clone(d)
                pDoc.DocumentName = "Check Studio Checks"
                pDoc.PrinterSettings = pForm.PrinterSettings
                perPage = des.ChecksPerPage
                checkOnPage = 0
                pDoc.Print()


            End If
            
           

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub DrawMICRInformation(ByVal PageSet As PageSettings, ByVal g As Graphics, ByVal curOffSetVals As PointF)
        Dim MICRStart As Double = g.DpiY * 0.625
        Dim MICRDistanceFromBottomOfCheck As Double = g.DpiY * 0.375
        Dim MICRCutLine As New Pen(Color.DarkGray, 1)
        Dim textToPrint As New TextObject
        Try
            ' Text is measured and placed at dpi units an inch, in the page unit and scale that
            ' TextDpi sets on g for it.
            Dim dpi As SizeF = TextDpi(g, pDoc.PrintController.IsPreview)
            ' Horizontal start in device units, 5.6875 inches left of the check's right edge. For
            ' example, an 8.5 inch check at 600 dpi gives 2.8125 × 600 = 1687.5.
            Dim MICRWidthOnScreen As Double = ((des.CheckSize.Width - 5.0F - 0.6875) * g.DpiX)
            Dim MICRWidth As Double
            Dim checkText As String


            ' Narrower checks put the pieces in a different order and draw at MICRWidthOnScreen
            ' directly. Wider ones are shifted left by the width of the leading piece.
            If des.CheckSize.Width < 7 Then
                textToPrint.Text = "A123456789A"
                textToPrint.Text += " 100000123456C"
                textToPrint.Text += " 1001"

                textToPrint.Font = New Font("CS MICR E13B", 12, FontStyle.Regular)
                textToPrint.Size = g.MeasureString(textToPrint.Text, textToPrint.Font)

                ' Y is 0.375 inch above the bottom. For a 3 inch check at 600 dpi, CInt(1800 -
                ' 225) = 1575, which DrawString turns back into 2.625 inches plus the offset
                ' before scaling by dpi.
                textToPrint.Location = New PointF(MICRWidthOnScreen, CInt(des.CheckSize.Height * g.DpiY - MICRDistanceFromBottomOfCheck))
                g.DrawString(textToPrint.Text, textToPrint.Font, Brushes.Black, (textToPrint.Location.X / g.DpiX + curOffSetVals.X) * dpi.Width, (textToPrint.Location.Y / g.DpiY + curOffSetVals.Y) * dpi.Height)
            Else
                checkText = ""
                textToPrint.Text = "C"
                textToPrint.Text += "10001"
                textToPrint.Text += "C "
                checkText = textToPrint.Text

                textToPrint.Text += "A123456789A"
                textToPrint.Text += " 100000123456"

                textToPrint.Font = New Font("CS MICR E13B", 12, FontStyle.Regular)
                textToPrint.Size = g.MeasureString(textToPrint.Text, textToPrint.Font)
                ' Width of the leading piece in inches. Subtracting it below puts the rest of the
                ' line at MICRWidthOnScreen, with the leading piece extending to its left.
                MICRWidth = g.MeasureString(checkText, New Font("CS MICR E13B", 12, FontStyle.Regular)).Width / dpi.Width
                ' New Point takes integers, so both coordinates are rounded; 1687.5 becomes 1688
                ' under round-half-to-even conversion.
                textToPrint.Location = New Point(MICRWidthOnScreen, des.CheckSize.Height * g.DpiY - MICRDistanceFromBottomOfCheck)
                g.DrawString(textToPrint.Text, textToPrint.Font, Brushes.Black, (textToPrint.Location.X / g.DpiX + curOffSetVals.X - MICRWidth) * dpi.Width, (textToPrint.Location.Y / g.DpiY + curOffSetVals.Y) * dpi.Height)

            End If


        Catch ex As Exception

        End Try
        ' Runs after the Try block, so the world transform is cleared even when drawing throws.
        g.ResetTransform()
    End Sub
        

End Class
