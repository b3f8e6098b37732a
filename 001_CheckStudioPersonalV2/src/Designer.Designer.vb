<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Designer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Designer))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAndCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportCheckDesignToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.undoItem = New System.Windows.Forms.ToolStripMenuItem
        Me.stepBack = New System.Windows.Forms.ToolStripMenuItem
        Me.stepForward = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeselectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintableDataItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckPaperInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.suppressCode = New System.Windows.Forms.ToolStripMenuItem
        Me.extraHelpButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.positionLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.locationLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.sizeLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.arrowTool = New System.Windows.Forms.ToolStripButton
        Me.lineTool = New System.Windows.Forms.ToolStripButton
        Me.rectangleTool = New System.Windows.Forms.ToolStripButton
        Me.textTool = New System.Windows.Forms.ToolStripButton
        Me.pictureTool = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.DesignerPanel1 = New CheckStudioPersonalV2.DesignerPanel
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem1, Me.ViewToolStripMenuItem, Me.extraHelpButton})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(597, 27)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.SaveAndCloseToolStripMenuItem, Me.ToolStripSeparator3, Me.ImportCheckDesignToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 23)
        Me.FileToolStripMenuItem.Text = "File"
        Me.FileToolStripMenuItem.ToolTipText = "Allows you to use an existing check design as a template for the one you're curre" & _
            "ntly working on"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAndCloseToolStripMenuItem
        '
        Me.SaveAndCloseToolStripMenuItem.Name = "SaveAndCloseToolStripMenuItem"
        Me.SaveAndCloseToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.SaveAndCloseToolStripMenuItem.Text = "Save and Close"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(181, 6)
        '
        'ImportCheckDesignToolStripMenuItem
        '
        Me.ImportCheckDesignToolStripMenuItem.Name = "ImportCheckDesignToolStripMenuItem"
        Me.ImportCheckDesignToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ImportCheckDesignToolStripMenuItem.Text = "Import Check Design"
        Me.ImportCheckDesignToolStripMenuItem.ToolTipText = "Allows you to use an existing check design" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "as a template for the o" & _
            "ne you are currently" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "working with."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.undoItem, Me.stepBack, Me.stepForward, Me.ToolStripSeparator5, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator6, Me.SelectAllToolStripMenuItem, Me.DeselectAllToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(37, 23)
        Me.ToolStripMenuItem1.Text = "Edit"
        '
        'undoItem
        '
        Me.undoItem.Name = "undoItem"
        Me.undoItem.ShortcutKeyDisplayString = ""
        Me.undoItem.Size = New System.Drawing.Size(167, 22)
        Me.undoItem.Text = "Undo"
        Me.undoItem.Visible = False
        '
        'stepBack
        '
        Me.stepBack.Name = "stepBack"
        Me.stepBack.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z
        Me.stepBack.Size = New System.Drawing.Size(167, 22)
        Me.stepBack.Text = "Undo"
        '
        'stepForward
        '
        Me.stepForward.Name = "stepForward"
        Me.stepForward.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y
        Me.stepForward.Size = New System.Drawing.Size(167, 22)
        Me.stepForward.Text = "Redo"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(164, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(164, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'DeselectAllToolStripMenuItem
        '
        Me.DeselectAllToolStripMenuItem.Name = "DeselectAllToolStripMenuItem"
        Me.DeselectAllToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D
        Me.DeselectAllToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DeselectAllToolStripMenuItem.Text = "Deselect"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintableDataItemsToolStripMenuItem, Me.CheckPaperInformationToolStripMenuItem, Me.ToolStripSeparator7, Me.suppressCode})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 23)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'PrintableDataItemsToolStripMenuItem
        '
        Me.PrintableDataItemsToolStripMenuItem.Name = "PrintableDataItemsToolStripMenuItem"
        Me.PrintableDataItemsToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.PrintableDataItemsToolStripMenuItem.Text = "Show Printable Data Items"
        '
        'CheckPaperInformationToolStripMenuItem
        '
        Me.CheckPaperInformationToolStripMenuItem.Name = "CheckPaperInformationToolStripMenuItem"
        Me.CheckPaperInformationToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.CheckPaperInformationToolStripMenuItem.Text = "Show Design Information"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(209, 6)
        '
        'suppressCode
        '
        Me.suppressCode.Name = "suppressCode"
        Me.suppressCode.Size = New System.Drawing.Size(212, 22)
        Me.suppressCode.Text = "Do Not Print Coded Line"
        '
        'extraHelpButton
        '
        Me.extraHelpButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.extraHelpButton.Image = CType(resources.GetObject("extraHelpButton.Image"), System.Drawing.Image)
        Me.extraHelpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.extraHelpButton.Name = "extraHelpButton"
        Me.extraHelpButton.Size = New System.Drawing.Size(125, 20)
        Me.extraHelpButton.Text = "Turn OFF Extra Help"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DesignerPanel1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(597, 282)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 27)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(597, 329)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.positionLabel, Me.locationLabel, Me.sizeLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(597, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 0
        '
        'positionLabel
        '
        Me.positionLabel.AutoSize = False
        Me.positionLabel.Name = "positionLabel"
        Me.positionLabel.Size = New System.Drawing.Size(170, 17)
        Me.positionLabel.Text = "Position"
        Me.positionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'locationLabel
        '
        Me.locationLabel.AutoSize = False
        Me.locationLabel.Image = My.Resources.Resources.objectLocationImage
        Me.locationLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.locationLabel.Name = "locationLabel"
        Me.locationLabel.Size = New System.Drawing.Size(250, 17)
        Me.locationLabel.Text = " 2.00"" x 1.00"""
        Me.locationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sizeLabel
        '
        Me.sizeLabel.AutoSize = False
        Me.sizeLabel.Image = My.Resources.Resources.objectSizeImage
        Me.sizeLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.sizeLabel.Name = "sizeLabel"
        Me.sizeLabel.Size = New System.Drawing.Size(120, 17)
        Me.sizeLabel.Text = " 2.00"" x 1.00"""
        Me.sizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripButton, Me.ToolStripButton1, Me.PrintToolStripButton, Me.toolStripSeparator, Me.arrowTool, Me.lineTool, Me.rectangleTool, Me.textTool, Me.pictureTool, Me.ToolStripSeparator1, Me.HelpToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(597, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(51, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(101, 22)
        Me.ToolStripButton1.Text = "Save and Close"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(105, 22)
        Me.PrintToolStripButton.Text = "&Print Test Check"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'arrowTool
        '
        Me.arrowTool.CheckOnClick = True
        Me.arrowTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.arrowTool.Image = CType(resources.GetObject("arrowTool.Image"), System.Drawing.Image)
        Me.arrowTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.arrowTool.Name = "arrowTool"
        Me.arrowTool.Size = New System.Drawing.Size(23, 22)
        Me.arrowTool.Text = "Arrow Tool"
        Me.arrowTool.ToolTipText = "Move/Selection Tool"
        '
        'lineTool
        '
        Me.lineTool.CheckOnClick = True
        Me.lineTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.lineTool.Image = CType(resources.GetObject("lineTool.Image"), System.Drawing.Image)
        Me.lineTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lineTool.Name = "lineTool"
        Me.lineTool.Size = New System.Drawing.Size(23, 22)
        Me.lineTool.Text = "Line Tool"
        Me.lineTool.ToolTipText = "Line Tool"
        '
        'rectangleTool
        '
        Me.rectangleTool.CheckOnClick = True
        Me.rectangleTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.rectangleTool.Image = CType(resources.GetObject("rectangleTool.Image"), System.Drawing.Image)
        Me.rectangleTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.rectangleTool.Name = "rectangleTool"
        Me.rectangleTool.Size = New System.Drawing.Size(23, 22)
        Me.rectangleTool.Text = "Rectangle Tool"
        Me.rectangleTool.ToolTipText = "Rectangle Tool"
        '
        'textTool
        '
        Me.textTool.CheckOnClick = True
        Me.textTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.textTool.Image = CType(resources.GetObject("textTool.Image"), System.Drawing.Image)
        Me.textTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.textTool.Name = "textTool"
        Me.textTool.Size = New System.Drawing.Size(23, 22)
        Me.textTool.Text = "Text Tool"
        Me.textTool.ToolTipText = "Text Tool"
        '
        'pictureTool
        '
        Me.pictureTool.CheckOnClick = True
        Me.pictureTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.pictureTool.Image = CType(resources.GetObject("pictureTool.Image"), System.Drawing.Image)
        Me.pictureTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.pictureTool.Name = "pictureTool"
        Me.pictureTool.Size = New System.Drawing.Size(23, 22)
        Me.pictureTool.Text = "Picture Tool"
        Me.pictureTool.ToolTipText = "Image Tool"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "He&lp"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 10)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(57, 6)
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'DesignerPanel1
        '
        Me.DesignerPanel1.ActiveTool = CheckStudioPersonalV2.DesignerPanel.DesignerTools.Arrow
        Me.DesignerPanel1.AllowDrop = True
        Me.DesignerPanel1.BackColor = System.Drawing.Color.White
        Me.DesignerPanel1.ControlIsDown = False
        Me.DesignerPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DesignerPanel1.Location = New System.Drawing.Point(0, 0)
        Me.DesignerPanel1.MouseDownPosition = New System.Drawing.Point(0, 0)
        Me.DesignerPanel1.MouseIsDown = False
        Me.DesignerPanel1.MultipleItemsSelected = False
        Me.DesignerPanel1.Name = "DesignerPanel1"
        Me.DesignerPanel1.OldEditorPosition = New System.Drawing.Point(0, 0)
        Me.DesignerPanel1.ReOrderIndexes = CType(resources.GetObject("DesignerPanel1.ReOrderIndexes"), System.Collections.Specialized.StringCollection)
        Me.DesignerPanel1.ShiftIsDown = False
        Me.DesignerPanel1.ShowSelectionBorder = False
        Me.DesignerPanel1.Size = New System.Drawing.Size(597, 282)
        Me.DesignerPanel1.Sizing = False
        Me.DesignerPanel1.SizingLeft = False
        Me.DesignerPanel1.SizingTop = False
        Me.DesignerPanel1.TabIndex = 1
        Me.DesignerPanel1.Text = "DesignerPanel1"
        Me.DesignerPanel1.TextEditorDownPos = New System.Drawing.Point(0, 0)
        Me.DesignerPanel1.TextEditorMouseDown = False
        '
        'Designer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(597, 356)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Designer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Check Designer"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents DesignerPanel1 As CheckStudioPersonalV2.DesignerPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents positionLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents arrowTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents lineTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents rectangleTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents textTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents pictureTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintableDataItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckPaperInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents undoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeselectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents locationLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sizeLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stepBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stepForward As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents suppressCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents extraHelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAndCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportCheckDesignToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

End Class
