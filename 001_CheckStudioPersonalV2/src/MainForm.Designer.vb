Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MainNavBar = New TD.Eyefinder.NavigationBar()
        Me.reportsPane = New TD.Eyefinder.NavigationPane()
        Me.HeaderControl6 = New TD.Eyefinder.HeaderControl()
        Me.budgetReport = New System.Windows.Forms.LinkLabel()
        Me.accountRegisterNormalLink = New System.Windows.Forms.LinkLabel()
        Me.spendingCategoryLink = New System.Windows.Forms.LinkLabel()
        Me.incomeByCategoryLink = New System.Windows.Forms.LinkLabel()
        Me.incomeByPayeeLink = New System.Windows.Forms.LinkLabel()
        Me.spendingPayeeLink = New System.Windows.Forms.LinkLabel()
        Me.budgetPane = New TD.Eyefinder.NavigationPane()
        Me.HeaderControl1 = New TD.Eyefinder.HeaderControl()
        Me.deleteSelectedBudgetLink = New System.Windows.Forms.LinkLabel()
        Me.createNewBudgetLink = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.editSelectedBudgetLink = New System.Windows.Forms.LinkLabel()
        Me.designPane = New TD.Eyefinder.NavigationPane()
        Me.HeaderControl5 = New TD.Eyefinder.HeaderControl()
        Me.sortAsc = New System.Windows.Forms.RadioButton()
        Me.sortDsc = New System.Windows.Forms.RadioButton()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.deleteDesignLink = New System.Windows.Forms.LinkLabel()
        Me.editDesignLink = New System.Windows.Forms.LinkLabel()
        Me.createDesignLink = New System.Windows.Forms.LinkLabel()
        Me.paymentsPane = New TD.Eyefinder.NavigationPane()
        Me.HeaderControl4 = New TD.Eyefinder.HeaderControl()
        Me.deleteSelectedPaymentLink = New System.Windows.Forms.LinkLabel()
        Me.editSelectedPaymentLink = New System.Windows.Forms.LinkLabel()
        Me.scheduleNewPaymentLink = New System.Windows.Forms.LinkLabel()
        Me.userMaintenancePane = New TD.Eyefinder.NavigationPane()
        Me.HeaderControl3 = New TD.Eyefinder.HeaderControl()
        Me.deleteUserLink = New System.Windows.Forms.LinkLabel()
        Me.editUserLink = New System.Windows.Forms.LinkLabel()
        Me.createNewUserLink = New System.Windows.Forms.LinkLabel()
        Me.accountManagerPane = New TD.Eyefinder.NavigationPane()
        Me.HeaderControl2 = New TD.Eyefinder.HeaderControl()
        Me.printBlankChecksLink = New System.Windows.Forms.LinkLabel()
        Me.reconcileLink = New System.Windows.Forms.LinkLabel()
        Me.printChecksLink = New System.Windows.Forms.LinkLabel()
        Me.newTransactionLink = New System.Windows.Forms.LinkLabel()
        Me.accountRegisterLink = New System.Windows.Forms.LinkLabel()
        Me.accountListLink = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.createAccountLink = New System.Windows.Forms.LinkLabel()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ContentContainer = New TD.Eyefinder.HeaderControl()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogoffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.editCategoriesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.editPayeesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutCheckStudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.extraHelpButton = New System.Windows.Forms.ToolStripButton()
        Me.DownloadingTransactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.createNewAccountToolStrip = New System.Windows.Forms.ToolStripButton()
        Me.createNewUserToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.newTransactionToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.newRecurringPaymentToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.newDesignToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.createNewBudgetToolStrip = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.reconcileAccountToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.printChecksToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.printBlankChecksToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.checkStudioWebsiteToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.emailSupportToolstrip = New System.Windows.Forms.ToolStripButton()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.setupToDoListItem = New System.Windows.Forms.ToolStripSplitButton()
        Me.ChangeAdministratorPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateAnAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesktopAlert1 = New TD.Eyefinder.Alerts.DesktopAlert(Me.components)
        Me.MainNavBar.SuspendLayout()
        Me.reportsPane.SuspendLayout()
        Me.HeaderControl6.SuspendLayout()
        Me.budgetPane.SuspendLayout()
        Me.HeaderControl1.SuspendLayout()
        Me.designPane.SuspendLayout()
        Me.HeaderControl5.SuspendLayout()
        Me.paymentsPane.SuspendLayout()
        Me.HeaderControl4.SuspendLayout()
        Me.userMaintenancePane.SuspendLayout()
        Me.HeaderControl3.SuspendLayout()
        Me.accountManagerPane.SuspendLayout()
        Me.HeaderControl2.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainNavBar
        '
        Me.MainNavBar.Controls.Add(Me.reportsPane)
        Me.MainNavBar.Controls.Add(Me.budgetPane)
        Me.MainNavBar.Controls.Add(Me.designPane)
        Me.MainNavBar.Controls.Add(Me.paymentsPane)
        Me.MainNavBar.Controls.Add(Me.userMaintenancePane)
        Me.MainNavBar.Controls.Add(Me.accountManagerPane)
        Me.MainNavBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.MainNavBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainNavBar.HeaderFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainNavBar.Location = New System.Drawing.Point(0, 0)
        Me.MainNavBar.Name = "MainNavBar"
        Me.MainNavBar.PaneFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.MainNavBar.Renderer = New TD.Eyefinder.Rendering.Office2003Renderer()
        Me.MainNavBar.SelectedPane = Me.budgetPane
        Me.MainNavBar.ShowPanes = 5
        Me.MainNavBar.Size = New System.Drawing.Size(180, 419)
        Me.MainNavBar.TabIndex = 2
        '
        'reportsPane
        '
        Me.reportsPane.Controls.Add(Me.HeaderControl6)
        Me.reportsPane.LargeImage = My.Resources.Resources._0196_line_graph
        Me.reportsPane.Location = New System.Drawing.Point(1, 22)
        Me.reportsPane.Name = "reportsPane"
        Me.reportsPane.Size = New System.Drawing.Size(178, 246)
        Me.reportsPane.SmallImage = My.Resources.Resources._0196_line_graph
        Me.reportsPane.TabIndex = 0
        Me.reportsPane.Text = "Reports"
        '
        'HeaderControl6
        '
        Me.HeaderControl6.AutoScroll = True
        Me.HeaderControl6.BackColor = System.Drawing.Color.White
        Me.HeaderControl6.Controls.Add(Me.budgetReport)
        Me.HeaderControl6.Controls.Add(Me.accountRegisterNormalLink)
        Me.HeaderControl6.Controls.Add(Me.spendingCategoryLink)
        Me.HeaderControl6.Controls.Add(Me.incomeByCategoryLink)
        Me.HeaderControl6.Controls.Add(Me.incomeByPayeeLink)
        Me.HeaderControl6.Controls.Add(Me.spendingPayeeLink)
        Me.HeaderControl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderControl6.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderControl6.HeaderStyle = TD.Eyefinder.HeaderStyle.GradientHeader
        Me.HeaderControl6.Location = New System.Drawing.Point(0, 0)
        Me.HeaderControl6.Name = "HeaderControl6"
        Me.HeaderControl6.Size = New System.Drawing.Size(178, 246)
        Me.HeaderControl6.TabIndex = 2
        Me.HeaderControl6.Text = "Click Report Title to Generate"
        '
        'budgetReport
        '
        Me.budgetReport.AutoSize = True
        Me.budgetReport.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.budgetReport.Location = New System.Drawing.Point(11, 150)
        Me.budgetReport.Name = "budgetReport"
        Me.budgetReport.Size = New System.Drawing.Size(41, 13)
        Me.budgetReport.TabIndex = 12
        Me.budgetReport.TabStop = True
        Me.budgetReport.Text = "Budget"
        Me.budgetReport.Visible = False
        '
        'accountRegisterNormalLink
        '
        Me.accountRegisterNormalLink.AutoSize = True
        Me.accountRegisterNormalLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.accountRegisterNormalLink.Location = New System.Drawing.Point(11, 29)
        Me.accountRegisterNormalLink.Name = "accountRegisterNormalLink"
        Me.accountRegisterNormalLink.Size = New System.Drawing.Size(89, 13)
        Me.accountRegisterNormalLink.TabIndex = 0
        Me.accountRegisterNormalLink.TabStop = True
        Me.accountRegisterNormalLink.Text = "Account Register"
        '
        'spendingCategoryLink
        '
        Me.spendingCategoryLink.AutoSize = True
        Me.spendingCategoryLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.spendingCategoryLink.Location = New System.Drawing.Point(11, 55)
        Me.spendingCategoryLink.Name = "spendingCategoryLink"
        Me.spendingCategoryLink.Size = New System.Drawing.Size(111, 13)
        Me.spendingCategoryLink.TabIndex = 5
        Me.spendingCategoryLink.TabStop = True
        Me.spendingCategoryLink.Text = "Spending by Category"
        '
        'incomeByCategoryLink
        '
        Me.incomeByCategoryLink.AutoSize = True
        Me.incomeByCategoryLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.incomeByCategoryLink.Location = New System.Drawing.Point(11, 102)
        Me.incomeByCategoryLink.Name = "incomeByCategoryLink"
        Me.incomeByCategoryLink.Size = New System.Drawing.Size(101, 13)
        Me.incomeByCategoryLink.TabIndex = 9
        Me.incomeByCategoryLink.TabStop = True
        Me.incomeByCategoryLink.Text = "Income by Category"
        '
        'incomeByPayeeLink
        '
        Me.incomeByPayeeLink.AutoSize = True
        Me.incomeByPayeeLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.incomeByPayeeLink.Location = New System.Drawing.Point(11, 120)
        Me.incomeByPayeeLink.Name = "incomeByPayeeLink"
        Me.incomeByPayeeLink.Size = New System.Drawing.Size(89, 13)
        Me.incomeByPayeeLink.TabIndex = 10
        Me.incomeByPayeeLink.TabStop = True
        Me.incomeByPayeeLink.Text = "Income by Payee"
        '
        'spendingPayeeLink
        '
        Me.spendingPayeeLink.AutoSize = True
        Me.spendingPayeeLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.spendingPayeeLink.Location = New System.Drawing.Point(11, 74)
        Me.spendingPayeeLink.Name = "spendingPayeeLink"
        Me.spendingPayeeLink.Size = New System.Drawing.Size(99, 13)
        Me.spendingPayeeLink.TabIndex = 6
        Me.spendingPayeeLink.TabStop = True
        Me.spendingPayeeLink.Text = "Spending by Payee"
        '
        'budgetPane
        '
        Me.budgetPane.BackColor = System.Drawing.Color.White
        Me.budgetPane.Controls.Add(Me.HeaderControl1)
        Me.budgetPane.Enabled = False
        Me.budgetPane.LargeImage = CType(resources.GetObject("budgetPane.LargeImage"), System.Drawing.Image)
        Me.budgetPane.Listed = False
        Me.budgetPane.Location = New System.Drawing.Point(1, 22)
        Me.budgetPane.Name = "budgetPane"
        Me.budgetPane.Size = New System.Drawing.Size(178, 246)
        Me.budgetPane.SmallImage = CType(resources.GetObject("budgetPane.SmallImage"), System.Drawing.Image)
        Me.budgetPane.TabIndex = 6
        Me.budgetPane.Text = "Budgets - Coming soon"
        Me.budgetPane.Visible = False
        '
        'HeaderControl1
        '
        Me.HeaderControl1.BackColor = System.Drawing.Color.White
        Me.HeaderControl1.Controls.Add(Me.deleteSelectedBudgetLink)
        Me.HeaderControl1.Controls.Add(Me.createNewBudgetLink)
        Me.HeaderControl1.Controls.Add(Me.LinkLabel9)
        Me.HeaderControl1.Controls.Add(Me.editSelectedBudgetLink)
        Me.HeaderControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderControl1.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderControl1.HeaderStyle = TD.Eyefinder.HeaderStyle.GradientHeader
        Me.HeaderControl1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderControl1.Name = "HeaderControl1"
        Me.HeaderControl1.Size = New System.Drawing.Size(178, 246)
        Me.HeaderControl1.TabIndex = 1
        '
        'deleteSelectedBudgetLink
        '
        Me.deleteSelectedBudgetLink.AutoSize = True
        Me.deleteSelectedBudgetLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteSelectedBudgetLink.Location = New System.Drawing.Point(4, 68)
        Me.deleteSelectedBudgetLink.Name = "deleteSelectedBudgetLink"
        Me.deleteSelectedBudgetLink.Size = New System.Drawing.Size(120, 13)
        Me.deleteSelectedBudgetLink.TabIndex = 18
        Me.deleteSelectedBudgetLink.TabStop = True
        Me.deleteSelectedBudgetLink.Text = "Delete Selected Budget"
        '
        'createNewBudgetLink
        '
        Me.createNewBudgetLink.AutoSize = True
        Me.createNewBudgetLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.createNewBudgetLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.createNewBudgetLink.Location = New System.Drawing.Point(4, 26)
        Me.createNewBudgetLink.Name = "createNewBudgetLink"
        Me.createNewBudgetLink.Size = New System.Drawing.Size(100, 13)
        Me.createNewBudgetLink.TabIndex = 13
        Me.createNewBudgetLink.TabStop = True
        Me.createNewBudgetLink.Text = "Create New Budget"
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.Location = New System.Drawing.Point(11, 56)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(0, 13)
        Me.LinkLabel9.TabIndex = 10
        '
        'editSelectedBudgetLink
        '
        Me.editSelectedBudgetLink.AutoSize = True
        Me.editSelectedBudgetLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.editSelectedBudgetLink.Location = New System.Drawing.Point(4, 47)
        Me.editSelectedBudgetLink.Name = "editSelectedBudgetLink"
        Me.editSelectedBudgetLink.Size = New System.Drawing.Size(107, 13)
        Me.editSelectedBudgetLink.TabIndex = 1
        Me.editSelectedBudgetLink.TabStop = True
        Me.editSelectedBudgetLink.Text = "Edit Selected Budget"
        '
        'designPane
        '
        Me.designPane.Controls.Add(Me.HeaderControl5)
        Me.designPane.LargeImage = My.Resources.Resources._0181_text_tool
        Me.designPane.Location = New System.Drawing.Point(1, 22)
        Me.designPane.Name = "designPane"
        Me.designPane.Size = New System.Drawing.Size(178, 246)
        Me.designPane.SmallImage = My.Resources.Resources._0181_text_tool
        Me.designPane.TabIndex = 1
        Me.designPane.Text = "Check Designs"
        '
        'HeaderControl5
        '
        Me.HeaderControl5.BackColor = System.Drawing.Color.White
        Me.HeaderControl5.Controls.Add(Me.sortAsc)
        Me.HeaderControl5.Controls.Add(Me.sortDsc)
        Me.HeaderControl5.Controls.Add(Me.LinkLabel2)
        Me.HeaderControl5.Controls.Add(Me.deleteDesignLink)
        Me.HeaderControl5.Controls.Add(Me.editDesignLink)
        Me.HeaderControl5.Controls.Add(Me.createDesignLink)
        Me.HeaderControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderControl5.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderControl5.HeaderStyle = TD.Eyefinder.HeaderStyle.GradientHeader
        Me.HeaderControl5.Location = New System.Drawing.Point(0, 0)
        Me.HeaderControl5.Name = "HeaderControl5"
        Me.HeaderControl5.Size = New System.Drawing.Size(178, 246)
        Me.HeaderControl5.TabIndex = 2
        '
        'sortAsc
        '
        Me.sortAsc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sortAsc.AutoSize = True
        Me.sortAsc.Checked = True
        Me.sortAsc.Location = New System.Drawing.Point(3, 203)
        Me.sortAsc.Name = "sortAsc"
        Me.sortAsc.Size = New System.Drawing.Size(97, 17)
        Me.sortAsc.TabIndex = 9
        Me.sortAsc.TabStop = True
        Me.sortAsc.Text = "Sort Ascending"
        Me.sortAsc.UseVisualStyleBackColor = True
        '
        'sortDsc
        '
        Me.sortDsc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sortDsc.AutoSize = True
        Me.sortDsc.Location = New System.Drawing.Point(3, 226)
        Me.sortDsc.Name = "sortDsc"
        Me.sortDsc.Size = New System.Drawing.Size(104, 17)
        Me.sortDsc.TabIndex = 8
        Me.sortDsc.Text = "Sort Descending"
        Me.sortDsc.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.LinkLabel2.Location = New System.Drawing.Point(4, 112)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(121, 13)
        Me.LinkLabel2.TabIndex = 7
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Download New Designs"
        Me.LinkLabel2.Visible = False
        '
        'deleteDesignLink
        '
        Me.deleteDesignLink.AutoSize = True
        Me.deleteDesignLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteDesignLink.Location = New System.Drawing.Point(4, 68)
        Me.deleteDesignLink.Name = "deleteDesignLink"
        Me.deleteDesignLink.Size = New System.Drawing.Size(119, 13)
        Me.deleteDesignLink.TabIndex = 6
        Me.deleteDesignLink.TabStop = True
        Me.deleteDesignLink.Text = "Delete Selected Design"
        '
        'editDesignLink
        '
        Me.editDesignLink.AutoSize = True
        Me.editDesignLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.editDesignLink.Location = New System.Drawing.Point(4, 47)
        Me.editDesignLink.Name = "editDesignLink"
        Me.editDesignLink.Size = New System.Drawing.Size(106, 13)
        Me.editDesignLink.TabIndex = 2
        Me.editDesignLink.TabStop = True
        Me.editDesignLink.Text = "Edit Selected Design"
        '
        'createDesignLink
        '
        Me.createDesignLink.AutoSize = True
        Me.createDesignLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.createDesignLink.Location = New System.Drawing.Point(4, 26)
        Me.createDesignLink.Name = "createDesignLink"
        Me.createDesignLink.Size = New System.Drawing.Size(99, 13)
        Me.createDesignLink.TabIndex = 1
        Me.createDesignLink.TabStop = True
        Me.createDesignLink.Text = "Create New Design"
        '
        'paymentsPane
        '
        Me.paymentsPane.Controls.Add(Me.HeaderControl4)
        Me.paymentsPane.LargeImage = My.Resources.Resources._0177_calendar
        Me.paymentsPane.Location = New System.Drawing.Point(1, 22)
        Me.paymentsPane.Name = "paymentsPane"
        Me.paymentsPane.Size = New System.Drawing.Size(178, 246)
        Me.paymentsPane.SmallImage = My.Resources.Resources._0177_calendar
        Me.paymentsPane.TabIndex = 2
        Me.paymentsPane.Text = "Transaction Reminders"
        '
        'HeaderControl4
        '
        Me.HeaderControl4.BackColor = System.Drawing.Color.White
        Me.HeaderControl4.Controls.Add(Me.deleteSelectedPaymentLink)
        Me.HeaderControl4.Controls.Add(Me.editSelectedPaymentLink)
        Me.HeaderControl4.Controls.Add(Me.scheduleNewPaymentLink)
        Me.HeaderControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderControl4.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderControl4.HeaderStyle = TD.Eyefinder.HeaderStyle.GradientHeader
        Me.HeaderControl4.Location = New System.Drawing.Point(0, 0)
        Me.HeaderControl4.Name = "HeaderControl4"
        Me.HeaderControl4.Size = New System.Drawing.Size(178, 246)
        Me.HeaderControl4.TabIndex = 1
        '
        'deleteSelectedPaymentLink
        '
        Me.deleteSelectedPaymentLink.AutoSize = True
        Me.deleteSelectedPaymentLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteSelectedPaymentLink.Location = New System.Drawing.Point(4, 68)
        Me.deleteSelectedPaymentLink.Name = "deleteSelectedPaymentLink"
        Me.deleteSelectedPaymentLink.Size = New System.Drawing.Size(131, 13)
        Me.deleteSelectedPaymentLink.TabIndex = 5
        Me.deleteSelectedPaymentLink.TabStop = True
        Me.deleteSelectedPaymentLink.Text = "Delete Selected Reminder"
        '
        'editSelectedPaymentLink
        '
        Me.editSelectedPaymentLink.AutoSize = True
        Me.editSelectedPaymentLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.editSelectedPaymentLink.Location = New System.Drawing.Point(4, 47)
        Me.editSelectedPaymentLink.Name = "editSelectedPaymentLink"
        Me.editSelectedPaymentLink.Size = New System.Drawing.Size(118, 13)
        Me.editSelectedPaymentLink.TabIndex = 2
        Me.editSelectedPaymentLink.TabStop = True
        Me.editSelectedPaymentLink.Text = "Edit Selected Reminder"
        '
        'scheduleNewPaymentLink
        '
        Me.scheduleNewPaymentLink.AutoSize = True
        Me.scheduleNewPaymentLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.scheduleNewPaymentLink.Location = New System.Drawing.Point(4, 26)
        Me.scheduleNewPaymentLink.Name = "scheduleNewPaymentLink"
        Me.scheduleNewPaymentLink.Size = New System.Drawing.Size(125, 13)
        Me.scheduleNewPaymentLink.TabIndex = 1
        Me.scheduleNewPaymentLink.TabStop = True
        Me.scheduleNewPaymentLink.Text = "Schedule New Reminder"
        '
        'userMaintenancePane
        '
        Me.userMaintenancePane.BackColor = System.Drawing.Color.White
        Me.userMaintenancePane.Controls.Add(Me.HeaderControl3)
        Me.userMaintenancePane.LargeImage = My.Resources.Resources._4502_users
        Me.userMaintenancePane.Location = New System.Drawing.Point(1, 22)
        Me.userMaintenancePane.Name = "userMaintenancePane"
        Me.userMaintenancePane.Size = New System.Drawing.Size(178, 246)
        Me.userMaintenancePane.SmallImage = My.Resources.Resources._4502_users
        Me.userMaintenancePane.TabIndex = 3
        Me.userMaintenancePane.Text = "Users"
        '
        'HeaderControl3
        '
        Me.HeaderControl3.BackColor = System.Drawing.Color.White
        Me.HeaderControl3.Controls.Add(Me.deleteUserLink)
        Me.HeaderControl3.Controls.Add(Me.editUserLink)
        Me.HeaderControl3.Controls.Add(Me.createNewUserLink)
        Me.HeaderControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderControl3.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderControl3.HeaderStyle = TD.Eyefinder.HeaderStyle.GradientHeader
        Me.HeaderControl3.Location = New System.Drawing.Point(0, 0)
        Me.HeaderControl3.Name = "HeaderControl3"
        Me.HeaderControl3.Size = New System.Drawing.Size(178, 246)
        Me.HeaderControl3.TabIndex = 1
        '
        'deleteUserLink
        '
        Me.deleteUserLink.AutoSize = True
        Me.deleteUserLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.deleteUserLink.Location = New System.Drawing.Point(4, 68)
        Me.deleteUserLink.Name = "deleteUserLink"
        Me.deleteUserLink.Size = New System.Drawing.Size(108, 13)
        Me.deleteUserLink.TabIndex = 3
        Me.deleteUserLink.TabStop = True
        Me.deleteUserLink.Text = "Delete Selected User"
        '
        'editUserLink
        '
        Me.editUserLink.AutoSize = True
        Me.editUserLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.editUserLink.Location = New System.Drawing.Point(4, 47)
        Me.editUserLink.Name = "editUserLink"
        Me.editUserLink.Size = New System.Drawing.Size(95, 13)
        Me.editUserLink.TabIndex = 2
        Me.editUserLink.TabStop = True
        Me.editUserLink.Text = "Edit Selected User"
        '
        'createNewUserLink
        '
        Me.createNewUserLink.AutoSize = True
        Me.createNewUserLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.createNewUserLink.Location = New System.Drawing.Point(4, 26)
        Me.createNewUserLink.Name = "createNewUserLink"
        Me.createNewUserLink.Size = New System.Drawing.Size(88, 13)
        Me.createNewUserLink.TabIndex = 1
        Me.createNewUserLink.TabStop = True
        Me.createNewUserLink.Text = "Create New User"
        '
        'accountManagerPane
        '
        Me.accountManagerPane.Controls.Add(Me.HeaderControl2)
        Me.accountManagerPane.LargeImage = My.Resources.Resources._0076_home1
        Me.accountManagerPane.Location = New System.Drawing.Point(1, 22)
        Me.accountManagerPane.Name = "accountManagerPane"
        Me.accountManagerPane.Size = New System.Drawing.Size(178, 246)
        Me.accountManagerPane.SmallImage = My.Resources.Resources._0076_home1
        Me.accountManagerPane.TabIndex = 5
        Me.accountManagerPane.Text = "Accounts"
        '
        'HeaderControl2
        '
        Me.HeaderControl2.BackColor = System.Drawing.Color.White
        Me.HeaderControl2.Controls.Add(Me.printBlankChecksLink)
        Me.HeaderControl2.Controls.Add(Me.reconcileLink)
        Me.HeaderControl2.Controls.Add(Me.printChecksLink)
        Me.HeaderControl2.Controls.Add(Me.newTransactionLink)
        Me.HeaderControl2.Controls.Add(Me.accountRegisterLink)
        Me.HeaderControl2.Controls.Add(Me.accountListLink)
        Me.HeaderControl2.Controls.Add(Me.LinkLabel1)
        Me.HeaderControl2.Controls.Add(Me.createAccountLink)
        Me.HeaderControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderControl2.HeaderFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderControl2.HeaderStyle = TD.Eyefinder.HeaderStyle.GradientHeader
        Me.HeaderControl2.Location = New System.Drawing.Point(0, 0)
        Me.HeaderControl2.Name = "HeaderControl2"
        Me.HeaderControl2.Size = New System.Drawing.Size(178, 246)
        Me.HeaderControl2.TabIndex = 0
        '
        'printBlankChecksLink
        '
        Me.printBlankChecksLink.AutoSize = True
        Me.printBlankChecksLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.printBlankChecksLink.Location = New System.Drawing.Point(15, 140)
        Me.printBlankChecksLink.Name = "printBlankChecksLink"
        Me.printBlankChecksLink.Size = New System.Drawing.Size(97, 13)
        Me.printBlankChecksLink.TabIndex = 19
        Me.printBlankChecksLink.TabStop = True
        Me.printBlankChecksLink.Text = "Print Blank Checks"
        '
        'reconcileLink
        '
        Me.reconcileLink.AutoSize = True
        Me.reconcileLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.reconcileLink.Location = New System.Drawing.Point(15, 58)
        Me.reconcileLink.Name = "reconcileLink"
        Me.reconcileLink.Size = New System.Drawing.Size(98, 13)
        Me.reconcileLink.TabIndex = 18
        Me.reconcileLink.TabStop = True
        Me.reconcileLink.Text = "Reconcile Account"
        '
        'printChecksLink
        '
        Me.printChecksLink.AutoSize = True
        Me.printChecksLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.printChecksLink.Location = New System.Drawing.Point(15, 123)
        Me.printChecksLink.Name = "printChecksLink"
        Me.printChecksLink.Size = New System.Drawing.Size(67, 13)
        Me.printChecksLink.TabIndex = 17
        Me.printChecksLink.TabStop = True
        Me.printChecksLink.Text = "Print Checks"
        '
        'newTransactionLink
        '
        Me.newTransactionLink.AutoSize = True
        Me.newTransactionLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.newTransactionLink.Location = New System.Drawing.Point(15, 106)
        Me.newTransactionLink.Name = "newTransactionLink"
        Me.newTransactionLink.Size = New System.Drawing.Size(88, 13)
        Me.newTransactionLink.TabIndex = 15
        Me.newTransactionLink.TabStop = True
        Me.newTransactionLink.Text = "New Transaction"
        '
        'accountRegisterLink
        '
        Me.accountRegisterLink.AutoSize = True
        Me.accountRegisterLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.accountRegisterLink.Location = New System.Drawing.Point(4, 89)
        Me.accountRegisterLink.Name = "accountRegisterLink"
        Me.accountRegisterLink.Size = New System.Drawing.Size(89, 13)
        Me.accountRegisterLink.TabIndex = 14
        Me.accountRegisterLink.TabStop = True
        Me.accountRegisterLink.Text = "Account Register"
        '
        'accountListLink
        '
        Me.accountListLink.AutoSize = True
        Me.accountListLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.accountListLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.accountListLink.Location = New System.Drawing.Point(4, 26)
        Me.accountListLink.Name = "accountListLink"
        Me.accountListLink.Size = New System.Drawing.Size(66, 13)
        Me.accountListLink.TabIndex = 13
        Me.accountListLink.TabStop = True
        Me.accountListLink.Text = "Account List"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(11, 56)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(0, 13)
        Me.LinkLabel1.TabIndex = 10
        '
        'createAccountLink
        '
        Me.createAccountLink.AutoSize = True
        Me.createAccountLink.LinkColor = System.Drawing.SystemColors.HotTrack
        Me.createAccountLink.Location = New System.Drawing.Point(15, 42)
        Me.createAccountLink.Name = "createAccountLink"
        Me.createAccountLink.Size = New System.Drawing.Size(115, 13)
        Me.createAccountLink.TabIndex = 1
        Me.createAccountLink.TabStop = True
        Me.createAccountLink.Text = "Create a New Account"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(760, 419)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(760, 471)
        Me.ToolStripContainer1.TabIndex = 3
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip2)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.MainNavBar)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ContentContainer)
        Me.SplitContainer1.Size = New System.Drawing.Size(760, 419)
        Me.SplitContainer1.SplitterDistance = 180
        Me.SplitContainer1.TabIndex = 3
        '
        'ContentContainer
        '
        Me.ContentContainer.AutoScroll = True
        Me.ContentContainer.BackColor = System.Drawing.Color.White
        Me.ContentContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentContainer.HeaderFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContentContainer.Location = New System.Drawing.Point(0, 0)
        Me.ContentContainer.Name = "ContentContainer"
        Me.ContentContainer.Size = New System.Drawing.Size(576, 419)
        Me.ContentContainer.TabIndex = 4
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem, Me.extraHelpButton, Me.DownloadingTransactionsToolStripMenuItem})
        Me.MenuStrip2.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(760, 27)
        Me.MenuStrip2.TabIndex = 2
        Me.MenuStrip2.Text = "MenuStrip2"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogoffToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 23)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LogoffToolStripMenuItem
        '
        Me.LogoffToolStripMenuItem.Name = "LogoffToolStripMenuItem"
        Me.LogoffToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.LogoffToolStripMenuItem.Text = "Logoff"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(106, 6)
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(109, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.editCategoriesMenuItem, Me.editPayeesMenuItem, Me.ToolStripSeparator5, Me.BackupToolStripMenuItem, Me.RestoreToolStripMenuItem, Me.ToolStripSeparator2, Me.OptionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 23)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'editCategoriesMenuItem
        '
        Me.editCategoriesMenuItem.Name = "editCategoriesMenuItem"
        Me.editCategoriesMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.editCategoriesMenuItem.Text = "Edit Categories"
        '
        'editPayeesMenuItem
        '
        Me.editPayeesMenuItem.Name = "editPayeesMenuItem"
        Me.editPayeesMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.editPayeesMenuItem.Text = "Edit Payees"
        Me.editPayeesMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(150, 6)
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        Me.BackupToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.BackupToolStripMenuItem.Text = "Backup"
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        Me.RestoreToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.RestoreToolStripMenuItem.Text = "Restore"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(150, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripSeparator4, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem2, Me.ToolStripSeparator3, Me.AboutCheckStudioToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 23)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ContentsToolStripMenuItem.Text = "Contents"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItem1.Text = "Technical Support"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(192, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItem3.Text = "Activate Check Studio"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItem4.Text = "Purchase Check Studio"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItem2.Text = "Check Studio Website"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(192, 6)
        '
        'AboutCheckStudioToolStripMenuItem
        '
        Me.AboutCheckStudioToolStripMenuItem.Name = "AboutCheckStudioToolStripMenuItem"
        Me.AboutCheckStudioToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.AboutCheckStudioToolStripMenuItem.Text = "About Check Studio"
        '
        'extraHelpButton
        '
        Me.extraHelpButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.extraHelpButton.Image = CType(resources.GetObject("extraHelpButton.Image"), System.Drawing.Image)
        Me.extraHelpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.extraHelpButton.Name = "extraHelpButton"
        Me.extraHelpButton.Size = New System.Drawing.Size(132, 20)
        Me.extraHelpButton.Text = "Turn OFF Extra Help"
        '
        'DownloadingTransactionsToolStripMenuItem
        '
        Me.DownloadingTransactionsToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.DownloadingTransactionsToolStripMenuItem.Enabled = False
        Me.DownloadingTransactionsToolStripMenuItem.Name = "DownloadingTransactionsToolStripMenuItem"
        Me.DownloadingTransactionsToolStripMenuItem.Size = New System.Drawing.Size(166, 23)
        Me.DownloadingTransactionsToolStripMenuItem.Text = "Downloading transactions..."
        Me.DownloadingTransactionsToolStripMenuItem.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.createNewAccountToolStrip, Me.createNewUserToolstrip, Me.newTransactionToolstrip, Me.newRecurringPaymentToolstrip, Me.newDesignToolstrip, Me.createNewBudgetToolStrip, Me.ToolStripSeparator6, Me.reconcileAccountToolstrip, Me.printChecksToolstrip, Me.printBlankChecksToolstrip, Me.ToolStripSeparator7, Me.checkStudioWebsiteToolstrip, Me.emailSupportToolstrip, Me.HelpToolStripButton, Me.setupToDoListItem})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 27)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 1
        '
        'createNewAccountToolStrip
        '
        Me.createNewAccountToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.createNewAccountToolStrip.Image = My.Resources.Resources._0076_home1
        Me.createNewAccountToolStrip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.createNewAccountToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.createNewAccountToolStrip.Name = "createNewAccountToolStrip"
        Me.createNewAccountToolStrip.Size = New System.Drawing.Size(23, 22)
        Me.createNewAccountToolStrip.Text = "Create a New Account"
        '
        'createNewUserToolstrip
        '
        Me.createNewUserToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.createNewUserToolstrip.Image = CType(resources.GetObject("createNewUserToolstrip.Image"), System.Drawing.Image)
        Me.createNewUserToolstrip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.createNewUserToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.createNewUserToolstrip.Name = "createNewUserToolstrip"
        Me.createNewUserToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.createNewUserToolstrip.Text = "Create a New User"
        '
        'newTransactionToolstrip
        '
        Me.newTransactionToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.newTransactionToolstrip.Image = CType(resources.GetObject("newTransactionToolstrip.Image"), System.Drawing.Image)
        Me.newTransactionToolstrip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.newTransactionToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.newTransactionToolstrip.Name = "newTransactionToolstrip"
        Me.newTransactionToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.newTransactionToolstrip.Text = "Create a New Transaction"
        '
        'newRecurringPaymentToolstrip
        '
        Me.newRecurringPaymentToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.newRecurringPaymentToolstrip.Image = CType(resources.GetObject("newRecurringPaymentToolstrip.Image"), System.Drawing.Image)
        Me.newRecurringPaymentToolstrip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.newRecurringPaymentToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.newRecurringPaymentToolstrip.Name = "newRecurringPaymentToolstrip"
        Me.newRecurringPaymentToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.newRecurringPaymentToolstrip.Text = "Create a New Recurring Payment"
        '
        'newDesignToolstrip
        '
        Me.newDesignToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.newDesignToolstrip.Image = CType(resources.GetObject("newDesignToolstrip.Image"), System.Drawing.Image)
        Me.newDesignToolstrip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.newDesignToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.newDesignToolstrip.Name = "newDesignToolstrip"
        Me.newDesignToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.newDesignToolstrip.Text = "Create a New Check Design"
        '
        'createNewBudgetToolStrip
        '
        Me.createNewBudgetToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.createNewBudgetToolStrip.Image = CType(resources.GetObject("createNewBudgetToolStrip.Image"), System.Drawing.Image)
        Me.createNewBudgetToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.createNewBudgetToolStrip.Name = "createNewBudgetToolStrip"
        Me.createNewBudgetToolStrip.Size = New System.Drawing.Size(23, 22)
        Me.createNewBudgetToolStrip.Text = "Create a New Budget"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'reconcileAccountToolstrip
        '
        Me.reconcileAccountToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.reconcileAccountToolstrip.Image = CType(resources.GetObject("reconcileAccountToolstrip.Image"), System.Drawing.Image)
        Me.reconcileAccountToolstrip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.reconcileAccountToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.reconcileAccountToolstrip.Name = "reconcileAccountToolstrip"
        Me.reconcileAccountToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.reconcileAccountToolstrip.Text = "Reconcile Account"
        '
        'printChecksToolstrip
        '
        Me.printChecksToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.printChecksToolstrip.Image = CType(resources.GetObject("printChecksToolstrip.Image"), System.Drawing.Image)
        Me.printChecksToolstrip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.printChecksToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printChecksToolstrip.Name = "printChecksToolstrip"
        Me.printChecksToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.printChecksToolstrip.Text = "Print Checks"
        '
        'printBlankChecksToolstrip
        '
        Me.printBlankChecksToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.printBlankChecksToolstrip.Image = CType(resources.GetObject("printBlankChecksToolstrip.Image"), System.Drawing.Image)
        Me.printBlankChecksToolstrip.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.printBlankChecksToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printBlankChecksToolstrip.Name = "printBlankChecksToolstrip"
        Me.printBlankChecksToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.printBlankChecksToolstrip.Text = "Print Blank Checks"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'checkStudioWebsiteToolstrip
        '
        Me.checkStudioWebsiteToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.checkStudioWebsiteToolstrip.Image = CType(resources.GetObject("checkStudioWebsiteToolstrip.Image"), System.Drawing.Image)
        Me.checkStudioWebsiteToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.checkStudioWebsiteToolstrip.Name = "checkStudioWebsiteToolstrip"
        Me.checkStudioWebsiteToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.checkStudioWebsiteToolstrip.Text = "Check Studio Website"
        '
        'emailSupportToolstrip
        '
        Me.emailSupportToolstrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.emailSupportToolstrip.Image = CType(resources.GetObject("emailSupportToolstrip.Image"), System.Drawing.Image)
        Me.emailSupportToolstrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.emailSupportToolstrip.Name = "emailSupportToolstrip"
        Me.emailSupportToolstrip.Size = New System.Drawing.Size(23, 22)
        Me.emailSupportToolstrip.Text = "Email Support"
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
        'setupToDoListItem
        '
        Me.setupToDoListItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.setupToDoListItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.setupToDoListItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeAdministratorPasswordToolStripMenuItem, Me.CreateAnAccountToolStripMenuItem})
        Me.setupToDoListItem.Image = CType(resources.GetObject("setupToDoListItem.Image"), System.Drawing.Image)
        Me.setupToDoListItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.setupToDoListItem.Name = "setupToDoListItem"
        Me.setupToDoListItem.Size = New System.Drawing.Size(94, 22)
        Me.setupToDoListItem.Text = "Setup Tasks..."
        '
        'ChangeAdministratorPasswordToolStripMenuItem
        '
        Me.ChangeAdministratorPasswordToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChangeAdministratorPasswordToolStripMenuItem.Name = "ChangeAdministratorPasswordToolStripMenuItem"
        Me.ChangeAdministratorPasswordToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ChangeAdministratorPasswordToolStripMenuItem.Text = "Create a User"
        '
        'CreateAnAccountToolStripMenuItem
        '
        Me.CreateAnAccountToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CreateAnAccountToolStripMenuItem.Name = "CreateAnAccountToolStripMenuItem"
        Me.CreateAnAccountToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.CreateAnAccountToolStripMenuItem.Text = "Create an Account"
        '
        'DesktopAlert1
        '
        Me.DesktopAlert1.Location = New System.Drawing.Point(0, -3)
        Me.DesktopAlert1.Opacity = 1.0R
        Me.DesktopAlert1.OwnerForm = Me
        Me.DesktopAlert1.Renderer = New TD.Eyefinder.Rendering.Office2007Renderer()
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 471)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MinimumSize = New System.Drawing.Size(768, 500)
        Me.Name = "MainForm"
        Me.Text = "Check Studio Personal Edition"
        Me.MainNavBar.ResumeLayout(False)
        Me.reportsPane.ResumeLayout(False)
        Me.HeaderControl6.ResumeLayout(False)
        Me.HeaderControl6.PerformLayout()
        Me.budgetPane.ResumeLayout(False)
        Me.HeaderControl1.ResumeLayout(False)
        Me.HeaderControl1.PerformLayout()
        Me.designPane.ResumeLayout(False)
        Me.HeaderControl5.ResumeLayout(False)
        Me.HeaderControl5.PerformLayout()
        Me.paymentsPane.ResumeLayout(False)
        Me.HeaderControl4.ResumeLayout(False)
        Me.HeaderControl4.PerformLayout()
        Me.userMaintenancePane.ResumeLayout(False)
        Me.HeaderControl3.ResumeLayout(False)
        Me.HeaderControl3.PerformLayout()
        Me.accountManagerPane.ResumeLayout(False)
        Me.HeaderControl2.ResumeLayout(False)
        Me.HeaderControl2.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
