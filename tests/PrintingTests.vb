Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' The three print jobs, run through the forms' and the handler's own routines onto preview
''' controllers (Mono prints, previews included, only when a printer is installed: CUPS with a
''' PDF queue). The design has two checks per page, 3 in by 8.5 in, placed 0.5 in from the left
''' and 1 in from the top; its plain text "TOP" sits 20 px (at 96 dpi) inside each check.
''' </summary>
Public Class PrintingTests
    ''' <summary>
    ''' One user ID serves both as Pat Payer's ID and as the account's holder, so the PayerName
    ''' field has a name to fill in.
    ''' </summary>
    Private Const Holder As Integer = 7

    Private Shared Function SeedStore() As Account
        TestStore.Fresh()
        ' A plain user with no password that only supplies the payer's name.
        DBManager.AddUser(New User With {.ID = Holder, .FullName = "Pat Payer", .UserID = "pat"})
        Dim bank As New Bank With {.ID = 3, .Name = "First Test Bank"}
        DBManager.AddBank(bank)
        ' NextCheckNumber 1001 is where blank-check numbering starts.
        Dim act As New Account With {.Name = "Checking", .AccountHolder = Holder, .BankID = 3, .NextCheckNumber = 1001, .RoutingNumber = "A123456789A", .AccountNumber = "55501C"}
        DBManager.AddAccount(act)
        Dim payees() As String = {"Ann Able", "Bob Baker", "Cy Cole"}
        ' Three unprinted checks numbered 101 to 103, for 10.50, 11.50 and 12.50, each with its
        ' own payee and each one day later than the last; the check list shows them in this order.
        For i As Integer = 0 To 2
            DBManager.AddPayee(New Payee With {.ID = 20 + i, .Name = payees(i)})
            DBManager.AddTransaction(act.ID, New Transaction With {.TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck, .TransactionType = Transaction.TransactionTypes.Expense, .CheckNumber = 101 + i, .Amount = 10.5 + i, .Memo = "memo " & i, .PayeeID = 20 + i, .CreatedOn = New Date(2026, 3, 1 + i)}, True)
        Next

        ' Two checks per page at the design's offset. Object locations and sizes below are in
        ' pixels at the design's 96 dpi.
        Dim d As New CheckDesign With {.Name = "Two Up", .ChecksPerPage = 2, .CheckSize = New SizeF(8.5, 3), .CheckLocation = New PointF(0.5, 1), .ScreenDpiX = 96, .ScreenDpiY = 96}
        ' DesignObjects(0) is plain text, not data, so filling in a check must leave it alone.
        d.DesignObjects.Add(New TextObject With {.Text = "TOP", .Font = New Font("Arial", 20, FontStyle.Bold), .Location = New PointF(40, 40), .Size = New SizeF(300, 40)})
        Dim codes() As DragDropObjects.IDCodes = {DragDropObjects.IDCodes.PayeeName, DragDropObjects.IDCodes.CheckAmount, DragDropObjects.IDCodes.WrittenAmount, DragDropObjects.IDCodes.CheckDate, DragDropObjects.IDCodes.Memo, DragDropObjects.IDCodes.CheckNumber, DragDropObjects.IDCodes.PayerName, DragDropObjects.IDCodes.BankName}
        ' One data field for each code, 20 px apart from y = 100 downward, so DesignObjects(1) is
        ' the payee name. Filling replaces their "sample i" text.
        For i As Integer = 0 To codes.Length - 1
            d.DesignObjects.Add(New TextObject With {.Text = "sample " & i, .IsData = True, .ObjCode = codes(i), .Location = New PointF(40, 100 + 20 * i), .Size = New SizeF(400, 18)})
        Next
        DBManager.AddCheckDesign(d, True)
        Return DBManager.GetAccount("Checking")
    End Function

    ''' <summary>Text of the design's field with this code, as the form or handler last filled it.</summary>
    Private Shared Function FieldText(ByVal owner As Object, ByVal code As DragDropObjects.IDCodes) As String
        ' Reads the owner's private des field by reflection. An owner without that field makes
        ' GetField return Nothing and this line throw.
        Dim des As CheckDesign = owner.GetType().GetField("des", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
        For Each o As DesignObject In des.DesignObjects
            ' The first data object with the code wins, and it must be a TextObject. Nothing is
            ' returned when no field carries the code.
            If o.IsData AndAlso o.ObjCode = code Then Return CType(o, TextObject).Text
        Next
        Return Nothing
    End Function

    Private Shared Function PreviewController(ByVal owner As Object) As PreviewPrintController
        ' Set on the owner's private pDoc document, so its next Print renders pages into memory
        ' instead of sending them to a printer; the caller reads them through GetPreviewPageInfo.
        Dim pc As New PreviewPrintController
        CType(owner.GetType().GetField("pDoc", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), PrintDocument).PrintController = pc
        Return pc
    End Function

    ''' <summary>Accepts the next modal dialog (the print dialog) as if OK were pressed.</summary>
    Private Shared Sub AcceptNextDialog()
        ' Printing opens the dialog with ShowDialog, which blocks, so this must be armed before
        ' the click. The timer ticks every 100 ms on the UI thread inside the dialog's own message
        ' loop until it finds a modal form; it then stops and sets DialogResult to OK, which
        ' closes that form.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The open forms are copied to a list first because closing one
                               ' changes Application.OpenForms during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.Modal Then
                                       t.Stop()
                                       f.DialogResult = DialogResult.OK
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>True when the page has dark pixels between these distances from the top (and from the left), in inches.</summary>
    Private Shared Function Ink(ByVal page As PreviewPageInfo, ByVal fromInch As Double, ByVal toInch As Double, Optional ByVal leftInch As Double = 0, Optional ByVal rightInch As Double = 99) As Boolean
        ' The page image is rasterised into a bitmap so its pixels can be read; the DpiY of a
        ' Graphics on that image converts inches to pixels.
        Dim bmp As New Bitmap(page.Image)
        Dim dpi As Single = Graphics.FromImage(page.Image).DpiY
        ' Rows run from fromInch to toInch and are clamped to the image; at 96 dpi, 1.2 to 1.65 in
        ' gives rows 115 to 158. The default rightInch of 99 covers the full width.
        For y As Integer = CInt(fromInch * dpi) To Math.Min(bmp.Height - 1, CInt(toInch * dpi))
            ' Every second column is enough to catch text strokes. A pixel counts as ink below
            ' half brightness.
            For x As Integer = CInt(leftInch * dpi) To Math.Min(bmp.Width - 1, CInt(rightInch * dpi)) Step 2
                If bmp.GetPixel(x, y).GetBrightness < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>A print dialog set, as its Print to file box would, to write the print to this file.</summary>
    Private Shared Sub PrintToFile(ByVal dialog As PrintDialog, ByVal ps As String)
        ' The name is made absolute against the current folder, where AssertPrintedAsPreviewed
        ' later reads the same relative name.
        dialog.PrinterSettings.PrintToFile = True
        dialog.PrinterSettings.PrintFileName = IO.Path.GetFullPath(ps)
    End Sub

    ''' <summary>
    ''' The first page of the print in the file, rendered by Ghostscript at the preview's 96 dpi, has
    ''' its dark pixels where the preview page has them, give or take two pixels, and the other way
    ''' round.
    ''' </summary>
    Private Shared Sub AssertPrintedAsPreviewed(ByVal ps As String, ByVal preview As PreviewPageInfo)
        ' Ghostscript renders only the first page as a grayscale PNG at 96 dpi next to the print
        ' file, and the test waits for it to finish.
        Process.Start("gs", "-q -dNOPAUSE -dBATCH -dLastPage=1 -sDEVICE=pnggray -r96 -sOutputFile=" & ps & ".png " & ps).WaitForExit()
        Dim printed As New Bitmap(ps & ".png"), previewed As New Bitmap(preview.Image)
        ' Both directions are checked, so the assert catches ink the print adds as well as ink it
        ' lacks.
        For Each pair As Bitmap() In {New Bitmap() {printed, previewed}, New Bitmap() {previewed, printed}}
            Dim dark As Integer = 0, unmatched As Integer = 0
            ' A 2-pixel border is skipped so the 5 by 5 search below stays inside both images;
            ' only the area the two images share is compared.
            For y As Integer = 2 To Math.Min(printed.Height, previewed.Height) - 3
                For x As Integer = 2 To Math.Min(printed.Width, previewed.Width) - 3
                    If pair(0).GetPixel(x, y).GetBrightness < 0.5 Then
                        dark += 1
                        Dim near As Boolean = False
                        For dy As Integer = -2 To 2
                            For dx As Integer = -2 To 2
                                ' A dark pixel counts as matched when the other image has a dark
                                ' pixel within 2 pixels in each direction.
                                near = near OrElse pair(1).GetPixel(x + dx, y + dy).GetBrightness < 0.5
                            Next
                        Next
                        If Not near Then unmatched += 1
                    End If
                Next
            Next
            ' Fails on an image with no ink, or when 5 % or more of its dark pixels are unmatched:
            ' with 2,000 dark pixels, up to 99 may be out of place.
            Assert.True(dark > 0 AndAlso unmatched < dark * 0.05, ps & ": " & unmatched & " of " & dark & " dark pixels out of place")
        Next
    End Sub

    ''' <summary>Previews the form's checks, then prints them to the file from the same window.</summary>
    Private Shared Sub PreviewThenPrint(ByVal usePreview As Action(Of PrintPreviewDialog), ByVal previewBut As Button, ByVal dialog As PrintDialog, ByVal printBut As Button, ByVal ps As String)
        ' Handed to the form before any click, so printPreview shows and captures this preview.
        Dim preview As New CapturePreview
        usePreview(preview)
        previewBut.PerformClick()
        ' This is the PrintDialog the form itself shows, so the form's print uses these settings.
        PrintToFile(dialog, ps)
        AcceptNextDialog()
        printBut.PerformClick()
        ' Only page one is compared, against the first render of the preview.
        AssertPrintedAsPreviewed(ps, preview.Pages(0))
    End Sub

    ''' <summary>Renders the form's own preview twice, as a preview dialog drawn again would, then closes.</summary>
    Private Class CapturePreview
        Inherits PrintPreviewDialog
        ''' <summary>
        ''' The first and second renders of the same document. The second shows whether printing
        ''' again starts over from the first check.
        ''' </summary>
        Public Pages, PagesAgain As PreviewPageInfo()
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            ' Runs after the form has set Document and shown the dialog. Closing ends ShowDialog,
            ' so the click that opened it returns.
            MyBase.OnShown(e)
            Pages = Render()
            PagesAgain = Render()
            Close()
        End Sub
        Private Function Render() As PreviewPageInfo()
            ' A fresh controller for each run, so each render collects only its own pages.
            Dim pc As New PreviewPrintController
            Document.PrintController = pc
            Document.Print()
            Return pc.GetPreviewPageInfo()
        End Function
    End Class

    <Fact>
    Public Sub PrintChecksPreviewPutsTwoChecksPerPageAtTheDesignOffsetsAndStartsAgainWhenRedrawn()
        SeedStore()
        Using f As New PrintChecksForm
            f.Show()
            ' All three seeded checks are listed and selected, and three checks two-up take two
            ' pages.
            Assert.Equal(3, f.checkList.Items.Count)
            For Each item As ListViewItem In f.checkList.Items
                item.Selected = True
            Next
            Dim preview As New CapturePreview
            ' Replaces the form's own preview dialog, so the click captures the pages and closes
            ' without waiting on a person.
            f.PrintPreviewDialog1 = preview
            f.printPreview.PerformClick()

            For Each pages As PreviewPageInfo() In {preview.Pages, preview.PagesAgain}
                Assert.Equal(2, pages.Length)
                ' "TOP" is 1.21-1.62 in down on the first check and 3 in lower on the second.
                Assert.False(Ink(pages(0), 0, 1.1))
                Assert.True(Ink(pages(0), 1.2, 1.65))
                ' The second slot on page 1, one check height (3 in) below the first.
                Assert.True(Ink(pages(0), 4.2, 4.65))
                Assert.True(Ink(pages(1), 1.2, 1.65))
                ' Page 2 holds only the third check, so its lower slot stays blank.
                Assert.False(Ink(pages(1), 4.0, 7.0))
            Next
            ' After the preview, the shared design still holds the last check's values.
            Assert.Equal("Cy Cole", FieldText(f, DragDropObjects.IDCodes.PayeeName))
        End Using
        ' A preview marks nothing printed.
        Assert.All(DBManager.GetAccount("Checking").Transactions, Sub(t) Assert.False(t.Printed))
    End Sub

    <Fact>
    Public Sub DataFieldsAreFilledFromTheTransactionAndPlainTextIsKept()
        SeedStore()
        Using f As New PrintChecksForm
            f.Show()
            ' Item 1 is the second seeded check: Bob Baker, 11.50, number 102, "memo 1".
            f.checkList.Items(1).Selected = True
            f.PrintPreviewDialog1 = New CapturePreview
            f.printPreview.PerformClick()

            Assert.Equal("Bob Baker", FieldText(f, DragDropObjects.IDCodes.PayeeName))
            ' The amount is filled as currency with two decimals, and the written amount must
            ' match DBManager.GetWrittenAmount.
            Assert.Equal("$11.50", FieldText(f, DragDropObjects.IDCodes.CheckAmount))
            Assert.Equal(DBManager.GetWrittenAmount(11.5), FieldText(f, DragDropObjects.IDCodes.WrittenAmount))
            Assert.Equal(New Date(2026, 3, 2).ToShortDateString, FieldText(f, DragDropObjects.IDCodes.CheckDate))
            Assert.Equal("memo 1", FieldText(f, DragDropObjects.IDCodes.Memo))
            Assert.Equal("102", FieldText(f, DragDropObjects.IDCodes.CheckNumber))
            Assert.Equal("Pat Payer", FieldText(f, DragDropObjects.IDCodes.PayerName))
            Dim des As CheckDesign = f.GetType().GetField("des", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            ' The plain text object keeps its design text.
            Assert.Equal("TOP", CType(des.DesignObjects(0), TextObject).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ADataFieldPrintsItsWholeValueOnItsLineThoughItsBoxIsNarrower()
        SeedStore()
        ' As the designer sizes a dropped field to its sample text: here 0.3 in, less than "Ann Able".
        Dim d As CheckDesign = DBManager.GetCheckDesign("Two Up")
        ' Only the payee field, DesignObjects(1), is narrowed, to 30 px, about 0.31 in at 96 dpi.
        d.DesignObjects(1).Size = New SizeF(30, 18)
        DBManager.UpdateCheckDesign(d)
        Using f As New PrintChecksForm
            f.Show()
            f.checkList.Items(0).Selected = True
            Dim preview As New CapturePreview
            f.PrintPreviewDialog1 = preview
            ' Item 0 is Ann Able. The ink check below looks only to the right of the box, from
            ' 1.06 to 1.4 in across, so it passes only if the name is drawn past the box's edge
            ' instead of being cut there.
            f.printPreview.PerformClick()

            ' The box spans 0.71-1.02 in across and 1.83-2.02 in down; the name runs on past it.
            Assert.True(Ink(preview.Pages(0), 1.84, 2.0, 1.06, 1.4))
        End Using
    End Sub

    <Fact>
    Public Sub TwoChecksWithTheSameDateAndNumberPrintOnceEach()
        Dim act As Account = SeedStore()
        For i As Integer = 0 To 1
            ' Two identical checks with the same payee (Ann Able), amount, date and number -1; the
            ' list shows them after the seeded three.
            DBManager.AddTransaction(act.ID, New Transaction With {.TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck, .TransactionType = Transaction.TransactionTypes.Expense, .CheckNumber = -1, .Amount = 5, .PayeeID = 20, .CreatedOn = New Date(2026, 4, 1)}, True)
        Next
        ' A check whose payee no longer exists is listed with no payee, and the checks after it too.
        Dim first As Transaction = DBManager.GetAccount(act.ID).Transactions(0)
        ' No payee has ID 99.
        first.PayeeID = 99
        DBManager.UpdateTransaction(act.ID, first)
        Using f As New PrintChecksForm
            f.Show()
            ' Sub-item 3 is the payee column; the changed check shows an empty name.
            Assert.Equal({"", "Bob Baker", "Cy Cole", "Ann Able", "Ann Able"}, f.checkList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text))
            ' Both duplicates are selected, and each must be laid out once.
            f.checkList.Items(3).Selected = True
            f.checkList.Items(4).Selected = True
            ' Two-up, so a single page means no more than the two selected checks were laid out.
            Dim preview As New CapturePreview
            f.PrintPreviewDialog1 = preview
            f.printPreview.PerformClick()

            ' Two checks fill one page of this two-up design.
            Assert.Single(preview.Pages)
        End Using
    End Sub

    <Fact>
    Public Sub PrintingChecksMarksThemPrintedAndTheFilterThenHidesThem()
        SeedStore()
        Using f As New PrintChecksForm
            f.Show()
            f.checkList.Items(0).Selected = True
            f.checkList.Items(2).Selected = True
            ' A real print, not a preview: the controller swap keeps the pages in memory, while
            ' okBut still runs the form's own marking of printed checks.
            Dim pc As PreviewPrintController = PreviewController(f)
            AcceptNextDialog()
            f.okBut.PerformClick()

            Assert.Single(pc.GetPreviewPageInfo())
            ' Checks 101 and 103, the two selected, are marked printed, and 102 is not.
            Dim printed = DBManager.GetAccount("Checking").Transactions.Where(Function(t) t.Printed).Select(Function(t) t.CheckNumber)
            Assert.Equal({101L, 103L}, printed.ToArray())
            ' The ticked filter now hides the printed checks; untick it and they show their date.
            Assert.Equal("102", f.checkList.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
            f.listFilter.Checked = False
            ' Sub-item 2 is the printed date: today for the printed checks, "Never" for 102.
            Assert.Equal({Today.ToShortDateString, "Never", Today.ToShortDateString}, f.checkList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToArray())
        End Using
        ' Reload shows that the printed flag was saved, not only changed in memory.
        TestStore.Reload()
        Assert.True(DBManager.GetAccount("Checking").Transactions(0).Printed)
    End Sub

    <Fact>
    Public Sub BlankChecksNumberOnFromTheAccountAndOnlyARealPrintAdvancesIt()
        SeedStore()
        Using f As New PrintBlankChecksForm
            f.Show()
            ' Index 0 selects the only seeded account and design, Checking and Two Up.
            f.accountBox.SelectedIndex = 0
            f.designBox.SelectedIndex = 0
            ' Three blank checks: two pages two-up, numbered 1001 to 1003.
            f.checkCount.Value = 3
            Dim preview As New CapturePreview
            f.PrintPreviewDialog1 = preview
            f.printPreview.PerformClick()

            ' The second render must lay out the same two pages again, with ink in the lower slot
            ' of page 1.
            Assert.Equal(2, preview.PagesAgain.Length)
            Assert.True(Ink(preview.PagesAgain(0), 4.2, 4.65))
            ' The last number filled is 1003, yet a preview must leave the account's next number
            ' at 1001.
            Assert.Equal("1003", FieldText(f, DragDropObjects.IDCodes.CheckNumber))
            Assert.Equal(1001, DBManager.GetAccount("Checking").NextCheckNumber)
            Assert.Equal("Pat Payer", FieldText(f, DragDropObjects.IDCodes.PayerName))
            Assert.Equal("First Test Bank", FieldText(f, DragDropObjects.IDCodes.BankName))
            ' Fields that come from a transaction stay empty on blank checks.
            For Each code As DragDropObjects.IDCodes In {DragDropObjects.IDCodes.PayeeName, DragDropObjects.IDCodes.CheckAmount, DragDropObjects.IDCodes.WrittenAmount, DragDropObjects.IDCodes.CheckDate, DragDropObjects.IDCodes.Memo}
                Assert.Equal("", FieldText(f, code))
            Next

            Dim pc As PreviewPrintController = PreviewController(f)
            AcceptNextDialog()
            ' The real print numbers 1001 to 1003 again and moves the next number on to 1004.
            f.continueBut.PerformClick()
            Assert.Equal(2, pc.GetPreviewPageInfo().Length)
            Assert.Equal("1003", FieldText(f, DragDropObjects.IDCodes.CheckNumber))
            Assert.Equal(1004, DBManager.GetAccount("Checking").NextCheckNumber)

            AcceptNextDialog()
            ' A second print continues from the stored number: 1004 to 1006, with 1007 next.
            f.continueBut.PerformClick()
            Assert.Equal("1006", FieldText(f, DragDropObjects.IDCodes.CheckNumber))
            Assert.Equal(1007, DBManager.GetAccount("Checking").NextCheckNumber)
        End Using
    End Sub

    <Fact>
    Public Sub TestCheckPrintsOnePageOfChecksWithTheSampleTexts()
        SeedStore()
        Dim handler As New PrintChecksHandler
        ' The handler prints through its own pDoc, so it too gets a preview controller.
        Dim pc As PreviewPrintController = PreviewController(handler)
        AcceptNextDialog()
        ' Nothing is passed for the dialog, and the dialog that follows is accepted by the timer
        ' armed above.
        handler.LoadPrintForm(Nothing, DBManager.GetCheckDesign("Two Up"))

        Dim pages As PreviewPageInfo() = pc.GetPreviewPageInfo()
        Assert.Single(pages)
        ' One page holding both checks' TOP text, while the data fields keep their sample text.
        Assert.True(Ink(pages(0), 1.2, 1.65))
        Assert.True(Ink(pages(0), 4.2, 4.65))
        Assert.Equal("sample 0", FieldText(handler, DragDropObjects.IDCodes.PayeeName))
    End Sub

    <Fact>
    Public Sub ARealPrintPutsItsTextsWhereThePreviewShowsThem()
        SeedStore()
        Using f As New PrintChecksForm
            f.Show()
            f.checkList.Items(0).Selected = True
            f.checkList.Items(1).Selected = True
            ' Two checks fill one page, and that page is the one compared.
            PreviewThenPrint(Sub(p) f.PrintPreviewDialog1 = p, f.printPreview, f.PrintDialog1, f.okBut, "checks.ps")
        End Using
        Using f As New PrintBlankChecksForm
            f.Show()
            f.accountBox.SelectedIndex = 0
            f.designBox.SelectedIndex = 0
            ' The blank checks use whatever count the form starts with.
            PreviewThenPrint(Sub(p) f.PrintPreviewDialog1 = p, f.printPreview, f.PrintDialog1, f.continueBut, "blank.ps")
        End Using
        ' The test check has no preview of its own: one made through its document stands for it.
        Dim handler As New PrintChecksHandler
        ' This handler only makes the reference preview.
        Dim pc As PreviewPrintController = PreviewController(handler)
        AcceptNextDialog()
        handler.LoadPrintForm(Nothing, DBManager.GetCheckDesign("Two Up"))
        ' A dialog set to print to test.ps, handed to a second handler that prints with it.
        Dim dialog As New PrintDialog
        PrintToFile(dialog, "test.ps")
        AcceptNextDialog()
        Call New PrintChecksHandler().LoadPrintForm(dialog, DBManager.GetCheckDesign("Two Up"))
        ' The file is compared with the first page of the reference preview.
        AssertPrintedAsPreviewed("test.ps", pc.GetPreviewPageInfo()(0))
    End Sub
End Class
