<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DesignerDisplayCard
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.HeaderContainer = New TD.Eyefinder.HeaderControl
        Me.showPreviewLink = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.deleteLink = New System.Windows.Forms.LinkLabel
        Me.editLink = New System.Windows.Forms.LinkLabel
        Me.contentPanel = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Orientation = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.orientationLabel = New System.Windows.Forms.Label
        Me.offsetPositionLabel = New System.Windows.Forms.Label
        Me.checkSizeLabel = New System.Windows.Forms.Label
        Me.paperTypeLabel = New System.Windows.Forms.Label
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.HeaderContainer.SuspendLayout()
        Me.contentPanel.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderContainer
        '
        Me.HeaderContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.HeaderContainer.Controls.Add(Me.showPreviewLink)
        Me.HeaderContainer.Controls.Add(Me.Panel1)
        Me.HeaderContainer.Controls.Add(Me.deleteLink)
        Me.HeaderContainer.Controls.Add(Me.editLink)
        Me.HeaderContainer.Controls.Add(Me.contentPanel)
        Me.HeaderContainer.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderContainer.HeaderStyle = TD.Eyefinder.HeaderStyle.Office2003
        Me.HeaderContainer.Location = New System.Drawing.Point(3, 3)
        Me.HeaderContainer.Name = "HeaderContainer"
        Me.HeaderContainer.Size = New System.Drawing.Size(258, 152)
        Me.HeaderContainer.TabIndex = 2
        '
        'showPreviewLink
        '
        Me.showPreviewLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.showPreviewLink.AutoSize = True
        Me.showPreviewLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.showPreviewLink.Location = New System.Drawing.Point(3, 139)
        Me.showPreviewLink.Name = "showPreviewLink"
        Me.showPreviewLink.Size = New System.Drawing.Size(75, 13)
        Me.SuperTooltip1.SetSuperTooltip(Me.showPreviewLink, New DevComponents.DotNetBar.SuperTooltipInfo("Check Design Preview", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(131, 21)))
        Me.showPreviewLink.TabIndex = 11
        Me.showPreviewLink.TabStop = True
        Me.showPreviewLink.Text = "Show Preview"
        Me.showPreviewLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Location = New System.Drawing.Point(3, 116)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(253, 1)
        Me.Panel1.TabIndex = 10
        '
        'deleteLink
        '
        Me.deleteLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.deleteLink.AutoSize = True
        Me.deleteLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteLink.Location = New System.Drawing.Point(217, 139)
        Me.deleteLink.Name = "deleteLink"
        Me.deleteLink.Size = New System.Drawing.Size(38, 13)
        Me.deleteLink.TabIndex = 8
        Me.deleteLink.TabStop = True
        Me.deleteLink.Text = "Delete"
        '
        'editLink
        '
        Me.editLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.editLink.AutoSize = True
        Me.editLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.editLink.Location = New System.Drawing.Point(3, 122)
        Me.editLink.Name = "editLink"
        Me.editLink.Size = New System.Drawing.Size(60, 13)
        Me.editLink.TabIndex = 7
        Me.editLink.TabStop = True
        Me.editLink.Text = "Edit Details"
        '
        'contentPanel
        '
        Me.contentPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.contentPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.contentPanel.Controls.Add(Me.SplitContainer1)
        Me.contentPanel.Location = New System.Drawing.Point(3, 21)
        Me.contentPanel.Name = "contentPanel"
        Me.contentPanel.Size = New System.Drawing.Size(252, 93)
        Me.contentPanel.TabIndex = 6
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Orientation)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.orientationLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.offsetPositionLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.checkSizeLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.paperTypeLabel)
        Me.SplitContainer1.Size = New System.Drawing.Size(252, 93)
        Me.SplitContainer1.SplitterDistance = 97
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        '
        'Orientation
        '
        Me.Orientation.AutoSize = True
        Me.Orientation.Location = New System.Drawing.Point(34, 25)
        Me.Orientation.Name = "Orientation"
        Me.Orientation.Size = New System.Drawing.Size(61, 13)
        Me.Orientation.TabIndex = 3
        Me.Orientation.Text = "Orientation:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Offset Position:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Check Size:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Checks per Page:"
        '
        'orientationLabel
        '
        Me.orientationLabel.AutoSize = True
        Me.orientationLabel.Location = New System.Drawing.Point(3, 25)
        Me.orientationLabel.Name = "orientationLabel"
        Me.orientationLabel.Size = New System.Drawing.Size(39, 13)
        Me.orientationLabel.TabIndex = 3
        Me.orientationLabel.Text = "Label4"
        '
        'offsetPositionLabel
        '
        Me.offsetPositionLabel.AutoSize = True
        Me.offsetPositionLabel.Location = New System.Drawing.Point(3, 67)
        Me.offsetPositionLabel.Name = "offsetPositionLabel"
        Me.offsetPositionLabel.Size = New System.Drawing.Size(39, 13)
        Me.offsetPositionLabel.TabIndex = 2
        Me.offsetPositionLabel.Text = "Label4"
        '
        'checkSizeLabel
        '
        Me.checkSizeLabel.AutoSize = True
        Me.checkSizeLabel.Location = New System.Drawing.Point(3, 46)
        Me.checkSizeLabel.Name = "checkSizeLabel"
        Me.checkSizeLabel.Size = New System.Drawing.Size(0, 13)
        Me.checkSizeLabel.TabIndex = 1
        '
        'paperTypeLabel
        '
        Me.paperTypeLabel.AutoSize = True
        Me.paperTypeLabel.Location = New System.Drawing.Point(3, 4)
        Me.paperTypeLabel.Name = "paperTypeLabel"
        Me.paperTypeLabel.Size = New System.Drawing.Size(39, 13)
        Me.paperTypeLabel.TabIndex = 0
        Me.paperTypeLabel.Text = "Label4"
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("Check Design Preview", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(131, 21))
        Me.SuperTooltip1.LicenseKey = "YOUR-LICENSE-KEY"
        Me.SuperTooltip1.PositionBelowControl = False
        Me.SuperTooltip1.ShowTooltipImmediately = True
        '
        'DesignerDisplayCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.HeaderContainer)
        Me.MinimumSize = New System.Drawing.Size(264, 120)
        Me.Name = "DesignerDisplayCard"
        Me.Size = New System.Drawing.Size(264, 158)
        Me.HeaderContainer.ResumeLayout(False)
        Me.HeaderContainer.PerformLayout()
        Me.contentPanel.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HeaderContainer As TD.Eyefinder.HeaderControl
    Friend WithEvents deleteLink As System.Windows.Forms.LinkLabel
    Friend WithEvents editLink As System.Windows.Forms.LinkLabel
    Friend WithEvents contentPanel As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents offsetPositionLabel As System.Windows.Forms.Label
    Friend WithEvents checkSizeLabel As System.Windows.Forms.Label
    Friend WithEvents paperTypeLabel As System.Windows.Forms.Label
    Friend WithEvents Orientation As System.Windows.Forms.Label
    Friend WithEvents orientationLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents showPreviewLink As System.Windows.Forms.LinkLabel

End Class
