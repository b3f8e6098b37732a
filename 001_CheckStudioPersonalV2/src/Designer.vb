' Hosts a check-layout editor: drawing tools place design objects on DesignerPanel1, and two tool
' windows show data fields and the paper and design settings. The size and offset boxes in the
' paper window are wired to this form, so editing them resizes the panel and the form and updates
' the panel's Design. Every change the panel reports is stored as a snapshot in a list, and undo,
' redo and the step buttons rebuild the panel from one snapshot. Saving copies the form's settings
' into the Design and adds or updates it through DBManager. EditMode decides whether a save adds a
' record or updates one, and closing compares the screen with the stored record to decide whether
' to ask about saving.
Imports System.Collections.ObjectModel
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Security.Permissions
Imports System.ComponentModel

Public Class Designer
    ''' <summary>
    ''' Win32 window message ids, read only in WndProc and only on Windows NT platforms.
    ''' </summary>
    Const WM_ACTIVATE = &H6
    Const WM_ACTIVATEAPP = &H1C
    Const WM_NCACTIVATE = &H86
    ''' <summary>
    ''' Both tool windows are created with the form and reused; the Show methods build a new one
    ''' only if the field has been set to Nothing.
    ''' </summary>
    Private fieldWin As New DataFieldWindow
    Private paperInfo As New PaperInfo
    ''' <summary>
    ''' True once the panel's Design stands for a stored record. Closing then looks the record up by
    ''' ID rather than by name, and saving updates it instead of adding a new one.
    ''' </summary>
    Private _editMode As Boolean = False

    ''' <summary>
    ''' Becomes the number in the default "Untitled" name that InitialSetup gives a new design.
    ''' </summary>
    Private _untitledCount As Integer = 0
    ' Declare one Collection object variable.
    Private ActionSteps As New Collection(Of Collection(Of DesignObject))
    ''' <summary>
    ''' CurrentStep indexes the snapshot in ActionSteps that the panel shows now; entries after it
    ''' are steps that were stepped back over and can be redone.
    ''' </summary>
    Private CurrentStep As Integer = 0
    ''' <summary>
    ''' Chooses what the combined undo menu item does on its next click: True steps back, False
    ''' steps forward again.
    ''' </summary>
    Private UndoIsNext As Boolean = True
    Private helpForm As New HelpWindow
    ''' <summary>
    ''' ANSI user32 entry points, called only from WndProc after its platform check.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Object) As Integer

    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Read by closing, saving, import-menu building and InitialSetup; SaveClicked sets it True
    ''' after the first successful save of a new design.
    ''' </summary>
    Public Property EditMode() As Boolean
        Get
            Return _editMode
        End Get
        Set(ByVal value As Boolean)
            _editMode = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before Load runs, since InitialSetup reads it for the default name of a new
    ''' design.
    ''' </summary>
    Public Property UntitledCount() As Integer
        Get
            Return _untitledCount
        End Get
        Set(ByVal Value As Integer)
            _untitledCount = Value
        End Set
    End Property


    ''' <summary>
    ''' Each activation sets TopMost on both tool windows again, so they stay above this form after
    ''' it comes back to the front.
    ''' </summary>
    Private Sub Designer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            If paperInfo.TopMost = False Then
                paperInfo.TopMost = True
            End If

            If fieldWin.TopMost = False Then
                fieldWin.TopMost = True
            End If

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A stored record is found by ID in edit mode and by the current name otherwise. If there is
    ''' no record, or it does not equal a design built from the screen, the user is asked about
    ''' saving. The answer becomes e.Cancel.
    ''' </summary>
    Private Sub Designer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If EditMode Then
                'Check changes against the database--what's in there now--
                If DBManager.GetCheckDesign(Me.DesignerPanel1.Design.ID).Equals(CreateTemporaryDesign) = False Then
                    e.Cancel = PromptForSaving()
                End If

            Else
                'Check changes against the database--what's in there now--
                Dim TestDesign As CheckDesign = DBManager.GetCheckDesign(Me.DesignerPanel1.Design.Name)

                ' No record under this name means the design was never saved, so the prompt
                ' appears whatever has changed.
                If Not TestDesign Is Nothing Then
                    If TestDesign.Equals(CreateTemporaryDesign()) = False Then
                        e.Cancel = PromptForSaving()

                    End If
                Else
                    'If not in db at all
                    e.Cancel = PromptForSaving()

                End If
            End If

            'If we should not cancel then close child forms
            If e.Cancel = False Then
                ' The tool windows close only when the close goes ahead. A canceled close leaves
                ' them open with the form. Closing them only hides them (their FormClosing), and
                ' Mono ignores Close on them here, so they are hidden directly.
                Me.fieldWin.Hide()
                Me.paperInfo.Hide()
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the value for e.Cancel. Yes with a save that succeeds gives False, so the form
    ''' closes. Yes with a failed save gives True, so the user can fix the name. Cancel gives True.
    ''' No gives False and discards the changes.
    ''' </summary>
    Private Function PromptForSaving() As Boolean
        Dim res As DialogResult = MessageBox.Show("Do you want to save the changes you have made to this check design?", "Save Check Design?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If res = Windows.Forms.DialogResult.Yes Then
            If SaveDesign() = True Then
                Return False
            Else
                Return True
            End If
        ElseIf res = Windows.Forms.DialogResult.Cancel Then
            Return True
        Else
            Return False
        End If
    End Function


    'Event Handlers

    Private Sub Designer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The position label is refreshed whenever the panel reports a mouse move.
            AddHandler Me.DesignerPanel1.MousePositionMoved, AddressOf Me.UpdatePositionLabel
            InitialSetup()
            ' BeginInvoke runs EnableToolWindows only later, from the message queue, after Load
            ' has returned.
            Me.BeginInvoke(New MethodInvoker(AddressOf EnableToolWindows))
            AddHandler DesignerPanel1.NewActionStep, AddressOf Me.AddActionStep
            ' Records the objects as loaded. AddActionStep turns an empty list with CurrentStep 0
            ' into one snapshot with CurrentStep 1, and the decrement puts it back to 0 so it
            ' indexes that first snapshot. UpdateUndoItems then disables undo and both step
            ' buttons.
            Me.AddActionStep(DesignerPanel1.DesignObjects)
            CurrentStep -= 1
            UpdateUndoItems()
            ' The tooltip component, the button caption and the saved setting start out matching
            ' here; extraHelpButton_Click flips each of them and relies on that.
            Me.paperInfo.SuperTooltip1.Enabled = My.Settings.ShowToolTips
            If My.Settings.ShowToolTips Then
                extraHelpButton.Text = "Turn OFF Tooltips"
                extraHelpButton.CheckState = CheckState.Checked
            Else
                extraHelpButton.Text = "Turn ON Tooltips"
                extraHelpButton.CheckState = CheckState.Unchecked

            End If
            Me.paperInfo.SetToolTipInfo()
            LoadImportMenu()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mono starts the modal loop of ShowDialog after Load and then disables every other window
    ''' already open, the two tool windows shown in Load among them. Switching them off and on once
    ''' the loop runs leaves them usable, as they are on Windows.
    ''' </summary>
    Private Sub EnableToolWindows()
        For Each toolWin As Form In New Form() {fieldWin, paperInfo}
            toolWin.Enabled = False
            toolWin.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' Importing is True only from ImportCheckDesign. It copies the Design's settings into the
    ''' paper window the same way edit mode does, even for a new design.
    ''' </summary>
    Private Sub InitialSetup(Optional ByVal Importing As Boolean = False)
        Try
            If EditMode Or Importing Then  'Handle hosting check design settings
                Me.paperInfo.designNameBox.Text = DesignerPanel1.Design.Name
                ' The paper list is zero-based and ChecksPerPage counts from one, so a design with
                ' 3 checks per page selects index 2.
                Me.paperInfo.paperBox.SelectedIndex = DesignerPanel1.Design.ChecksPerPage - 1
                Me.paperInfo.checkWidthBox.Value = CDec(DesignerPanel1.Design.CheckSize.Width)
                Me.paperInfo.checkHeightBox.Value = CDec(DesignerPanel1.Design.CheckSize.Height)
                Me.paperInfo.offsetLeftBox.Value = CDec(DesignerPanel1.Design.CheckLocation.X)
                Me.paperInfo.offsetTopBox.Value = CDec(DesignerPanel1.Design.CheckLocation.Y)
                Me.paperInfo.portraitRadio.Checked = DesignerPanel1.Design.Portrait
                Me.paperInfo.landscapeRadio.Checked = Not Me.paperInfo.portraitRadio.Checked
                ' The menu names what its next click does, as suppressCode_Click words it.
                If DesignerPanel1.Design.ShowMicrLine Then
                    Me.suppressCode.Text = "Do Not Show/Print Coded Line"
                Else
                    Me.suppressCode.Text = "Show/Print Coded Line"
                End If

            End If
            ' The fields are filled before ShowPaperInfoWindow attaches its ValueChanged handlers,
            ' so those values do not reach the Design yet; the explicit CheckSizeChanged call
            ' below makes up for the size.
            ShowDataFieldWindow()
            ShowPaperInfoWindow()

            ' A new design gets "Untitled" plus the count, index 2 (3 checks per page), a left
            ' offset of 1.5 and a top offset of 0. In edit mode only the paper index is set again.
            If EditMode = False Then
                Me.paperInfo.designNameBox.Text = "Untitled" & UntitledCount
                Me.paperInfo.paperBox.SelectedIndex = 2
                Me.paperInfo.offsetLeftBox.Value = 1.5
                Me.paperInfo.offsetTopBox.Value = 0
            Else
                Me.paperInfo.paperBox.SelectedIndex = DesignerPanel1.Design.ChecksPerPage - 1
            End If

            'Offset Once Loaded
            Me.fieldWin.Location = New Point(Me.Location.X - Me.fieldWin.Size.Width - 5, Me.Location.Y - 60)
            ' The field window sits 5 px left of the form and 60 px above its top. The paper
            ' window goes 10 px below the field window with its right edge lined up: if paperInfo
            ' is 300 wide and fieldWin 250, paperInfo.X is fieldWin.X minus 50.
            Me.paperInfo.Location = New Point(Me.fieldWin.Location.X - (Me.paperInfo.Size.Width - Me.fieldWin.Size.Width), Me.fieldWin.Location.Y + Me.fieldWin.Height + 10)

            ' Resizes the panel and the form to the check size now in the boxes; the handler does
            ' not read its arguments.
            CheckSizeChanged(Nothing, Nothing)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds one Import entry per design in DBManager.CheckDesigns, leaving out the record being
    ''' edited (same ID) in edit mode. Each entry reads "Name, W x H" with two decimals. The list is
    ''' built once, at load.
    ''' </summary>
    Private Sub LoadImportMenu()
        Try


            Dim subMenuItem As New ToolStripMenuItem

            Dim okToAdd As Boolean = True
            For Each CheckDesign As CheckDesign In DBManager.CheckDesigns
                okToAdd = True
                If EditMode And DesignerPanel1.Design.ID = CheckDesign.ID Then
                    okToAdd = False
                End If
                If okToAdd Then

                    subMenuItem = New ToolStripMenuItem
                    subMenuItem.Text = CheckDesign.Name & ", " & _
                                FormatNumber(CheckDesign.CheckSize.Width, 2, TriState.True, TriState.False, TriState.False) _
                                & " x " & _
                                FormatNumber(CheckDesign.CheckSize.Height, 2, TriState.True, TriState.False, TriState.False)
                    ' The design ID rides on the menu item's Tag, and ImportItemClicked reads it
                    ' back.
                    subMenuItem.Tag = CheckDesign.ID
                    AddHandler subMenuItem.Click, AddressOf ImportItemClicked
                    Me.ImportCheckDesignToolStripMenuItem.DropDownItems.Add(subMenuItem)
                End If

            Next

            ' When there is nothing to import, for example when the only stored design is the one
            ' being edited, the Import menu is disabled.
            If Me.ImportCheckDesignToolStripMenuItem.DropDownItems.Count = 0 Then
                Me.ImportCheckDesignToolStripMenuItem.Enabled = False
            End If


        Catch ex As Exception

        End Try

    End Sub

    Private Sub ImportItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Try


            Dim subMenu As ToolStripMenuItem
            subMenu = CType(sender, ToolStripMenuItem)
            Dim tempNum As Integer = CType(subMenu.Tag, Integer)
            ' Only Yes imports; No and Cancel both leave the design alone.
            If MessageBox.Show("Importing a check design replaces your design you're working on with the imported check design." & vbCrLf & vbCrLf & "Are you sure you want to import a check design?", "Import Check Design?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                ImportCheckDesign(tempNum)
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replaces the panel's objects and settings with those of the stored design, then restores
    ''' this design's own name and, in edit mode, its ID. A later save therefore writes to this
    ''' design and not to the one imported.
    ''' </summary>
    Private Sub ImportCheckDesign(ByVal ID As Integer)
        Try


            'Get our current ID and name
            Dim curID As Integer = DesignerPanel1.Design.ID
            ' The name is read before InitialSetup runs, because for a design not in edit mode
            ' InitialSetup writes the "Untitled" default into the name box.
            Dim curName As String = paperInfo.designNameBox.Text

            Me.DesignerPanel1.DesignObjects.Clear()
            Me.DesignerPanel1.Design = New CheckDesign
            ' Design is set to what SerializationManager.clone returns for the stored record, not
            ' to the record object itself.
            Me.DesignerPanel1.Design = SerializationManager.clone(DBManager.GetCheckDesign(ID))

            ' InitialSetup resets the paper index and offsets to defaults when not in edit mode,
            ' so the stored values are written into the boxes again after it.
            InitialSetup(True)

            ' Each field is fetched with its own GetCheckDesign(ID) call.
            paperInfo.paperBox.SelectedIndex = DBManager.GetCheckDesign(ID).ChecksPerPage - 1
            paperInfo.checkHeightBox.Value = CDec(DBManager.GetCheckDesign(ID).CheckSize.Height)
            paperInfo.checkWidthBox.Value = CDec(DBManager.GetCheckDesign(ID).CheckSize.Width)
            paperInfo.offsetLeftBox.Value = CDec(DBManager.GetCheckDesign(ID).CheckLocation.X)
            paperInfo.offsetTopBox.Value = CDec(DBManager.GetCheckDesign(ID).CheckLocation.Y)
            paperInfo.portraitRadio.Checked = DBManager.GetCheckDesign(ID).Portrait
            paperInfo.landscapeRadio.Checked = Not paperInfo.portraitRadio.Checked


            DesignerPanel1.SetDesignObjects()
            ' Snapshots hold the state after each step, so the imported objects are recorded
            ' here and one step back returns to the objects from before the import.
            AddActionStep(SerializationManager.clone(DesignerPanel1.DesignObjects))

            'Restore our old name and id
            paperInfo.designNameBox.Text = curName
            ' Not in edit mode, the ID from the clone stays on the Design and only the name is put
            ' back.
            If EditMode = True Then
                DesignerPanel1.Design.ID = curID
            End If
            DesignerPanel1.Design.Name = paperInfo.designNameBox.Text


        Catch ex As Exception

        End Try
    End Sub

    Private Sub ShowDataFieldWindow()
        Try


            'If the window is not open, open it now
            If fieldWin Is Nothing Then
                fieldWin = New DataFieldWindow
            End If

            fieldWin.TopMost = True
            fieldWin.Show()

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Beyond showing the window, this attaches the size and offset boxes to this form's handlers,
    ''' so edits in that window reach the Design.
    ''' </summary>
    Private Sub ShowPaperInfoWindow()
        Try

            'If the window is not open, open it now
            If paperInfo Is Nothing Then
                paperInfo = New PaperInfo
            End If
            AddHandler paperInfo.checkWidthBox.ValueChanged, AddressOf CheckSizeChanged
            AddHandler paperInfo.checkHeightBox.ValueChanged, AddressOf CheckSizeChanged
            AddHandler paperInfo.offsetLeftBox.ValueChanged, AddressOf CheckLocationChanged
            AddHandler paperInfo.offsetTopBox.ValueChanged, AddressOf CheckLocationChanged
            paperInfo.TopMost = True
            paperInfo.Show()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The boxes hold inches, and multiplying by the panel's DPI gives pixels: 6.00 × 2.75 at 96
    ''' DPI gives a 576 × 264 px panel. The form then changes by the same amount as the panel, plus
    ''' 21 px on each axis. The Design stores the size in inches.
    ''' </summary>
    Private Sub CheckSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim preChangeSize As Size = Me.Size
        Dim prePanelSize As Size = Me.DesignerPanel1.Size

        Try

            Dim newPanelSize As New Size(CInt(CSng(Me.paperInfo.checkWidthBox.Value) * Me.DesignerPanel1.CreateGraphics.DpiX), CInt(CSng(Me.paperInfo.checkHeightBox.Value) * Me.DesignerPanel1.CreateGraphics.DpiY))

            ' Example: a form 800 px wide whose panel goes from 600 to 576 becomes 800 + (576 −
            ' 600) + 21 = 797 px wide.
            Dim newFormSize As New Size(preChangeSize.Width + (newPanelSize.Width - prePanelSize.Width) + 21, preChangeSize.Height + (newPanelSize.Height - prePanelSize.Height) + 21)

            Me.DesignerPanel1.Design.CheckSize = New SizeF(CSng(Me.paperInfo.checkWidthBox.Value), CSng(Me.paperInfo.checkHeightBox.Value))
            Me.Size = newFormSize
            Me.Invalidate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The offsets go to the Design unchanged, in the same units as the boxes; the panel is not
    ''' resized or redrawn here.
    ''' </summary>
    Private Sub CheckLocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.DesignerPanel1.Design.CheckLocation = New PointF(CSng(Me.paperInfo.offsetLeftBox.Value), CSng(Me.paperInfo.offsetTopBox.Value))
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Shows the mouse position, plus the location and size of the selection when exactly one
    ''' object is selected, in inches with two decimals.
    ''' </summary>
    Private Sub UpdatePositionLabel()
        Try


            'Update mousepoint
            Dim mousePoint As Point = Me.DesignerPanel1.PointToClient(MousePosition)
            ' 20 px on each axis is taken away before dividing by DPI, so the point 20 px in from
            ' the panel's corner reads 0.00; at 96 DPI an X of 116 reads 1.00".
            Me.positionLabel.Text = "Mouse Position - " & FormatNumber((mousePoint.X - 20) / Me.DesignerPanel1.CreateGraphics.DpiX, 2, TriState.True, TriState.False, TriState.False) & """ x " & FormatNumber((mousePoint.Y - 20) / Me.DesignerPanel1.CreateGraphics.DpiY, 2, TriState.True, TriState.False, TriState.False) & """"

            Dim countSelected As Integer = 0

            For Each dobj As DesignObject In Me.DesignerPanel1.DesignObjects
                If dobj.Selected Then
                    countSelected += 1
                End If
            Next


            ' With zero or several objects selected, the location and size labels are cleared and
            ' hidden; sizes are not offset by 20 because they are lengths, not positions.
            If countSelected = 1 Then
                For Each dobj As DesignObject In Me.DesignerPanel1.DesignObjects
                    If dobj.Selected Then
                        Me.locationLabel.Text = " " & FormatNumber((dobj.Location.X - 20) / Me.DesignerPanel1.CreateGraphics.DpiX, 2, TriState.True, TriState.False, TriState.False) & """ x " & FormatNumber((dobj.Location.Y - 20) / Me.DesignerPanel1.CreateGraphics.DpiY, 2, TriState.True, TriState.False, TriState.False) & """"
                        Me.sizeLabel.Text = " " & FormatNumber(dobj.Size.Width / Me.DesignerPanel1.CreateGraphics.DpiX, 2, TriState.True, TriState.False, TriState.False) & """ x " & FormatNumber(dobj.Size.Height / Me.DesignerPanel1.CreateGraphics.DpiY, 2, TriState.True, TriState.False, TriState.False) & """"
                        If Me.locationLabel.Visible = False Then
                            Me.locationLabel.Visible = True
                        End If
                        If Me.sizeLabel.Visible = False Then
                            Me.sizeLabel.Visible = True
                        End If
                    End If

                Next
            Else
                Me.locationLabel.Text = ""
                Me.locationLabel.Visible = False
                Me.sizeLabel.Text = ""
                Me.sizeLabel.Visible = False
            End If
            Me.StatusStrip1.Refresh()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Names are compared after trimming and ignoring case, as the store does. A new design may
    ''' not reuse any stored name. In edit mode the only match allowed is its own record, with the
    ''' same ID. Any exception returns False, which keeps the form open when called from
    ''' PromptForSaving.
    ''' </summary>
    Private Function SaveDesign() As Boolean
        Try
            For Each design As CheckDesign In DBManager.CheckDesigns
                If UCase(design.Name.Trim) = UCase(paperInfo.designNameBox.Text.Trim) Then
                    If EditMode = False Then
                        MessageBox.Show("A check design with this name already exists." & vbCrLf & vbCrLf & "Please choose a different name for this check design.", "Choose Another Name", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    Else
                        If DesignerPanel1.Design.ID <> design.ID Then
                            MessageBox.Show("A check design with this name already exists." & vbCrLf & vbCrLf & "Please choose a different name for this check design.", "Choose Another Name", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        End If
                    End If
                End If
            Next

            ' A name that is empty after trimming stops the save with a message; the Design keeps
            ' its earlier values.
            If Not String.IsNullOrEmpty(paperInfo.designNameBox.Text.Trim) Then

                DesignerPanel1.Design.Name = paperInfo.designNameBox.Text.Trim
                DesignerPanel1.Design.DesignObjects = SerializationManager.clone(DesignerPanel1.DesignObjects)
                DesignerPanel1.Design.CheckLocation = New PointF(CSng(Me.paperInfo.offsetLeftBox.Value), CSng(Me.paperInfo.offsetTopBox.Value))
                ' Index 0 of the paper list stands for one check per page, so the index plus one
                ' is stored.
                DesignerPanel1.Design.ChecksPerPage = paperInfo.paperBox.SelectedIndex + 1
                DesignerPanel1.Design.CheckSize = New SizeF(CSng(Me.paperInfo.checkWidthBox.Value), CSng(Me.paperInfo.checkHeightBox.Value))
                DesignerPanel1.Design.Portrait = Me.paperInfo.portraitRadio.Checked
                DesignerPanel1.Design.ScreenDpiX = Me.DesignerPanel1.CreateGraphics.DpiX
                DesignerPanel1.Design.ScreenDpiY = Me.DesignerPanel1.CreateGraphics.DpiY


                ' Whatever the store returns becomes the result, so a failed add or update keeps a
                ' form that is closing open.
                If Me.EditMode Then
                    Return DBManager.UpdateCheckDesign(DesignerPanel1.Design)
                Else
                    Return DBManager.AddCheckDesign(DesignerPanel1.Design, True, -1)
                End If
            Else
                MessageBox.Show("You must enter a name for this check design. " & vbCrLf & vbCrLf & "The check design name field is located in the 'Design Information' window." & vbCrLf & "If not already visible, you can display it by clicking on 'View->Show Design Information' in the main menu.", "Missing Check Design Name", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Collects the form's current settings into a new CheckDesign so closing can compare it with
    ''' the stored record. With an empty name it returns a CheckDesign with none of these set, and
    ''' Nothing if any step throws.
    ''' </summary>
    Private Function CreateTemporaryDesign() As CheckDesign
        Try


            Dim tempDesign As New CheckDesign

            If Not String.IsNullOrEmpty(paperInfo.designNameBox.Text.Trim) Then
                tempDesign.DesignObjects = SerializationManager.clone(DesignerPanel1.DesignObjects)
                tempDesign.Name = paperInfo.designNameBox.Text.Trim
                tempDesign.CheckLocation = New PointF(CSng(Me.paperInfo.offsetLeftBox.Value), CSng(Me.paperInfo.offsetTopBox.Value))
                tempDesign.ChecksPerPage = paperInfo.paperBox.SelectedIndex + 1
                tempDesign.CheckSize = New SizeF(CSng(Me.paperInfo.checkWidthBox.Value), CSng(Me.paperInfo.checkHeightBox.Value))
                tempDesign.Portrait = Me.paperInfo.portraitRadio.Checked
                tempDesign.ScreenDpiX = Me.DesignerPanel1.CreateGraphics.DpiX
                tempDesign.ScreenDpiY = Me.DesignerPanel1.CreateGraphics.DpiY
                tempDesign.ShowMicrLine = DesignerPanel1.Design.ShowMicrLine
            End If

            Return tempDesign

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Each tool button selects its tool on the panel, sets that tool's cursor and unchecks the
    ''' other four buttons, so only one tool shows as checked.
    ''' </summary>
    Private Sub lineTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lineTool.Click

        Me.DesignerPanel1.ActiveTool = DesignerPanel.DesignerTools.Line
        ' The cursor is loaded from a manifest resource named relative to this form's type.
        Me.DesignerPanel1.Cursor = New Cursor(Me.GetType, "LineCursor.cur")

        Me.arrowTool.Checked = False
        Me.rectangleTool.Checked = False
        Me.pictureTool.Checked = False
        Me.textTool.Checked = False

    End Sub

    ''' <summary>
    ''' The arrow tool goes back to the standard arrow cursor instead of a resource cursor.
    ''' </summary>
    Private Sub arrowTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles arrowTool.Click
        Me.DesignerPanel1.ActiveTool = DesignerPanel.DesignerTools.Arrow
        Me.DesignerPanel1.Cursor = Cursors.Arrow
        Me.lineTool.Checked = False
        Me.rectangleTool.Checked = False
        Me.pictureTool.Checked = False
        Me.textTool.Checked = False
    End Sub

    Private Sub rectangleTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rectangleTool.Click
        Me.DesignerPanel1.ActiveTool = DesignerPanel.DesignerTools.Rectangle
        Me.DesignerPanel1.Cursor = New Cursor(Me.GetType, "RectangleCursor.cur")
        Me.lineTool.Checked = False
        Me.arrowTool.Checked = False
        Me.pictureTool.Checked = False
        Me.textTool.Checked = False
    End Sub

    Private Sub textTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textTool.Click
        Me.DesignerPanel1.ActiveTool = DesignerPanel.DesignerTools.Text
        Me.DesignerPanel1.Cursor = New Cursor(Me.GetType, "TextCursor.cur")
        Me.lineTool.Checked = False
        Me.rectangleTool.Checked = False
        Me.pictureTool.Checked = False
        Me.arrowTool.Checked = False

    End Sub

    Private Sub pictureTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureTool.Click

        Me.DesignerPanel1.ActiveTool = DesignerPanel.DesignerTools.Picture
        Me.DesignerPanel1.Cursor = New Cursor(Me.GetType, "ImageCursor.cur")
        Me.lineTool.Checked = False
        Me.rectangleTool.Checked = False
        Me.arrowTool.Checked = False
        Me.textTool.Checked = False
    End Sub


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveCloseClicked()
    End Sub

    ''' <summary>
    ''' The form closes only after a save that succeeded; a rejected name or a failed store call
    ''' leaves it open.
    ''' </summary>
    Private Sub SaveCloseClicked()
        If SaveDesign() Then
            Me.Close()

        End If
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        SaveClicked()
    End Sub

    ''' <summary>
    ''' After the first save of a new design the record is looked up again by its trimmed name to
    ''' learn its ID. Switching to edit mode then makes later saves update that record, and the name
    ''' check accepts the record's own name.
    ''' </summary>
    Private Sub SaveClicked()
        Try


            If Me.SaveDesign() Then
                Dim design As CheckDesign = New CheckDesign
                design = DBManager.GetCheckDesign(paperInfo.designNameBox.Text.Trim)
                Me.DesignerPanel1.Design.ID = design.ID
                Me.EditMode = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub PrintableDataItemsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintableDataItemsToolStripMenuItem.Click
        Try


            ShowDataFieldWindow()
            ' The windows are moved back to the places InitialSetup gives them, next to the form's
            ' current location.
            Me.fieldWin.Location = New Point(Me.Location.X - Me.fieldWin.Size.Width - 5, Me.Location.Y - 60)
            Me.paperInfo.Location = New Point(Me.fieldWin.Location.X - (Me.paperInfo.Size.Width - Me.fieldWin.Size.Width), Me.fieldWin.Location.Y + Me.fieldWin.Height + 10)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CheckPaperInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPaperInformationToolStripMenuItem.Click
        Try


            ShowPaperInfoWindow()
            Me.fieldWin.Location = New Point(Me.Location.X - Me.fieldWin.Size.Width - 5, Me.Location.Y - 60)
            Me.paperInfo.Location = New Point(Me.fieldWin.Location.X - (Me.paperInfo.Size.Width - Me.fieldWin.Size.Width), Me.fieldWin.Location.Y + Me.fieldWin.Height + 10)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any steps still ahead of CurrentStep are dropped, the new snapshot is appended and
    ''' CurrentStep points to it. The combined undo item is reset to Undo.
    ''' </summary>
    Private Sub AddActionStep(ByVal Dobjs As Collection(Of DesignObject))
        Try

            'Shift process steps; steps undone before this new one can no longer be redone
            While Me.ActionSteps.Count > Me.CurrentStep + 1
                ' Example: 4 snapshots with CurrentStep 1 leaves 2, and the new one makes 3 with
                ' CurrentStep 2, so CurrentStep again equals the last index.
                Me.ActionSteps.RemoveAt(Me.ActionSteps.Count - 1)
            End While
            Me.ActionSteps.Add(SerializationManager.clone(Dobjs))
            Me.CurrentStep += 1
            Me.UndoIsNext = True
            Me.undoItem.Text = "Undo"
            UpdateUndoItems()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Steps back one snapshot. The last stored snapshot is first replaced with the objects on the
    ''' panel now, so going forward again to the end gives back what was on screen.
    ''' </summary>
    Private Sub UndoLastStep()
        Try

            'Is there a step to undo?
            If ActionSteps.Count > 1 And CurrentStep > 0 Then
                'Decrease currentstep
                CurrentStep -= 1

                'Enable Undo if necessary
                UpdateUndoItems()
                ' The last entry is replaced, not the one at the old CurrentStep; the two are the
                ' same entry when CurrentStep was at the end.
                ActionSteps.RemoveAt(Me.ActionSteps.Count - 1)
                ActionSteps.Add(SerializationManager.clone(DesignerPanel1.DesignObjects))


                'Clear list
                DesignerPanel1.DesignObjects.Clear()

                'Redraw from most recent backup
                For Each dobj As DesignObject In Me.ActionSteps.Item(Me.CurrentStep)
                    DesignerPanel1.DesignObjects.Add(SerializationManager.clone(dobj))
                Next

            End If

            DesignerPanel1.Invalidate()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Moves CurrentStep forward one and rebuilds the panel from that snapshot; at the last
    ''' snapshot nothing happens but a repaint.
    ''' </summary>
    Private Sub RedoLastStep()
        Try
            'Do we have a next step to work with?
            If ActionSteps.Count > 1 And CurrentStep < ActionSteps.Count - 1 Then
                'Increase current step by 1
                CurrentStep += 1

                'Enable redo if necessary
                UpdateUndoItems()


                'Clear list
                DesignerPanel1.DesignObjects.Clear()

                'Redraw from most recent backup
                For Each dobj As DesignObject In Me.ActionSteps.Item(Me.CurrentStep)
                    ' Each object goes through SerializationManager.clone on its way to the panel,
                    ' and the snapshot list itself is not handed to the panel.
                    DesignerPanel1.DesignObjects.Add(SerializationManager.clone(dobj))
                Next


            End If

            DesignerPanel1.Invalidate()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Like UndoLastStep but without replacing any stored snapshot. It also switches the combined
    ''' undo item to Redo, so the step-back button and the undo item share one state.
    ''' </summary>
    Private Sub StepBackward()
        Try
            If ActionSteps.Count > 1 And CurrentStep > 0 Then
                'Decrease currentstep
                CurrentStep -= 1

                'Enable Undo if necessary
                UpdateUndoItems()

                'Clear list
                DesignerPanel1.DesignObjects.Clear()
                ' These are set only when a step back actually happened; undoItem_Click sets them
                ' again itself anyway.
                Me.undoItem.Text = "Redo"
                Me.UndoIsNext = False
                'Redraw from most recent backup
                For Each dobj As DesignObject In Me.ActionSteps.Item(Me.CurrentStep)
                    DesignerPanel1.DesignObjects.Add(SerializationManager.clone(dobj))
                Next


            End If

            DesignerPanel1.Invalidate()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sets the enabled state of each control only from CurrentStep and the snapshot count. With a
    ''' single snapshot, all three end up disabled.
    ''' </summary>
    Private Sub UpdateUndoItems()
        Try

            If CurrentStep = 0 Then
                'Then we're at the top of the redo stack
                stepBack.Enabled = False
            Else
                'Then there is somewhere to go back to if we need to
                stepBack.Enabled = True
            End If

            If CurrentStep = ActionSteps.Count - 1 Then
                'Then we're at the bottom of the undo stack
                stepForward.Enabled = False
            Else
                'Then there's somewhere to go forward to if we need to
                stepForward.Enabled = True
            End If

            If ActionSteps.Count = 1 Then
                'Then there are no steps to undo
                undoItem.Enabled = False
            Else
                'Then there are steps to undo
                undoItem.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Alternates between one step back and one step forward. After an edit that leaves 5 snapshots
    ''' at CurrentStep 4, one click goes to 3 and shows Redo, and the next goes back to 4 and shows
    ''' Undo.
    ''' </summary>
    Private Sub undoItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles undoItem.Click
        If Me.UndoIsNext Then
            StepBackward()
            Me.UndoIsNext = False
            Me.undoItem.Text = "Redo"
        Else
            RedoLastStep()
            Me.UndoIsNext = True
            Me.undoItem.Text = "Undo"

        End If
    End Sub

    ''' <summary>
    ''' Runs the same forward step as the step-forward button.
    ''' </summary>
    Private Sub redoItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RedoLastStep()
    End Sub

    Private Sub stepBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stepBack.Click
        StepBackward()
    End Sub

    Private Sub stepForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stepForward.Click
        RedoLastStep()
    End Sub

    ''' <summary>
    ''' On Windows, deactivation messages are answered with WM_NCACTIVATE and a wParam of 1, which
    ''' paints the title bar as active, so the form still looks active while another window has
    ''' focus. Default processing always runs last.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The title bar calls below go to Windows' user32, which Mono has not got: there they throw,
        ' and an error here ends the program.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            MyBase.WndProc(m)
            Return
        End If
        ' A wParam of zero in WM_NCACTIVATE is the request to paint the caption as inactive.
        If m.Msg = WM_NCACTIVATE Then
            If m.WParam = IntPtr.Zero Then
                'When your form is inactive also pretend it's focused just for painting
                SendMessage(Me.Handle, WM_NCACTIVATE, 1, IntPtr.Zero)
            End If
        ElseIf m.Msg = WM_ACTIVATEAPP Then
            ' When the application loses activation, an inactive-caption message is posted, not
            ' sent, so it is handled after the current message.
            If m.WParam = IntPtr.Zero Then
                'If the window *SHOULD* be inactive, post a repaint message for when your app is inactive
                PostMessage(Me.Handle, WM_NCACTIVATE, 0, IntPtr.Zero)
            End If
        ElseIf m.Msg = WM_ACTIVATE Then
            'When your form is inactive also pretend it's focused just for painting
            If m.WParam = IntPtr.Zero Then
                SendMessage(Me.Handle, WM_NCACTIVATE, 1, IntPtr.Zero)
            End If
        End If

        MyBase.WndProc(m) 'Do default processing
    End Sub


    ''' <summary>
    ''' Builds a design from the current fields and objects, without the name check that
    ''' CreateTemporaryDesign applies, and passes it with PrintDialog1 to PrintChecksHandler. Any
    ''' error is shown in a message box.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click

        Try


            Dim printHandeler As New PrintChecksHandler
            Dim tempDesign As New CheckDesign

            tempDesign.Name = paperInfo.designNameBox.Text.Trim
            tempDesign.CheckLocation = New PointF(CSng(Me.paperInfo.offsetLeftBox.Value), CSng(Me.paperInfo.offsetTopBox.Value))
            tempDesign.ChecksPerPage = Me.paperInfo.paperBox.SelectedIndex + 1
            tempDesign.CheckSize = New SizeF(CSng(Me.paperInfo.checkWidthBox.Value), CSng(Me.paperInfo.checkHeightBox.Value))
            tempDesign.Portrait = Me.paperInfo.portraitRadio.Checked
            tempDesign.ScreenDpiX = Me.DesignerPanel1.CreateGraphics.DpiX
            tempDesign.ScreenDpiY = Me.DesignerPanel1.CreateGraphics.DpiY
            tempDesign.DesignObjects = SerializationManager.clone(Me.DesignerPanel1.DesignObjects)
            tempDesign.ShowMicrLine = DesignerPanel1.Design.ShowMicrLine

            printHandeler.LoadPrintForm(Me.PrintDialog1, tempDesign)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try

    End Sub


    ''' <summary>
    ''' Flips ShowMicrLine on the Design and words the menu for the next click; the repaint shows or
    ''' hides the line at once.
    ''' </summary>
    Private Sub suppressCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles suppressCode.Click

        Try


            If DesignerPanel1.Design.ShowMicrLine Then
                Me.DesignerPanel1.Design.ShowMicrLine = False

                Me.suppressCode.Text = "Show/Print Coded Line"
            Else
                Me.DesignerPanel1.Design.ShowMicrLine = True

                Me.suppressCode.Text = "Do Not Show/Print Coded Line"
            End If
            Me.DesignerPanel1.Invalidate()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The form takes focus as soon as the pointer enters the toolbar, if it does not have it
    ''' already.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip1.MouseEnter
        If Not Me.Focused Then

            Me.Focus()
        End If
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click

        Try
            If helpForm Is Nothing Then
                helpForm = New HelpWindow
            End If
            ' A help window that is hidden, closed included, is replaced with a new one; a visible
            ' one is reused and pointed at the page again.
            If Not helpForm.Visible Then
                helpForm = New HelpWindow
            End If
            helpForm.WebBrowser1.Url = New Uri(Application.StartupPath & "\Help\Advanced Functions.htm")
            helpForm.Show()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Marks every object selected. MultipleItemsSelected is set inside the loop, so an empty
    ''' design leaves that flag as it was.
    ''' </summary>
    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Try
            For Each dObj As DesignObject In Me.DesignerPanel1.DesignObjects
                dObj.Selected = True
                DesignerPanel1.MultipleItemsSelected = True
            Next
            Me.DesignerPanel1.Invalidate()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub DeselectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeselectAllToolStripMenuItem.Click
        Try
            Me.DesignerPanel1.DeselectAll(Nothing)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub extraHelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles extraHelpButton.Click

        Try
            ' The component and the setting are each negated rather than one copied from the
            ' other, so they stay matched only because Load started them matched.
            paperInfo.SuperTooltip1.Enabled = Not paperInfo.SuperTooltip1.Enabled
            My.Settings.ShowToolTips = Not My.Settings.ShowToolTips

            If My.Settings.ShowToolTips Then
                extraHelpButton.Text = "Turn OFF Tooltips"
                extraHelpButton.CheckState = CheckState.Checked
            Else
                extraHelpButton.Text = "Turn ON Tooltips"
                extraHelpButton.CheckState = CheckState.Unchecked

            End If
            ' The field window's tree tooltips are updated too, presumably from the new setting.
            fieldWin.SetNodeToolTips()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cut, copy and paste are handed straight to the panel; their errors are swallowed here.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Try
            Me.DesignerPanel1.CutSelectedObjects()
        Catch ex As Exception

        End Try


    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            Me.DesignerPanel1.CopySelectedObjects()
        Catch ex As Exception

        End Try


    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Try
            Me.DesignerPanel1.PasteClipboardObjects()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The menu items run the same save paths as the matching toolbar buttons.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SaveClicked()
    End Sub

    Private Sub SaveAndCloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAndCloseToolStripMenuItem.Click
        SaveCloseClicked()
    End Sub

End Class
