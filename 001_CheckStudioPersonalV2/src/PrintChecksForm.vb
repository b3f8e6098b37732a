' Lets the user pick an account, a check design and a set of expense checks, then prints or
' previews them through one shared PrintDocument. LoadChecks fills the transactions collection and
' the checkList rows side by side. The print and preview paths copy clones of the selected rows'
' transactions into PrintableTransactions before showing their dialogs. PrintHandler walks
' PrintableTransactions with curCheck and places perPage checks on each page. It has each text
' field filled through AssignTextValue and adds a MICR line when the design asks for one. Only a
' real print marks checks as printed and saves them, and both paths leave curCheck at 0.
Imports System.Collections.ObjectModel
Imports System.Drawing.Printing

Public Class PrintChecksForm
    ''' <summary>
    ''' One document serves both printing and preview; its PrintPage event is wired to PrintHandler
    ''' once, in the Load handler.
    ''' </summary>
    Dim pDoc As New PrintDocument()
    ''' <summary>
    ''' Kept index-aligned with the rows of checkList, so a selected row's Index picks its
    ''' transaction.
    ''' </summary>
    Dim transactions As New Collection(Of Transaction)
    Dim PrintableTransactions As New Collection(Of Transaction) 'transactions that will actually be printed
    ''' <summary>
    ''' Index into PrintableTransactions of the next check to draw; it carries over from one
    ''' PrintPage call to the next.
    ''' </summary>
    Dim curCheck As Integer = 0
    Dim des As New CheckDesign()
    ''' <summary>
    ''' Top-left corner of the check being drawn, in inches, since PrintHandler sets the page unit
    ''' to inches.
    ''' </summary>
    Dim oSet As New PointF() 'offset set
    Dim perPage As Integer      'number of checks to print per page
    Dim checkOnPage As Integer = 0      'current check on the page
    Dim printingPreview As Boolean = False 'True if printing to preview
    ''' <summary>
    ''' Both stay at their defaults until a page setup dialog is accepted; preview always uses them.
    ''' </summary>
    Dim pageSets As New PageSettings()
    Dim printerSets As New PrinterSettings()
    Dim pageSetsPicked As Boolean = False       'True if page setup dialog was used to set printView and printerSets
    Dim firstRun As Boolean = True              'Used to check if this is the first time the form is opened
    ''' <summary>
    ''' Selecting the first account in LoadAccounts raises accountBox_SelectedIndexChanged, which
    ''' fills the check list before the designs are loaded.
    ''' </summary>
    Private Sub PrintChecksForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadAccounts()
            LoadDesigns()
            AddHandler pDoc.PrintPage, AddressOf PrintHandler
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lists design names in DBManager order and selects the first. With no designs, setting
    ''' SelectedIndex to 0 throws, and the catch leaves the list empty.
    ''' </summary>
    Private Sub LoadDesigns()
        Try
            designList.Items.Clear()
            For Each d As CheckDesign In DBManager.CheckDesigns
                designList.Items.Add(d.Name)
            Next
            designList.SelectedIndex = 0
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub LoadAccounts()
        Try
            For Each account As Account In DBManager.Accounts
                accountBox.Items.Add(account.Name)
            Next
            ' The count check keeps an empty account list from throwing, and it leaves the check
            ' list unfilled.
            If accountBox.Items.Count > 0 Then
                accountBox.SelectedIndex = 0
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both the transactions collection and the checkList rows for the account named in
    ''' accountBox. The row columns are date, check number, printed date or "Never", payee name or
    ''' blank, and amount.
    ''' </summary>
    Private Sub LoadChecks()
        Try
            transactions.Clear()
            checkList.Items.Clear()
            If DBManager.GetAccount(accountBox.Text) IsNot Nothing Then
                For Each trans As Transaction In DBManager.GetAccount(accountBox.Text).Transactions
                    ' Only expense transactions numbered as the next check are listed; deposits
                    ' and other numbering types never appear.
                    If trans.TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck AndAlso trans.TransactionType = Transaction.TransactionTypes.Expense Then
                        Dim ok As Boolean = False
                        ' With the filter checked only unprinted checks are kept; unchecked, every
                        ' matching check is kept.
                        If listFilter.Checked = True Then
                            If trans.Printed = False Then
                                ok = True
                            End If
                        Else : ok = True
                        End If
                        If ok = True Then
                            ' Adding to transactions and to checkList together keeps the two
                            ' aligned row for row.
                            transactions.Add(trans)
                            checkList.Items.Add(trans.CreatedOn.Date.ToShortDateString())
                            checkList.Items(checkList.Items.Count - 1).SubItems.Add(CStr(trans.CheckNumber))
                            If trans.Printed = True Then
                                checkList.Items(checkList.Items.Count - 1).SubItems.Add(trans.PrintedOn.ToShortDateString())
                            Else : checkList.Items(checkList.Items.Count - 1).SubItems.Add("Never")
                            End If
                            If DBManager.GetPayee(trans.PayeeID) IsNot Nothing Then
                                checkList.Items(checkList.Items.Count - 1).SubItems.Add(DBManager.GetPayee(trans.PayeeID).Name)
                            Else : checkList.Items(checkList.Items.Count - 1).SubItems.Add("")
                            End If
                            ' Two decimals, a leading zero, digit grouping and a minus sign rather
                            ' than parentheses: 1234.5 shows as "$1,234.50" and 0.5 as "$0.50".
                            checkList.Items(checkList.Items.Count - 1).SubItems.Add("$" & FormatNumber(trans.Amount, 2, TriState.True, TriState.False, TriState.True))
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub accountBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles accountBox.SelectedIndexChanged
        LoadChecks()
    End Sub
    ''' <summary>
    ''' Gathers the selected checks and sets the orientation and printer. After the print dialog is
    ''' accepted it prints every selected check with the chosen design.
    ''' </summary>
    Private Sub LoadPrintForm()
        Try
            If PrintDialog1 Is Nothing Then
                PrintDialog1 = New PrintDialog()
            End If
            PrintableTransactions.Clear()
            For k As Integer = 0 To checkList.SelectedItems.Count - 1
                ' LoadChecks lists the rows in the order of transactions, so a row's index is its
                ' transaction's: two checks with the same date and number stay two checks.
                PrintableTransactions.Add(CType(SerializationManager.clone(transactions(checkList.SelectedItems(k).Index)), Transaction))
            Next
            If PrintableTransactions.Count > 0 Then
                ' The orientation follows the design: portrait designs print upright and all
                ' others landscape.
                If SerializationManager.clone(DBManager.GetCheckDesign(designList.Text)) IsNot Nothing Then
                    If CType(SerializationManager.clone(DBManager.GetCheckDesign(designList.Text)), CheckDesign).Portrait Then
                        PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = False
                    Else : PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = True
                    End If
                End If
                ' The saved default check printer is applied only until a page setup is accepted,
                ' since that sets firstRun to False.
                If firstRun Then
                    If Not String.IsNullOrEmpty(My.Settings.DefaultCheckPrinter) Then
                        PrintDialog1.PrinterSettings.PrinterName = My.Settings.DefaultCheckPrinter
                    End If
                End If
                ' Settings from an accepted page setup replace the printer chosen above, before
                ' the dialog is shown.
                If pageSetsPicked = True Then
                    pDoc.PrinterSettings = printerSets
                    pDoc.DefaultPageSettings = pageSets
                    PrintDialog1.PrinterSettings = printerSets
                End If
                Dim result As Windows.Forms.DialogResult = PrintDialog1.ShowDialog()
                If result = DialogResult.OK Then
                    ' Drawing writes field text into this design's objects, so printing works on
                    ' the object returned by SerializationManager.clone.
                    des = CType(SerializationManager.clone(DBManager.GetCheckDesign(designList.Text)), CheckDesign)
                    pDoc.DocumentName = "Check Studio Checks"
                    pDoc.PrinterSettings = PrintDialog1.PrinterSettings
                    perPage = des.ChecksPerPage
                    checkOnPage = 0
                    printingPreview = False
                    ' Print raises PrintPage once per page before it returns, so curCheck is reset
                    ' only after every page is done.
                    pDoc.Print()
                    curCheck = 0
                    ' Rebuilds the list from DBManager after the print.
                    LoadChecks()
                End If
            End If 'end transactions.count
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    Private Sub okBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okBut.Click
        If checkList.SelectedItems.Count > 0 Then
            LoadPrintForm()
        Else : Windows.Forms.MessageBox.Show("You must select at least one check before printing.", "No Checks Selected", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns exactly LeadingZeroCount zeros and does not pad to a width: 3 gives "000", and 0 or
    ''' a negative count gives an empty string.
    ''' </summary>
    Private Function GetLeadingZeros(ByVal LeadingZeroCount As Integer)
        Dim zeros As String = ""
        For i As Integer = 0 To LeadingZeroCount - 1
            zeros += "0"
        Next
        Return zeros
    End Function

    ''' <summary>
    ''' Callback that DrawCheck uses to fill one design object. The data comes from the account in
    ''' accountBox and from PrintableTransactions(curCheck). Each text case clears the text first,
    ''' because the same design objects are reused for every check. A field whose source is missing
    ''' therefore prints blank rather than showing the previous check's value.
    ''' </summary>
    Private Sub AssignTextValue(ByRef dObj As DesignObject)
        Try
            If DBManager.GetAccount(accountBox.Text) IsNot Nothing Then
                Select Case dObj.ObjCode
                    Case DragDropObjects.IDCodes.BankAddress
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID) IsNot Nothing Then
                            ' Each address line is followed by a line break, so lines "A" and "B"
                            ' become "A", break, "B", break.
                            For Each s As String In DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID).Address
                                'add each element of the address plus a lineBreak
                                CType(dObj, TextObject).Text = CType(dObj, TextObject).Text & s & vbNewLine
                            Next
                        End If
                    Case DragDropObjects.IDCodes.BankName
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID).Name
                        End If
                    Case DragDropObjects.IDCodes.BankBranch
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetBank(DBManager.GetAccount(accountBox.Text).BankID).BranchNumber
                        End If
                    Case DragDropObjects.IDCodes.CheckAmount
                        CType(dObj, TextObject).Text = ""
                        CType(dObj, TextObject).Text = "$" & FormatNumber(PrintableTransactions(curCheck).Amount, 2, TriState.True, TriState.False, TriState.True)
                    Case DragDropObjects.IDCodes.CheckDate
                        CType(dObj, TextObject).Text = ""
                        CType(dObj, TextObject).Text = PrintableTransactions(curCheck).CreatedOn.ToShortDateString
                    Case DragDropObjects.IDCodes.CheckNumber
                        CType(dObj, TextObject).Text = ""
                        ' A fixed count of zeros goes in front of the number: with 3 leading
                        ' zeros, check 42 prints as "00042".
                        CType(dObj, TextObject).Text = GetLeadingZeros(DBManager.GetAccount(accountBox.Text).CheckNumberLeadingZeros) & PrintableTransactions(curCheck).CheckNumber
                    Case DragDropObjects.IDCodes.FractionalCode
                        CType(dObj, TextObject).Text = ""
                        CType(dObj, TextObject).Text = DBManager.GetAccount(accountBox.Text).FractionalCode
                    ' Image objects are left as they are; only text objects get values here.
                    Case DragDropObjects.IDCodes.LogoImage
                    Case DragDropObjects.IDCodes.Memo
                        CType(dObj, TextObject).Text = ""
                        CType(dObj, TextObject).Text = PrintableTransactions(curCheck).Memo
                    Case DragDropObjects.IDCodes.PayeeName
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetPayee(PrintableTransactions(curCheck).PayeeID) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetPayee(PrintableTransactions(curCheck).PayeeID).Name
                        End If
                    Case DragDropObjects.IDCodes.PayerName
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).FullName
                        End If
                    Case DragDropObjects.IDCodes.PayerAddress
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = ""
                            Dim str As String = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).Address
                            Dim s As String
                            ' The address is copied one character at a time, so the result is the
                            ' whole Address string.
                            For j As Integer = 0 To str.Length - 1
                                s = str(j)
                                CType(dObj, TextObject).Text = CType(dObj, TextObject).Text & s
                            Next
                        End If
                    Case DragDropObjects.IDCodes.PayerEmail
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).EmailAddress
                        End If
                    Case DragDropObjects.IDCodes.PayerLicense
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).License
                        End If
                    Case DragDropObjects.IDCodes.PayerPhone
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).PhoneNumber
                        End If
                    Case DragDropObjects.IDCodes.PayerSSN
                        CType(dObj, TextObject).Text = ""
                        If DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder) IsNot Nothing Then
                            CType(dObj, TextObject).Text = DBManager.GetUser(DBManager.GetAccount(accountBox.Text).AccountHolder).SSN
                        End If
                    Case DragDropObjects.IDCodes.WrittenAmount
                        CType(dObj, TextObject).Text = ""
                        ' The amount in words comes from DBManager.GetWrittenAmount.
                        CType(dObj, TextObject).Text = DBManager.GetWrittenAmount(PrintableTransactions(curCheck).Amount)
                End Select
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' PrintPage handler: draws the next perPage checks of PrintableTransactions, each one check
    ''' height below the one before, with its data fields filled. A real print marks each drawn
    ''' check as printed. After the last page curCheck is back at 0, so a preview drawn again
    ''' starts at the first check.
    ''' </summary>
    Private Sub PrintHandler(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Try
            ' CheckLocation, CheckSize and oSet are all in inches, so the page unit is set before
            ' any check is placed.
            g.PageUnit = GraphicsUnit.Inch
            ' Each page starts at the top slot, while curCheck continues from the previous page.
            checkOnPage = 0
            Do While checkOnPage < perPage AndAlso curCheck < PrintableTransactions.Count
                ' Checks stack downward by one check height: with CheckLocation (0.25, 0.5) and
                ' height 3.5, the third check on a page (checkOnPage 2) starts at y = 0.5 + 2 ×
                ' 3.5 = 7.5.
                oSet = New PointF(des.CheckLocation.X, des.CheckLocation.Y + checkOnPage * des.CheckSize.Height)
                PrintChecksHandler.DrawCheck(des, g, oSet, Sub(o) AssignTextValue(o), pDoc.PrintController.IsPreview)
                ' Inches are restored after DrawCheck, so the MICR line and the next check's
                ' offset use the same unit.
                g.PageUnit = GraphicsUnit.Inch
                If des.ShowMicrLine Then DrawMICRInformation(e.PageSettings, g, oSet)
                ' A preview never marks checks; a real print sets the printed flag, time and user
                ' on the clone and saves it through UpdateTransaction.
                If Not printingPreview Then
                    PrintableTransactions(curCheck).Printed = True
                    PrintableTransactions(curCheck).PrintedOn = Now
                    PrintableTransactions(curCheck).PrintedBy = DBManager.CurrentUser
                    DBManager.UpdateTransaction(DBManager.GetAccount(accountBox.Text).ID, PrintableTransactions(curCheck))
                End If
                curCheck += 1
                checkOnPage += 1
            Loop
            ' With 5 checks and perPage 2, curCheck is 2, 4 and 5 after each page, so a third page
            ' is requested but no fourth.
            e.HasMorePages = curCheck < PrintableTransactions.Count
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
        ' This runs outside the Try, so after the last page, or after an error, the next print or
        ' preview starts at the first check.
        If Not e.HasMorePages Then curCheck = 0
    End Sub

    Private Sub canBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles canBut.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Draws the MICR line at the bottom of the check.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DrawMICRInformation(ByVal PageSet As PageSettings, ByVal g As Graphics, ByVal curOffsetVals As PointF)
        Dim gap As Double 'the dpi*0.625 is the amount of space between the left edge of the page and the MICR line start
        'the following two lines will remain the same on all checks
        Dim edgeOffset As Double = g.DpiY * 0.625
        Dim MICRHeight As Double = g.DpiY * 0.375
        Dim pen As New Pen(Color.DarkGray, 1)
        Dim MICRInfo As New TextObject()
        Dim MICRLength As Double
        Try
            ' Text is measured and placed at dpi units an inch, in the page unit and scale that
            ' TextDpi sets on g for it.
            Dim dpi As SizeF = PrintChecksHandler.TextDpi(g, pDoc.PrintController.IsPreview)
            ' The gap is in device pixels: a width of 8.5 at DpiX 600 gives (8.5 − 5 − 0.6875) ×
            ' 600 = 1687.5.
            gap = (Me.des.CheckSize.Width - 5 - 0.6875) * g.DpiX
            ' Designs narrower than 7 inches print routing, account and check number in one run
            ' starting at the gap. Wider ones put the check number first and shift it left of the
            ' gap.
            If Me.des.CheckSize.Width < 7 Then
                MICRInfo.Text = DBManager.GetAccount(accountBox.SelectedItem).RoutingNumber
                MICRInfo.Text = MICRInfo.Text & DBManager.GetAccount(accountBox.SelectedItem).AccountNumber
                MICRInfo.Text = MICRInfo.Text & DBManager.GetAccount(accountBox.SelectedItem).CheckNumberPrefix
                MICRInfo.Text = MICRInfo.Text & (GetLeadingZeros(DBManager.GetAccount(accountBox.Text).CheckNumberLeadingZeros) & PrintableTransactions(curCheck).CheckNumber)
                MICRInfo.Text = MICRInfo.Text & DBManager.GetAccount(accountBox.SelectedItem).CheckNumberSuffix
                MICRInfo.Font = New Font("CS MICR E13B", 12, FontStyle.Regular)
                MICRInfo.Size = g.MeasureString(MICRInfo.Text, MICRInfo.Font)
                MICRInfo.Location = New PointF(gap, CInt((Me.des.CheckSize.Height * g.DpiY) - MICRHeight))
                g.DrawString(MICRInfo.Text, MICRInfo.Font, Brushes.Black, ((MICRInfo.Location.X / g.DpiX) + curOffsetVals.X) * dpi.Width, ((MICRInfo.Location.Y / g.DpiY) + curOffsetVals.Y) * dpi.Height)
            Else
                Dim micText As String = ""
                ' The check number part (prefix, zero-padded number, suffix) is built first and
                ' kept in micText, so its width can be measured alone.
                MICRInfo.Text = DBManager.GetAccount(accountBox.SelectedItem).CheckNumberPrefix
                MICRInfo.Text = MICRInfo.Text & (GetLeadingZeros(DBManager.GetAccount(accountBox.Text).CheckNumberLeadingZeros) & PrintableTransactions(curCheck).CheckNumber)
                MICRInfo.Text = MICRInfo.Text & DBManager.GetAccount(accountBox.SelectedItem).CheckNumberSuffix
                micText = MICRInfo.Text
                MICRInfo.Text = MICRInfo.Text & DBManager.GetAccount(accountBox.SelectedItem).RoutingNumber
                MICRInfo.Text = MICRInfo.Text & DBManager.GetAccount(accountBox.SelectedItem).AccountNumber
                MICRInfo.Font = New Font("CS MICR E13B", 12, FontStyle.Regular)
                MICRInfo.Size = g.MeasureString(MICRInfo.Text, MICRInfo.Font)
                ' Measured text is in the units TextDpi set, dpi.Width to the inch, so dividing
                ' gives the check number part's width in inches.
                MICRLength = g.MeasureString(micText, New Font("CS MICR E13B", 12, FontStyle.Regular)).Width / dpi.Width
                MICRInfo.Location = New Point(CInt(gap), CInt((Me.des.CheckSize.Height * g.DpiY) - MICRHeight)) 'the micr info starts at this location
                ' Subtracting MICRLength moves the start left by the width of the check number
                ' part, so the routing number begins at the gap position.
                g.DrawString(MICRInfo.Text, MICRInfo.Font, Brushes.Black, CSng(CSng(((MICRInfo.Location.X / g.DpiX) + curOffsetVals.X)) - MICRLength) * dpi.Width, CSng(((MICRInfo.Location.Y / g.DpiY) + curOffsetVals.Y)) * dpi.Height)
            End If
        Catch ex As Exception

        End Try
        ' Clears any transform left on g before the next check on the page is drawn.
        g.ResetTransform()
    End Sub

    ''' <summary>
    ''' Saves the new width as a string under the column's index in the settings; a failure to store
    ''' is ignored and does not affect the resize.
    ''' </summary>
    Private Sub checkList_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles checkList.ColumnWidthChanged
        Try
            My.Settings.PrintChecksColumnSizes(e.ColumnIndex) = CStr(checkList.Columns(e.ColumnIndex).Width)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Registering the printDocument to a Print Preview Dialog
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub printPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printPreview.Click
        Try
            If PrintPreviewDialog1 Is Nothing Then
                PrintPreviewDialog1 = New PrintPreviewDialog()
            End If
            ' Collects clones of the selected checks the same way the print path does, so a
            ' preview never touches the listed transactions.
            PrintableTransactions.Clear()
            For k As Integer = 0 To checkList.SelectedItems.Count - 1
                ' LoadChecks lists the rows in the order of transactions, so a row's index is its
                ' transaction's: two checks with the same date and number stay two checks.
                PrintableTransactions.Add(CType(SerializationManager.clone(transactions(checkList.SelectedItems(k).Index)), Transaction))
            Next
            If PrintableTransactions.Count > 0 Then
                ' With this flag set, PrintHandler draws the pages without marking or saving any
                ' check.
                printingPreview = True
                des = CType(SerializationManager.clone(DBManager.GetCheckDesign(designList.Text)), CheckDesign)
                pDoc.DocumentName = "Check Studio Checks"
                ' Preview uses the settings from an accepted page setup, or the defaults when none
                ' was accepted.
                pDoc.DefaultPageSettings = pageSets
                pDoc.PrinterSettings = printerSets
                perPage = des.ChecksPerPage
                checkOnPage = 0
                PrintPreviewDialog1.Document = pDoc
                ' Mono's preview leaves its own controller on the document, so the print that
                ' follows would only draw another preview: the printer's controller is put back.
                Dim printerController As PrintController = pDoc.PrintController
                PrintPreviewDialog1.ShowDialog()
                pDoc.PrintController = printerController
                printingPreview = False
                ' Both values are reset after the dialog closes, so a following print starts at
                ' the first check and does mark checks.
                curCheck = 0
            Else : Windows.Forms.MessageBox.Show("You must select at least one check to see the the print preview.", "No Checks Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick paper and printer for pDoc. Accepted settings are kept in pageSets and
    ''' printerSets for later prints and previews.
    ''' </summary>
    Private Sub pageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pageSetup.Click
        Try
            If PageSetupDialog1 Is Nothing Then PageSetupDialog1 = New PageSetupDialog()
            ' The saved default check printer is preset only until a setup is accepted.
            If firstRun Then
                If Not String.IsNullOrEmpty(My.Settings.DefaultCheckPrinter) Then
                    pDoc.PrinterSettings.PrinterName = My.Settings.DefaultCheckPrinter
                End If
            End If
            ' Sets the orientation from the selected design before the dialog opens, so the dialog
            ' shows that orientation.
            If DBManager.GetCheckDesign(designList.Text) IsNot Nothing Then
                If DBManager.GetCheckDesign(designList.Text).Portrait Then
                    pDoc.DefaultPageSettings.Landscape = False
                Else : pDoc.DefaultPageSettings.Landscape = True
                End If
            End If
            PageSetupDialog1.Document = pDoc
            ' Settings are kept only on OK; pageSetsPicked then makes LoadPrintForm apply them.
            If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                pageSets = PageSetupDialog1.PageSettings
                printerSets = PageSetupDialog1.PrinterSettings
                firstRun = False
                pageSetsPicked = True
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Toggling between unprinted-only and all checks rebuilds the list and clears any selection.
    ''' </summary>
    Private Sub listFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listFilter.CheckedChanged
        LoadChecks()
    End Sub
End Class
