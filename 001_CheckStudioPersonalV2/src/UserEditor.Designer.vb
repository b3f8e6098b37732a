<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserEditor))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.confirmPWD = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.userEmail = New System.Windows.Forms.TextBox()
        Me.userSSN = New System.Windows.Forms.TextBox()
        Me.userPass = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.passwordLabel = New System.Windows.Forms.Label()
        Me.userLicense = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.userID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.userPhone = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.userAddress = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.userName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.userComments = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.createUsers = New System.Windows.Forms.CheckBox()
        Me.createDesigns = New System.Windows.Forms.CheckBox()
        Me.createReports = New System.Windows.Forms.CheckBox()
        Me.schedulePayments = New System.Windows.Forms.CheckBox()
        Me.createAccounts = New System.Windows.Forms.CheckBox()
        Me.reconcileAccounts = New System.Windows.Forms.CheckBox()
        Me.printChecks = New System.Windows.Forms.CheckBox()
        Me.enterTransactions = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.accountList = New System.Windows.Forms.CheckedListBox()
        Me.allowAccessOnly = New System.Windows.Forms.CheckBox()
        Me.accessAllButAccounts = New System.Windows.Forms.CheckBox()
        Me.accessAllAccounts = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.extraHelpButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TabControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(586, 311)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(586, 336)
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
        Me.TabControl1.Size = New System.Drawing.Size(586, 311)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(578, 285)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Personal Information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.confirmPWD)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.userEmail)
        Me.SplitContainer1.Panel1.Controls.Add(Me.userSSN)
        Me.SplitContainer1.Panel1.Controls.Add(Me.userPass)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.passwordLabel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.userLicense)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.userID)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.userPhone)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.userAddress)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.userName)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.userComments)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer1.Size = New System.Drawing.Size(572, 279)
        Me.SplitContainer1.SplitterDistance = 289
        Me.SplitContainer1.TabIndex = 0
        '
        'confirmPWD
        '
        Me.confirmPWD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.confirmPWD.Location = New System.Drawing.Point(101, 262)
        Me.confirmPWD.Name = "confirmPWD"
        Me.confirmPWD.Size = New System.Drawing.Size(185, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.confirmPWD, New DevComponents.DotNetBar.SuperTooltipInfo("Confirm Password (Required)", "", resources.GetString("confirmPWD.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 175)))
        Me.confirmPWD.TabIndex = 21
        Me.confirmPWD.UseSystemPasswordChar = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 265)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Confirm Password"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 184)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Email Address"
        '
        'userEmail
        '
        Me.userEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userEmail.Location = New System.Drawing.Point(101, 181)
        Me.userEmail.Name = "userEmail"
        Me.userEmail.Size = New System.Drawing.Size(185, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.userEmail, New DevComponents.DotNetBar.SuperTooltipInfo("Email Address (Optional)", "", "Enter the user's email address.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 85)))
        Me.userEmail.TabIndex = 5
        '
        'userSSN
        '
        Me.userSSN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userSSN.Location = New System.Drawing.Point(101, 155)
        Me.userSSN.Name = "userSSN"
        Me.userSSN.Size = New System.Drawing.Size(185, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.userSSN, New DevComponents.DotNetBar.SuperTooltipInfo("SSN (Optional)", "", "Enter the social security number for the user.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 50)))
        Me.userSSN.TabIndex = 4
        '
        'userPass
        '
        Me.userPass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userPass.Location = New System.Drawing.Point(101, 236)
        Me.userPass.Name = "userPass"
        Me.userPass.Size = New System.Drawing.Size(185, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.userPass, New DevComponents.DotNetBar.SuperTooltipInfo("Password (Required)", "", resources.GetString("userPass.SuperTooltip"), Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 150)))
        Me.userPass.TabIndex = 7
        Me.userPass.UseSystemPasswordChar = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 158)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "SSN"
        '
        'passwordLabel
        '
        Me.passwordLabel.AutoSize = True
        Me.passwordLabel.Location = New System.Drawing.Point(4, 239)
        Me.passwordLabel.Name = "passwordLabel"
        Me.passwordLabel.Size = New System.Drawing.Size(53, 13)
        Me.passwordLabel.TabIndex = 12
        Me.passwordLabel.Text = "Password"
        '
        'userLicense
        '
        Me.userLicense.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userLicense.Location = New System.Drawing.Point(101, 129)
        Me.userLicense.Name = "userLicense"
        Me.userLicense.Size = New System.Drawing.Size(185, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.userLicense, New DevComponents.DotNetBar.SuperTooltipInfo("License # (Optional)", "", "Enter the driver's license number for the user.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 50)))
        Me.userLicense.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 213)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "User ID"
        '
        'userID
        '
        Me.userID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userID.Location = New System.Drawing.Point(101, 210)
        Me.userID.Name = "userID"
        Me.userID.Size = New System.Drawing.Size(185, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.userID, New DevComponents.DotNetBar.SuperTooltipInfo("User ID (Required)", "", "The user ID that this user will login to Check Studio with.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 60)))
        Me.userID.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "License #"
        '
        'userPhone
        '
        Me.userPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userPhone.Location = New System.Drawing.Point(101, 103)
        Me.userPhone.Name = "userPhone"
        Me.userPhone.Size = New System.Drawing.Size(185, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.userPhone, New DevComponents.DotNetBar.SuperTooltipInfo("Phone # (Optional)", "", "Enter the phone number for the user.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 50)))
        Me.userPhone.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Phone #"
        '
        'userAddress
        '
        Me.userAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userAddress.Location = New System.Drawing.Point(101, 34)
        Me.userAddress.Multiline = True
        Me.userAddress.Name = "userAddress"
        Me.userAddress.Size = New System.Drawing.Size(185, 63)
        Me.SuperTooltip1.SetSuperTooltip(Me.userAddress, New DevComponents.DotNetBar.SuperTooltipInfo("Address (Optional)", "", "Enter the street address for the user.  Enter multiple lines by hitting the enter" & _
                    " key.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 60)))
        Me.userAddress.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Address"
        '
        'userName
        '
        Me.userName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userName.Location = New System.Drawing.Point(101, 8)
        Me.userName.Name = "userName"
        Me.userName.Size = New System.Drawing.Size(185, 20)
        Me.SuperTooltip1.SetSuperTooltip(Me.userName, New DevComponents.DotNetBar.SuperTooltipInfo("Full Name (Required)", "", "Enter the full given name of the user.  This is the user's real name, not a user" & _
                    " ID or screenname.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 70)))
        Me.userName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Full Name"
        '
        'userComments
        '
        Me.userComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.userComments.Location = New System.Drawing.Point(6, 34)
        Me.userComments.Multiline = True
        Me.userComments.Name = "userComments"
        Me.userComments.Size = New System.Drawing.Size(268, 235)
        Me.SuperTooltip1.SetSuperTooltip(Me.userComments, New DevComponents.DotNetBar.SuperTooltipInfo("Comments (Optional)", "", "Enter anything you'd like to about this user. ", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 50)))
        Me.userComments.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Comments:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(578, 285)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Security Options"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer2.Size = New System.Drawing.Size(572, 279)
        Me.SplitContainer2.SplitterDistance = 284
        Me.SplitContainer2.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.createUsers)
        Me.GroupBox1.Controls.Add(Me.createDesigns)
        Me.GroupBox1.Controls.Add(Me.createReports)
        Me.GroupBox1.Controls.Add(Me.schedulePayments)
        Me.GroupBox1.Controls.Add(Me.createAccounts)
        Me.GroupBox1.Controls.Add(Me.reconcileAccounts)
        Me.GroupBox1.Controls.Add(Me.printChecks)
        Me.GroupBox1.Controls.Add(Me.enterTransactions)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(278, 208)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "User Permissions"
        '
        'createUsers
        '
        Me.createUsers.AutoSize = True
        Me.createUsers.Checked = True
        Me.createUsers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.createUsers.Location = New System.Drawing.Point(7, 135)
        Me.createUsers.Name = "createUsers"
        Me.createUsers.Size = New System.Drawing.Size(147, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.createUsers, New DevComponents.DotNetBar.SuperTooltipInfo("Can create/change users", "", "This permission gives the user administrative privileges and allows them to create" & _
                    " and change user accounts.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 75)))
        Me.createUsers.TabIndex = 5
        Me.createUsers.Text = "Can create/change users"
        Me.createUsers.UseVisualStyleBackColor = True
        '
        'createDesigns
        '
        Me.createDesigns.AutoSize = True
        Me.createDesigns.Checked = True
        Me.createDesigns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.createDesigns.Location = New System.Drawing.Point(7, 112)
        Me.createDesigns.Name = "createDesigns"
        Me.createDesigns.Size = New System.Drawing.Size(158, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.createDesigns, New DevComponents.DotNetBar.SuperTooltipInfo("Can create/change designs", "", "This permission allows the user to create or change check designs.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 60)))
        Me.createDesigns.TabIndex = 4
        Me.createDesigns.Text = "Can create/change designs"
        Me.createDesigns.UseVisualStyleBackColor = True
        '
        'createReports
        '
        Me.createReports.AutoSize = True
        Me.createReports.Checked = True
        Me.createReports.CheckState = System.Windows.Forms.CheckState.Checked
        Me.createReports.Location = New System.Drawing.Point(7, 181)
        Me.createReports.Name = "createReports"
        Me.createReports.Size = New System.Drawing.Size(113, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.createReports, New DevComponents.DotNetBar.SuperTooltipInfo("Can create reports", "", "This permission allows the user to create and print reports", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 60)))
        Me.createReports.TabIndex = 7
        Me.createReports.Text = "Can create reports"
        Me.createReports.UseVisualStyleBackColor = True
        '
        'schedulePayments
        '
        Me.schedulePayments.AutoSize = True
        Me.schedulePayments.Checked = True
        Me.schedulePayments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schedulePayments.Location = New System.Drawing.Point(7, 66)
        Me.schedulePayments.Name = "schedulePayments"
        Me.schedulePayments.Size = New System.Drawing.Size(139, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.schedulePayments, New DevComponents.DotNetBar.SuperTooltipInfo("Can schedule payments", "", "This permission allows the user to create or edit scheduled payment reminders fo" & _
                    "r accounts they have access to.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 70)))
        Me.schedulePayments.TabIndex = 2
        Me.schedulePayments.Text = "Can schedule payments"
        Me.schedulePayments.UseVisualStyleBackColor = True
        '
        'createAccounts
        '
        Me.createAccounts.AutoSize = True
        Me.createAccounts.Checked = True
        Me.createAccounts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.createAccounts.Location = New System.Drawing.Point(7, 89)
        Me.createAccounts.Name = "createAccounts"
        Me.createAccounts.Size = New System.Drawing.Size(166, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.createAccounts, New DevComponents.DotNetBar.SuperTooltipInfo("Can create/change accounts", "", "This permission allows the user to create or edit accounts.  This permission over" & _
                    "rides the settings in the ""Individual Account Access"" section.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 85)))
        Me.createAccounts.TabIndex = 3
        Me.createAccounts.Text = "Can create/change accounts"
        Me.createAccounts.UseVisualStyleBackColor = True
        '
        'reconcileAccounts
        '
        Me.reconcileAccounts.AutoSize = True
        Me.reconcileAccounts.Checked = True
        Me.reconcileAccounts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.reconcileAccounts.Location = New System.Drawing.Point(7, 43)
        Me.reconcileAccounts.Name = "reconcileAccounts"
        Me.reconcileAccounts.Size = New System.Drawing.Size(138, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.reconcileAccounts, New DevComponents.DotNetBar.SuperTooltipInfo("Can reconcile accounts", "", "This permission allows the user to reconcile accounts they have access to.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 60)))
        Me.reconcileAccounts.TabIndex = 1
        Me.reconcileAccounts.Text = "Can reconcile accounts"
        Me.reconcileAccounts.UseVisualStyleBackColor = True
        '
        'printChecks
        '
        Me.printChecks.AutoSize = True
        Me.printChecks.Checked = True
        Me.printChecks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.printChecks.Location = New System.Drawing.Point(7, 158)
        Me.printChecks.Name = "printChecks"
        Me.printChecks.Size = New System.Drawing.Size(106, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.printChecks, New DevComponents.DotNetBar.SuperTooltipInfo("Can print checks", "", "This permission allows the user to print entered checks or blank checks for the a" & _
                    "ccounts they have access to.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 70)))
        Me.printChecks.TabIndex = 6
        Me.printChecks.Text = "Can print checks"
        Me.printChecks.UseVisualStyleBackColor = True
        '
        'enterTransactions
        '
        Me.enterTransactions.AutoSize = True
        Me.enterTransactions.Checked = True
        Me.enterTransactions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.enterTransactions.Location = New System.Drawing.Point(7, 19)
        Me.enterTransactions.Name = "enterTransactions"
        Me.enterTransactions.Size = New System.Drawing.Size(154, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.enterTransactions, New DevComponents.DotNetBar.SuperTooltipInfo("Can enter/edit transactions", "", "This permission allows the user to enter or edit transactions for the accounts th" & _
                    "ey have access to.", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 70)))
        Me.enterTransactions.TabIndex = 0
        Me.enterTransactions.Text = "Can enter/edit transactions"
        Me.enterTransactions.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.accountList)
        Me.GroupBox2.Controls.Add(Me.allowAccessOnly)
        Me.GroupBox2.Controls.Add(Me.accessAllButAccounts)
        Me.GroupBox2.Controls.Add(Me.accessAllAccounts)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(276, 208)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Individual Account Access"
        '
        'accountList
        '
        Me.accountList.FormattingEnabled = True
        Me.accountList.Location = New System.Drawing.Point(7, 104)
        Me.accountList.Name = "accountList"
        Me.accountList.Size = New System.Drawing.Size(260, 94)
        Me.accountList.TabIndex = 3
        '
        'allowAccessOnly
        '
        Me.allowAccessOnly.AutoSize = True
        Me.allowAccessOnly.Location = New System.Drawing.Point(27, 66)
        Me.allowAccessOnly.Name = "allowAccessOnly"
        Me.allowAccessOnly.Size = New System.Drawing.Size(232, 17)
        Me.allowAccessOnly.TabIndex = 2
        Me.allowAccessOnly.Text = "Only allow access to the following accounts"
        Me.allowAccessOnly.UseVisualStyleBackColor = True
        '
        'accessAllButAccounts
        '
        Me.accessAllButAccounts.AutoSize = True
        Me.accessAllButAccounts.Location = New System.Drawing.Point(27, 43)
        Me.accessAllButAccounts.Name = "accessAllButAccounts"
        Me.accessAllButAccounts.Size = New System.Drawing.Size(240, 17)
        Me.accessAllButAccounts.TabIndex = 1
        Me.accessAllButAccounts.Text = "Allow access to all but the following accounts"
        Me.accessAllButAccounts.UseVisualStyleBackColor = True
        '
        'accessAllAccounts
        '
        Me.accessAllAccounts.AutoSize = True
        Me.accessAllAccounts.Checked = True
        Me.accessAllAccounts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.accessAllAccounts.Location = New System.Drawing.Point(7, 20)
        Me.accessAllAccounts.Name = "accessAllAccounts"
        Me.accessAllAccounts.Size = New System.Drawing.Size(160, 17)
        Me.accessAllAccounts.TabIndex = 0
        Me.accessAllAccounts.Text = "Allow access to all accounts"
        Me.accessAllAccounts.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripButton2, Me.ToolStripSeparator1, Me.ToolStripButton4, Me.extraHelpButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(586, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripButton3.Text = "&Save"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(101, 22)
        Me.ToolStripButton2.Text = "Save and Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "He&lp"
        '
        'extraHelpButton
        '
        Me.extraHelpButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.extraHelpButton.Image = CType(resources.GetObject("extraHelpButton.Image"), System.Drawing.Image)
        Me.extraHelpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.extraHelpButton.Name = "extraHelpButton"
        Me.extraHelpButton.Size = New System.Drawing.Size(125, 22)
        Me.extraHelpButton.Text = "Turn OFF Extra Help"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.System, True, True, New System.Drawing.Size(250, 85))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripButton1.Text = "&Save"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(101, 22)
        Me.SaveToolStripButton.Text = "Save and Close"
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
        'UserEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(586, 336)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(594, 357)
        Me.Name = "UserEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Editor"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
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
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents userSSN As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents userLicense As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents userPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents userAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents userName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents userPass As System.Windows.Forms.TextBox
    Friend WithEvents passwordLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents userID As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents createUsers As System.Windows.Forms.CheckBox
    Friend WithEvents createDesigns As System.Windows.Forms.CheckBox
    Friend WithEvents createReports As System.Windows.Forms.CheckBox
    Friend WithEvents schedulePayments As System.Windows.Forms.CheckBox
    Friend WithEvents createAccounts As System.Windows.Forms.CheckBox
    Friend WithEvents reconcileAccounts As System.Windows.Forms.CheckBox
    Friend WithEvents printChecks As System.Windows.Forms.CheckBox
    Friend WithEvents enterTransactions As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents allowAccessOnly As System.Windows.Forms.CheckBox
    Friend WithEvents accessAllButAccounts As System.Windows.Forms.CheckBox
    Friend WithEvents accessAllAccounts As System.Windows.Forms.CheckBox
    Friend WithEvents userComments As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents userEmail As System.Windows.Forms.TextBox
    Friend WithEvents accountList As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents confirmPWD As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents extraHelpButton As System.Windows.Forms.ToolStripButton
End Class
