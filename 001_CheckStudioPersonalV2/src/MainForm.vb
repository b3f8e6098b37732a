Partial Public Class MainForm

    ''' <summary>
    ''' Holds components that Dispose releases when disposing is True; it can be Nothing, which
    ''' Dispose checks before using it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are created by InitializeComponent; WithEvents lets the Handles clauses below
    ''' bind to them, so renaming a field means renaming every Handles clause that names it.
    ''' </summary>
    Friend WithEvents AboutCheckStudioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeAdministratorPasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentContainer As TD.Eyefinder.HeaderControl
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateAnAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesktopAlert1 As TD.Eyefinder.Alerts.DesktopAlert
    Friend WithEvents DownloadingTransactionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeaderControl1 As TD.Eyefinder.HeaderControl
    Friend WithEvents HeaderControl2 As TD.Eyefinder.HeaderControl
    Friend WithEvents HeaderControl3 As TD.Eyefinder.HeaderControl
    Friend WithEvents HeaderControl4 As TD.Eyefinder.HeaderControl
    Friend WithEvents HeaderControl5 As TD.Eyefinder.HeaderControl
    Friend WithEvents HeaderControl6 As TD.Eyefinder.HeaderControl
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    Friend WithEvents LogoffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainNavBar As TD.Eyefinder.NavigationBar
    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents accountListLink As System.Windows.Forms.LinkLabel
    Friend WithEvents accountManagerPane As TD.Eyefinder.NavigationPane
    Friend WithEvents accountRegisterLink As System.Windows.Forms.LinkLabel
    Friend WithEvents accountRegisterNormalLink As System.Windows.Forms.LinkLabel
    Friend WithEvents budgetPane As TD.Eyefinder.NavigationPane
    Friend WithEvents budgetReport As System.Windows.Forms.LinkLabel
    Friend WithEvents checkStudioWebsiteToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents createAccountLink As System.Windows.Forms.LinkLabel
    Friend WithEvents createDesignLink As System.Windows.Forms.LinkLabel
    Friend WithEvents createNewAccountToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents createNewBudgetLink As System.Windows.Forms.LinkLabel
    Friend WithEvents createNewBudgetToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents createNewUserLink As System.Windows.Forms.LinkLabel
    Friend WithEvents createNewUserToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents deleteDesignLink As System.Windows.Forms.LinkLabel
    Friend WithEvents deleteSelectedBudgetLink As System.Windows.Forms.LinkLabel
    Friend WithEvents deleteSelectedPaymentLink As System.Windows.Forms.LinkLabel
    Friend WithEvents deleteUserLink As System.Windows.Forms.LinkLabel
    Friend WithEvents designPane As TD.Eyefinder.NavigationPane
    Friend WithEvents editCategoriesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents editDesignLink As System.Windows.Forms.LinkLabel
    Friend WithEvents editPayeesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents editSelectedBudgetLink As System.Windows.Forms.LinkLabel
    Friend WithEvents editSelectedPaymentLink As System.Windows.Forms.LinkLabel
    Friend WithEvents editUserLink As System.Windows.Forms.LinkLabel
    Friend WithEvents emailSupportToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents extraHelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents incomeByCategoryLink As System.Windows.Forms.LinkLabel
    Friend WithEvents incomeByPayeeLink As System.Windows.Forms.LinkLabel
    Friend WithEvents newDesignToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents newRecurringPaymentToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents newTransactionLink As System.Windows.Forms.LinkLabel
    Friend WithEvents newTransactionToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents paymentsPane As TD.Eyefinder.NavigationPane
    Friend WithEvents printBlankChecksLink As System.Windows.Forms.LinkLabel
    Friend WithEvents printBlankChecksToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents printChecksLink As System.Windows.Forms.LinkLabel
    Friend WithEvents printChecksToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents reconcileAccountToolstrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents reconcileLink As System.Windows.Forms.LinkLabel
    Friend WithEvents reportsPane As TD.Eyefinder.NavigationPane
    Friend WithEvents scheduleNewPaymentLink As System.Windows.Forms.LinkLabel
    Friend WithEvents setupToDoListItem As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents sortAsc As System.Windows.Forms.RadioButton
    Friend WithEvents sortDsc As System.Windows.Forms.RadioButton
    Friend WithEvents spendingCategoryLink As System.Windows.Forms.LinkLabel
    Friend WithEvents spendingPayeeLink As System.Windows.Forms.LinkLabel
    Friend WithEvents userMaintenancePane As TD.Eyefinder.NavigationPane
    ''' <summary>
    ''' There is one handler per navigation pane, each given ContentContainer to fill. All stay
    ''' Nothing until the first successful login in MainForm_Load, and LoadSelectedPane treats
    ''' _accountHandler being Nothing as meaning none exist yet.
    ''' </summary>
    Private _accountHandler As AccountPaneHandler
    Private _userHandler As UserPaneHandler
    Private _budgetHandler As BudgetPaneHandler
    Private _designHandler As DesignerPaneHandler
    ''' <summary>
    ''' WithEvents is needed so _paymentPane_MakePayment can handle the handler's MakePayment event.
    ''' </summary>
    Private WithEvents _paymentHandler As ScheduledPaymentPaneHandler
    Private _reportHandler As ReportingPaneHandler
    ''' <summary>
    ''' It is Nothing before the first login and again once FormClosing has run; FormClosing relies
    ''' on this to do its shutdown steps at most once.
    ''' </summary>
    Private WithEvents _alerts As AlertService

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Finally makes the base Dispose run even if disposing the components throws.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Start, login, logoff and exit"
    ''' <summary>
    ''' The order matters: the database is prepared before LogIn, because LogIn reads
    ''' DBManager.Users. Handlers are built only after a successful login, and alerts start last,
    ''' once the handlers their events call exist.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono sizes the top tool strip panel for its first row only, which hides the toolbar.
        ToolStripContainer1.TopToolStripPanel.AutoSize = False
        ' The panel is fixed at the sum of both strips; for example, a 24-pixel menu strip and a
        ' 25-pixel tool strip give a 49-pixel panel.
        ToolStripContainer1.TopToolStripPanel.Height = MenuStrip2.Height + ToolStrip1.Height
        SerializationManager.CreateSQLIfNecessary()
        DBManager.RefreshDB()
        ' On a failed login the form closes before any handler or alert service exists, so
        ' FormClosing finds _alerts Nothing and skips the backup.
        If Not LogIn(True) Then
            Me.Close()
            Return
        End If

        ' All six handlers share the same ContentContainer, so whichever pane loaded last decides
        ' what it shows.
        _accountHandler = New AccountPaneHandler(ContentContainer)
        _userHandler = New UserPaneHandler(ContentContainer)
        _budgetHandler = New BudgetPaneHandler(ContentContainer)
        _designHandler = New DesignerPaneHandler(ContentContainer)
        _paymentHandler = New ScheduledPaymentPaneHandler(ContentContainer)
        _reportHandler = New ReportingPaneHandler(ContentContainer)
        ' This sets the toggle button's caption from the saved ShowToolTips setting before any
        ' pane is shown.
        ShowExtraHelpText()
        ' Loading happens through SelectedPaneChanged and LoadSelectedPane rather than by calling
        ' the handler directly.
        ShowPane(accountManagerPane)

        ' AlertService gets this form as its argument; its LoadScheduler event is handled by
        ' _alerts_LoadScheduler, which needs _accountHandler to be set already.
        _alerts = New AlertService(Me)
        _alerts.StartService()
    End Sub

    ''' <summary>
    ''' A store with no users yet has no one to log in, so it opens with no user (-1), which the
    ''' panes read as "show everything".
    ''' </summary>
    Private Function LogIn(ByVal autoLogin As Boolean) As Boolean
        ' With no users stored, no dialog is shown and the login always succeeds with CurrentUser
        ' set to -1.
        If DBManager.Users.Count = 0 Then
            DBManager.CurrentUser = -1
            Return True
        End If
        ' Using disposes the login dialog after it closes, whatever its result.
        Using loginForm As New PrimaryLogin
            ' The argument is True only from MainForm_Load; a logoff passes False.
            loginForm.EnableAutoLogin = autoLogin
            ' Only OK counts as success; Cancel or closing the dialog returns False, and both
            ' callers then close the main form.
            Return loginForm.ShowDialog() = Windows.Forms.DialogResult.OK
        End Using
    End Function

    Private Sub LogoffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoffToolStripMenuItem.Click
        ' Alerts stop before the content is cleared and restart only after a new login succeeds.
        _alerts.StopService()
        ContentContainer.Controls.Clear()
        ContentContainer.Text = ""
        ' If the new login fails, _alerts is still set here, so the FormClosing handler stops it,
        ' sets it to Nothing and may run the automatic backup.
        If Not LogIn(False) Then
            Me.Close()
            Return
        End If
        ' This reloads whichever pane is already selected for the newly logged-in user, without
        ' changing the selection.
        LoadSelectedPane()
        _alerts.StartService()
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' _alerts is Nothing when the first login failed or this handler has already run; in both
        ' cases the backup is skipped.
        If _alerts Is Nothing Then Return
        _alerts.StopService()
        _alerts = Nothing
        ' The automatic backup runs only when the AutoBackup setting is on, after the alert
        ' service has been stopped.
        If My.Settings.AutoBackup Then DBManager.AutomaticBackup()
    End Sub
#End Region

#Region "Panes"
    ''' <summary>
    ''' Selects the pane, which loads it; the pane already shown is left as it is.
    ''' </summary>
    Private Sub ShowPane(ByVal pane As TD.Eyefinder.NavigationPane)
        ' Panes are compared by reference; assigning a different pane raises SelectedPaneChanged,
        ' which loads it.
        If MainNavBar.SelectedPane IsNot pane Then MainNavBar.SelectedPane = pane
    End Sub

    Private Sub MainNavBar_SelectedPaneChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainNavBar.SelectedPaneChanged
        LoadSelectedPane()
    End Sub

    Private Sub LoadSelectedPane()
        ' SelectedPaneChanged can fire while InitializeComponent runs or before login, when no
        ' handler exists; returning here avoids calling into Nothing.
        If _accountHandler Is Nothing Then Return
        ' Select Case True runs the first case whose test is True; each test compares the selected
        ' pane by reference, and a pane matching none loads nothing.
        Select Case True
            Case MainNavBar.SelectedPane Is accountManagerPane
                _accountHandler.LoadAccountList()
            Case MainNavBar.SelectedPane Is userMaintenancePane
                _userHandler.LoadUserPane()
            Case MainNavBar.SelectedPane Is paymentsPane
                _paymentHandler.LoadPaymentPane()
            Case MainNavBar.SelectedPane Is designPane
                _designHandler.LoadDesignPane()
            Case MainNavBar.SelectedPane Is budgetPane
                _budgetHandler.ListBudgets()
            Case MainNavBar.SelectedPane Is reportsPane
                _reportHandler.LoadReportViewer()
        End Select
    End Sub
