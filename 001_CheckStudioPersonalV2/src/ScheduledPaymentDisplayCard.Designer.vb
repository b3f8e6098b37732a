<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduledPaymentDisplayCard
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
        Me.payLink = New System.Windows.Forms.LinkLabel
        Me.deleteLink = New System.Windows.Forms.LinkLabel
        Me.editLink = New System.Windows.Forms.LinkLabel
        Me.contentPanel = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.paymentAccountLabel = New System.Windows.Forms.Label
        Me.paymentAlertsLabel = New System.Windows.Forms.Label
        Me.paymentFrequencyLabel = New System.Windows.Forms.Label
        Me.accountDescriptionLabel = New System.Windows.Forms.Label
        Me.paymentAmountLabel = New System.Windows.Forms.Label
        Me.payeeNameLabel = New System.Windows.Forms.Label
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
        Me.HeaderContainer.Controls.Add(Me.payLink)
        Me.HeaderContainer.Controls.Add(Me.deleteLink)
        Me.HeaderContainer.Controls.Add(Me.editLink)
        Me.HeaderContainer.Controls.Add(Me.contentPanel)
        Me.HeaderContainer.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderContainer.HeaderStyle = TD.Eyefinder.HeaderStyle.Office2003
        Me.HeaderContainer.Location = New System.Drawing.Point(3, 3)
        Me.HeaderContainer.Name = "HeaderContainer"
        Me.HeaderContainer.Size = New System.Drawing.Size(240, 149)
        Me.HeaderContainer.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Location = New System.Drawing.Point(2, 116)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(236, 1)
        Me.Panel1.TabIndex = 10
        '
        'payLink
        '
        Me.payLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.payLink.AutoSize = True
        Me.payLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.payLink.Location = New System.Drawing.Point(0, 136)
        Me.payLink.Name = "payLink"
        Me.payLink.Size = New System.Drawing.Size(124, 13)
        Me.payLink.TabIndex = 9
        Me.payLink.TabStop = True
        Me.payLink.Text = "Record This Transaction"
        '
        'deleteLink
        '
        Me.deleteLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.deleteLink.AutoSize = True
        Me.deleteLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteLink.Location = New System.Drawing.Point(199, 120)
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
        Me.editLink.Location = New System.Drawing.Point(0, 120)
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
        Me.contentPanel.Size = New System.Drawing.Size(234, 96)
        Me.contentPanel.TabIndex = 6
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.paymentAccountLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.paymentAlertsLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.paymentFrequencyLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.accountDescriptionLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.paymentAmountLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.payeeNameLabel)
        Me.SplitContainer1.Size = New System.Drawing.Size(234, 96)
        Me.SplitContainer1.SplitterDistance = 82
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(28, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Account:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(28, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Alerts on:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Frequency:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Amount:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pay to:"
        '
        'paymentAccountLabel
        '
        Me.paymentAccountLabel.AutoSize = True
        Me.paymentAccountLabel.Location = New System.Drawing.Point(4, 6)
        Me.paymentAccountLabel.Name = "paymentAccountLabel"
        Me.paymentAccountLabel.Size = New System.Drawing.Size(39, 13)
        Me.paymentAccountLabel.TabIndex = 5
        Me.paymentAccountLabel.Text = "Label5"
        Me.paymentAccountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'paymentAlertsLabel
        '
        Me.paymentAlertsLabel.AutoSize = True
        Me.paymentAlertsLabel.Location = New System.Drawing.Point(4, 77)
        Me.paymentAlertsLabel.Name = "paymentAlertsLabel"
        Me.paymentAlertsLabel.Size = New System.Drawing.Size(39, 13)
        Me.paymentAlertsLabel.TabIndex = 4
        Me.paymentAlertsLabel.Text = "Label6"
        Me.paymentAlertsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'paymentFrequencyLabel
        '
        Me.paymentFrequencyLabel.AutoSize = True
        Me.paymentFrequencyLabel.Location = New System.Drawing.Point(4, 59)
        Me.paymentFrequencyLabel.Name = "paymentFrequencyLabel"
        Me.paymentFrequencyLabel.Size = New System.Drawing.Size(39, 13)
        Me.paymentFrequencyLabel.TabIndex = 3
        Me.paymentFrequencyLabel.Text = "Label6"
        Me.paymentFrequencyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'paymentAmountLabel
        '
        Me.paymentAmountLabel.AutoSize = True
        Me.paymentAmountLabel.Location = New System.Drawing.Point(4, 42)
        Me.paymentAmountLabel.Name = "paymentAmountLabel"
        Me.paymentAmountLabel.Size = New System.Drawing.Size(39, 13)
        Me.paymentAmountLabel.TabIndex = 1
        Me.paymentAmountLabel.Text = "Label6"
        Me.paymentAmountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'payeeNameLabel
        '
        Me.payeeNameLabel.AutoSize = True
        Me.payeeNameLabel.Location = New System.Drawing.Point(4, 24)
        Me.payeeNameLabel.Name = "payeeNameLabel"
        Me.payeeNameLabel.Size = New System.Drawing.Size(39, 13)
        Me.payeeNameLabel.TabIndex = 0
        Me.payeeNameLabel.Text = "Label5"
        Me.payeeNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScheduledPaymentDisplayCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.HeaderContainer)
        Me.MinimumSize = New System.Drawing.Size(246, 139)
        Me.Name = "ScheduledPaymentDisplayCard"
        Me.Size = New System.Drawing.Size(246, 155)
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
    Friend WithEvents accountDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents paymentAmountLabel As System.Windows.Forms.Label
    Friend WithEvents payeeNameLabel As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents paymentAlertsLabel As System.Windows.Forms.Label
    Friend WithEvents paymentFrequencyLabel As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents paymentAccountLabel As System.Windows.Forms.Label
    Friend WithEvents payLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
