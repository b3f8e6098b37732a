Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms
Imports CheckStudioPersonalV2
Imports Xunit

''' <summary>
''' The check designer: hit testing, moving and resizing on the panel, lines and rectangles on the
''' printer, design save and reload, and the Designer form's undo list.
''' </summary>
Public Class DesignerTests

    'Drives the panel's own mouse handlers and counts the undo steps it hands out
    Private Class TestPanel
        Inherits DesignerPanel
        ''' <summary>
        ''' Each raise of NewActionStep adds one here, so the tests can tell how many undo steps a
        ''' gesture produced.
        ''' </summary>
        Public Steps As Integer

        Public Sub New()
            ' The handler ignores the objects it is passed and only counts, and it is attached in
            ' the constructor so that every step raised during the test is counted.
            AddHandler NewActionStep, Sub(objs) Steps += 1
        End Sub

        ''' <summary>
        ''' The left button is held through down, move and up. There is a single move straight to
        ''' the end point, so the handlers see the whole offset in one event.
        ''' </summary>
        Public Sub Drag(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, x1, y1, 0))
            OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, x2, y2, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, x2, y2, 0))
        End Sub

        Public Sub ClickAt(ByVal x As Integer, ByVal y As Integer)
            ' A click is a drag of zero length, so anything the down event grabbed moves by
            ' nothing.
            Drag(x, y, x, y)
        End Sub

        'Drops a Printable Data Items entry at a point of the panel
        Public Sub DropAt(ByVal item As DragDropObjects, ByVal x As Integer, ByVal y As Integer)
            ' DragEventArgs holds X and Y in screen coordinates, so the panel point is converted
            ' before the event is built.
            Dim screen As Point = PointToScreen(New Point(x, y))
            ' The key state is 0, so no modifier keys are down. Copy is both the allowed effect
            ' and the effect.
            OnDragDrop(New DragEventArgs(New DataObject(item), 0, screen.X, screen.Y, DragDropEffects.Copy, DragDropEffects.Copy))
        End Sub
    End Class

    Private Shared Function NewRectangle(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single) As RectangleObject
        Dim r As New RectangleObject
        r.Location = New PointF(x, y)
        r.Size = New SizeF(w, h)
        Return r
    End Function

    Private Shared Function NewLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As LineObject
        Dim l As New LineObject
        l.LinePoint1 = New PointF(x1, y1)
        l.LinePoint2 = New PointF(x2, y2)
        ' The box is taken from the smaller coordinates and the absolute differences, so either
        ' point order gives the same box. For example, NewLine(40, 200, 240, 300) gets a location
        ' of (40, 200) and a size of (200, 100).
        l.Location = New PointF(Math.Min(x1, x2), Math.Min(y1, y2))
        l.Size = New SizeF(Math.Abs(x2 - x1), Math.Abs(y2 - y1))
        Return l
    End Function

    ''' <summary>
    ''' A click in a tool window takes the activation from the designer, and the designer's in turn
    ''' from the tool windows: each window gets the inactive WM_ACTIVATE and WM_NCACTIVATE without
    ''' an error, which would end the program.
    ''' </summary>
    <Theory>
    <InlineData(GetType(Designer))>
    <InlineData(GetType(DataFieldWindow))>
    <InlineData(GetType(PaperInfo))>
    Public Sub WindowsLoseActivationWithoutAnError(ByVal formType As Type)
        ' The form is built with its parameterless constructor and disposed when the test ends.
        Using f As Form = CType(Activator.CreateInstance(formType), Form)
            ' WndProc is protected, so it is found through reflection with NonPublic and Instance.
            Dim wndProc As Reflection.MethodInfo = formType.GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            For Each msg As Integer In New Integer() {&H6, &H86}
                ' Reading f.Handle creates the window. Both messages carry a zero wParam. An
                ' exception inside WndProc comes back wrapped by Invoke and fails the test.
                wndProc.Invoke(f, New Object() {Message.Create(f.Handle, msg, IntPtr.Zero, IntPtr.Zero)})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ClickSelectsWhatIsDrawnThere()
        ' The text covers (60,60) to (140,80) and the box covers (40,40) to (240,140). The point
        ' (70,70) lies inside both, yet the text wins.
        Using panel As New TestPanel
            Dim txt As New TextObject
            txt.Location = New PointF(60, 60)
            txt.Size = New SizeF(80, 20)
            Dim box As RectangleObject = NewRectangle(40, 40, 200, 100)
            Dim line As LineObject = NewLine(40, 200, 240, 300)
            panel.DesignObjects.Add(txt)
            panel.DesignObjects.Add(box)
            panel.DesignObjects.Add(line)

            'The box lies on top, but only its outline covers the text inside it
            panel.ClickAt(70, 70)
            Assert.True(txt.Selected)
            Assert.False(box.Selected)
            ' The point (200,42) is 2 px below the box's top edge at y 40 and outside the text.
            panel.ClickAt(200, 42)
            Assert.True(box.Selected)
            Assert.False(txt.Selected)
            'A line is hit within a few pixels of its stroke, not anywhere in its box
            panel.ClickAt(142, 248)
            Assert.True(line.Selected)
            ' At x 160 the stroke is at y 260, 30 px away, although the point lies inside the
            ' line's box. It also lies below the rectangle, so nothing is selected.
            panel.ClickAt(160, 230)
            Assert.False(line.Selected)
            Assert.False(box.Selected)
        End Using
    End Sub

    <Fact>
    Public Sub CtrlClickAndMarqueeSelectSeveral()
        Using panel As New TestPanel
            Dim a As RectangleObject = NewRectangle(40, 40, 50, 50)
            Dim b As RectangleObject = NewRectangle(140, 40, 50, 50)
            Dim c As RectangleObject = NewRectangle(40, 200, 50, 50)
            panel.DesignObjects.Add(a)
            panel.DesignObjects.Add(b)
            panel.DesignObjects.Add(c)

            ' Each click lands on a left edge, because a rectangle is hit only on its outline.
            panel.ClickAt(40, 55)
            panel.ControlIsDown = True
            panel.ClickAt(140, 55)
            Assert.True(a.Selected And b.Selected)
            Assert.True(panel.MultipleItemsSelected)
            ' A second Ctrl click on a selected object takes it out of the selection.
            panel.ClickAt(140, 55)
            Assert.False(b.Selected)
            panel.ControlIsDown = False

            ' The drag starts on empty space, so it draws a marquee from (30,30) to (200,100).
            ' That marquee holds a (40 to 90) and b (140 to 190) across, but not c, which starts
            ' at y 200.
            panel.Drag(30, 30, 200, 100)
            Assert.True(a.Selected And b.Selected)
            Assert.False(c.Selected)
            ' Selecting, by click or by marquee, never adds an undo step.
            Assert.Equal(0, panel.Steps)
        End Using
    End Sub

    <Fact>
    Public Sub DragMovesEverySelectedObjectAsOneStep()
        Using panel As New TestPanel
            Dim box As RectangleObject = NewRectangle(40, 40, 50, 50)
            Dim line As LineObject = NewLine(100, 200, 200, 220)
            panel.DesignObjects.Add(box)
            panel.DesignObjects.Add(line)
            box.Selected = True
            line.Selected = True

            ' The grab is on the box's left edge, and the offset is (30,10). Both selected objects
            ' move by that offset.
            panel.Drag(40, 60, 70, 70)

            Assert.Equal(New PointF(70, 50), box.Location)
            ' The size stays 50 by 50, so the grab moved the box rather than resizing it.
            Assert.Equal(New SizeF(50, 50), box.Size)
            Assert.Equal(New PointF(130, 210), line.LinePoint1)
            Assert.Equal(New PointF(230, 230), line.LinePoint2)
            Assert.Equal(New PointF(130, 210), line.Location)
            ' Moving two objects counts as a single undo step.
            Assert.Equal(1, panel.Steps)
        End Using
    End Sub

    <Fact>
    Public Sub HandlesResizeAndAnEdgeDraggedPastTheOtherTurnsTheBoxOver()
        Using panel As New TestPanel
            Dim box As RectangleObject = NewRectangle(100, 100, 80, 60)
            panel.DesignObjects.Add(box)
            box.Selected = True

            'Bottom right corner
            panel.Drag(180, 160, 200, 170)
            Assert.Equal(New RectangleF(100, 100, 100, 70), box.BoundingRectangle)
            'Left edge dragged 150 px right, past the right edge at 200
            panel.Drag(100, 135, 250, 135)
            ' The left side ends at 250, past the right side at 200, so the box becomes x 200,
            ' width 50.
            Assert.Equal(New RectangleF(200, 100, 50, 70), box.BoundingRectangle)
            Assert.Equal(2, panel.Steps)

            'A line's end point moves alone and its box follows
            Dim line As LineObject = NewLine(300, 300, 400, 300)
            panel.DesignObjects.Add(line)
            line.Selected = True
            ' Only the grabbed end (400,300) moves, to (380,340). The box then spans (300,300) to
            ' (380,340).
            panel.Drag(400, 300, 380, 340)
            Assert.Equal(New PointF(300, 300), line.LinePoint1)
            Assert.Equal(New PointF(380, 340), line.LinePoint2)
            Assert.Equal(New RectangleF(300, 300, 80, 40), line.BoundingRectangle)
        End Using
    End Sub

    <Fact>
    Public Sub ShortBoxesHaveNoHandlesSoACornerDragMovesThem()
        Using panel As New TestPanel
            Dim box As RectangleObject = NewRectangle(100, 100, 80, 20)
            panel.DesignObjects.Add(box)
            box.Selected = True

            ' Because the box is only 20 high, a grab at the corner (180,120) moves it by (20,10)
            ' instead of resizing it.
            panel.Drag(180, 120, 200, 130)

            Assert.Equal(New RectangleF(120, 110, 80, 20), box.BoundingRectangle)
        End Using
    End Sub

    'Dark within a pixel of the point, as a one pixel pen may fall either side of it
    Private Shared Function IsDark(ByVal bmp As Bitmap, ByVal x As Integer, ByVal y As Integer) As Boolean
        ' The 3 by 3 neighbourhood needs the point to be at least one pixel inside the bitmap,
        ' otherwise GetPixel throws.
        For dx As Integer = -1 To 1
            For dy As Integer = -1 To 1
                If bmp.GetPixel(x + dx, y + dy).GetBrightness < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub LineAndRectanglePrintInInchesFromTheCheckCorner()
        Using bmp As New Bitmap(400, 300)
            ' At 100 dpi one inch is 100 px, so an inch value maps straight to a pixel count.
            bmp.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                'Pixels at 96 dpi less the 20 pixel margin, plus the check's offset in inches
                Dim line As LineObject = NewLine(116, 68, 212, 68)
                Dim box As RectangleObject = NewRectangle(20, 20, 96, 48)
                For Each o As DesignObject In New DesignObject() {line, box}
                    ' Printer output is drawn in inches, with pixel coordinates divided by the 96
                    ' dpi given in SDpiX and SDpiY.
                    o.DisplayDestination = DesignObject.DisplayDestinations.Printer
                    o.SDpiX = 96
                    o.SDpiY = 96
                Next
                line.OffsetX = 0.25
                line.OffsetY = 0.1
                box.OffsetX = 2
                box.OffsetY = 1
                ' For the line, (116-20)/96 = 1 plus 0.25 gives 1.25 in, and (212-20)/96 = 2 plus
                ' 0.25 gives 2.25 in. For y, 48/96 = 0.5 plus 0.1 gives 0.6 in, which is 125 to
                ' 225 px at y 60.
                line.RenderObject(g)
                ' The box's corner (20,20) less the margin is 0, plus the offsets 2 and 1 in. That
                ' places it at 200 to 300 px across and 100 to 150 px down.
                box.RenderObject(g)
            End Using

            'Line: 1.25" to 2.25" across at 0.6" down
            Assert.True(IsDark(bmp, 175, 60))
            ' The point x 115 lies 10 px before the line starts, x 235 lies 10 px after it ends,
            ' and y 66 lies 6 px below it.
            Assert.False(IsDark(bmp, 115, 60))
            Assert.False(IsDark(bmp, 235, 60))
            Assert.False(IsDark(bmp, 175, 66))
            'Box: 2" to 3" across, 1" to 1.5" down, outline only
            Assert.True(IsDark(bmp, 250, 100))
            Assert.True(IsDark(bmp, 200, 125))
            Assert.True(IsDark(bmp, 300, 125))
            Assert.True(IsDark(bmp, 250, 150))
            ' The centre, (250,125), stays light because only the outline is drawn. The point
            ' (250,160) lies 10 px below the bottom edge.
            Assert.False(IsDark(bmp, 250, 125))
            Assert.False(IsDark(bmp, 250, 160))
        End Using
    End Sub

    <Fact>
    Public Sub ThePreviewDrawsADesignInTheSamePlaceEachTime()
        Dim design As New CheckDesign
        design.CheckSize = New SizeF(6, 2.5)
        design.ShowMicrLine = False
        design.DesignObjects.Add(NewRectangle(100, 60, 120, 40))
        design.DesignObjects.Add(NewLine(40, 150, 300, 150))
        Using host As New Form
            ' The preview is handed a form that has been shown.
            host.Show()
            Dim preview As New DesignPreview
            preview.SetDesign(design, host)
            ' Each render is copied into its own Bitmap, so the two images compared are separate
            ' even if the renderer reuses its image.
            Dim first As New Bitmap(preview.RenderDesign(1))
            Dim second As New Bitmap(preview.RenderDesign(1))
            ' The first render must hold something dark, so two blank images cannot pass the
            ' comparison that follows.
            Assert.True(IsDark(first, 80, 60))
            For x As Integer = 0 To first.Width - 1
                For y As Integer = 0 To first.Height - 1
                    Assert.Equal(first.GetPixel(x, y), second.GetPixel(x, y))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SavedDesignReloadsWithItsObjectsAndEditsStayOffIt()
        TestStore.Fresh()
        Dim design As New CheckDesign
        design.Name = "Round Trip"
        design.CheckSize = New SizeF(8.5, 3.5)
        design.CheckLocation = New PointF(1.5, 0)
        design.ChecksPerPage = 3
        design.ShowMicrLine = False
        Dim payee As New TextObject
        payee.Text = "Payee Name"
        payee.IsData = True
        payee.ObjCode = DragDropObjects.IDCodes.PayeeName
        payee.Location = New PointF(60, 60)
        payee.Size = New SizeF(80, 18)
        design.DesignObjects.Add(payee)
        design.DesignObjects.Add(NewLine(40, 100, 300, 100))
        design.DesignObjects.Add(NewRectangle(400, 40, 120, 40))
        ' AddCheckDesign returns True when the design has been stored.
        Assert.True(DBManager.AddCheckDesign(design, True))

        TestStore.Reload()
        Dim stored As CheckDesign = DBManager.GetCheckDesign("Round Trip")
        ' The design read back after the reload must equal the one that was saved, and the payee
        ' must still be a data field with its code.
        Assert.True(stored.Equals(design))
        Dim storedPayee As TextObject = CType(stored.DesignObjects(0), TextObject)
        Assert.True(storedPayee.IsData)
        Assert.Equal(DragDropObjects.IDCodes.PayeeName, storedPayee.ObjCode)

        'The designer works on copies, so a move there leaves the stored design as it was
        Using panel As New TestPanel
            panel.Design = stored
            panel.SetDesignObjects()
            ' The point (70,65) is inside the payee text, which spans (60,60) to (140,78). The
            ' drag that follows moves it by (50,20) to (110,80).
            panel.ClickAt(70, 65)
            panel.Drag(70, 65, 120, 85)
            Assert.Equal(New PointF(110, 80), panel.DesignObjects(0).Location)
        End Using
        ' The stored design keeps (60,60), because the panel moved its own copy.
        Assert.Equal(New PointF(60, 60), stored.DesignObjects(0).Location)
    End Sub

    <Fact>
    Public Sub DesignRenamedInTheDesignerIsUpdatedByItsID()
        TestStore.Fresh()
        Dim design As New CheckDesign
        design.Name = "Personal"
        Assert.True(DBManager.AddCheckDesign(design, True))
        ' The design is cloned, so the rename touches only the copy until UpdateCheckDesign is
        ' called.
        Dim edited As CheckDesign = CType(SerializationManager.clone(DBManager.GetCheckDesign("Personal")), CheckDesign)
        edited.Name = "Personal Blue"

        Assert.True(DBManager.UpdateCheckDesign(edited))

        ' The update finds the design by ID, so the old name is gone, the ID is kept, and no
        ' second design is added.
        Assert.Null(DBManager.GetCheckDesign("Personal"))
        Assert.Equal(edited.ID, DBManager.GetCheckDesign("Personal Blue").ID)
        Assert.Equal(1, DBManager.CheckDesigns.Count)
    End Sub

    <Fact>
    Public Sub RenamingADesignToAnotherNameInOtherCaseLeavesThatDesignAsItWas()
        TestStore.Fresh()
        Assert.True(DBManager.AddCheckDesign(New CheckDesign With {.Name = "Business Check"}, True))
        Assert.True(DBManager.AddCheckDesign(New CheckDesign With {.Name = "Personal Check"}, True))
        Dim edited As CheckDesign = CType(SerializationManager.clone(DBManager.GetCheckDesign("Business Check")), CheckDesign)
        edited.Name = "PERSONAL CHECK"

        Assert.True(DBManager.UpdateCheckDesign(edited))

        Assert.Null(DBManager.GetCheckDesign("Business Check"))
        ' The design named "Personal Check" keeps its own ID, so the rename did not overwrite it.
        Assert.NotEqual(edited.ID, DBManager.GetCheckDesign("Personal Check").ID)
    End Sub

    <Fact>
    Public Sub NewDesignNamedAsAStoredOneInOtherCaseIsRefused()
        TestStore.Fresh()
        Assert.True(DBManager.AddCheckDesign(New CheckDesign With {.Name = "Business Check"}, True))
        ' The save should open a dialog captioned "Choose Another Name", and DialogAnswers clicks
        ' its OK button.
        Using form As New Designer, answers As New DialogAnswers("Choose Another Name", "OK")
            form.Show()
            ' The paperInfo field is private, so it is read through reflection.
            Dim paperInfo As PaperInfo = CType(GetType(Designer).GetField("paperInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), PaperInfo)
            paperInfo.designNameBox.Text = "business check"
            form.SaveToolStripButton.PerformClick()
            ' An empty answer queue shows that the dialog did appear.
            Assert.True(answers.AllAnswered)
        End Using
    End Sub

    <Fact>
    Public Sub UndoStepsBackAndANewStepDropsTheUndoneOnes()
        TestStore.Fresh()
        Using form As New Designer
            form.Show()
            Dim panel As DesignerPanel = form.DesignerPanel1
            Dim box As RectangleObject = NewRectangle(40, 40, 50, 50)
            panel.DesignObjects.Add(box)
            box.Selected = True
            ' Copying once and pasting twice leaves three objects.
            panel.CopySelectedObjects()
            panel.PasteClipboardObjects()
            panel.PasteClipboardObjects()
            Assert.Equal(3, panel.DesignObjects.Count)

            form.stepBack.PerformClick()
            Assert.Equal(2, panel.DesignObjects.Count)
            ' After a step back there is a step to go forward to.
            Assert.True(form.stepForward.Enabled)

            panel.PasteClipboardObjects()
            ' A new paste drops the step that had been undone, so the forward button is disabled.
            Assert.False(form.stepForward.Enabled)
            form.stepBack.PerformClick()
            Assert.Equal(2, panel.DesignObjects.Count)
            form.stepForward.PerformClick()
            Assert.Equal(3, panel.DesignObjects.Count)
            ' The redone paste comes back where it was made, at (70,70), which is 30 px right and
            ' down from the box at (40,40).
            Assert.Equal(New PointF(70, 70), panel.DesignObjects(2).Location)
        End Using
    End Sub

    <Fact>
    Public Sub DroppedDataFieldsAreMarkedForPrinting()
        TestStore.Fresh()
        Dim logoID As Guid = Guid.NewGuid
        Using logo As New Bitmap(192, 96)
            DBManager.SaveImage(logo, SavedImage.ImageTypes.Design, logoID)
        End Using
        ' The account name "Checking" is the only link between the dropped logo entry and this
        ' image.
        Assert.True(DBManager.AddAccount(New Account With {.Name = "Checking", .LogoImage = logoID}))

        Using panel As New TestPanel
            panel.DropAt(New DragDropObjects With {.ID = DragDropObjects.IDCodes.PayeeName, .DisplayString = "Payee Name"}, 50, 60)
            ' The logo entry carries the account name as its DisplayString, and the dropped object
            ' gets that account's image ID.
            panel.DropAt(New DragDropObjects With {.ID = DragDropObjects.IDCodes.LogoImage, .DisplayString = "Checking"}, 300, 40)

            Dim payee As TextObject = Assert.IsType(Of TextObject)(panel.DesignObjects(0))
            Assert.Equal("Payee Name", payee.Text)
            Assert.True(payee.IsData)
            Assert.Equal(DragDropObjects.IDCodes.PayeeName, payee.ObjCode)
            Assert.Equal(New PointF(50, 60), payee.Location)
            Dim logoObj As ImageObject = Assert.IsType(Of ImageObject)(panel.DesignObjects(1))
            Assert.Equal(logoID, logoObj.ImageID)
            Assert.True(logoObj.IsData)
            Assert.Equal(DragDropObjects.IDCodes.LogoImage, logoObj.ObjCode)
            'Two inches by one at the picture's 96 dpi, in screen pixels
            Using g As Graphics = panel.CreateGraphics()
                ' The image is 192 by 96 px at 96 dpi, which is 2 by 1 in, scaled to the panel's
                ' dpi and compared to one decimal place.
                Assert.Equal(2 * g.DpiX, logoObj.Size.Width, 1)
                Assert.Equal(g.DpiY, logoObj.Size.Height, 1)
            End Using
            ' Each drop adds one undo step.
            Assert.Equal(2, panel.Steps)
        End Using
    End Sub
End Class
