' Prints a chosen number of blank checks for the selected account and check design, either to a
' printer or to a preview dialog. The continue and preview buttons load the design and settings
' into the one shared PrintDocument, whose PrintPage handler draws up to ChecksPerPage checks per
' page. For each check, PrintChecksHandler.DrawCheck calls back AssignTextValue to fill the
' design's text objects from the account, bank and holder records, and DrawMICRInformation then
' adds the bank line. nextCheckNumber and curCheck carry across pages and are reset after the last
' page, and only a non-preview run writes the advanced number back to the account. Page setup
' choices are kept for later prints and previews.
Imports System.Drawing.Printing

Public Class PrintBlankChecksForm
    ''' <summary>
    ''' nextCheckNumber at zero or below means "not loaded yet". It goes back to zero after each
    ''' print or preview, so every run starts from the account's next check number.
    ''' </summary>
    Private des As New CheckDesign, pDoc As New PrintDocument, perPage As Integer, checkOnPage As Integer, curCheck As Integer = 0, oSet As PointF, printingPreview As Boolean = False, nextCheckNumber As Long
    ''' <summary>
    ''' pageSets and printerSets hold the last accepted page setup, and pageSetsPicked turns true
    ''' only then; firstRun stays true until that point, so the default check printer from settings
    ''' is applied only before any page setup is accepted.
    ''' </summary>
    Private printerSets As New PrinterSettings, pageSets As New PageSettings, firstRun As Boolean = True, pageSetsPicked As Boolean = False

    ''' <summary>
    ''' Clearing printingPreview makes PrintHandler save each advanced check number to the account.
    ''' </summary>
    Private Sub continueBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles continueBut.Click
        printingPreview = False
        LoadPrintForm()

    End Sub
    Private Sub LoadPrintForm()

        Try
            If PrintDialog1 Is Nothing Then PrintDialog1 = New PrintDialog

            ' After a page setup has been accepted, firstRun is false and the dialog keeps the
            ' printer picked there instead of the default.
            If firstRun = True AndAlso Not String.IsNullOrEmpty(My.Settings.DefaultCheckPrinter) Then PrintDialog1.PrinterSettings.PrinterName = My.Settings.DefaultCheckPrinter

            ' Reuses the page setup choices so the print dialog opens on the same printer and page
            ' settings.
            If pageSetsPicked = True Then
                pDoc.PrinterSettings = printerSets
                pDoc.DefaultPageSettings = pageSets
                PrintDialog1.PrinterSettings = printerSets

            End If


            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The design is looked up by the name in designBox for every run, so edits saved
                ' since the last run are used.
                des = CType(SerializationManager.clone(DBManager.GetCheckDesign(designBox.Text)), CheckDesign)
                pDoc.DocumentName = "Check Studio Checks"
                ' The dialog's printer settings replace those set above, so a printer changed in
                ' the dialog wins.
                pDoc.PrinterSettings = PrintDialog1.PrinterSettings
                perPage = des.ChecksPerPage
                checkOnPage = 0
                ' Print raises PrintPage, handled by PrintHandler, once per page until
                ' HasMorePages comes back false.
                pDoc.Print()

            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' DrawCheck calls this for each design object; the ObjCode picks the source of its text, and
    ''' objects whose code is not listed keep their design text. A non-text object reaching a listed
    ''' case makes the cast throw, which is logged and leaves the object unchanged.
    ''' </summary>
    Private Sub AssignTextValue(ByRef dObj As DesignObject)
        Dim addressLine As String, addressCh As String

        Try

            ' With no matching account, every object keeps its design text.
            If DBManager.GetAccount(accountBox.Text) IsNot Nothing Then
                Select Case dObj.ObjCode
                    Case DragDropObjects.IDCodes.BankAddress
                        ' Cleared first so a missing bank leaves the field blank rather than
                        ' showing the design's sample text.
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID) IsNot Nothing Then

                            ' Each line ends with a newline, so lines "A" and "B" give "A",
                            ' newline, "B", newline.
                            For Each addressLine In DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID).Address
                                CType(dObj, TextObject).Text &= addressLine & vbNewLine
                            Next
                        End If

                    Case DragDropObjects.IDCodes.BankName
                        If DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID).Name
                        End If

                    Case DragDropObjects.IDCodes.BankBranch
                        If DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID).BranchNumber
                        End If

                    Case DragDropObjects.IDCodes.FractionalCode
                        CType(dObj, TextObject).Text = DBManager.GetAccount(accountBox.Text).FractionalCode
                    Case DragDropObjects.IDCodes.PayerName
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).FullName

                    Case DragDropObjects.IDCodes.PayerAddress
                        CType(dObj, TextObject).Text = ""

                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            ' Unlike the bank address, the holder's address items are joined with
                            ' no separator.
                            For Each addressCh In DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).Address
                                CType(dObj, TextObject).Text &= addressCh
                            Next
                        End If

                    Case DragDropObjects.IDCodes.CheckNumber
                        'this has to be incremented for every check

                        If nextCheckNumber <= 0 Then
                            ' Loaded only when the run has no number yet; it then holds until
                            ' PrintHandler resets it after the last page.
                            nextCheckNumber = DBManager.GetAccount(accountBox.Text).NextCheckNumber
                        End If
                        ' The number is not advanced here. PrintHandler advances it after the
                        ' whole check is drawn, so the text and the bank line show the same number.
                        CType(dObj, TextObject).Text = nextCheckNumber

                    Case DragDropObjects.IDCodes.PayeeName, DragDropObjects.IDCodes.CheckAmount, DragDropObjects.IDCodes.WrittenAmount, DragDropObjects.IDCodes.CheckDate, DragDropObjects.IDCodes.Memo
                        ' Left blank for the writer to fill in, instead of the design's sample text.
                        CType(dObj, TextObject).Text = ""

                    Case DragDropObjects.IDCodes.PayerEmail
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).EmailAddress
                        End If
                    Case DragDropObjects.IDCodes.PayerLicense
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).License
                        End If
                    Case DragDropObjects.IDCodes.PayerPhone
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).PhoneNumber
                        End If
                    Case DragDropObjects.IDCodes.PayerSSN
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).SSN
                        End If
                End Select
            End If
        Catch ex As Exception
            ' The error goes to the console and the object keeps whatever text it had.
            Console.WriteLine(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Draws the bank line for one check, 0.375 inch above the check's bottom edge.
    ''' </summary>
    Private Sub DrawMICRInformation(ByVal PageSet As PageSettings, ByVal g As Graphics, ByVal curOffsetVals As PointF)
        Dim leftOfMICR As Double, aboveMICR As Double
        Dim textWidth As Double
        Dim micrText As String
        Dim micrLineHeight As Double = g.DpiY * 0.625
        aboveMICR = g.DpiY * 0.375
        Dim pen As New Pen(Color.DarkGray, 1)
        Dim curMICRText As New TextObject

        Try
            ' Text is measured and placed at dpi units an inch, in the page unit and scale that
            ' TextDpi sets on g for it.
            Dim dpi As SizeF = PrintChecksHandler.TextDpi(g, pDoc.PrintController.IsPreview)

            ' The line starts 5.6875 inches in from the check's right edge, in device pixels; an
            ' 8.5 inch check gives 2.8125 inches times DpiX.
            leftOfMICR = (des.CheckSize.Width - 5 - 0.6875) * (g.DpiX)

            ' Needed when the design has no check number object, so AssignTextValue never loaded
            ' the number.
            If nextCheckNumber <= 0 Then
                nextCheckNumber = DBManager.GetAccount(accountBox.SelectedItem).NextCheckNumber
            End If


            ' Checks narrower than 7 inches put routing, account, then check number; wider ones
            ' put the check number first.
            If des.CheckSize.Width < 7 Then
                curMICRText.Text = DBManager.GetAccount(accountBox.SelectedItem).RoutingNumber
                curMICRText.Text &= DBManager.GetAccount(accountBox.SelectedItem).AccountNumber
                curMICRText.Text &= DBManager.GetAccount(accountBox.SelectedItem).CheckNumberPrefix
                ' The account's zero count pads the number, so 2 zeros and number 1001 give
                ' "001001".
                curMICRText.Text &= GetLeadingZeros(DBManager.GetAccount(accountBox.Text).CheckNumberLeadingZeros) & nextCheckNumber
                curMICRText.Text &= DBManager.GetAccount(accountBox.SelectedItem).CheckNumberSuffix
                curMICRText.Font = New System.Drawing.Font("CS MICR E13B", 12 * 1.0!, System.Drawing.FontStyle.Regular)
                curMICRText.Size = g.MeasureString(curMICRText.Text, curMICRText.Font)
                ' The line's top sits at the check height less 0.375 inch, in pixels.
                curMICRText.Location = New PointF(leftOfMICR, CInt(des.CheckSize.Height * (g.DpiY) - aboveMICR))

                ' Pixel positions are divided back to inches, shifted by the check's offset on the
                ' page, then scaled by the dpi that TextDpi gave.
                g.DrawString(curMICRText.Text, curMICRText.Font, Brushes.Black, (curMICRText.Location.X / g.DpiX + curOffsetVals.X) * dpi.Width, (curMICRText.Location.Y / g.DpiY + curOffsetVals.Y) * dpi.Height)

            Else
                micrText = ""
                curMICRText.Text = DBManager.GetAccount(accountBox.SelectedItem).CheckNumberPrefix
                curMICRText.Text &= GetLeadingZeros(DBManager.GetAccount(accountBox.Text).CheckNumberLeadingZeros) & nextCheckNumber
                curMICRText.Text &= DBManager.GetAccount(accountBox.SelectedItem).CheckNumberSuffix
                ' micrText keeps only the check number part; its measured width, turned into
                ' inches by dpi, is used below to move the line's start leftward.
                micrText = curMICRText.Text
                curMICRText.Text &= DBManager.GetAccount(accountBox.SelectedItem).RoutingNumber
                curMICRText.Text &= DBManager.GetAccount(accountBox.SelectedItem).AccountNumber

                curMICRText.Font = New System.Drawing.Font("CS MICR E13B", 12 * 1.0!, System.Drawing.FontStyle.Regular)
                curMICRText.Size = g.MeasureString(curMICRText.Text, curMICRText.Font)

                textWidth = g.MeasureString(micrText, New System.Drawing.Font("CS MICR E13B", 12 * 1.0!, System.Drawing.FontStyle.Regular)).Width / dpi.Width
                curMICRText.Location = New Point(CInt(leftOfMICR - textWidth), CInt(des.CheckSize.Height * (g.DpiY) - aboveMICR))
                g.DrawString(curMICRText.Text, curMICRText.Font, Brushes.Black, (curMICRText.Location.X / g.DpiX + curOffsetVals.X - textWidth) * dpi.Width, (curMICRText.Location.Y / g.DpiY + curOffsetVals.Y) * dpi.Height)
            End If

        Catch ex As Exception

        End Try
        ' Clears any transform left on g so the next check on the page is not drawn under it.
        g.ResetTransform()

    End Sub
    ''' <summary>
    ''' Returns LeadingZeroCount zeros, so 3 gives "000"; zero or a negative count gives an empty
    ''' string.
    ''' </summary>
    Private Function GetLeadingZeros(ByVal LeadingZeroCount As Integer)
        Dim zeros As String

        zeros = ""
        For w As Integer = 0 To LeadingZeroCount - 1
            zeros = zeros & "0"
        Next

        Return zeros

    End Function
    ''' <summary>
    ''' PrintPage handler: draws the next perPage of the checkCount blank checks, each one check
    ''' height below the one before, with consecutive check numbers. After the last page the
    ''' counters are back at 0, so a preview drawn again starts at the first check and number.
    ''' </summary>
    Private Sub PrintHandler(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Try
            g.PageUnit = GraphicsUnit.Inch
            ' Counts checks on this page only; curCheck counts across the whole run.
            checkOnPage = 0
            ' Stops at a full page or at the requested total; 7 checks at 3 per page give pages of
            ' 3, 3 and 1.
            Do While checkOnPage < perPage AndAlso curCheck < CInt(checkCount.Value)
                If nextCheckNumber <= 0 Then
                    nextCheckNumber = DBManager.GetAccount(accountBox.Text).NextCheckNumber
                End If
                ' Each check sits one check height below the previous, so the third on a page
                ' starts at CheckLocation.Y plus twice the height.
                oSet = New PointF(des.CheckLocation.X, des.CheckLocation.Y + checkOnPage * des.CheckSize.Height)
                PrintChecksHandler.DrawCheck(des, g, oSet, Sub(o) AssignTextValue(o), pDoc.PrintController.IsPreview)
                ' Set again because drawing the check may change the page unit, and the bank line
                ' is placed in inches.
                g.PageUnit = GraphicsUnit.Inch
                If des.ShowMicrLine Then DrawMICRInformation(e.PageSettings, g, oSet)

                ' For a real print the account is saved after every check, so a run stopped
                ' partway leaves the account at the first unused number.
                nextCheckNumber += 1
                If Not printingPreview Then
                    DBManager.GetAccount(accountBox.SelectedItem).NextCheckNumber = nextCheckNumber
                    DBManager.UpdateAccount(DBManager.GetAccount(accountBox.SelectedItem))
                End If
                curCheck += 1
                checkOnPage += 1
            Loop
            ' More pages are requested only while checks remain to be drawn.
            e.HasMorePages = curCheck < CInt(checkCount.Value)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
        ' Outside the Try, so an error before HasMorePages was set still resets the counters,
        ' since HasMorePages is then false.
        If Not e.HasMorePages Then
            curCheck = 0
            nextCheckNumber = 0
        End If
    End Sub
    Private Sub PrintBlankChecksForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Attached once here; pDoc is reused for every run, so attaching it again elsewhere
            ' would draw each page more than once.
            AddHandler pDoc.PrintPage, AddressOf PrintHandler
            ' Accounts and designs are listed by name, and later lookups use the chosen name.
            LoadAccounts()
            LoadDesigns()

        Catch ex As Exception

        End Try

    End Sub
    Private Sub LoadAccounts()
        Dim curAccount As Account
        Try
            ' Cleared first so a reload does not list an account twice.
            accountBox.Items.Clear()
            For Each curAccount In DBManager.Accounts
                accountBox.Items.Add(curAccount.Name)
            Next
        Catch ex As Exception

        End Try

    End Sub
    Private Sub LoadDesigns()
        Dim curDesign As CheckDesign

        Try
            designBox.Items.Clear()
            For Each curDesign In DBManager.CheckDesigns
                designBox.Items.Add(curDesign.Name)

            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBut.Click
        Me.Close()
    End Sub
    Private Sub printPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printPreview.Click
        Try

            If PrintPreviewDialog1 Is Nothing Then
                PrintPreviewDialog1 = New PrintPreviewDialog
            End If

            printingPreview = True
            des = CType(SerializationManager.clone(DBManager.GetCheckDesign(designBox.Text)), CheckDesign)
            pDoc.DocumentName = "Check Studio Checks"
            ' Before any page setup these are new default settings objects; afterwards they hold
            ' the accepted choices.
            pDoc.DefaultPageSettings = pageSets
            pDoc.PrinterSettings = printerSets
            perPage = des.ChecksPerPage
            checkOnPage = 0
            printingPreview = True

            ' The preview raises PrintHandler with printingPreview set, so numbers advance on
            ' screen but are not saved to the account.
            PrintPreviewDialog1.Document = pDoc
            ' Mono's preview leaves its own controller on the document, so the print that
            ' follows would only draw another preview: the printer's controller is put back.
            Dim printerController As PrintController = pDoc.PrintController
            PrintPreviewDialog1.ShowDialog()
            pDoc.PrintController = printerController

        Catch ex As Exception

        End Try

    End Sub
    Private Sub pageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pageSetup.Click

        Try
            If PageSetupDialog1 Is Nothing Then PageSetupDialog1 = New PageSetupDialog
            If firstRun = True AndAlso Not String.IsNullOrEmpty(My.Settings.DefaultCheckPrinter) Then pDoc.PrinterSettings.PrinterName = My.Settings.DefaultCheckPrinter

            ' Orientation comes from the design before the dialog opens, so it shows the design's
            ' layout.
            If Not DBManager.GetCheckDesign(designBox.Text) Is Nothing Then
                If DBManager.GetCheckDesign(designBox.Text).Portrait = True Then
                    pDoc.DefaultPageSettings.Landscape = False
                Else
                    pDoc.DefaultPageSettings.Landscape = True
                End If
            End If

            PageSetupDialog1.Document = pDoc
            If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Keeping these makes later prints and previews use this choice, and clearing
                ' firstRun stops the default printer from overriding it.
                pageSets = PageSetupDialog1.PageSettings
                printerSets = PageSetupDialog1.PrinterSettings
                firstRun = False
                pageSetsPicked = True
            End If
        Catch ex As Exception
            ' Errors are only logged, and earlier choices stay in effect.
            Console.WriteLine(ex.ToString)
        End Try

    End Sub
End Class