#End Region

#Region "Accounts"
    Private Sub accountListLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles accountListLink.LinkClicked
        _accountHandler.LoadAccountList()
    End Sub

    ''' <summary>
    ''' The link, the toolbar button and the menu item share this handler. The account pane is
    ''' selected first, so its list loads before CreateNewAccount works on the content area.
    ''' </summary>
    Private Sub CreateNewAccount(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles createAccountLink.LinkClicked, createNewAccountToolStrip.Click, CreateAnAccountToolStripMenuItem.Click
        ShowPane(accountManagerPane)
        _accountHandler.CreateNewAccount()
    End Sub

    Private Sub accountRegisterLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles accountRegisterLink.LinkClicked
        _accountHandler.LoadAccountRegisterScreen()
    End Sub

    Private Sub NewTransaction(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newTransactionLink.LinkClicked, newTransactionToolstrip.Click
        ShowPane(accountManagerPane)
        ' The False argument is passed the same way as when a reminder opens a payment in
        ' OpenPayment.
        _accountHandler.ShowTransactionEntryBox(False)
    End Sub

    Private Sub ReconcileAccount(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reconcileLink.LinkClicked, reconcileAccountToolstrip.Click
        ShowPane(accountManagerPane)
        ' The reconcile step receives SplitContainer1, the form's split layout, along with the
        ' handler's own content area.
        _accountHandler.BeginReconcile(SplitContainer1)
    End Sub

    Private Sub PrintChecks(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printChecksLink.LinkClicked, printChecksToolstrip.Click
        ' The dialog is modal and owned by this form; Using disposes it when it closes.
        Using frm As New PrintChecksForm
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub PrintBlankChecks(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printBlankChecksLink.LinkClicked, printBlankChecksToolstrip.Click
        Using frm As New PrintBlankChecksForm
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub editCategoriesMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editCategoriesMenuItem.Click
        ' Using disposes the editor once its modal dialog closes.
        Using frm As New CategoriesEditor
            frm.ShowDialog(Me)
        End Using
        ' The account pane's payee and category lists are refreshed after the editor closes,
        ' whether or not anything was changed.
        _accountHandler.RefreshPayeesCategories()
    End Sub

    Private Sub editPayeesMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editPayeesMenuItem.Click
        Using frm As New PayeeEditor
            frm.ShowDialog(Me)
        End Using
    End Sub
#End Region

#Region "Users"
    ''' <summary>
    ''' The change-administrator-password menu item is bound here too, so it also opens the new-user
    ''' flow on the user pane.
    ''' </summary>
    Private Sub CreateNewUser(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles createNewUserLink.LinkClicked, createNewUserToolstrip.Click, ChangeAdministratorPasswordToolStripMenuItem.Click
        ShowPane(userMaintenancePane)
        _userHandler.CreateNewUser()
    End Sub

    Private Sub editUserLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles editUserLink.LinkClicked
        _userHandler.OpenSelectedForEditing()
    End Sub

    Private Sub deleteUserLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles deleteUserLink.LinkClicked
        ' The link's sender and event arguments are passed through unchanged to the handler.
        _userHandler.DeleteSelectedUser(sender, e)
    End Sub
#End Region

#Region "Transaction reminders and alerts"
    Private Sub ScheduleNewPayment(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scheduleNewPaymentLink.LinkClicked, newRecurringPaymentToolstrip.Click
        ShowPane(paymentsPane)
        _paymentHandler.CreateNewPayment()
    End Sub

    Private Sub editSelectedPaymentLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles editSelectedPaymentLink.LinkClicked
        _paymentHandler.OpenSelectedForEditing()
    End Sub

    Private Sub deleteSelectedPaymentLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles deleteSelectedPaymentLink.LinkClicked
        _paymentHandler.DeleteSelectedPayment(sender, e)
    End Sub

    ''' <summary>
    ''' This event is raised by the payment handler and opens that payment in its account's
    ''' register.
    ''' </summary>
    Private Sub _paymentPane_MakePayment(ByVal AccountID As Integer, ByVal PaymentID As Integer) Handles _paymentHandler.MakePayment
        OpenPayment(AccountID, PaymentID)
    End Sub

    Private Sub _alerts_LoadScheduler(ByVal sender As CSAlert) Handles _alerts.LoadScheduler
        ' A negative AccountID means the alert has no account, so nothing opens; the alert's
        ' AlertID is passed on as the payment ID.
        If sender.AccountID >= 0 Then OpenPayment(sender.AccountID, sender.AlertID)
    End Sub

    ''' <summary>
    ''' Opens the reminder's account register with the entry box filled from the reminder.
    ''' </summary>
    Private Sub OpenPayment(ByVal accountID As Integer, ByVal paymentID As Integer)
        ' Each step needs the one before: the account pane is selected, then the register is
        ' opened by account name (looked up from the ID), then the entry box is shown and finally
        ' filled from the payment.
        ShowPane(accountManagerPane)
        _accountHandler.LoadAccountRegisterScreen(DBManager.GetAccount(accountID).Name)
        _accountHandler.ShowTransactionEntryBox(False)
        _accountHandler.StartPaymentTransaction(paymentID)
    End Sub
#End Region

#Region "Budgets"
    Private Sub CreateNewBudget(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles createNewBudgetLink.LinkClicked, createNewBudgetToolStrip.Click
        ' No pane switch happens here; LoadSelectedPane lists budgets again only if the budget
        ' pane is the one selected.
        _budgetHandler.CreateNewBudget()
        LoadSelectedPane()
    End Sub

    Private Sub editSelectedBudgetLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles editSelectedBudgetLink.LinkClicked
        _budgetHandler.EditBudget(sender, e)
    End Sub

    Private Sub deleteSelectedBudgetLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles deleteSelectedBudgetLink.LinkClicked
        ' The budget handler's DeleteSelectedAccount is what removes the selected budget.
        _budgetHandler.DeleteSelectedAccount(sender, e)
    End Sub
#End Region

#Region "Check designs"
    Private Sub CreateNewDesign(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles createDesignLink.LinkClicked, newDesignToolstrip.Click
        ' The design pane is selected first so its list loads before the new design is created.
        ShowPane(designPane)
        _designHandler.CreateNewDesign()
    End Sub

    Private Sub editDesignLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles editDesignLink.LinkClicked
        _designHandler.OpenSelectedForEditing()
    End Sub

    Private Sub deleteDesignLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles deleteDesignLink.LinkClicked
        _designHandler.DeleteSelectedDesign(sender, e)
    End Sub

    Private Sub SortDesigns(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sortAsc.CheckedChanged, sortDsc.CheckedChanged
        ' Both radio buttons raise CheckedChanged on one click, so the button being unchecked
        ' returns here and the list reloads once. For example, clicking sortDsc makes sortAsc fire
        ' with Checked False, which returns, then sortDsc fire with Checked True, which sets
        ' SortOrder to 1. The Nothing check covers events raised during InitializeComponent.
        If _designHandler Is Nothing OrElse Not CType(sender, RadioButton).Checked Then Return
        If sender Is sortAsc Then
            ' SortOrder 0 goes with sortAsc and 1 with sortDsc.
            _designHandler.SortOrder = 0
        Else
            _designHandler.SortOrder = 1
        End If
        _designHandler.LoadDesignList()
    End Sub
#End Region

#Region "Reports"
    Private Sub accountRegisterNormalLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles accountRegisterNormalLink.LinkClicked
        _reportHandler.CreateAccountRegisterReport()
    End Sub

    Private Sub spendingCategoryLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles spendingCategoryLink.LinkClicked
        _reportHandler.CreateSpendingByCategoryReport()
    End Sub

    Private Sub incomeByCategoryLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles incomeByCategoryLink.LinkClicked
        _reportHandler.CreateIncomeByCategoryReport()
    End Sub

    Private Sub spendingPayeeLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles spendingPayeeLink.LinkClicked
        _reportHandler.CreateSpendingByPayeeReport()
    End Sub

    Private Sub incomeByPayeeLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles incomeByPayeeLink.LinkClicked
        _reportHandler.CreateIncomeByPayeeReport()
    End Sub

    Private Sub budgetReport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles budgetReport.LinkClicked
        _reportHandler.CreateBudgetReport()
    End Sub
#End Region

#Region "Tools"
    Private Sub BackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupToolStripMenuItem.Click
        Using dlg As New SaveFileDialog
            dlg.Filter = "Database backup (*.vdb3)|*.vdb3"
            ' The backup runs only when the dialog returns OK; cancelling writes nothing.
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then DBManager.ExecuteBackup(dlg.FileName)
        End Using
    End Sub

    Private Sub RestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreToolStripMenuItem.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "Database backup (*.vdb3)|*.vdb3"
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' After a restore, the data is reloaded and the selected pane is redrawn so it
                ' shows the restored file's contents rather than the old ones.
                DBManager.ExecuteRestore(dlg.FileName)
                DBManager.RefreshDB()
                LoadSelectedPane()
            End If
        End Using
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        Using frm As New OptionsForm
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub extraHelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles extraHelpButton.Click
        ' This flips the saved flag, then updates the button caption and the account pane's tool
        ' tips to match.
        My.Settings.ShowToolTips = Not My.Settings.ShowToolTips
        ShowExtraHelpText()
        _accountHandler.ToggleToolTips()
    End Sub

    Private Sub ShowExtraHelpText()
        If My.Settings.ShowToolTips Then
            extraHelpButton.Text = "Turn OFF Extra Help"
        Else
            extraHelpButton.Text = "Turn ON Extra Help"
        End If
    End Sub
#End Region

#Region "Help"
    Private Sub ShowHelpContents(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click, HelpToolStripButton.Click
        ' A new modeless help window is created on each click; the page path is built from the
        ' program's startup folder.
        Dim helpForm As New HelpWindow
        helpForm.WebBrowser1.Url = New Uri(Application.StartupPath & "\Help\Basic Function 1.htm")
        helpForm.Show()
    End Sub

    Private Sub AboutCheckStudioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutCheckStudioToolStripMenuItem.Click
        ' The About box shows the assembly title and its full version string.
        MessageBox.Show(My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString, "About", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub OpenWebsite(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click, checkStudioWebsiteToolstrip.Click
        OpenAddress(My.Settings.WebsiteAddress)
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        OpenAddress(My.Settings.SupportAddress)
    End Sub

    Private Sub emailSupportToolstrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles emailSupportToolstrip.Click
        OpenAddress(My.Settings.EmailSupportAddress)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        OpenAddress(My.Settings.PurchaseAddress)
    End Sub

    ''' <summary>
    ''' The address from settings is handed to Process.Start, so the system decides how to open it;
    ''' any failure is shown as a warning instead of propagating.
    ''' </summary>
    Private Sub OpenAddress(ByVal address As String)
        Try
            Process.Start(address)
        Catch ex As Exception
            MessageBox.Show("Could not open " & address & vbCrLf & ex.Message, "Open", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' InputBox returns an empty string on Cancel as well as on empty input, and either one
        ' ends activation here. An empty password or product key is still sent.
        Dim userName As String = InputBox("User name:", "Activate")
        If userName = "" Then Return
        Dim password As String = InputBox("Password:", "Activate")
        Dim productKey As String = InputBox("Product key:", "Activate")
        Try
            ' True and False are shown as accepted or refused; any exception from the call is
            ' reported as the server being unreachable, together with its message.
            If New CS.ActivationServices.CSActivationManager().AttemptAuthentication(userName, password, productKey) Then
                MessageBox.Show("The activation was accepted.", "Activate", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("The activation was refused.", "Activate", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("The activation server could not be reached." & vbCrLf & ex.Message, "Activate", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region

End Class
