Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Collections.Generic

''' <summary>
''' The check canvas of the Designer. Object positions are panel pixels and the check's top left
''' corner sits at (20, 20). The panel draws the check outline, each object through its own
''' RenderObject and the sample coded line; it creates, selects, moves, resizes, deletes, cuts,
''' copies and pastes objects and edits text objects in place. Undo and redo belong to the
''' Designer form, which takes a snapshot of DesignObjects on every NewActionStep.
''' </summary>
Public Class DesignerPanel
    Inherits Control

    ''' <summary>
    ''' The Arrow tool selects, moves and sizes objects. Every other tool makes OnMouseDown start a
    ''' drag-out, and OnMouseUp hands the dragged box to CreateObject.
    ''' </summary>
    Public Enum DesignerTools
        Arrow
        Line
        Rectangle
        Text
        Picture
    End Enum

    ''' <summary>
    ''' The handle under the mouse. Box handles are the eight squares of
    ''' DesignObject.DrawSizingBorder, line handles the two end points.
    ''' </summary>
    Private Enum SizingHandles
        ''' <summary>
        ''' HandleAt returns None when the point is near no handle, and also for any box under 30
        ''' pixels high.
        ''' </summary>
        None
        Left
        Right
        Top
        Bottom
        TopLeft
        TopRight
        BottomLeft
        BottomRight
        ''' <summary>
        ''' Point1 and Point2 come back only for a LineObject. ResizeObject moves just that end
        ''' point for them and ignores SizingLeft and SizingTop.
        ''' </summary>
        Point1
        Point2
    End Enum

    'Raised on every mouse move and after the selection, a position or a size changed
    Public Event MousePositionMoved()
    'Raised after each completed edit with the list as it is after the edit
    Public Event NewActionStep(ByVal Dobjs As Collection(Of DesignObject))

    ''' <summary>
    ''' CheckSize is multiplied by the screen DPI everywhere it is drawn, so it is held in inches.
    ''' For example, 6 by 2.75 at 96 dpi draws as 576 by 264 pixels.
    ''' </summary>
    Private _design As New CheckDesign
    ''' <summary>
    ''' The panel only clears and refills this one instance. Every NewActionStep passes this same
    ''' collection, so a handler that keeps it without copying will see later edits.
    ''' </summary>
    Private _designObjects As New Collection(Of DesignObject)
    Private _activeTool As DesignerTools = DesignerTools.Arrow
    ''' <summary>
    ''' These modifier flags are set from the panel's own key events and cleared when it loses
    ''' focus.
    ''' </summary>
    Private _controlIsDown As Boolean
    Private _shiftIsDown As Boolean
    Private _mouseIsDown As Boolean
    ''' <summary>
    ''' Both drags measure from this point: move and size travel is taken from it, and it is one
    ''' corner of DragRectangle.
    ''' </summary>
    Private _mouseDownPosition As Point
    Private _multipleItemsSelected As Boolean
    ''' <summary>
    ''' This is set on a press over empty space with the Arrow tool and cleared on mouse up, after
    ''' the marquee selects.
    ''' </summary>
    Private _showSelectionBorder As Boolean
    Private _sizing As Boolean
    Private _sizingLeft As Boolean
    Private _sizingTop As Boolean
    ''' <summary>
    ''' This is true only while the editor's title strip is held. It moves the editor panel, not any
    ''' design object.
    ''' </summary>
    Private _textEditorMouseDown As Boolean
    Private _textEditorDownPos As Point
    Private _oldEditorPosition As Point
    Private _reOrderIndexes As New StringCollection

    'Objects copied or cut; shared so a design can be pasted into another designer window
    Private Shared _clipboard As Collection(Of DesignObject)

    ''' <summary>
    ''' This is the object whose handle was pressed. It is cleared on mouse up, while _sizeHandle
    ''' keeps its last value and is read only while Sizing is true.
    ''' </summary>
    Private _sizeObject As DesignObject
    Private _sizeHandle As SizingHandles = SizingHandles.None
    ''' <summary>
    ''' This is true from a press on a selected object until mouse up. While it is set, OnMouseMove
    ''' moves every selected object.
    ''' </summary>
    Private _moving As Boolean
    ''' <summary>
    ''' This is true while a non-Arrow tool is dragging out a new object.
    ''' </summary>
    Private _drawing As Boolean
    ''' <summary>
    ''' This is the latest mouse point. It is the second corner of DragRectangle and the end of a
    ''' new line.
    ''' </summary>
    Private _currentPosition As Point

    'In place text editor
    Private editorPanel As Panel
    Private editorGrip As Label
    Private editorBox As TextBox
    Private editorAlign As ComboBox
    ''' <summary>
    ''' The font and colour picked in the editor are held here. They reach the object only when
    ''' CloseTextEditor applies them.
    ''' </summary>
    Private editorFont As Font
    Private editorColor As Color
    ''' <summary>
    ''' This is the TextObject being edited. New text is not in DesignObjects until the edit is
    ''' applied.
    ''' </summary>
    Private editObject As TextObject
    Private editIsNew As Boolean
    ''' <summary>
    ''' This is true when new text was dragged out at least 10 by 10 pixels. It keeps the drawn size
    ''' instead of the measured one.
    ''' </summary>
    Private editBoxDrawn As Boolean

    Public Sub New()
        MyBase.New()
        ' Every mouse move can invalidate, so double buffering keeps redraws steady. Selectable
        ' lets Focus() take the keyboard, so Delete and the modifier keys reach OnKeyDown.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        BackColor = Color.White
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Holds the paper settings; the objects on screen are in DesignObjects until saved.
    ''' </summary>
    Public Property Design() As CheckDesign
        Get
            Return _design
        End Get
        Set(ByVal value As CheckDesign)
            _design = value
            ' Setting Design redraws the outline and coded line only. The objects on screen change
            ' only when SetDesignObjects is called.
            Invalidate()
        End Set
    End Property

    Public ReadOnly Property DesignObjects() As Collection(Of DesignObject)
        Get
            Return _designObjects
        End Get
    End Property

    ''' <summary>
    ''' The tool is read at mouse down and again in CreateObject at mouse up.
    ''' </summary>
    Public Property ActiveTool() As DesignerTools
        Get
            Return _activeTool
        End Get
        Set(ByVal value As DesignerTools)
            _activeTool = value
        End Set
    End Property

    ''' <summary>
    ''' OnMouseDown also checks Control.ModifierKeys, so Ctrl or Shift still adds to the selection
    ''' when these flags are stale.
    ''' </summary>
    Public Property ControlIsDown() As Boolean
        Get
            Return _controlIsDown
        End Get
        Set(ByVal value As Boolean)
            _controlIsDown = value
        End Set
    End Property

    Public Property ShiftIsDown() As Boolean
        Get
            Return _shiftIsDown
        End Get
        Set(ByVal value As Boolean)
            _shiftIsDown = value
        End Set
    End Property

    Public Property MouseIsDown() As Boolean
        Get
            Return _mouseIsDown
        End Get
        Set(ByVal value As Boolean)
            _mouseIsDown = value
        End Set
    End Property

    Public Property MouseDownPosition() As Point
        Get
            Return _mouseDownPosition
        End Get
        Set(ByVal value As Point)
            _mouseDownPosition = value
        End Set
    End Property

    ''' <summary>
    ''' This is recomputed from SelectedCount after each selection change and cleared by DeselectAll
    ''' and deletes.
    ''' </summary>
    Public Property MultipleItemsSelected() As Boolean
        Get
            Return _multipleItemsSelected
        End Get
        Set(ByVal value As Boolean)
            _multipleItemsSelected = value
        End Set
    End Property

    'The marquee rectangle is shown while the arrow tool drags over empty space
    Public Property ShowSelectionBorder() As Boolean
        Get
            Return _showSelectionBorder
        End Get
        Set(ByVal value As Boolean)
            _showSelectionBorder = value
        End Set
    End Property

    Public Property Sizing() As Boolean
        Get
            Return _sizing
        End Get
        Set(ByVal value As Boolean)
            _sizing = value
        End Set
    End Property

    'The handle being dragged moves the left edge
    Public Property SizingLeft() As Boolean
        Get
            Return _sizingLeft
        End Get
        Set(ByVal value As Boolean)
            _sizingLeft = value
        End Set
    End Property

    'The handle being dragged moves the top edge
    Public Property SizingTop() As Boolean
        Get
            Return _sizingTop
        End Get
        Set(ByVal value As Boolean)
            _sizingTop = value
        End Set
    End Property

    Public Property TextEditorMouseDown() As Boolean
        Get
            Return _textEditorMouseDown
        End Get
        Set(ByVal value As Boolean)
            _textEditorMouseDown = value
        End Set
    End Property

    'Screen position where the text editor's title strip was pressed
    Public Property TextEditorDownPos() As Point
        Get
            Return _textEditorDownPos
        End Get
        Set(ByVal value As Point)
            _textEditorDownPos = value
        End Set
    End Property

    'Where the text editor was when its drag started
    Public Property OldEditorPosition() As Point
        Get
            Return _oldEditorPosition
        End Get
        Set(ByVal value As Point)
            _oldEditorPosition = value
        End Set
    End Property

    Public Property ReOrderIndexes() As StringCollection
        Get
            Return _reOrderIndexes
        End Get
        Set(ByVal value As StringCollection)
            _reOrderIndexes = value
        End Set
    End Property
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Loads clones of Design's objects, so edits stay off the design the panel was given.
    ''' </summary>
    Public Sub SetDesignObjects()
        Try
            ' The open editor is closed without applying, because the object it edits is about to
            ' leave the list.
            CloseTextEditor(False)
            _designObjects.Clear()
            If Design IsNot Nothing AndAlso Design.DesignObjects IsNot Nothing Then
                For Each dObj As DesignObject In CType(SerializationManager.clone(Design.DesignObjects), Collection(Of DesignObject))
                    ' The loaded objects are reset so none starts selected, highlighted or
                    ' mid-drag, and each draws for the screen.
                    dObj.Selected = False
                    dObj.MouseOver = False
                    dObj.MouseIsDown = False
                    dObj.DisplayDestination = DesignObject.DisplayDestinations.Screen
                    _designObjects.Add(dObj)
                Next
            End If
            MultipleItemsSelected = False
            Invalidate()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The except object keeps whatever Selected state it had; passing Nothing clears every object.
    ''' MultipleItemsSelected becomes False because at most one selected object can remain.
    ''' </summary>
    Public Sub DeselectAll(ByVal except As DesignObject)
        For Each dObj As DesignObject In DesignObjects
            If dObj IsNot except Then
                dObj.Selected = False
            End If
        Next
        MultipleItemsSelected = False
        Invalidate()
        RaiseEvent MousePositionMoved()
    End Sub

    Public Sub CutSelectedObjects()
        ' While the in-place text box has focus, cut, copy and paste act on its text instead of on
        ' the design objects.
        If EditorHasFocus() Then
            editorBox.Cut()
            Return
        End If
        ' The copy raises no event and the delete raises one NewActionStep, so a cut is a single
        ' undo step.
        CopySelectedObjects()
        DeleteSelectedObjects()
    End Sub

    Public Sub CopySelectedObjects()
        If EditorHasFocus() Then
            editorBox.Copy()
            Return
        End If
        ' This collects the live objects that are selected. Only the result of
        ' SerializationManager.clone is kept as the clipboard.
        Dim copies As New Collection(Of DesignObject)
        For Each dObj As DesignObject In DesignObjects
            If dObj.Selected Then
                copies.Add(dObj)
            End If
        Next
        ' With nothing selected the clipboard is left as it was, so an empty copy does not wipe an
        ' earlier one.
        If copies.Count > 0 Then
            _clipboard = CType(SerializationManager.clone(copies), Collection(Of DesignObject))
        End If
    End Sub

    ''' <summary>
    ''' Adds the copied objects 10 pixels below and right of where they were copied from; each
    ''' further paste lands 10 pixels further on.
    ''' </summary>
    Public Sub PasteClipboardObjects()
        If EditorHasFocus() Then
            editorBox.Paste()
            Return
        End If
        ' Nothing has been copied yet, or the copy held no objects.
        If _clipboard Is Nothing OrElse _clipboard.Count = 0 Then Return
        ' The offset is applied to the clipboard entries themselves, so it adds up. The first
        ' paste lands 10 pixels down and right of the source and the second 20.
        For Each dObj As DesignObject In _clipboard
            OffsetObject(dObj, 10, 10)
        Next
        ' The objects added are the clone's results, not the clipboard entries, so the clipboard
        ' can be pasted again.
        Dim pasted As Collection(Of DesignObject) = CType(SerializationManager.clone(_clipboard), Collection(Of DesignObject))
        ' Everything is deselected first, so only the pasted objects end up selected.
        DeselectAll(Nothing)
        For Each dObj As DesignObject In pasted
            dObj.MouseOver = False
            DesignObjects.Add(dObj)
            dObj.Selected = True
        Next
        MultipleItemsSelected = pasted.Count > 1
        Invalidate()
        ' A whole paste is a single undo step.
        RaiseEvent NewActionStep(DesignObjects)
        RaiseEvent MousePositionMoved()
    End Sub
#End Region

#Region "Painting"
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Try
            If Design IsNot Nothing Then
                ' The outline starts at the check corner (20, 20). For a 6 by 2.75 inch check at
                ' 96 dpi it runs to (596, 284).
                g.DrawRectangle(Pens.DarkGray, 20, 20, Design.CheckSize.Width * g.DpiX, Design.CheckSize.Height * g.DpiY)
            End If

            ' PaintOrder sets the stacking, and ObjectAt walks the same order backwards.
            ' ParentSize and the display destination are set on each object just before it
            ' renders.
            For Each dObj As DesignObject In PaintOrder()
                dObj.ParentSize = Me.Size
                dObj.DisplayDestination = DesignObject.DisplayDestinations.Screen
                dObj.RenderObject(g)
            Next

            If Design IsNot Nothing AndAlso Design.ShowMicrLine Then
                DrawCodedLine(g)
            End If

            ' This dotted pen draws the marquee, the drag-out preview and the box of new text.
            Dim dotted As New Pen(Color.Gray, 1)
            dotted.DashStyle = Drawing2D.DashStyle.Dot
            ' The marquee and the drawing preview exclude each other, because OnMouseDown sets
            ' _drawing only for non-Arrow tools and the marquee only for the Arrow tool.
            If ShowSelectionBorder Then
                g.DrawRectangle(dotted, DragRectangle())
            ElseIf _drawing Then
                ' The Line tool previews the actual segment from the press point; the other tools
                ' preview the normalized box.
                If ActiveTool = DesignerTools.Line Then
                    g.DrawLine(dotted, MouseDownPosition, _currentPosition)
                Else
                    g.DrawRectangle(dotted, DragRectangle())
                End If
            End If
            'A new text object shows where it goes while its text is typed
            If editObject IsNot Nothing AndAlso editIsNew Then
                g.DrawRectangle(dotted, Rectangle.Round(editObject.BoundingRectangle))
            End If
        Catch ex As Exception
            ' An exception from any object's RenderObject ends painting for this pass, and the
            ' message is written to the console.
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pictures first, then the rest in list order, as DesignPreview draws them, so text stays on
    ''' top of a logo.
    ''' </summary>
    Private Function PaintOrder() As List(Of DesignObject)
        ' The two passes keep list order within each group. For example [Text A, Image B, Line C,
        ' Image D] paints as B, D, A, C.
        Dim order As New List(Of DesignObject)
        For Each dObj As DesignObject In DesignObjects
            If TypeOf dObj Is ImageObject Then order.Add(dObj)
        Next
        For Each dObj As DesignObject In DesignObjects
            If Not TypeOf dObj Is ImageObject Then order.Add(dObj)
        Next
        Return order
    End Function

    'The sample coded line of DesignPreview.DrawMICRInformation, moved to the check's corner at (20, 20)
    Private Sub DrawCodedLine(ByVal g As Graphics)
        Dim micrFont As New Font("CS MICR E13B", 12, FontStyle.Regular)
        ' x sits a fixed inch distance left of the check's right edge. For a 6 inch check at 96
        ' dpi: (6 − 5 − 0.6875) × 96 = 30, so x = 50.
        Dim x As Single = CSng(20 + (Design.CheckSize.Width - 5 - 0.6875) * g.DpiX)
        ' y is 0.375 inch above the bottom edge. For 2.75 inches at 96 dpi: 20 + CInt(264 − 36) =
        ' 248.
        Dim y As Single = 20 + CInt(Design.CheckSize.Height * g.DpiY - g.DpiY * 0.375)
        ' Checks narrower than 7 inches use one group order starting at x. Wider checks move the
        ' first group in front of x.
        If Design.CheckSize.Width < 7 Then
            g.DrawString("A053110400A 100000123456C 1001", micrFont, Brushes.Black, x, y)
        Else
            Dim fmt As New StringFormat
            ' Without MeasureTrailingSpaces the trailing space would be left out of the width, and
            ' the rest of the line would start one space off from x.
            fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            Dim sSize As Single = g.MeasureString("C001001C ", micrFont, 5000, fmt).Width
            ' Subtracting the first group's measured width makes the remaining groups start at the
            ' same x as in the narrow layout.
            g.DrawString("C001001C A053110400A 100000123456", micrFont, Brushes.Black, x - sSize, y)
        End If
    End Sub

    Private Function DragRectangle() As Rectangle
        ' The rectangle is normalized for any drag direction. A press at (100, 50) and a current
        ' point of (40, 80) give left 40, top 50, width 60, height 30.
        Return Rectangle.FromLTRB(Math.Min(MouseDownPosition.X, _currentPosition.X), Math.Min(MouseDownPosition.Y, _currentPosition.Y), _
                                  Math.Max(MouseDownPosition.X, _currentPosition.X), Math.Max(MouseDownPosition.Y, _currentPosition.Y))
    End Function
#End Region

#Region "Hit Testing"
    ''' <summary>
    ''' The topmost object at the point. A rectangle is hit on its outline first, so objects
    ''' inside a box stay reachable; its inside counts only when nothing else is there.
    ''' </summary>
    Private Function ObjectAt(ByVal p As Point) As DesignObject
        Dim order As List(Of DesignObject) = PaintOrder()
        ' The list is walked in reverse paint order, so the object painted last, which is topmost,
        ' is tested first.
        order.Reverse()
        For Each dObj As DesignObject In order
            If TypeOf dObj Is LineObject Then
                ' A line is hit within 4 pixels of its segment, not of its bounding box.
                If DistanceToLine(p, dObj.LinePoint1, dObj.LinePoint2) <= 4 Then Return dObj
            ElseIf TypeOf dObj Is RectangleObject Then
                ' For a box at (100, 100) of size 50 × 40, the band runs from 96 to 154 across and
                ' 96 to 144 down, minus 104 to 146 and 104 to 136. So (102, 120) hits and (120,
                ' 120) waits for the second pass.
                Dim outer As RectangleF = dObj.BoundingRectangle
                Dim inner As RectangleF = dObj.BoundingRectangle
                outer.Inflate(4, 4)
                ' If the box is under 8 pixels in a direction, the inner rectangle gets a negative
                ' size and contains nothing, so the whole inflated box counts as outline.
                inner.Inflate(-4, -4)
                If outer.Contains(p) AndAlso Not inner.Contains(p) Then Return dObj
            ElseIf dObj.BoundingRectangle.Contains(p) Then
                Return dObj
            End If
        Next
        ' This second pass, again topmost first, is where a click inside a rectangle's interior
        ' selects it when nothing else was hit.
        For Each dObj As DesignObject In order
            If TypeOf dObj Is RectangleObject AndAlso dObj.BoundingRectangle.Contains(p) Then Return dObj
        Next
        Return Nothing
    End Function

    Private Shared Function DistanceToLine(ByVal p As Point, ByVal a As PointF, ByVal b As PointF) As Double
        Dim dx As Double = b.X - a.X
        Dim dy As Double = b.Y - a.Y
        Dim t As Double = 0
        ' A zero-length line leaves t at 0, and the result is the distance to a.
        If dx <> 0 Or dy <> 0 Then
            ' t is the point's projection along the segment, clamped to 0–1 so that points beyond
            ' an end measure to that end. For a(0,0), b(10,0): p(5,3) gives 3, while p(15,3)
            ' clamps to b and gives about 5.83.
            t = Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / (dx * dx + dy * dy)))
        End If
        Return Math.Sqrt((p.X - a.X - t * dx) ^ 2 + (p.Y - a.Y - t * dy) ^ 2)
    End Function

    ''' <summary>
    ''' The handle of the object at the point, at the places DrawSizingBorder and
    ''' DrawLineSizingBorder draw them. Boxes under 30 pixels high have no handles drawn, so none
    ''' are found on them.
    ''' </summary>
    Private Function HandleAt(ByVal dObj As DesignObject, ByVal p As Point) As SizingHandles
        If TypeOf dObj Is LineObject Then
            ' A line has only its two end-point handles; Point1 is tested first when both ends are
            ' within reach.
            If NearPoint(p, dObj.LinePoint1.X, dObj.LinePoint1.Y) Then Return SizingHandles.Point1
            If NearPoint(p, dObj.LinePoint2.X, dObj.LinePoint2.Y) Then Return SizingHandles.Point2
            Return SizingHandles.None
        End If
        Dim r As RectangleF = dObj.BoundingRectangle
        ' Only the height is checked, so a wide but short box has no handles, while a narrow tall
        ' one still has them.
        If r.Height < 30 Then Return SizingHandles.None
        Dim l As Single = r.X
        Dim t As Single = r.Y
        ' The right, bottom and middle positions add CInt-rounded sizes to the unrounded origin. X
        ' 10.5 with width 20.6 gives a right edge of 31.5.
        Dim rt As Single = r.X + CInt(r.Width)
        Dim b As Single = r.Y + CInt(r.Height)
        Dim midX As Single = r.X + CInt(r.Width / 2)
        Dim midY As Single = r.Y + CInt(r.Height / 2)
        ' Corners are tested before edge midpoints, so where a narrow box's top middle lies within
        ' 4 pixels of a corner, the corner wins.
        If NearPoint(p, l, t) Then Return SizingHandles.TopLeft
        If NearPoint(p, rt, t) Then Return SizingHandles.TopRight
        If NearPoint(p, l, b) Then Return SizingHandles.BottomLeft
        If NearPoint(p, rt, b) Then Return SizingHandles.BottomRight
        If NearPoint(p, l, midY) Then Return SizingHandles.Left
        If NearPoint(p, rt, midY) Then Return SizingHandles.Right
        If NearPoint(p, midX, t) Then Return SizingHandles.Top
        If NearPoint(p, midX, b) Then Return SizingHandles.Bottom
        Return SizingHandles.None
    End Function

    Private Shared Function NearPoint(ByVal p As Point, ByVal x As Single, ByVal y As Single) As Boolean
        ' The point is near when it falls inside a 9 × 9 pixel square centred on (x, y), edges
        ' included.
        Return Math.Abs(p.X - x) <= 4 AndAlso Math.Abs(p.Y - y) <= 4
    End Function

    'Handles are drawn on selected objects and on the one under the mouse
    Private Function FindHandle(ByVal p As Point, ByRef handle As SizingHandles) As DesignObject
        Dim order As List(Of DesignObject) = PaintOrder()
        order.Reverse()
        For Each dObj As DesignObject In order
            ' Only selected or hovered objects show handles, so only those can be grabbed.
            If dObj.Selected Or dObj.MouseOver Then
                handle = HandleAt(dObj, p)
                If handle <> SizingHandles.None Then Return dObj
            End If
        Next
        ' The ByRef handle is always assigned; it is None whenever Nothing is returned.
        handle = SizingHandles.None
        Return Nothing
    End Function
