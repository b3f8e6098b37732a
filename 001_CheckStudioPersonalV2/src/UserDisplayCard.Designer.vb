<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserDisplayCard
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.deleteLink = New System.Windows.Forms.LinkLabel
        Me.editLink = New System.Windows.Forms.LinkLabel
        Me.contentPanel = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.emailLink = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.viewMapLink = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.emailLabel = New System.Windows.Forms.Label
        Me.phoneLabel = New System.Windows.Forms.Label
        Me.addressLabel = New System.Windows.Forms.Label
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
        Me.HeaderContainer.Controls.Add(Me.Panel1)
        Me.HeaderContainer.Controls.Add(Me.deleteLink)
        Me.HeaderContainer.Controls.Add(Me.editLink)
        Me.HeaderContainer.Controls.Add(Me.contentPanel)
        Me.HeaderContainer.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderContainer.HeaderStyle = TD.Eyefinder.HeaderStyle.Style2
        Me.HeaderContainer.Location = New System.Drawing.Point(3, 3)
        Me.HeaderContainer.Name = "HeaderContainer"
        Me.HeaderContainer.Size = New System.Drawing.Size(259, 141)
        Me.HeaderContainer.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Location = New System.Drawing.Point(3, 125)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(253, 1)
        Me.Panel1.TabIndex = 9
        '
        'deleteLink
        '
        Me.deleteLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.deleteLink.AutoSize = True
        Me.deleteLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteLink.Location = New System.Drawing.Point(218, 128)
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
        Me.editLink.Location = New System.Drawing.Point(3, 128)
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
        Me.contentPanel.Size = New System.Drawing.Size(253, 104)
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.emailLink)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.viewMapLink)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.emailLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.phoneLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.addressLabel)
        Me.SplitContainer1.Size = New System.Drawing.Size(253, 104)
        Me.SplitContainer1.SplitterDistance = 86
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        '
        'emailLink
        '
        Me.emailLink.AutoSize = True
        Me.emailLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.emailLink.Location = New System.Drawing.Point(8, 88)
        Me.emailLink.Name = "emailLink"
        Me.emailLink.Size = New System.Drawing.Size(76, 13)
        Me.emailLink.TabIndex = 5
        Me.emailLink.TabStop = True
        Me.emailLink.Text = "Email Address:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Street Address:"
        '
        'viewMapLink
        '
        Me.viewMapLink.AutoSize = True
        Me.viewMapLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.viewMapLink.Location = New System.Drawing.Point(7, 3)
        Me.viewMapLink.Name = "viewMapLink"
        Me.viewMapLink.Size = New System.Drawing.Size(79, 13)
        Me.viewMapLink.TabIndex = 3
        Me.viewMapLink.TabStop = True
        Me.viewMapLink.Text = "Street Address:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Email Address:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Phone #:"
        '
        'emailLabel
        '
        Me.emailLabel.AutoSize = True
        Me.emailLabel.Location = New System.Drawing.Point(3, 87)
        Me.emailLabel.Name = "emailLabel"
        Me.emailLabel.Size = New System.Drawing.Size(39, 13)
        Me.emailLabel.TabIndex = 2
        Me.emailLabel.Text = "Label4"
        '
        'phoneLabel
        '
        Me.phoneLabel.AutoSize = True
        Me.phoneLabel.Location = New System.Drawing.Point(3, 66)
        Me.phoneLabel.Name = "phoneLabel"
        Me.phoneLabel.Size = New System.Drawing.Size(39, 13)
        Me.phoneLabel.TabIndex = 1
        Me.phoneLabel.Text = "Label4"
        '
        'addressLabel
        '
        Me.addressLabel.AutoSize = True
        Me.addressLabel.Location = New System.Drawing.Point(3, 3)
        Me.addressLabel.Name = "addressLabel"
        Me.addressLabel.Size = New System.Drawing.Size(39, 13)
        Me.addressLabel.TabIndex = 0
        Me.addressLabel.Text = "Label4"
        '
        'UserDisplayCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.HeaderContainer)
        Me.MinimumSize = New System.Drawing.Size(265, 147)
        Me.Name = "UserDisplayCard"
        Me.Size = New System.Drawing.Size(265, 147)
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
    Friend WithEvents emailLabel As System.Windows.Forms.Label
    Friend WithEvents phoneLabel As System.Windows.Forms.Label
    Friend WithEvents addressLabel As System.Windows.Forms.Label
    Friend WithEvents viewMapLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents emailLink As System.Windows.Forms.LinkLabel

End Class
