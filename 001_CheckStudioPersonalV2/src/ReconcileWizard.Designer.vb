<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReconcileWizard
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
        Me.ContainerBar1 = New TD.SandBar.ContainerBar
        Me.ContainerBarClientPanel1 = New TD.SandBar.ContainerBarClientPanel
        Me.interestCat = New System.Windows.Forms.ComboBox
        Me.surchargeCat = New System.Windows.Forms.ComboBox
        Me.backBut1 = New System.Windows.Forms.Button
        Me.nextBut = New System.Windows.Forms.Button
        Me.interest = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.surcharges = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.endingBalance = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.statementDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.ContainerBarClientPanel2 = New TD.SandBar.ContainerBarClientPanel
        Me.differenceLabel = New System.Windows.Forms.Label
        Me.statementBalanceLabel = New System.Windows.Forms.Label
        Me.clearBalanceLabel = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.doneBut = New System.Windows.Forms.Button
        Me.backbut = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.ContainerBarClientPanel3 = New TD.SandBar.ContainerBarClientPanel
        Me.lastReconciled = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.nextBut1 = New System.Windows.Forms.Button
        Me.accountList = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.headerLabel = New TD.SandBar.LabelItem
        Me.cancelReconcileButton = New TD.SandBar.ButtonItem
        Me.ContainerBar1.SuspendLayout()
        Me.ContainerBarClientPanel1.SuspendLayout()
        Me.ContainerBarClientPanel2.SuspendLayout()
        Me.ContainerBarClientPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContainerBar1
        '
        Me.ContainerBar1.Closable = False
        Me.ContainerBar1.Controls.Add(Me.ContainerBarClientPanel1)
        Me.ContainerBar1.Controls.Add(Me.ContainerBarClientPanel2)
        Me.ContainerBar1.Controls.Add(Me.ContainerBarClientPanel3)
        Me.ContainerBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContainerBar1.DrawActionsButton = False
        Me.ContainerBar1.Flow = TD.SandBar.ToolBarLayout.Vertical
        Me.ContainerBar1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContainerBar1.Guid = New System.Guid("0abc03ca-623c-4d62-be23-2c5624639583")
        Me.ContainerBar1.Items.AddRange(New TD.SandBar.ToolbarItemBase() {Me.headerLabel, Me.cancelReconcileButton})
        Me.ContainerBar1.Location = New System.Drawing.Point(0, 0)
        Me.ContainerBar1.Name = "ContainerBar1"
        Me.ContainerBar1.SelectedClientPanel = Me.ContainerBarClientPanel1
        Me.ContainerBar1.Size = New System.Drawing.Size(161, 352)
        Me.ContainerBar1.TabIndex = 0
        Me.ContainerBar1.Text = "Reconcile Wizard"
        '
        'ContainerBarClientPanel1
        '
        Me.ContainerBarClientPanel1.Controls.Add(Me.interestCat)
        Me.ContainerBarClientPanel1.Controls.Add(Me.surchargeCat)
        Me.ContainerBarClientPanel1.Controls.Add(Me.backBut1)
        Me.ContainerBarClientPanel1.Controls.Add(Me.nextBut)
        Me.ContainerBarClientPanel1.Controls.Add(Me.interest)
        Me.ContainerBarClientPanel1.Controls.Add(Me.Label5)
        Me.ContainerBarClientPanel1.Controls.Add(Me.surcharges)
        Me.ContainerBarClientPanel1.Controls.Add(Me.Label4)
        Me.ContainerBarClientPanel1.Controls.Add(Me.endingBalance)
        Me.ContainerBarClientPanel1.Controls.Add(Me.Label3)
        Me.ContainerBarClientPanel1.Controls.Add(Me.statementDate)
        Me.ContainerBarClientPanel1.Controls.Add(Me.Label1)
        Me.ContainerBarClientPanel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContainerBarClientPanel1.Location = New System.Drawing.Point(2, 49)
        Me.ContainerBarClientPanel1.Name = "ContainerBarClientPanel1"
        Me.ContainerBarClientPanel1.Size = New System.Drawing.Size(157, 301)
        Me.ContainerBarClientPanel1.TabIndex = 0
        Me.ContainerBarClientPanel1.Text = "Reconcile Account"
        '
        'interestCat
        '
        Me.interestCat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.interestCat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.interestCat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.interestCat.FormattingEnabled = True
        Me.interestCat.Location = New System.Drawing.Point(7, 230)
        Me.interestCat.Name = "interestCat"
        Me.interestCat.Size = New System.Drawing.Size(147, 21)
        Me.interestCat.TabIndex = 5
        Me.interestCat.Text = "Category"
        '
        'surchargeCat
        '
        Me.surchargeCat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.surchargeCat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.surchargeCat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.surchargeCat.FormattingEnabled = True
        Me.surchargeCat.Location = New System.Drawing.Point(7, 151)
        Me.surchargeCat.Name = "surchargeCat"
        Me.surchargeCat.Size = New System.Drawing.Size(147, 21)
        Me.surchargeCat.TabIndex = 3
        Me.surchargeCat.Text = "Category"
        '
        'backBut1
        '
        Me.backBut1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.backBut1.Location = New System.Drawing.Point(3, 274)
        Me.backBut1.Name = "backBut1"
        Me.backBut1.Size = New System.Drawing.Size(71, 23)
        Me.backBut1.TabIndex = 7
        Me.backBut1.Text = "Back"
        Me.backBut1.UseVisualStyleBackColor = True
        '
        'nextBut
        '
        Me.nextBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nextBut.Location = New System.Drawing.Point(83, 274)
        Me.nextBut.Name = "nextBut"
        Me.nextBut.Size = New System.Drawing.Size(71, 23)
        Me.nextBut.TabIndex = 6
        Me.nextBut.Text = "Next"
        Me.nextBut.UseVisualStyleBackColor = True
        '
        'interest
        '
        Me.interest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.interest.Location = New System.Drawing.Point(7, 203)
        Me.interest.Name = "interest"
        Me.interest.Size = New System.Drawing.Size(147, 21)
        Me.interest.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(4, 187)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Interest Earned"
        '
        'surcharges
        '
        Me.surcharges.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.surcharges.Location = New System.Drawing.Point(7, 124)
        Me.surcharges.Name = "surcharges"
        Me.surcharges.Size = New System.Drawing.Size(147, 21)
        Me.surcharges.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(4, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Bank Surcharges"
        '
        'endingBalance
        '
        Me.endingBalance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.endingBalance.Location = New System.Drawing.Point(7, 73)
        Me.endingBalance.Name = "endingBalance"
        Me.endingBalance.Size = New System.Drawing.Size(147, 21)
        Me.endingBalance.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(4, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Ending Balance"
        '
        'statementDate
        '
        Me.statementDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.statementDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.statementDate.Location = New System.Drawing.Point(7, 23)
        Me.statementDate.Name = "statementDate"
        Me.statementDate.Size = New System.Drawing.Size(147, 21)
        Me.statementDate.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Statement Date"
        '
        'ContainerBarClientPanel2
        '
        Me.ContainerBarClientPanel2.Controls.Add(Me.differenceLabel)
        Me.ContainerBarClientPanel2.Controls.Add(Me.statementBalanceLabel)
        Me.ContainerBarClientPanel2.Controls.Add(Me.clearBalanceLabel)
        Me.ContainerBarClientPanel2.Controls.Add(Me.Label11)
        Me.ContainerBarClientPanel2.Controls.Add(Me.Label10)
        Me.ContainerBarClientPanel2.Controls.Add(Me.Label7)
        Me.ContainerBarClientPanel2.Controls.Add(Me.doneBut)
        Me.ContainerBarClientPanel2.Controls.Add(Me.backbut)
        Me.ContainerBarClientPanel2.Controls.Add(Me.Label6)
        Me.ContainerBarClientPanel2.Location = New System.Drawing.Point(2, 49)
        Me.ContainerBarClientPanel2.Name = "ContainerBarClientPanel2"
        Me.ContainerBarClientPanel2.Size = New System.Drawing.Size(157, 301)
        Me.ContainerBarClientPanel2.TabIndex = 1
        Me.ContainerBarClientPanel2.Text = "Reconcile Account"
        '
        'differenceLabel
        '
        Me.differenceLabel.AutoSize = True
        Me.differenceLabel.BackColor = System.Drawing.Color.Transparent
        Me.differenceLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.differenceLabel.Location = New System.Drawing.Point(16, 206)
        Me.differenceLabel.Name = "differenceLabel"
        Me.differenceLabel.Size = New System.Drawing.Size(38, 13)
        Me.differenceLabel.TabIndex = 14
        Me.differenceLabel.Text = "$0.00"
        '
        'statementBalanceLabel
        '
        Me.statementBalanceLabel.AutoSize = True
        Me.statementBalanceLabel.BackColor = System.Drawing.Color.Transparent
        Me.statementBalanceLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.statementBalanceLabel.Location = New System.Drawing.Point(16, 172)
        Me.statementBalanceLabel.Name = "statementBalanceLabel"
        Me.statementBalanceLabel.Size = New System.Drawing.Size(38, 13)
        Me.statementBalanceLabel.TabIndex = 13
        Me.statementBalanceLabel.Text = "$0.00"
        '
        'clearBalanceLabel
        '
        Me.clearBalanceLabel.AutoSize = True
        Me.clearBalanceLabel.BackColor = System.Drawing.Color.Transparent
        Me.clearBalanceLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clearBalanceLabel.Location = New System.Drawing.Point(16, 140)
        Me.clearBalanceLabel.Name = "clearBalanceLabel"
        Me.clearBalanceLabel.Size = New System.Drawing.Size(38, 13)
        Me.clearBalanceLabel.TabIndex = 12
        Me.clearBalanceLabel.Text = "$0.00"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(4, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Difference"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(4, 159)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(115, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Statement Balance"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(4, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Cleared Balance"
        '
        'doneBut
        '
        Me.doneBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.doneBut.Location = New System.Drawing.Point(85, 274)
        Me.doneBut.Name = "doneBut"
        Me.doneBut.Size = New System.Drawing.Size(69, 23)
        Me.doneBut.TabIndex = 3
        Me.doneBut.Text = "Next"
        Me.doneBut.UseVisualStyleBackColor = True
        '
        'backbut
        '
        Me.backbut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.backbut.Location = New System.Drawing.Point(3, 274)
        Me.backbut.Name = "backbut"
        Me.backbut.Size = New System.Drawing.Size(69, 23)
        Me.backbut.TabIndex = 2
        Me.backbut.Text = "Back"
        Me.backbut.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(149, 111)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Compare the register transactions to your bank statement.  Right-click the transa" & _
            "ction to change its status to Cleared for each match. Correct any problems and en" & _
            "ter any missing transactions."
        '
        'ContainerBarClientPanel3
        '
        Me.ContainerBarClientPanel3.Controls.Add(Me.lastReconciled)
        Me.ContainerBarClientPanel3.Controls.Add(Me.Label14)
        Me.ContainerBarClientPanel3.Controls.Add(Me.nextBut1)
        Me.ContainerBarClientPanel3.Controls.Add(Me.accountList)
        Me.ContainerBarClientPanel3.Controls.Add(Me.Label8)
        Me.ContainerBarClientPanel3.Location = New System.Drawing.Point(2, 49)
        Me.ContainerBarClientPanel3.Name = "ContainerBarClientPanel3"
        Me.ContainerBarClientPanel3.Size = New System.Drawing.Size(157, 301)
        Me.ContainerBarClientPanel3.TabIndex = 2
        Me.ContainerBarClientPanel3.Text = "Reconcile Account"
        '
        'lastReconciled
        '
        Me.lastReconciled.AutoSize = True
        Me.lastReconciled.BackColor = System.Drawing.Color.Transparent
        Me.lastReconciled.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lastReconciled.Location = New System.Drawing.Point(112, 80)
        Me.lastReconciled.Name = "lastReconciled"
        Me.lastReconciled.Size = New System.Drawing.Size(36, 13)
        Me.lastReconciled.TabIndex = 4
        Me.lastReconciled.Text = "Never"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Last Reconciled On:"
        '
        'nextBut1
        '
        Me.nextBut1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nextBut1.Location = New System.Drawing.Point(92, 274)
        Me.nextBut1.Name = "nextBut1"
        Me.nextBut1.Size = New System.Drawing.Size(61, 23)
        Me.nextBut1.TabIndex = 2
        Me.nextBut1.Text = "Next"
        Me.nextBut1.UseVisualStyleBackColor = True
        '
        'accountList
        '
        Me.accountList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.accountList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.accountList.FormattingEnabled = True
        Me.accountList.Location = New System.Drawing.Point(3, 52)
        Me.accountList.Name = "accountList"
        Me.accountList.Size = New System.Drawing.Size(151, 21)
        Me.accountList.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 44)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Select the account you want to reconcile and then click Next."
        '
        'headerLabel
        '
        Me.headerLabel.Text = "Choose Account"
        '
        'cancelReconcileButton
        '
        Me.cancelReconcileButton.BeginGroup = True
        Me.cancelReconcileButton.Image = My.Resources.Resources._1001_cancel
        '
        'ReconcileWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ContainerBar1)
        Me.Name = "ReconcileWizard"
        Me.Size = New System.Drawing.Size(161, 352)
        Me.ContainerBar1.ResumeLayout(False)
        Me.ContainerBarClientPanel1.ResumeLayout(False)
        Me.ContainerBarClientPanel1.PerformLayout()
        Me.ContainerBarClientPanel2.ResumeLayout(False)
        Me.ContainerBarClientPanel2.PerformLayout()
        Me.ContainerBarClientPanel3.ResumeLayout(False)
        Me.ContainerBarClientPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContainerBar1 As TD.SandBar.ContainerBar
    Friend WithEvents ContainerBarClientPanel1 As TD.SandBar.ContainerBarClientPanel
    Friend WithEvents statementDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nextBut As System.Windows.Forms.Button
    Friend WithEvents headerLabel As TD.SandBar.LabelItem
    Friend WithEvents interest As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents surcharges As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents endingBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ContainerBarClientPanel2 As TD.SandBar.ContainerBarClientPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents doneBut As System.Windows.Forms.Button
    Friend WithEvents backbut As System.Windows.Forms.Button
    Friend WithEvents ContainerBarClientPanel3 As TD.SandBar.ContainerBarClientPanel
    Friend WithEvents nextBut1 As System.Windows.Forms.Button
    Friend WithEvents accountList As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents backBut1 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents differenceLabel As System.Windows.Forms.Label
    Friend WithEvents statementBalanceLabel As System.Windows.Forms.Label
    Friend WithEvents clearBalanceLabel As System.Windows.Forms.Label
    Friend WithEvents lastReconciled As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents interestCat As System.Windows.Forms.ComboBox
    Friend WithEvents surchargeCat As System.Windows.Forms.ComboBox
    Friend WithEvents cancelReconcileButton As TD.SandBar.ButtonItem
End Class