#End Region

#Region "Mouse"
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        Try
            ' Right and middle presses are ignored, and OnMouseUp then returns early because
            ' MouseIsDown stays False.
            If e.Button <> MouseButtons.Left Then Return
            Focus()
            ' A press while the editor is open only closes it; it neither selects nor starts a
            ' drag.
            If editorPanel IsNot Nothing AndAlso editorPanel.Visible Then
                'A click beside the open editor ends the edit
                CloseTextEditor(True)
                Return
            End If
            MouseIsDown = True
            MouseDownPosition = e.Location
            _currentPosition = e.Location

            ' Non-Arrow tools skip hit testing, so drawing over an existing object starts a new
            ' one.
            If ActiveTool <> DesignerTools.Arrow Then
                _drawing = True
                Return
            End If

            ' Hover is refreshed first, so FindHandle sees the object under the press even when no
            ' mouse move came before it.
            UpdateMouseOver(e.Location)
            Dim handle As SizingHandles
            ' Handles are tested before object bodies, so a handle lying over another object
            ' resizes its owner.
            Dim dObj As DesignObject = FindHandle(e.Location, handle)
            If dObj IsNot Nothing Then
                _sizeObject = dObj
                _sizeHandle = handle
                Sizing = True
                ' A BottomLeft handle sets SizingLeft only, and TopRight sets SizingTop only. Line
                ' end points set neither.
                SizingLeft = (handle = SizingHandles.Left Or handle = SizingHandles.TopLeft Or handle = SizingHandles.BottomLeft)
                SizingTop = (handle = SizingHandles.Top Or handle = SizingHandles.TopLeft Or handle = SizingHandles.TopRight)
                ' Grabbing a handle of an unselected, hovered object makes it the only selection.
                ' Grabbing one on a selected object keeps the rest of the selection.
                If Not dObj.Selected Then DeselectAll(dObj)
                ' ResizeObject works from the object's Original values, so the object is marked
                ' selected before the drag begins.
                dObj.Selected = True
                dObj.MouseIsDown = True
                MultipleItemsSelected = SelectedCount() > 1
                Invalidate()
                Return
            End If

            ' A live check of Control.ModifierKeys covers the case where the panel missed the key
            ' press, such as when Ctrl went down while another control had focus.
            Dim adding As Boolean = ControlIsDown Or ShiftIsDown Or (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) <> Keys.None
            dObj = ObjectAt(e.Location)
            If dObj Is Nothing Then
                ' With Ctrl or Shift held, the existing selection stays and the marquee adds to
                ' it.
                If Not adding Then DeselectAll(Nothing)
                ShowSelectionBorder = True
            Else
                If adding Then
                    dObj.Selected = Not dObj.Selected
                ElseIf Not dObj.Selected Then
                    DeselectAll(dObj)
                    dObj.Selected = True
                End If
                'Selecting again keeps each object's position from before the move
                For Each sObj As DesignObject In DesignObjects
                    If sObj.Selected Then sObj.Selected = True
                Next
                ' A modifier click that just deselected the object does not start a move.
                _moving = dObj.Selected
                dObj.MouseIsDown = dObj.Selected
                MultipleItemsSelected = SelectedCount() > 1
                RaiseEvent MousePositionMoved()
            End If
            Invalidate()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        Try
            _currentPosition = e.Location
            ' dx and dy are the total travel since the press, not since the last move. MoveObject
            ' and ResizeObject add them to the Original values rather than to the current ones.
            Dim dx As Integer = e.X - MouseDownPosition.X
            Dim dy As Integer = e.Y - MouseDownPosition.Y
            ' Only one drag mode acts per move, checked in this order: sizing, moving, then
            ' marquee or drawing feedback, then hover.
            If MouseIsDown And Sizing Then
                ResizeObject(_sizeObject, dx, dy)
                Invalidate()
            ElseIf MouseIsDown And _moving Then
                For Each dObj As DesignObject In DesignObjects
                    ' A press at (100, 100) followed by a move to (130, 90) places every selected
                    ' object 30 pixels right and 10 up from where it was when selected.
                    If dObj.Selected Then MoveObject(dObj, dx, dy)
                Next
                Invalidate()
            ElseIf MouseIsDown And (ShowSelectionBorder Or _drawing) Then
                Invalidate()
            ElseIf Not MouseIsDown And ActiveTool = DesignerTools.Arrow Then
                UpdateMouseOver(e.Location)
            End If
            ' This is raised on every move, even with no button down, so the listener sees each
            ' mouse position.
            RaiseEvent MousePositionMoved()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        Try
            ' There was no matching press, for example a press that closed the text editor or a
            ' right-button press.
            If Not MouseIsDown Then Return
            _currentPosition = e.Location
            MouseIsDown = False
            ' A click with no travel records no undo step.
            Dim changed As Boolean = e.Location <> MouseDownPosition
            ' Every object's MouseIsDown flag is cleared, not only the one that was pressed.
            For Each dObj As DesignObject In DesignObjects
                dObj.MouseIsDown = False
            Next

            If Sizing Then
                Sizing = False
                SizingLeft = False
                SizingTop = False
                _sizeObject = Nothing
                If changed Then RaiseEvent NewActionStep(DesignObjects)
            ElseIf _moving Then
                _moving = False
                If changed Then RaiseEvent NewActionStep(DesignObjects)
            ElseIf ShowSelectionBorder Then
                ShowSelectionBorder = False
                Dim marquee As RectangleF = DragRectangle()
                'Objects lying wholly inside the marquee are selected
                For Each dObj As DesignObject In DesignObjects
                    ' A plain click on empty space gives a zero-size marquee that selects nothing.
                    ' Otherwise an object is selected only if its whole bounding rectangle is
                    ' inside the marquee.
                    If marquee.Width > 0 And marquee.Height > 0 AndAlso marquee.Contains(dObj.BoundingRectangle) Then dObj.Selected = True
                Next
                MultipleItemsSelected = SelectedCount() > 1
            ElseIf _drawing Then
                _drawing = False
                ' The normalized box is passed to CreateObject, but a line takes its ends from the
                ' press and release points instead, which keeps its direction.
                CreateObject(DragRectangle())
            End If
            Invalidate()
            RaiseEvent MousePositionMoved()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        ' TypeOf on Nothing is False, so a double click on empty space opens nothing.
        If ActiveTool <> DesignerTools.Arrow Then Return
        Dim dObj As DesignObject = ObjectAt(e.Location)
        If TypeOf dObj Is TextObject Then
            OpenTextEditor(CType(dObj, TextObject), False)
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        For Each dObj As DesignObject In DesignObjects
            ' Hover is cleared so that handles drawn for a hovered object go away once the mouse
            ' leaves the panel.
            dObj.MouseOver = False
        Next
        Invalidate()
    End Sub

    Private Sub UpdateMouseOver(ByVal p As Point)
        Dim handle As SizingHandles
        Dim handleObj As DesignObject = FindHandle(p, handle)
        Dim over As DesignObject = ObjectAt(p)
        ' An object whose handle is under the mouse counts as hovered even when another object's
        ' body is also under it.
        If handleObj IsNot Nothing Then over = handleObj
        Dim redraw As Boolean = False
        For Each dObj As DesignObject In DesignObjects
            ' Only changed flags force a repaint, so plain mouse travel over the same object
            ' redraws nothing.
            If dObj.MouseOver <> (dObj Is over) Then
                dObj.MouseOver = (dObj Is over)
                redraw = True
            End If
        Next
        Select Case handle
            Case SizingHandles.TopLeft, SizingHandles.BottomRight
                Cursor = Cursors.SizeNWSE
            Case SizingHandles.TopRight, SizingHandles.BottomLeft
                Cursor = Cursors.SizeNESW
            Case SizingHandles.Left, SizingHandles.Right
                Cursor = Cursors.SizeWE
            Case SizingHandles.Top, SizingHandles.Bottom
                Cursor = Cursors.SizeNS
            Case SizingHandles.Point1, SizingHandles.Point2
                Cursor = Cursors.Cross
            Case Else
                ' The move cursor over an object body shows that a press there will drag it.
                If over Is Nothing Then Cursor = Cursors.Arrow Else Cursor = Cursors.SizeAll
        End Select
        If redraw Then Invalidate()
    End Sub

    Private Function SelectedCount() As Integer
        Dim count As Integer = 0
        For Each dObj As DesignObject In DesignObjects
            If dObj.Selected Then count += 1
        Next
        Return count
    End Function
