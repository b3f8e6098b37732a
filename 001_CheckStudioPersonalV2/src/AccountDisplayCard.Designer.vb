<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountDisplayCard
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
        Me.HeaderContainer = New TD.Eyefinder.HeaderControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.accountRegisterLink = New System.Windows.Forms.LinkLabel()
        Me.newTransactionLink = New System.Windows.Forms.LinkLabel()
        Me.deleteLink = New System.Windows.Forms.LinkLabel()
        Me.editLink = New System.Windows.Forms.LinkLabel()
        Me.contentPanel = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.accountDescriptionLabel = New System.Windows.Forms.Label()
        Me.accountBalanceLabel = New System.Windows.Forms.Label()
        Me.bankNameLabel = New System.Windows.Forms.Label()
        Me.HeaderContainer.SuspendLayout()
        Me.contentPanel.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderContainer
        '
        Me.HeaderContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.HeaderContainer.Controls.Add(Me.Panel1)
        Me.HeaderContainer.Controls.Add(Me.accountRegisterLink)
        Me.HeaderContainer.Controls.Add(Me.newTransactionLink)
        Me.HeaderContainer.Controls.Add(Me.deleteLink)
        Me.HeaderContainer.Controls.Add(Me.editLink)
        Me.HeaderContainer.Controls.Add(Me.contentPanel)
        Me.HeaderContainer.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderContainer.HeaderStyle = CType(1, TD.Eyefinder.HeaderStyle)
        Me.HeaderContainer.Location = New System.Drawing.Point(3, 3)
        Me.HeaderContainer.Name = "HeaderContainer"
        Me.HeaderContainer.Size = New System.Drawing.Size(251, 145)
        Me.HeaderContainer.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Location = New System.Drawing.Point(3, 106)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(245, 1)
        Me.Panel1.TabIndex = 11
        '
        'accountRegisterLink
        '
        Me.accountRegisterLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.accountRegisterLink.AutoSize = True
        Me.accountRegisterLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.accountRegisterLink.Location = New System.Drawing.Point(161, 126)
        Me.accountRegisterLink.Name = "accountRegisterLink"
        Me.accountRegisterLink.Size = New System.Drawing.Size(89, 13)
        Me.accountRegisterLink.TabIndex = 10
        Me.accountRegisterLink.TabStop = True
        Me.accountRegisterLink.Text = "Account Register"
        '
        'newTransactionLink
        '
        Me.newTransactionLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.newTransactionLink.AutoSize = True
        Me.newTransactionLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.newTransactionLink.Location = New System.Drawing.Point(162, 110)
        Me.newTransactionLink.Name = "newTransactionLink"
        Me.newTransactionLink.Size = New System.Drawing.Size(88, 13)
        Me.newTransactionLink.TabIndex = 9
        Me.newTransactionLink.TabStop = True
        Me.newTransactionLink.Text = "New Transaction"
        '
        'deleteLink
        '
        Me.deleteLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.deleteLink.AutoSize = True
        Me.deleteLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteLink.Location = New System.Drawing.Point(0, 126)
        Me.deleteLink.Name = "deleteLink"
        Me.deleteLink.Size = New System.Drawing.Size(38, 13)
        Me.deleteLink.TabIndex = 8
        Me.deleteLink.TabStop = True
        Me.deleteLink.Text = "Delete"
        '
        'editLink
        '
        Me.editLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.editLink.AutoSize = True
        Me.editLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.editLink.Location = New System.Drawing.Point(0, 109)
        Me.editLink.Name = "editLink"
        Me.editLink.Size = New System.Drawing.Size(60, 13)
        Me.editLink.TabIndex = 7
        Me.editLink.TabStop = True
        Me.editLink.Text = "Edit Details"
        '
        'contentPanel
        '
        Me.contentPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.contentPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.contentPanel.Controls.Add(Me.SplitContainer1)
        Me.contentPanel.Location = New System.Drawing.Point(3, 21)
        Me.contentPanel.Name = "contentPanel"
        Me.contentPanel.Size = New System.Drawing.Size(245, 85)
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.accountDescriptionLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.accountBalanceLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.bankNameLabel)
        Me.SplitContainer1.Size = New System.Drawing.Size(245, 85)
        Me.SplitContainer1.SplitterDistance = 72
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Description:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Balance:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bank Name:"
        '
        'accountDescriptionLabel
        '
        Me.accountDescriptionLabel.AutoSize = True
        Me.accountDescriptionLabel.Location = New System.Drawing.Point(4, 42)
        Me.accountDescriptionLabel.MaximumSize = New System.Drawing.Size(155, 60)
        Me.accountDescriptionLabel.Name = "accountDescriptionLabel"
        Me.accountDescriptionLabel.Size = New System.Drawing.Size(0, 13)
        Me.accountDescriptionLabel.TabIndex = 2
        Me.accountDescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'accountBalanceLabel
        '
        Me.accountBalanceLabel.AutoSize = True
        Me.accountBalanceLabel.Location = New System.Drawing.Point(4, 25)
        Me.accountBalanceLabel.Name = "accountBalanceLabel"
        Me.accountBalanceLabel.Size = New System.Drawing.Size(39, 13)
        Me.accountBalanceLabel.TabIndex = 1
        Me.accountBalanceLabel.Text = "Label6"
        Me.accountBalanceLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bankNameLabel
        '
        Me.bankNameLabel.AutoSize = True
        Me.bankNameLabel.Location = New System.Drawing.Point(4, 8)
        Me.bankNameLabel.Name = "bankNameLabel"
        Me.bankNameLabel.Size = New System.Drawing.Size(39, 13)
        Me.bankNameLabel.TabIndex = 0
        Me.bankNameLabel.Text = "Label5"
        Me.bankNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AccountDisplayCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.HeaderContainer)
        Me.MinimumSize = New System.Drawing.Size(257, 151)
        Me.Name = "AccountDisplayCard"
        Me.Size = New System.Drawing.Size(257, 151)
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
    Friend WithEvents accountRegisterLink As System.Windows.Forms.LinkLabel
    Friend WithEvents newTransactionLink As System.Windows.Forms.LinkLabel
    Friend WithEvents deleteLink As System.Windows.Forms.LinkLabel
    Friend WithEvents editLink As System.Windows.Forms.LinkLabel
    Friend WithEvents contentPanel As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents accountDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents accountBalanceLabel As System.Windows.Forms.Label
    Friend WithEvents bankNameLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
