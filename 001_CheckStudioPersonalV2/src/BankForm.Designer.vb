<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BankForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BankForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.bankEmailBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.bankPhoneBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.bankBranchBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.bankAddressBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.bankNameBox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cancelBut = New System.Windows.Forms.Button
        Me.saveBut = New System.Windows.Forms.Button
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.bankEmailBox)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.bankPhoneBox)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.bankBranchBox)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.bankAddressBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.bankNameBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(324, 196)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Enter Bank Details"
        '
        'bankEmailBox
        '
        Me.bankEmailBox.Location = New System.Drawing.Point(63, 167)
        Me.bankEmailBox.MaxLength = 100
        Me.bankEmailBox.Name = "bankEmailBox"
        Me.bankEmailBox.Size = New System.Drawing.Size(255, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.bankEmailBox, New DevComponents.DotNetBar.SuperTooltipInfo("Email (Optional)", "", "A customer service email address.", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor), True, True, New System.Drawing.Size(250, 50)))
        Me.bankEmailBox.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 170)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Email"
        '
        'bankPhoneBox
        '
        Me.bankPhoneBox.Location = New System.Drawing.Point(63, 141)
        Me.bankPhoneBox.MaxLength = 20
        Me.bankPhoneBox.Name = "bankPhoneBox"
        Me.bankPhoneBox.Size = New System.Drawing.Size(134, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.bankPhoneBox, New DevComponents.DotNetBar.SuperTooltipInfo("Phone (Optional)", "", "A customer service phone number.", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor), True, True, New System.Drawing.Size(250, 50)))
        Me.bankPhoneBox.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Phone"
        '
        'bankBranchBox
        '
        Me.bankBranchBox.Location = New System.Drawing.Point(63, 115)
        Me.bankBranchBox.MaxLength = 25
        Me.bankBranchBox.Name = "bankBranchBox"
        Me.bankBranchBox.Size = New System.Drawing.Size(134, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.bankBranchBox, New DevComponents.DotNetBar.SuperTooltipInfo("Branch (Optional)", "", "Most banks have several different locations.  Those locations are normally ident" & _
                    "ified using a branch number.  This should be the branch number of the local bank" & _
                    " that you go to." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex. 32006)", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor), True, True, New System.Drawing.Size(250, 110)))
        Me.bankBranchBox.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Branch"
        '
        'bankAddressBox
        '
        Me.bankAddressBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bankAddressBox.Location = New System.Drawing.Point(63, 43)
        Me.bankAddressBox.MaxLength = 200
        Me.bankAddressBox.Multiline = True
        Me.bankAddressBox.Name = "bankAddressBox"
        Me.bankAddressBox.Size = New System.Drawing.Size(255, 66)
        Me.SuperTooltip1.SetSuperTooltip(Me.bankAddressBox, New DevComponents.DotNetBar.SuperTooltipInfo("Address (Optional)", "", "Enter the mailing address for the bank.  To create a new line, hit the Enter key" & _
                    ".", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor), True, True, New System.Drawing.Size(250, 60)))
        Me.bankAddressBox.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Address"
        '
        'bankNameBox
        '
        Me.bankNameBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bankNameBox.Location = New System.Drawing.Point(63, 17)
        Me.bankNameBox.MaxLength = 50
        Me.bankNameBox.Name = "bankNameBox"
        Me.bankNameBox.Size = New System.Drawing.Size(255, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.bankNameBox, New DevComponents.DotNetBar.SuperTooltipInfo("Bank Name (Required)", "", "Enter the name of the bank where your account is held." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex. Wachovia " & _
                    "Bank)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex. Bank of America)", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor), True, True, New System.Drawing.Size(250, 100)))
        Me.bankNameBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'cancelBut
        '
        Me.cancelBut.Location = New System.Drawing.Point(261, 214)
        Me.cancelBut.Name = "cancelBut"
        Me.cancelBut.Size = New System.Drawing.Size(75, 23)
        Me.cancelBut.TabIndex = 1
        Me.cancelBut.Text = "Cancel"
        Me.cancelBut.UseVisualStyleBackColor = True
        '
        'saveBut
        '
        Me.saveBut.Location = New System.Drawing.Point(180, 214)
        Me.saveBut.Name = "saveBut"
        Me.saveBut.Size = New System.Drawing.Size(75, 23)
        Me.saveBut.TabIndex = 2
        Me.saveBut.Text = "Save"
        Me.saveBut.UseVisualStyleBackColor = True
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, CType(18, DevComponents.DotNetBar.eTooltipColor), True, True, New System.Drawing.Size(250, 85))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(9, 224)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(80, 13)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Turn off tooltips"
        '
        'BankForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(348, 247)
        Me.ControlBox = False
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.saveBut)
        Me.Controls.Add(Me.cancelBut)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BankForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Bank"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bankAddressBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bankNameBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bankPhoneBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bankBranchBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cancelBut As System.Windows.Forms.Button
    Friend WithEvents saveBut As System.Windows.Forms.Button
    Friend WithEvents bankEmailBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