#End Region

#Region "Moving and Sizing"
    'Places the object at its position from when it was selected plus the mouse travel
    Private Sub MoveObject(ByVal dObj As DesignObject, ByVal dx As Integer, ByVal dy As Integer)
        ' Lines also move both end points, because hit testing and line handles read LinePoint1
        ' and LinePoint2 rather than Location.
        dObj.Location = New PointF(dObj.OriginalLocation.X + dx, dObj.OriginalLocation.Y + dy)
        If TypeOf dObj Is LineObject Then
            dObj.LinePoint1 = New PointF(dObj.OriginalPoint1.X + dx, dObj.OriginalPoint1.Y + dy)
            dObj.LinePoint2 = New PointF(dObj.OriginalPoint2.X + dx, dObj.OriginalPoint2.Y + dy)
        End If
    End Sub

    Private Shared Sub OffsetObject(ByVal dObj As DesignObject, ByVal dx As Single, ByVal dy As Single)
        ' This offset is relative to the current position and needs no drag state; pasting uses
        ' it.
        dObj.Location = New PointF(dObj.Location.X + dx, dObj.Location.Y + dy)
        If TypeOf dObj Is LineObject Then
            dObj.LinePoint1 = New PointF(dObj.LinePoint1.X + dx, dObj.LinePoint1.Y + dy)
            dObj.LinePoint2 = New PointF(dObj.LinePoint2.X + dx, dObj.LinePoint2.Y + dy)
        End If
    End Sub

    ''' <summary>
    ''' Moves the dragged edges by the mouse travel from the size the object had when selected.
    ''' An edge dragged past the opposite one turns the box over instead of giving it a negative
    ''' size. A line end point moves alone and the box around the line follows.
    ''' </summary>
    Private Sub ResizeObject(ByVal dObj As DesignObject, ByVal dx As Integer, ByVal dy As Integer)
        If _sizeHandle = SizingHandles.Point1 Then
            ' The end point moves from where it started, and SetLineBounds then rebuilds Location
            ' and Size from both points.
            dObj.LinePoint1 = New PointF(dObj.OriginalPoint1.X + dx, dObj.OriginalPoint1.Y + dy)
            SetLineBounds(dObj)
            Return
        ElseIf _sizeHandle = SizingHandles.Point2 Then
            dObj.LinePoint2 = New PointF(dObj.OriginalPoint2.X + dx, dObj.OriginalPoint2.Y + dy)
            SetLineBounds(dObj)
            Return
        End If

        Dim x As Single = dObj.OriginalLocation.X
        Dim y As Single = dObj.OriginalLocation.Y
        Dim w As Single = dObj.OriginalSize.Width
        Dim h As Single = dObj.OriginalSize.Height
        ' Top and Bottom handles leave the width alone, and Left and Right leave the height alone;
        ' corner handles change both.
        If _sizeHandle <> SizingHandles.Top And _sizeHandle <> SizingHandles.Bottom Then
            If SizingLeft Then
                ' Dragging a left edge moves x and shrinks the width by the same amount, so the
                ' right edge stays put.
                x += dx
                w -= dx
            Else
                w += dx
            End If
        End If
        If _sizeHandle <> SizingHandles.Left And _sizeHandle <> SizingHandles.Right Then
            If SizingTop Then
                y += dy
                h -= dy
            Else
                h += dy
            End If
        End If
        If w < 0 Then
            ' For x = 100, w = 50 with the Left handle dragged dx = +80, x becomes 180 and w
            ' becomes −30. The flip then gives x = 150, w = 30, and the old right edge becomes the
            ' left edge.
            x += w
            w = -w
        End If
        If h < 0 Then
            y += h
            h = -h
        End If
        dObj.Location = New PointF(x, y)
        dObj.Size = New SizeF(w, h)
    End Sub

    'A line's Location and Size are the box around its two points
    Private Shared Sub SetLineBounds(ByVal dObj As DesignObject)
        ' Points (50, 80) and (20, 30) give Location (20, 30) and Size 30 × 50.
        dObj.Location = New PointF(Math.Min(dObj.LinePoint1.X, dObj.LinePoint2.X), Math.Min(dObj.LinePoint1.Y, dObj.LinePoint2.Y))
        dObj.Size = New SizeF(Math.Abs(dObj.LinePoint2.X - dObj.LinePoint1.X), Math.Abs(dObj.LinePoint2.Y - dObj.LinePoint1.Y))
    End Sub
#End Region

#Region "Creating Objects"
    ''' <summary>
    ''' Makes an object of the active tool from the dragged box. A line runs from where the mouse
    ''' went down to where it came up. Text opens the editor first and is added when the text is
    ''' entered.
    ''' </summary>
    Private Sub CreateObject(ByVal box As Rectangle)
        Dim newObj As DesignObject = Nothing
        Select Case ActiveTool
            Case DesignerTools.Line
                ' A line is made if it spans at least 3 pixels in either direction, so a flat
                ' horizontal line works while a bare click does not.
                If box.Width < 3 And box.Height < 3 Then Return
                newObj = New LineObject
                newObj.LinePoint1 = MouseDownPosition
                newObj.LinePoint2 = _currentPosition
                SetLineBounds(newObj)
            Case DesignerTools.Rectangle
                ' A rectangle needs at least 3 pixels in both directions.
                If box.Width < 3 Or box.Height < 3 Then Return
                newObj = New RectangleObject
                newObj.Location = box.Location
                newObj.Size = box.Size
            Case DesignerTools.Text
                Dim txt As New TextObject
                txt.Location = box.Location
                ' A box under 10 pixels either way counts as a click. The text then gets a 100 ×
                ' 16 placeholder, which CloseTextEditor replaces with the measured size.
                editBoxDrawn = box.Width >= 10 And box.Height >= 10
                If editBoxDrawn Then txt.Size = box.Size Else txt.Size = New SizeF(100, 16)
                ' The text object is not added here; CloseTextEditor adds it once non-blank text
                ' is applied.
                OpenTextEditor(txt, True)
                Return
            Case DesignerTools.Picture
                ' PictureFromFile returns Nothing when the dialog is cancelled or the file cannot
                ' be read, and then nothing is added.
                newObj = PictureFromFile(box)
        End Select
        If newObj IsNot Nothing Then AddNewObject(newObj)
    End Sub

    Private Sub AddNewObject(ByVal newObj As DesignObject)
        DesignObjects.Add(newObj)
        ' One undo step and one selection change are recorded for each new object.
        DeselectAll(newObj)
        newObj.Selected = True
        Invalidate()
        RaiseEvent NewActionStep(DesignObjects)
        RaiseEvent MousePositionMoved()
    End Sub

    ''' <summary>
    ''' Stores the chosen picture in the image store and places it in the dragged box, or at its
    ''' printed size when the mouse was only clicked.
    ''' </summary>
    Private Function PictureFromFile(ByVal box As Rectangle) As ImageObject
        Using dlg As New OpenFileDialog
            dlg.Title = "Choose a Picture"
            dlg.Filter = "Pictures|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.tif;*.tiff|All Files|*.*"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
            Dim img As Image
            Try
                ' The image is copied into a new Bitmap while the stream is still open, because an
                ' image from Image.FromStream needs its stream for its whole life.
                Using fs As New IO.FileStream(dlg.FileName, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim fileImage As Image = Image.FromStream(fs)
                    img = New Bitmap(fileImage)
                    ' The file's resolution is put on the copy, because PrintedSize reads it to
                    ' work out the size.
                    If fileImage.HorizontalResolution > 0 Then CType(img, Bitmap).SetResolution(fileImage.HorizontalResolution, fileImage.VerticalResolution)
                End Using
            Catch ex As Exception
                ' Any failure to open or decode the file ends here, and nothing is created.
                MessageBox.Show("The selected file could not be opened as a picture.", "Picture Tool", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return Nothing
            End Try
            Dim imgObj As New ImageObject
            imgObj.ImageID = Guid.NewGuid
            imgObj.OriginalImagePath = dlg.FileName
            ' The picture is stored under a new Guid as soon as it is chosen, before the object is
            ' added or any undo step names it.
            DBManager.SaveImage(img, SavedImage.ImageTypes.Design, imgObj.ImageID)
            imgObj.OriginalImage = img
            imgObj.Location = box.Location
            ' A box under 5 pixels in either direction counts as a click and uses the printed
            ' size.
            If box.Width >= 5 And box.Height >= 5 Then
                imgObj.Size = box.Size
            Else
                imgObj.Size = PrintedSize(img)
            End If
            Return imgObj
        End Using
    End Function

    ''' <summary>
    ''' The picture's size in screen pixels at its own resolution, shrunk to fit on the check.
    ''' </summary>
    Private Function PrintedSize(ByVal img As Image) As SizeF
        Using g As Graphics = CreateGraphics()
            Dim w As Single = img.Width
            Dim h As Single = img.Height
            If img.HorizontalResolution > 0 And img.VerticalResolution > 0 Then
                ' A 300 × 150 picture at 300 dpi on a 96 dpi screen gives 96 × 48 pixels. A
                ' resolution of 0 leaves the pixel size as it is.
                w = w / img.HorizontalResolution * g.DpiX
                h = h / img.VerticalResolution * g.DpiY
            End If
            If Design IsNot Nothing AndAlso Design.CheckSize.Width > 0 Then
                ' Pictures are only ever shrunk. A 3000 × 1500 image at 72 dpi (4000 × 2000 on
                ' screen), placed on a 6 × 2.75 inch check, is scaled by min(0.144, 0.132) to 528
                ' × 264.
                Dim fit As Single = Math.Min(1, Math.Min(Design.CheckSize.Width * g.DpiX / w, Design.CheckSize.Height * g.DpiY / h))
                w *= fit
                h *= fit
            End If
            Return New SizeF(w, h)
        End Using
    End Function

    Private Function MeasureText(ByVal txt As String, ByVal fnt As Font) As SizeF
        Using g As Graphics = CreateGraphics()
            Dim measured As SizeF = g.MeasureString(txt, fnt)
            ' The measured size is rounded up and padded by 4 pixels across and 2 down, so 57.3 ×
            ' 13.8 becomes 62 × 16.
            Return New SizeF(CSng(Math.Ceiling(measured.Width)) + 4, CSng(Math.Ceiling(measured.Height)) + 2)
        End Using
    End Function
#End Region

#Region "Drag and Drop"
    Protected Overrides Sub OnDragEnter(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragEnter(drgevent)
        ' Other data leaves Effect at None, so the drop is refused.
        If drgevent.Data.GetDataPresent(GetType(DragDropObjects)) Then drgevent.Effect = DragDropEffects.Copy
    End Sub

    Protected Overrides Sub OnDragOver(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragOver(drgevent)
        ' The effect is set again on every drag-over, because each event starts with its own
        ' effect.
        If drgevent.Data.GetDataPresent(GetType(DragDropObjects)) Then drgevent.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' A data field from the Printable Data Items window becomes a TextObject showing its sample
    ''' text, or for a signature or logo an ImageObject with the account's picture. Both are
    ''' marked IsData with the field's ObjCode, which is what printing fills in.
    ''' </summary>
    Protected Overrides Sub OnDragDrop(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragDrop(drgevent)
        Try
            If Not drgevent.Data.GetDataPresent(GetType(DragDropObjects)) Then Return
            Dim d As DragDropObjects = CType(drgevent.Data.GetData(GetType(DragDropObjects)), DragDropObjects)
            ' The drop point comes in screen coordinates and is changed to panel coordinates.
            Dim p As Point = PointToClient(New Point(drgevent.X, drgevent.Y))
            Dim newObj As DesignObject
            If d.ID = DragDropObjects.IDCodes.SignatureImage Or d.ID = DragDropObjects.IDCodes.LogoImage Then
                ' For signature and logo items, DisplayString is the key used to find the account.
                ' When no account is found, nothing is dropped.
                Dim acc As Account = DBManager.GetAccount(d.DisplayString)
                If acc Is Nothing Then Return
                Dim imgObj As New ImageObject
                If d.ID = DragDropObjects.IDCodes.SignatureImage Then
                    imgObj.ImageID = acc.SignatureImage
                Else
                    imgObj.ImageID = acc.LogoImage
                End If
                ' When no picture is available for that ID, nothing is dropped.
                If imgObj.OriginalImage Is Nothing Then Return
                imgObj.Size = PrintedSize(imgObj.OriginalImage)
                newObj = imgObj
            Else
                Dim txt As New TextObject
                txt.Text = d.DisplayString
                ' The text object is sized to its sample text, so it can be hit and sized at once.
                txt.Size = MeasureText(txt.Text, txt.Font)
                newObj = txt
            End If
            ' The drop point becomes the object's top left corner.
            newObj.Location = p
            newObj.ObjCode = d.ID
            newObj.IsData = True
            AddNewObject(newObj)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Keyboard"
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Modifier state is taken from every key event, so releasing Ctrl or Shift clears it.
        ControlIsDown = e.Control
        ShiftIsDown = e.Shift
        ' Delete removes the selected objects. Keys typed into the open editor go to its text box
        ' and do not reach this handler.
        If e.KeyCode = Keys.Delete Then
            DeleteSelectedObjects()
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyUp(e)
        ControlIsDown = e.Control
        ShiftIsDown = e.Shift
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
        ' This reset stops a modifier released while another control had focus from leaving the
        ' panel in add-to-selection mode.
        ControlIsDown = False
        ShiftIsDown = False
    End Sub

    Private Sub DeleteSelectedObjects()
        Dim removed As Boolean = False
        ' The loop runs backwards so RemoveAt never shifts an index that has not been visited yet.
        For i As Integer = DesignObjects.Count - 1 To 0 Step -1
            If DesignObjects(i).Selected Then
                DesignObjects.RemoveAt(i)
                removed = True
            End If
        Next
        ' When nothing was selected, no undo step is raised.
        If removed Then
            MultipleItemsSelected = False
            Invalidate()
            RaiseEvent NewActionStep(DesignObjects)
            RaiseEvent MousePositionMoved()
        End If
    End Sub
#End Region

#Region "Text Editor"
    Private Sub BuildTextEditor()
        ' The editor is built on first use and then kept as a hidden child of the panel, so its
        ' Location is in panel coordinates.
        editorPanel = New Panel
        editorPanel.BorderStyle = BorderStyle.FixedSingle
        editorPanel.BackColor = SystemColors.Control
        editorPanel.Size = New Size(302, 122)
        editorPanel.Visible = False

        editorGrip = New Label
        editorGrip.Text = "Edit Text (drag here to move)"
        editorGrip.BackColor = SystemColors.ActiveCaption
        editorGrip.ForeColor = SystemColors.ActiveCaptionText
        editorGrip.SetBounds(0, 0, 300, 18)
        editorGrip.Cursor = Cursors.SizeAll
        AddHandler editorGrip.MouseDown, AddressOf EditorGrip_MouseDown
        AddHandler editorGrip.MouseMove, AddressOf EditorGrip_MouseMove
        AddHandler editorGrip.MouseUp, AddressOf EditorGrip_MouseUp

        editorBox = New TextBox
        editorBox.Multiline = True
        ' Enter adds a line break in the text, so only OK, a click on the panel or Escape ends the
        ' edit.
        editorBox.AcceptsReturn = True
        editorBox.ScrollBars = ScrollBars.Vertical
        editorBox.SetBounds(4, 22, 292, 62)
        AddHandler editorBox.KeyDown, AddressOf EditorBox_KeyDown

        Dim fontBut As New Button
        fontBut.Text = "Font..."
        fontBut.SetBounds(4, 90, 56, 24)
        AddHandler fontBut.Click, AddressOf EditorFont_Click

        Dim colorBut As New Button
        colorBut.Text = "Color..."
        colorBut.SetBounds(62, 90, 56, 24)
        AddHandler colorBut.Click, AddressOf EditorColor_Click

        editorAlign = New ComboBox
        ' DropDownList limits the choice to the three entries that AlignmentIndex and
        ' CloseTextEditor map.
        editorAlign.DropDownStyle = ComboBoxStyle.DropDownList
        editorAlign.Items.AddRange(New Object() {"Left", "Center", "Right"})
        editorAlign.SetBounds(122, 92, 64, 21)

        Dim okBut As New Button
        okBut.Text = "OK"
        okBut.SetBounds(190, 90, 50, 24)
        AddHandler okBut.Click, AddressOf EditorOK_Click

        Dim cancelBut As New Button
        cancelBut.Text = "Cancel"
        cancelBut.SetBounds(244, 90, 52, 24)
        AddHandler cancelBut.Click, AddressOf EditorCancel_Click

        editorPanel.Controls.AddRange(New Control() {editorGrip, editorBox, fontBut, colorBut, editorAlign, okBut, cancelBut})
        Controls.Add(editorPanel)
    End Sub

    ''' <summary>
    ''' Shows the editor below the object. A data field's text is only a sample that printing
    ''' replaces, so for those only the font, colour and alignment can be changed.
    ''' </summary>
    Private Sub OpenTextEditor(ByVal txt As TextObject, ByVal isNew As Boolean)
        If editorPanel Is Nothing Then BuildTextEditor()
        editObject = txt
        editIsNew = isNew
        ' The editor works on separate fields, and the object keeps its look until CloseTextEditor
        ' applies them.
        editorFont = txt.Font
        editorColor = txt.Color
        editorBox.Text = txt.Text
        ' The text box is read-only for data fields, which are marked with IsData.
        editorBox.ReadOnly = txt.IsData
        editorAlign.SelectedIndex = AlignmentIndex(txt.TextAlign)
        ' The editor is kept inside the panel's width. With an 800 pixel panel and text at X 600,
        ' x is limited to 800 − 302 = 498.
        Dim x As Integer = CInt(Math.Max(0, Math.Min(txt.Location.X, Width - editorPanel.Width)))
        Dim y As Integer = CInt(txt.Location.Y + txt.Size.Height + 4)
        ' The editor goes above the text when it would overflow below, and never above y = 0. In a
        ' 300 pixel tall panel, text at Y 200 with height 20 puts it at 200 − 122 − 4 = 74.
        If y + editorPanel.Height > Height Then y = CInt(Math.Max(0, txt.Location.Y - editorPanel.Height - 4))
        editorPanel.Location = New Point(x, y)
        editorPanel.Visible = True
        editorPanel.BringToFront()
        ' Focus goes to the text box, so typing lands there and EditorHasFocus sends clipboard
        ' commands to it.
        editorBox.Focus()
        Invalidate()
    End Sub

    'The alignment list reads Left, Center, Right
    Private Shared Function AlignmentIndex(ByVal align As HorizontalAlignment) As Integer
        Select Case align
            Case HorizontalAlignment.Center
                Return 1
            Case HorizontalAlignment.Right
                Return 2
            Case Else
                Return 0
        End Select
    End Function

    Private Sub CloseTextEditor(ByVal apply As Boolean)
        ' The call does nothing when the editor was never built or is already hidden, so it is
        ' safe to call again.
        If editorPanel Is Nothing OrElse Not editorPanel.Visible Then Return
        editorPanel.Visible = False
        Dim txt As TextObject = editObject
        ' editObject is cleared before anything is raised, so the dotted box of new text is no
        ' longer painted.
        editObject = Nothing
        ' Focus returns to the panel, so Delete and the modifier keys work again.
        Focus()
        Invalidate()
        ' Cancelling drops new text entirely and leaves an existing object unchanged.
        If Not apply Or txt Is Nothing Then Return
        ' Text that trims to empty, such as "   ", is not added as a new object.
        If editIsNew And editorBox.Text.Trim = "" Then Return
        If Not editIsNew And Not IsInList(txt) Then Return

        Dim align As HorizontalAlignment() = {HorizontalAlignment.Left, HorizontalAlignment.Center, HorizontalAlignment.Right}
        ' Max guards against an index of −1 if no alignment is selected.
        Dim newAlign As HorizontalAlignment = align(Math.Max(0, editorAlign.SelectedIndex))
        Dim changed As Boolean = editIsNew OrElse txt.Text <> editorBox.Text OrElse Not txt.Font.Equals(editorFont) _
                                 OrElse txt.Color <> editorColor OrElse txt.TextAlign <> newAlign
        ' An edit that changed nothing records no undo step.
        If Not changed Then Return
        txt.Text = editorBox.Text
        txt.Font = editorFont
        txt.Color = editorColor
        txt.TextAlign = newAlign
        Dim measured As SizeF = MeasureText(txt.Text, txt.Font)
        If editIsNew And Not editBoxDrawn Then
            txt.Size = measured
        Else
            ' Existing or drawn text boxes grow to fit and never shrink. A 200 × 40 box with 150 ×
            ' 60 measured text becomes 200 × 60.
            txt.Size = New SizeF(Math.Max(txt.Size.Width, measured.Width), Math.Max(txt.Size.Height, measured.Height))
        End If
        If editIsNew Then
            ' New text goes through AddNewObject, which adds it, selects it and raises the single
            ' step.
            AddNewObject(txt)
        Else
            RaiseEvent NewActionStep(DesignObjects)
            RaiseEvent MousePositionMoved()
        End If
    End Sub

    'Undo or redo may have replaced the list while the editor was open
    Private Function IsInList(ByVal dObj As DesignObject) As Boolean
        For Each listed As DesignObject In DesignObjects
            ' The test is by reference identity, so an equal-looking clone from undo or redo does
            ' not count.
            If listed Is dObj Then Return True
        Next
        Return False
    End Function

    Private Function EditorHasFocus() As Boolean
        Return editorPanel IsNot Nothing AndAlso editorPanel.Visible AndAlso editorBox.Focused
    End Function

    Private Sub EditorOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        CloseTextEditor(True)
    End Sub

    Private Sub EditorCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        CloseTextEditor(False)
    End Sub

    Private Sub EditorBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Escape cancels without applying, the same as the Cancel button.
        If e.KeyCode = Keys.Escape Then CloseTextEditor(False)
    End Sub

    Private Sub EditorFont_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using dlg As New FontDialog
            dlg.Font = editorFont
            ' Cancelling the dialog keeps the previous pending font.
            If dlg.ShowDialog(Me) = DialogResult.OK Then editorFont = dlg.Font
        End Using
    End Sub

    Private Sub EditorColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using dlg As New ColorDialog
            dlg.Color = editorColor
            If dlg.ShowDialog(Me) = DialogResult.OK Then editorColor = dlg.Color
        End Using
    End Sub

    Private Sub EditorGrip_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        TextEditorMouseDown = True
        ' Screen coordinates are used because the grip moves with the panel, so e.Location would
        ' shift during the drag.
        TextEditorDownPos = Control.MousePosition
        OldEditorPosition = editorPanel.Location
    End Sub

    Private Sub EditorGrip_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If TextEditorMouseDown Then
            ' With a press at screen (500, 400), the panel at (50, 60) and the mouse now at (530,
            ' 390), the panel moves to (80, 50).
            editorPanel.Location = New Point(OldEditorPosition.X + Control.MousePosition.X - TextEditorDownPos.X, OldEditorPosition.Y + Control.MousePosition.Y - TextEditorDownPos.Y)
        End If
    End Sub

    Private Sub EditorGrip_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        TextEditorMouseDown = False
    End Sub
#End Region

End Class
