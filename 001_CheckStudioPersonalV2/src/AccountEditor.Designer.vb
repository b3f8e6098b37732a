<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountEditor))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.accountHolderBox = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.deleteBankButton = New System.Windows.Forms.Button
        Me.editBankButton = New System.Windows.Forms.Button
        Me.newBankButton = New System.Windows.Forms.Button
        Me.bankBox = New System.Windows.Forms.ListBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.accountDescriptionBox = New System.Windows.Forms.TextBox
        Me.accountNameBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.leadingZeros = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.currentAccountBalance = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.micrLinePreviewBox = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.nextCheckSuffixBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.nextCheckPrefixBox = New System.Windows.Forms.TextBox
        Me.accountNumberBox = New System.Windows.Forms.TextBox
        Me.nextCheckNumberBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.routingNumberBox = New System.Windows.Forms.TextBox
        Me.fractionalCodeBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Label9 = New System.Windows.Forms.Label
        Me.logoImageBox = New System.Windows.Forms.PictureBox
        Me.editLogoButton = New System.Windows.Forms.Button
        Me.browseLogoButton = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.signatureImageBox = New System.Windows.Forms.PictureBox
        Me.browseSignatureButton = New System.Windows.Forms.Button
        Me.editSignatureButton = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.extraHelpButton = New System.Windows.Forms.ToolStripButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.leadingZeros, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.logoImageBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.signatureImageBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TabControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(641, 321)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(641, 346)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(641, 321)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(633, 295)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Account Information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer1.Size = New System.Drawing.Size(627, 289)
        Me.SplitContainer1.SplitterDistance = 302
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.accountHolderBox)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.deleteBankButton)
        Me.GroupBox3.Controls.Add(Me.editBankButton)
        Me.GroupBox3.Controls.Add(Me.newBankButton)
        Me.GroupBox3.Controls.Add(Me.bankBox)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.accountDescriptionBox)
        Me.GroupBox3.Controls.Add(Me.accountNameBox)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(302, 289)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "General Information"
        '
        'accountHolderBox
        '
        Me.accountHolderBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.accountHolderBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.accountHolderBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.accountHolderBox.FormattingEnabled = True
        Me.accountHolderBox.Location = New System.Drawing.Point(95, 41)
        Me.accountHolderBox.Name = "accountHolderBox"
        Me.accountHolderBox.Size = New System.Drawing.Size(202, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.accountHolderBox, New DevComponents.DotNetBar.SuperTooltipInfo("Account Holder (Optional)", "", CType(resources.GetObject("accountHolderBox.SuperTooltip"), String), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 145)))
        Me.accountHolderBox.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 44)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 13)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Account Holder"
        '
        'deleteBankButton
        '
        Me.deleteBankButton.Location = New System.Drawing.Point(211, 219)
        Me.deleteBankButton.Name = "deleteBankButton"
        Me.deleteBankButton.Size = New System.Drawing.Size(62, 23)
        Me.deleteBankButton.TabIndex = 6
        Me.deleteBankButton.Text = "Delete"
        Me.deleteBankButton.UseVisualStyleBackColor = True
        '
        'editBankButton
        '
        Me.editBankButton.Location = New System.Drawing.Point(149, 219)
        Me.editBankButton.Name = "editBankButton"
        Me.editBankButton.Size = New System.Drawing.Size(56, 23)
        Me.editBankButton.TabIndex = 5
        Me.editBankButton.Text = "Edit"
        Me.editBankButton.UseVisualStyleBackColor = True
        '
        'newBankButton
        '
        Me.newBankButton.Location = New System.Drawing.Point(95, 219)
        Me.newBankButton.Name = "newBankButton"
        Me.newBankButton.Size = New System.Drawing.Size(48, 23)
        Me.newBankButton.TabIndex = 4
        Me.newBankButton.Text = "New"
        Me.newBankButton.UseVisualStyleBackColor = True
        '
        'bankBox
        '
        Me.bankBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bankBox.FormattingEnabled = True
        Me.bankBox.Location = New System.Drawing.Point(95, 131)
        Me.bankBox.Name = "bankBox"
        Me.bankBox.Size = New System.Drawing.Size(202, 82)
        Me.SuperTooltip1.SetSuperTooltip(Me.bankBox, New DevComponents.DotNetBar.SuperTooltipInfo("Select Your Bank (Optional)", "", CType(resources.GetObject("bankBox.SuperTooltip"), String), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 135)))
        Me.bankBox.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 131)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Select Your Bank"
        '
        'accountDescriptionBox
        '
        Me.accountDescriptionBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.accountDescriptionBox.Location = New System.Drawing.Point(95, 68)
        Me.accountDescriptionBox.MaxLength = 200
        Me.accountDescriptionBox.Multiline = True
        Me.accountDescriptionBox.Name = "accountDescriptionBox"
        Me.accountDescriptionBox.Size = New System.Drawing.Size(202, 57)
        Me.SuperTooltip1.SetSuperTooltip(Me.accountDescriptionBox, New DevComponents.DotNetBar.SuperTooltipInfo("Description (Optional)", "", "Enter a description of this account.  If you have multiple accounts, a descripti" & _
                        "on may help you identify the account you are viewing.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 85)))
        Me.accountDescriptionBox.TabIndex = 2
        '
        'accountNameBox
        '
        Me.accountNameBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.accountNameBox.Location = New System.Drawing.Point(95, 15)
        Me.accountNameBox.MaxLength = 50
        Me.accountNameBox.Name = "accountNameBox"
        Me.accountNameBox.Size = New System.Drawing.Size(202, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.accountNameBox, New DevComponents.DotNetBar.SuperTooltipInfo("Account Name (Required)", "", "Enter a name for the account.  This can be anything you like.  It will only be us" & _
                        "ed to identify this particular account within Check Studio." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex. Primary Checking)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex. Jill's Savings)", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 125)))
        Me.accountNameBox.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Description"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Account Name"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.leadingZeros)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.currentAccountBalance)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.micrLinePreviewBox)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.nextCheckSuffixBox)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.nextCheckPrefixBox)
        Me.GroupBox4.Controls.Add(Me.accountNumberBox)
        Me.GroupBox4.Controls.Add(Me.nextCheckNumberBox)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.routingNumberBox)
        Me.GroupBox4.Controls.Add(Me.fractionalCodeBox)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(321, 289)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Account Data"
        '
        'leadingZeros
        '
        Me.leadingZeros.Location = New System.Drawing.Point(126, 212)
        Me.leadingZeros.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.leadingZeros.Name = "leadingZeros"
        Me.leadingZeros.Size = New System.Drawing.Size(35, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.leadingZeros, New DevComponents.DotNetBar.SuperTooltipInfo("Check # Leading Zeros", "", "On some checks, the check number is printed with a pre-defined number of zero's i" & _
                        "n front of it.  If your checks have zero's in front of the check number, enter " & _
                        "the number of zero's in this field.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 100)))
        Me.leadingZeros.TabIndex = 33
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(2, 214)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(119, 13)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Check # Leading Zeros"
        '
        'currentAccountBalance
        '
        Me.currentAccountBalance.Location = New System.Drawing.Point(100, 20)
        Me.currentAccountBalance.MaxLength = 20
        Me.currentAccountBalance.Name = "currentAccountBalance"
        Me.currentAccountBalance.Size = New System.Drawing.Size(77, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.currentAccountBalance, New DevComponents.DotNetBar.SuperTooltipInfo("Starting Balance (Required)", "", CType(resources.GetObject("currentAccountBalance.SuperTooltip"), String), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 110)))
        Me.currentAccountBalance.TabIndex = 0
        Me.currentAccountBalance.Text = "0.00"
        Me.currentAccountBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(85, 13)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "Starting Balance"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 82)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(309, 53)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Type the letters below to get the MICR symbol equivalent"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(244, 26)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(15, 13)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "D"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(229, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "D="
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(183, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "C"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(168, 26)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "C="
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(121, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "B"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(106, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "B="
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(57, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "A"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(42, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "A="
        '
        'micrLinePreviewBox
        '
        Me.micrLinePreviewBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.micrLinePreviewBox.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.micrLinePreviewBox.Location = New System.Drawing.Point(6, 257)
        Me.micrLinePreviewBox.Name = "micrLinePreviewBox"
        Me.micrLinePreviewBox.ReadOnly = True
        Me.micrLinePreviewBox.Size = New System.Drawing.Size(310, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.micrLinePreviewBox, New DevComponents.DotNetBar.SuperTooltipInfo("MICR Line Preview", "", resources.GetString("micrLinePreviewBox.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 160)))
        Me.micrLinePreviewBox.TabIndex = 28
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 241)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(285, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Preview of what the MICR line on your checks will look like"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nextCheckSuffixBox
        '
        Me.nextCheckSuffixBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.nextCheckSuffixBox.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nextCheckSuffixBox.Location = New System.Drawing.Point(226, 189)
        Me.nextCheckSuffixBox.MaxLength = 2
        Me.nextCheckSuffixBox.Name = "nextCheckSuffixBox"
        Me.nextCheckSuffixBox.Size = New System.Drawing.Size(23, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.nextCheckSuffixBox, New DevComponents.DotNetBar.SuperTooltipInfo("Check # Suffix (Optional)", "", "If your check number, when printed on the bottom of your checks, has a symbol dire" & _
                        "ctly behind it, enter that symbol in this field using the MICR symbol equivalen" & _
                        "t key.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 85)))
        Me.nextCheckSuffixBox.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Account Number"
        '
        'nextCheckPrefixBox
        '
        Me.nextCheckPrefixBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.nextCheckPrefixBox.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nextCheckPrefixBox.Location = New System.Drawing.Point(100, 189)
        Me.nextCheckPrefixBox.MaxLength = 2
        Me.nextCheckPrefixBox.Name = "nextCheckPrefixBox"
        Me.nextCheckPrefixBox.Size = New System.Drawing.Size(23, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.nextCheckPrefixBox, New DevComponents.DotNetBar.SuperTooltipInfo("Check # Prefix (Optional)", "", "If your check number, when printed on the bottom of your checks, has a symbol dire" & _
                        "ctly in front of it, enter that symbol in this field using the MICR symbol equi" & _
                        "valent key.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 85)))
        Me.nextCheckPrefixBox.TabIndex = 5
        '
        'accountNumberBox
        '
        Me.accountNumberBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.accountNumberBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.accountNumberBox.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.accountNumberBox.Location = New System.Drawing.Point(100, 141)
        Me.accountNumberBox.MaxLength = 25
        Me.accountNumberBox.Name = "accountNumberBox"
        Me.accountNumberBox.Size = New System.Drawing.Size(215, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.accountNumberBox, New DevComponents.DotNetBar.SuperTooltipInfo("Account Number (Required)", "", CType(resources.GetObject("accountNumberBox.SuperTooltip"), String), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 185)))
        Me.accountNumberBox.TabIndex = 2
        '
        'nextCheckNumberBox
        '
        Me.nextCheckNumberBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.nextCheckNumberBox.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nextCheckNumberBox.Location = New System.Drawing.Point(129, 189)
        Me.nextCheckNumberBox.MaxLength = 15
        Me.nextCheckNumberBox.Name = "nextCheckNumberBox"
        Me.nextCheckNumberBox.Size = New System.Drawing.Size(91, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.nextCheckNumberBox, New DevComponents.DotNetBar.SuperTooltipInfo("Next Check # (Optional)", "", CType(resources.GetObject("nextCheckNumberBox.SuperTooltip"), String), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 100)))
        Me.nextCheckNumberBox.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Routing Number"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(2, 191)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Next Check #"
        '
        'routingNumberBox
        '
        Me.routingNumberBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.routingNumberBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.routingNumberBox.Font = New System.Drawing.Font("CS MICR E13B", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.routingNumberBox.Location = New System.Drawing.Point(100, 165)
        Me.routingNumberBox.MaxLength = 20
        Me.routingNumberBox.Name = "routingNumberBox"
        Me.routingNumberBox.Size = New System.Drawing.Size(215, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.routingNumberBox, New DevComponents.DotNetBar.SuperTooltipInfo("Routing Number (Optional)", "", CType(resources.GetObject("routingNumberBox.SuperTooltip"), String), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 135)))
        Me.routingNumberBox.TabIndex = 3
        '
        'fractionalCodeBox
        '
        Me.fractionalCodeBox.Location = New System.Drawing.Point(100, 46)
        Me.fractionalCodeBox.MaxLength = 20
        Me.fractionalCodeBox.Name = "fractionalCodeBox"
        Me.fractionalCodeBox.Size = New System.Drawing.Size(77, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.fractionalCodeBox, New DevComponents.DotNetBar.SuperTooltipInfo("Fractional Code (Optional)", "", CType(resources.GetObject("fractionalCodeBox.SuperTooltip"), String), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 110)))
        Me.fractionalCodeBox.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Fractional Code"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(633, 295)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Logo and Signature Options"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Sienna
        Me.Label19.Location = New System.Drawing.Point(6, 213)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(385, 26)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "NOTE: Check Studio saves logos and signatures to its internal database." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Therefor" & _
            "e, you can edit the images without changing the original images on disk."
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.SplitContainer2)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(619, 200)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 16)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer2.Panel1.Controls.Add(Me.logoImageBox)
        Me.SplitContainer2.Panel1.Controls.Add(Me.editLogoButton)
        Me.SplitContainer2.Panel1.Controls.Add(Me.browseLogoButton)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer2.Panel2.Controls.Add(Me.signatureImageBox)
        Me.SplitContainer2.Panel2.Controls.Add(Me.browseSignatureButton)
        Me.SplitContainer2.Panel2.Controls.Add(Me.editSignatureButton)
        Me.SplitContainer2.Size = New System.Drawing.Size(613, 181)
        Me.SplitContainer2.SplitterDistance = 295
        Me.SplitContainer2.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Account Logo Image"
        '
        'logoImageBox
        '
        Me.logoImageBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.logoImageBox.Location = New System.Drawing.Point(3, 19)
        Me.logoImageBox.Name = "logoImageBox"
        Me.logoImageBox.Size = New System.Drawing.Size(289, 130)
        Me.logoImageBox.TabIndex = 4
        Me.logoImageBox.TabStop = False
        '
        'editLogoButton
        '
        Me.editLogoButton.Location = New System.Drawing.Point(71, 155)
        Me.editLogoButton.Name = "editLogoButton"
        Me.editLogoButton.Size = New System.Drawing.Size(69, 23)
        Me.editLogoButton.TabIndex = 6
        Me.editLogoButton.Text = "Edit Image"
        Me.editLogoButton.UseVisualStyleBackColor = True
        '
        'browseLogoButton
        '
        Me.browseLogoButton.Location = New System.Drawing.Point(3, 155)
        Me.browseLogoButton.Name = "browseLogoButton"
        Me.browseLogoButton.Size = New System.Drawing.Size(62, 23)
        Me.browseLogoButton.TabIndex = 7
        Me.browseLogoButton.Text = "Browse"
        Me.browseLogoButton.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(127, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Account Signature Image"
        '
        'signatureImageBox
        '
        Me.signatureImageBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.signatureImageBox.Location = New System.Drawing.Point(3, 19)
        Me.signatureImageBox.Name = "signatureImageBox"
        Me.signatureImageBox.Size = New System.Drawing.Size(311, 130)
        Me.signatureImageBox.TabIndex = 4
        Me.signatureImageBox.TabStop = False
        '
        'browseSignatureButton
        '
        Me.browseSignatureButton.Location = New System.Drawing.Point(3, 155)
        Me.browseSignatureButton.Name = "browseSignatureButton"
        Me.browseSignatureButton.Size = New System.Drawing.Size(62, 23)
        Me.browseSignatureButton.TabIndex = 7
        Me.browseSignatureButton.Text = "Browse"
        Me.browseSignatureButton.UseVisualStyleBackColor = True
        '
        'editSignatureButton
        '
        Me.editSignatureButton.Location = New System.Drawing.Point(71, 155)
        Me.editSignatureButton.Name = "editSignatureButton"
        Me.editSignatureButton.Size = New System.Drawing.Size(69, 23)
        Me.editSignatureButton.TabIndex = 6
        Me.editSignatureButton.Text = "Edit Image"
        Me.editSignatureButton.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripButton, Me.ToolStripButton2, Me.toolStripSeparator, Me.HelpToolStripButton, Me.ToolStripSeparator1, Me.extraHelpButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(641, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 1
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(51, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(101, 22)
        Me.ToolStripButton2.Text = "Save and Close"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'extraHelpButton
        '
        Me.extraHelpButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.extraHelpButton.Image = CType(resources.GetObject("extraHelpButton.Image"), System.Drawing.Image)
        Me.extraHelpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.extraHelpButton.Name = "extraHelpButton"
        Me.extraHelpButton.Size = New System.Drawing.Size(112, 22)
        Me.extraHelpButton.Text = "Turn OFF Tooltips"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Office2007, True, True, New System.Drawing.Size(250, 85))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'AccountEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 346)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(649, 339)
        Me.Name = "AccountEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Account Editor"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.leadingZeros, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.logoImageBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.signatureImageBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents deleteBankButton As System.Windows.Forms.Button
    Friend WithEvents editBankButton As System.Windows.Forms.Button
    Friend WithEvents newBankButton As System.Windows.Forms.Button
    Friend WithEvents bankBox As System.Windows.Forms.ListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents accountDescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents accountNameBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents micrLinePreviewBox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nextCheckSuffixBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nextCheckPrefixBox As System.Windows.Forms.TextBox
    Friend WithEvents accountNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents nextCheckNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents routingNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents fractionalCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents signatureImageBox As System.Windows.Forms.PictureBox
    Friend WithEvents editSignatureButton As System.Windows.Forms.Button
    Friend WithEvents browseSignatureButton As System.Windows.Forms.Button
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents logoImageBox As System.Windows.Forms.PictureBox
    Friend WithEvents editLogoButton As System.Windows.Forms.Button
    Friend WithEvents browseLogoButton As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents accountHolderBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents currentAccountBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents leadingZeros As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents extraHelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
End Class
