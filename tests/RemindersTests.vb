Imports System.Reflection

Public Class RemindersTests

    ''' <summary>
    ''' Adds an account with a starting balance of 1000 and returns its ID by looking the account up
    ''' again by name, so each name must be unique within the store the test has just made fresh.
    ''' </summary>
    Private Shared Function NewAccount(ByVal name As String) As Integer
        DBManager.AddAccount(New Account With {.Name = name, .StartingBalance = 1000})
        Return DBManager.GetAccount(name).ID
    End Function

    ''' <summary>A user who may see every account, logged in.</summary>
    Private Shared Sub LogInNewUser()
        DBManager.AddUser(New User With {.FullName = "Ann"}, True, -1)
        ' The ID is found by the full name just added, which makes that user the current one
        ' before any account or reminder is read.
        DBManager.CurrentUser = DBManager.GetUser("Ann").ID
    End Sub

    ''' <summary>
    ''' Builds a monthly reminder due on the given date, running from that date for a year, with a
    ''' preceding time of three days and a repeat every hour. LastAlerted a year back means any
    ''' repeat interval has already passed. With these values the theory below expects a reminder
    ''' one day ahead to alert and one ten days ahead not to.
    ''' </summary>
    Private Shared Function NewReminder(ByVal name As String, ByVal nextPayDate As Date) As ScheduledPayment
        Dim pm As New ScheduledPayment With {.Name = name, .NextPayDate = nextPayDate, .StartDate = nextPayDate, .StopDate = nextPayDate.AddYears(1),
            .RecurrenceType = ScheduledPayment.RecurrenceTypes.Monthly, .RecurrenceCount = 1,
            .PrecedingType = ScheduledPayment.RecurrenceTypes.Daily, .PrecedingTime = 3,
            .SecondaryAlertType = ScheduledPayment.RecurrenceTypes.Hour, .SecondaryAlertCount = 1,
            .LastAlerted = Now.AddYears(-1), .AlertUser = True}
        ' The reminder's own transaction is filled in place, so every reminder built here carries
        ' an amount of 500.
        pm.Transaction.Amount = 500
        Return pm
    End Function

    ''' <summary>
    ''' Alert windows are picked out of all open forms by their type name alone, so any other form a
    ''' test leaves open is ignored.
    ''' </summary>
    Private Shared Function AlertWindows() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "AlertWindow").ToList
    End Function

    ''' <summary>
    ''' Runs the alert service on a main window for one pass, or until an alert pops, then clicks
    ''' each alert window and returns the alerts the clicks raised through LoadScheduler.
    ''' </summary>
    Private Shared Function RunAlerts(ByVal untilAlert As Boolean) As List(Of CSAlert)
        Dim clicked As New List(Of CSAlert)
        Using owner As New MainForm
            ' The alerts are handed to the owner's thread, which needs its window handle.
            Dim handle As IntPtr = owner.Handle
            ' The service is given the main window; reading the handle just before makes that
            ' window exist on this thread before polling starts.
            Dim service As New AlertService(owner)
            ' Each alert raised through LoadScheduler is appended, so the returned list holds
            ' exactly what the clicks raised, in click order.
            AddHandler service.LoadScheduler, Sub(a As CSAlert) clicked.Add(a)
            service.StartService()
            ' Waiting for an alert allows up to 5 seconds; a pass expected to raise none runs only
            ' 1.5 seconds, which keeps the negative cases short.
            Dim stopAt As Date = Now.AddSeconds(If(untilAlert, 5, 1.5))
            ' DoEvents lets the alert windows handed to the owner appear while the loop waits;
            ' with untilAlert the loop leaves as soon as one window is open.
            Do While Now < stopAt AndAlso Not (untilAlert AndAlso AlertWindows.Count > 0)
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            ' The service is stopped before clicking, so no later poll can open new alert windows
            ' among the clicks.
            service.StopService()
            For Each w As Form In AlertWindows()
                ' Every alert window is expected at 280 by 90 pixels; the click below lands at
                ' 100,50, inside that area.
                Assert.Equal(New Size(280, 90), w.Size)
                ' OnMouseClick is protected, so reflection calls it directly with a single left
                ' click; the handling of this click is what raises LoadScheduler.
                GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 100, 50, 0)})
            Next
            ' The polling thread ends within a second of the stop, before the next test's store.
            Dim ended As Date = Now.AddSeconds(1.5)
            Do While Now < ended
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
        End Using
        Return clicked
    End Function

    <Fact>
    Public Sub DueReminderPopsAnAlertThatOpensItsPayment()
        TestStore.Fresh()
        Dim gym As Integer = NewAccount("Savings")
        Dim checking As Integer = NewAccount("Checking")
        ' Gym is due 30 days out, far beyond the three-day preceding time, so it must not pop.
        DBManager.AddScheduledPayment(gym, NewReminder("Gym", Today.AddDays(30)), True, -1)
        ' Dues falls inside the window, but with AlertUser off it must stay silent too, leaving
        ' Rent on Checking as the only reminder to alert.
        Dim silent As ScheduledPayment = NewReminder("Dues", Today.AddDays(1))
        silent.AlertUser = False
        DBManager.AddScheduledPayment(gym, silent, True, -1)
        DBManager.AddScheduledPayment(checking, NewReminder("Rent", Today.AddDays(1)), True, -1)

        Dim clicked As List(Of CSAlert) = RunAlerts(True)

        ' Assert.Single fails on none or on more than one, so it also checks that neither reminder
        ' on the first account raised anything.
        Dim alert As CSAlert = Assert.Single(clicked)
        Assert.Equal(checking, alert.AccountID)
        Assert.Equal(DBManager.GetScheduledPayment(checking, "Rent").ID, alert.AlertID)
        Assert.Contains("Rent", alert.Text)
        ' The reminder is read again after the pass to see that showing the alert set
        ' ShownInitialAlert.
        Assert.True(DBManager.GetScheduledPayment(checking, "Rent").ShownInitialAlert)
    End Sub

    ''' <summary>
    ''' A repeat interval of 0 alerts once a pass, not over and over within it.
    ''' </summary>
    <Theory>
    <InlineData(10, False, False, 0, 1, False)>
    <InlineData(1, True, True, 5, 1, False)>
    <InlineData(1, True, False, 2, 1, True)>
    <InlineData(1, True, False, 0, 1, False)>
    <InlineData(1, True, False, 0, 0, True)>
    Public Sub ReminderAlertsOnlyInsideItsWindowAndRepeatInterval(ByVal daysAhead As Integer, ByVal shown As Boolean, ByVal doNotAlertTwice As Boolean, ByVal hoursSinceAlert As Integer, ByVal repeatEvery As Integer, ByVal alerts As Boolean)
        ' Rows in order: ten days ahead is outside the three-day window; a shown reminder with
        ' DoNotAlertTwice stays quiet even five hours on; two hours past an hourly repeat alerts;
        ' one minute past does not; a repeat of 0 alerts once.
        TestStore.Fresh()
        Dim id As Integer = NewAccount("Checking")
        Dim pm As ScheduledPayment = NewReminder("Rent", Today.AddDays(daysAhead))
        pm.ShownInitialAlert = shown
        pm.DoNotAlertTwice = doNotAlertTwice
        ' NewReminder sets SecondaryAlertType to Hour, so this count is the repeat interval in
        ' hours.
        pm.SecondaryAlertCount = repeatEvery
        ' The extra minute puts the last alert just beyond the stated hours, so two hours against
        ' an hourly repeat is clearly past the interval rather than on its edge.
        pm.LastAlerted = Now.AddHours(-hoursSinceAlert).AddMinutes(-1)
        DBManager.AddScheduledPayment(id, pm, True, -1)

        ' Expected alerts wait up to 5 seconds for a window, the rest run one short pass.
        ' Comparing Count = 1 rather than Count > 0 makes a repeat of 0 fail if it alerts more
        ' than once.
        Assert.Equal(alerts, RunAlerts(alerts).Count = 1)
    End Sub

    ''' <summary>
    ''' A weekly budget rolls on the seventh day of its period, when the next one starts.
    ''' </summary>
    <Theory>
    <InlineData(20, 6)>
    <InlineData(7, 0)>
    Public Sub BudgetRollsIntoThePeriodHoldingTodayAndAlerts(ByVal startedDaysAgo As Integer, ByVal periodStartedDaysAgo As Integer)
        TestStore.Fresh()
        Dim start As Date = Today.AddDays(-startedDaysAgo)
        ' LastStartDate equals the start date, so the pass must roll it forward. Worked: started
        ' 20 days ago, periods start 20, 13 and 6 days ago, so the one holding today began 6 days
        ' ago; started 7 days ago, the next period begins today.
        DBManager.AddBudget(New Budget With {.Name = "Food", .Frequency = Budget.FrequencyTypes.Weekly, .StartDate = start, .LastStartDate = start, .NoEndDate = True}, True, -1)

        ' Rolling the budget raises exactly one alert, which the click hands back.
        Dim alert As CSAlert = Assert.Single(RunAlerts(True))

        ' The store is reloaded so the rolled date is checked as saved, not as held in memory.
        TestStore.Reload()
        Dim food As Budget = DBManager.GetBudget("Food")
        Assert.Equal(Today.AddDays(-periodStartedDaysAgo), food.LastStartDate)
        Assert.Equal(food.ID, alert.AlertID)
        ' Budget alerts carry the budget's ID and an account ID of -1, unlike the reminder alert
        ' above, which carries its account.
        Assert.Equal(-1, alert.AccountID)
    End Sub

    ''' <summary>
    ''' The toolbar's Create a New Budget: a name and two categories, each added through the
    ''' category dialog, then Save and Close, which closes without asking to save again.
    ''' </summary>
    <Fact>
    Public Sub NewBudgetIsStoredWithItsTwoCategories()
        TestStore.Fresh()
        DBManager.CurrentUser = -1
        Dim id As Integer = NewAccount("Checking")
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Groceries", .Type = Transaction.TransactionTypes.Expense}, True, -1)
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Salary", .Type = Transaction.TransactionTypes.Income}, True, -1)
        ' Builds one dialog answer: pick the category whose display text matches the name, type
        ' the amount and click OK.
        Dim addCategory = Function(name As String, amount As String) New Action(Of Form)(
            Sub(f)
                Dim dialog As budgetCategoryEditor = DirectCast(f, budgetCategoryEditor)
                dialog.categoryBox.SelectedItem = dialog.categoryBox.Items.Cast(Of Object).First(Function(i) i.ToString = name)
                dialog.amountBox.Text = amount
                dialog.okBut.PerformClick()
            End Sub)
        ' A category already in the budget is refused, and the dialog stays open.
        Dim refused As Boolean
        ' The third add offers Groceries again; a dialog still visible after OK means the
        ' duplicate was refused, and it is then closed by hand.
        Dim addAgain As New Action(Of Form)(
            Sub(f)
                addCategory("Groceries", "50")(f)
                refused = f.Visible
                f.Close()
            End Sub)
        Dim fillIn As New Action(Of Form)(
            Sub(f)
                Dim editor As BudgetEditor = DirectCast(f, BudgetEditor)
                editor.budgetName.Text = "Household"
                ' Three clicks open the category dialog three times, answered in turn by the queue
                ' below: Groceries 300, Salary 2000, then the refused Groceries.
                editor.addCategory.PerformClick()
                editor.addCategory.PerformClick()
                editor.addCategory.PerformClick()
                editor.saveAndCloseButton.PerformClick()
            End Sub)

        ' DialogAnswers pairs each expected window title with its answer in order; the trailing
        ' "Save Budget?" answer should stay unused.
        Using dialogs As New DialogAnswers("Budget Editor", fillIn,
                                           "Add Category to Budget", addCategory("Groceries", "300"),
                                           "Add Category to Budget", addCategory("Salary", "2000"),
                                           "Add Category to Budget", addAgain,
                                           "Save Budget?", "No")
            Dim budgets As New BudgetPaneHandler(New TD.Eyefinder.HeaderControl)
            budgets.CreateNewBudget()
            Assert.Equal(1, DBManager.Budgets.Count)
            ' Answers left over show that Save and Close did not ask to save again.
            Assert.False(dialogs.AllAnswered)
        End Using

        TestStore.Reload()
        Dim household As Budget = DBManager.GetBudget("Household")
        ' The refused Groceries at 50 is not added, so the expense total stays 300.
        Assert.Equal(300D, household.GetBudgetTotal(Transaction.TransactionTypes.Expense))
        Assert.Equal(2000D, household.GetBudgetTotal(Transaction.TransactionTypes.Income))
        ' The new budget covers the only account in the store.
        Assert.Equal(id, Assert.Single(household.Accounts))
        Assert.True(refused)
    End Sub

    ''' <summary>
    ''' A new budget named as a stored one fails to save from the closing prompt: the error is
    ''' shown and the editor stays open. Renaming a budget to a later budget's name replaces only
    ''' itself.
    ''' </summary>
    <Fact>
    Public Sub ABudgetThatFailsToSaveOnCloseKeepsTheEditorOpen()
        TestStore.Fresh()
        DBManager.AddBudget(New Budget With {.Name = "Household", .Frequency = Budget.FrequencyTypes.Weekly}, True, -1)
        Dim stayed As Boolean
        ' The first Close asks to save; "Yes" hits the stored name and its error box, the editor
        ' stays visible and stayed records that; the second Close is answered "No" and closes it.
        Dim closeAsStored As New Action(Of Form)(
            Sub(f)
                DirectCast(f, BudgetEditor).budgetName.Text = "Household"
                f.Close()
                stayed = f.Visible
                f.Close()
            End Sub)
        Using dialogs As New DialogAnswers("Budget Editor", closeAsStored, "Save Budget?", "Yes", "Budget Maintenance Error", "OK", "Save Budget?", "No")
            Dim budgets As New BudgetPaneHandler(New TD.Eyefinder.HeaderControl)
            budgets.CreateNewBudget()
            Assert.True(dialogs.AllAnswered)
        End Using
        Assert.True(stayed)
        ' Only the stored budget remains and its Weekly frequency is unchanged, so the failed save
        ' wrote nothing over it.
        Assert.Equal(Budget.FrequencyTypes.Weekly, Assert.Single(DBManager.Budgets).Frequency)

        DBManager.AddBudget(New Budget With {.Name = "Holiday"}, True, -1)
        Dim household As Budget = DBManager.GetBudget("Household")
        household.Name = "Holiday"
        DBManager.UpdateBudget(household)
        ' Two distinct IDs must remain: the rename updates Household's own record and leaves
        ' Holiday's in place.
        Assert.Equal(2, DBManager.Budgets.Select(Function(b) b.ID).Distinct.Count)
    End Sub

    <Fact>
    Public Sub BudgetTotalsSumPlannedAndActualPerCategoryType()
        TestStore.Fresh()
        Dim id As Integer = NewAccount("Checking")
        LogInNewUser()
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Groceries", .Type = Transaction.TransactionTypes.Expense}, True, -1)
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Salary", .Type = Transaction.TransactionTypes.Income}, True, -1)
        Dim groceries As Integer = DBManager.GetTransactionCategory("Groceries").ID
        Dim salary As Integer = DBManager.GetTransactionCategory("Salary").ID
        ' Worked actuals for a period that began 10 days ago: the 120 expense in Groceries less
        ' the 20 income into that expense category gives 100; the 999 from 40 days ago falls
        ' before the start; income is the 1500 salary.
        Spend(id, Transaction.TransactionTypes.Expense, 120, groceries, Now.AddDays(-2))
        Spend(id, Transaction.TransactionTypes.Income, 20, groceries, Now.AddDays(-1))
        Spend(id, Transaction.TransactionTypes.Income, 1500, salary, Now.AddDays(-1))
        Spend(id, Transaction.TransactionTypes.Expense, 999, groceries, Now.AddDays(-40))
        ' The budget is built in memory only; its planned totals come from its own portions, 300
        ' for the expense category and 2000 for the income one.
        Dim b As New Budget With {.Name = "Monthly", .LastStartDate = Today.AddDays(-10), .NoEndDate = True}
        b.Categories.Add(New CategoryPortion With {.CategoryID = groceries, .Amount = 300})
        b.Categories.Add(New CategoryPortion With {.CategoryID = salary, .Amount = 2000})

        Assert.Equal(300D, b.GetBudgetTotal(Transaction.TransactionTypes.Expense))
        Assert.Equal(2000D, b.GetBudgetTotal(Transaction.TransactionTypes.Income))
        Assert.Equal(100D, b.GetActualBudgetTotal(Transaction.TransactionTypes.Expense))
        Assert.Equal(1500D, b.GetActualBudgetTotal(Transaction.TransactionTypes.Income))
        ' A budget that has ended counts nothing spent after its end.
        b.NoEndDate = False
        ' Ending 1.5 days ago keeps the 120 from two days ago and drops both entries from one day
        ' ago, including the 20 that offset Groceries.
        b.EndDate = Now.AddDays(-1.5)
        Assert.Equal(120D, b.GetActualBudgetTotal(Transaction.TransactionTypes.Expense))
        Assert.Equal(0D, b.GetActualBudgetTotal(Transaction.TransactionTypes.Income))
    End Sub

    ''' <summary>
    ''' Records a transaction whose single category portion is its whole amount.
    ''' </summary>
    Private Shared Sub Spend(ByVal accountID As Integer, ByVal type As Transaction.TransactionTypes, ByVal amount As Double, ByVal categoryID As Integer, ByVal createdOn As Date)
        Dim t As New Transaction With {.TransactionType = type, .Amount = amount, .CreatedOn = createdOn}
        t.Categories.Add(New CategoryPortion With {.CategoryID = categoryID, .Amount = amount})
        DBManager.AddTransaction(accountID, t, True, -1)
    End Sub

    ''' <summary>
    ''' Records the reminder as the main window does for its card's "Record This Transaction":
    ''' the account's register, a new entry box, the box filled from the reminder, then Save. A
    ''' later ordinary entry from the same box leaves the reminder alone.
    ''' </summary>
    <Theory>
    <InlineData(ScheduledPayment.RecurrenceTypes.Daily, 3, "2026-01-04")>
    <InlineData(ScheduledPayment.RecurrenceTypes.Weekly, 2, "2026-01-15")>
    <InlineData(ScheduledPayment.RecurrenceTypes.Monthly, 1, "2026-02-01")>
    <InlineData(ScheduledPayment.RecurrenceTypes.Yearly, 1, "2027-01-01")>
    Public Sub RecordingAReminderAddsItAndMovesItsNextDateByOnePeriod(ByVal period As ScheduledPayment.RecurrenceTypes, ByVal count As Integer, ByVal expected As String)
        ' Worked next dates from a due date on the first of a month: Daily 3 moves three days,
        ' Weekly 2 fourteen days, Monthly 1 one month, Yearly 1 one year, each exactly one period.
        TestStore.Fresh()
        DBManager.CurrentUser = -1
        Dim id As Integer = NewAccount("Checking")
        DBManager.AddPayee(New Payee With {.Name = "Landlord"}, True, -1)
        Dim pm As ScheduledPayment = NewReminder("Rent", New Date(2026, 1, 1))
        pm.RecurrenceType = period
        pm.RecurrenceCount = count
        pm.Transaction.PayeeID = DBManager.GetPayee("Landlord").ID
        pm.Transaction.TransactionNumberType = Transaction.TransactionNumberTypes.Draft
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Housing", .Type = Transaction.TransactionTypes.Expense}, True, -1)
        pm.Transaction.Categories.Add(New CategoryPortion With {.CategoryID = DBManager.GetTransactionCategory("Housing").ID, .Amount = 500})
        DBManager.AddScheduledPayment(id, pm, True, -1)

        ' The register is loaded into a shown host; the header fills the form and takes the
        ' register as its first control, where the box is found below.
        Using host As New Form With {.Size = New Size(900, 600)}
            Dim header As New TD.Eyefinder.HeaderControl With {.Dock = DockStyle.Fill}
            host.Controls.Add(header)
            host.Show()
            Dim accounts As New AccountPaneHandler(header)
            accounts.LoadAccountRegisterScreen("Checking")
            accounts.ShowTransactionEntryBox(False)
            ' Starting a payment transaction from the reminder's ID fills the open entry box from
            ' that reminder.
            accounts.StartPaymentTransaction(DBManager.GetScheduledPayment(id, "Rent").ID)
            Dim box As TransactionEntryBox = DirectCast(header.Controls(0), AccountRegister).TableLayoutPanel1.Controls.OfType(Of TransactionEntryBox).Single
            ' This first Save records the reminder's transaction and should move its next date.
            box.saveBut.PerformClick()
            ' A second, ordinary entry from the same box must neither change the reminder nor move
            ' its date again.
            box.typeBox.SelectedIndex = 0
            box.numberBox.SelectedItem = "ATM"
            box.payeeBox.Text = "Grocer"
            box.amountBox.Text = "20"
            box.saveBut.PerformClick()
        End Using

        TestStore.Reload()
        ' The first transaction is expected to be the one recorded from the reminder, carrying its
        ' amount, number type and payee.
        Dim recorded As Transaction = DBManager.GetAccount(id).Transactions(0)
        Assert.Equal(500, recorded.Amount)
        Assert.Equal(Transaction.TransactionNumberTypes.Draft, recorded.TransactionNumberType)
        Assert.Equal(DBManager.GetPayee("Landlord").ID, recorded.PayeeID)
        Assert.Equal(2, DBManager.GetAccount(id).Transactions.Count)
        Assert.Equal(Date.Parse(expected), DBManager.GetScheduledPayment(id, "Rent").NextPayDate)
    End Sub

    <Fact>
    Public Sub SchedulingAReminderStoresItWithTheChosenCategory()
        TestStore.Fresh()
        Dim id As Integer = NewAccount("Checking")
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Housing", .Type = Transaction.TransactionTypes.Expense}, True, -1)

        Using editor As New ScheduledPaymentEditor
            editor.Show()
            editor.paymentNamebox.Text = "Rent"
            editor.accountBox.Text = "Checking"
            ' Index 0 of the category list is expected to be Housing, the category added above.
            editor.typeBox.SelectedIndex = 0
            editor.numberBox.SelectedItem = "ATM"
            editor.payeeBox.Text = "Landlord"
            editor.categoryBox.SelectedIndex = 0
            editor.amountBox.Text = "750"
            ' No recurrence is set in the editor, so the Monthly read back below is what the
            ' editor saves by default.
            editor.SaveToolStripButton.PerformClick()
        End Using

        TestStore.Reload()
        Dim rent As ScheduledPayment = DBManager.GetScheduledPayment(id, "Rent")
        Assert.Equal(750, rent.Transaction.Amount)
        Assert.Equal(ScheduledPayment.RecurrenceTypes.Monthly, rent.RecurrenceType)
        Assert.Equal("Housing", DBManager.GetTransactionCategory(Assert.Single(rent.Transaction.Categories).CategoryID).Name)
    End Sub

    ''' <summary>
    ''' Save and Close on a new reminder for the second account: the first account's reminder with
    ''' the same ID stays.
    ''' </summary>
    <Fact>
    Public Sub SchedulingAReminderOnASecondAccountKeepsTheFirstAccountsReminder()
        TestStore.Fresh()
        Dim checking As Integer = NewAccount("Checking")
        Dim savings As Integer = NewAccount("Savings")
        DBManager.AddScheduledPayment(checking, NewReminder("Rent", Today.AddDays(10)), True, -1)

        Using editor As New ScheduledPaymentEditor
            editor.Show()
            editor.paymentNamebox.Text = "Interest"
            editor.accountBox.Text = "Savings"
            editor.typeBox.SelectedIndex = 1
            editor.numberBox.SelectedItem = "Interest"
            editor.payeeBox.Text = "Bank"
            editor.amountBox.Text = "12.50"
            editor.SaveToolStripButton.PerformClick()
        End Using

        TestStore.Reload()
        ' Each account must end with just its own reminder; if the new save replaced Rent, this
        ' first check fails.
        Assert.Equal("Rent", Assert.Single(DBManager.GetAccount(checking).ScheduledPayments).Name)
        Assert.Equal("Interest", Assert.Single(DBManager.GetAccount(savings).ScheduledPayments).Name)
    End Sub

    <Fact>
    Public Sub EditingAReminderKeepsWhatWasStored()
        TestStore.Fresh()
        Dim id As Integer = NewAccount("Checking")
        LogInNewUser()
        DBManager.AddPayee(New Payee With {.Name = "Card Co"}, True, -1)
        Dim pm As ScheduledPayment = NewReminder("Card", Today.AddDays(10))
        pm.RecurrenceType = ScheduledPayment.RecurrenceTypes.Weekly
        pm.RecurrenceCount = 2
        pm.AlertUser = True
        pm.PrecedingType = ScheduledPayment.RecurrenceTypes.Hour
        pm.PrecedingTime = 5
        pm.SecondaryAlertType = ScheduledPayment.RecurrenceTypes.Daily
        pm.SecondaryAlertCount = 2
        pm.Transaction.PayeeID = DBManager.GetPayee("Card Co").ID
        pm.Transaction.TransactionNumberType = Transaction.TransactionNumberTypes.CreditCard
        DBManager.AddScheduledPayment(id, pm, True, -1)
        ' Read before editing, so the reminder after Save and Close can be compared with what was
        ' stored.
        Dim stored As ScheduledPayment = DBManager.GetScheduledPayment(id, "Card")

        Dim pane As New TD.Eyefinder.HeaderControl
        Dim handler As New ScheduledPaymentPaneHandler(pane)
        handler.LoadPaymentPane()
        ' The pane holds one card for the single reminder; selecting it decides what
        ' OpenSelectedForEditing opens.
        Cards(pane).Single.Selected = True
        ' The editor is closed through its Save and Close with no field changed.
        Using dialogs As New DialogAnswers("Transaction Reminder Editor", "Save and Close")
            handler.OpenSelectedForEditing()
            Assert.True(dialogs.AllAnswered)
        End Using

        TestStore.Reload()
        Dim edited As ScheduledPayment = DBManager.GetScheduledPayment(id, "Card")
        Assert.Equal(stored, edited)
        Assert.Equal(Transaction.TransactionNumberTypes.CreditCard, edited.Transaction.TransactionNumberType)
    End Sub

    ''' <summary>
    ''' A reminder whose account is changed in the editor, to another account or to a name that is
    ''' none, is asked about on close and moves only when the change is saved. A save that cannot
    ''' build the reminder (a category with no amount) leaves it where it was.
    ''' </summary>
    <Theory>
    <InlineData("Savings", "No", "", "Checking")>
    <InlineData("Savings", "Yes", "", "Savings")>
    <InlineData("Savings", "No", "Housing", "Checking")>
    <InlineData("Elsewhere", "No", "", "Checking")>
    Public Sub AReminderMovedToAnotherAccountMovesOnlyWhenSaved(ByVal account As String, ByVal answer As String, ByVal category As String, ByVal expected As String)
        ' Rows in order: Savings, not saved, stays on Checking; Savings, saved, moves; a failing
        ' save with a blank Housing amount, then "No", stays; a name with no account, not saved,
        ' stays.
        TestStore.Fresh()
        Dim checking As Integer = NewAccount("Checking")
        NewAccount("Savings")
        LogInNewUser()
        DBManager.AddPayee(New Payee With {.Name = "Landlord"}, True, -1)
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Housing", .Type = Transaction.TransactionTypes.Expense}, True, -1)
        Dim pm As ScheduledPayment = NewReminder("Rent", Today.AddDays(10))
        pm.Transaction.PayeeID = DBManager.GetPayee("Landlord").ID
        DBManager.AddScheduledPayment(checking, pm, True, -1)

        Dim pane As New TD.Eyefinder.HeaderControl
        Dim handler As New ScheduledPaymentPaneHandler(pane)
        handler.LoadPaymentPane()
        Cards(pane).Single.Selected = True
        Dim move As New Action(Of Form)(
            Sub(f)
                Dim editor As ScheduledPaymentEditor = DirectCast(f, ScheduledPaymentEditor)
                editor.accountBox.Text = account
                ' With a category chosen, Save is tried with an empty amount; the "Invalid Amount
                ' Entered" box is answered and the editor stays open for the Close.
                If category <> "" Then
                    editor.categoryBox.SelectedItem = editor.categoryBox.Items.Cast(Of Object).First(Function(i) i.ToString = category)
                    editor.amountBox.Text = ""
                    editor.SaveToolStripButton.PerformClick()
                End If
                f.Close()
            End Sub)
        ' Answers follow the order the windows appear: the editor, the invalid-amount box only
        ' when a category is set, then the save prompt on close.
        Dim answers As New List(Of Object) From {"Transaction Reminder Editor", move}
        If category <> "" Then answers.AddRange({"Invalid Amount Entered", "OK"})
        answers.AddRange({"Save Recurring Payment", answer})
        Using dialogs As New DialogAnswers(answers.ToArray)
            handler.OpenSelectedForEditing()
            Assert.True(dialogs.AllAnswered)
        End Using

        TestStore.Reload()
        Assert.Equal("Rent", Assert.Single(DBManager.GetAccount(expected).ScheduledPayments).Name)
        ' Exactly one reminder across all accounts, so a move leaves no copy behind.
        Assert.Equal(1, DBManager.Accounts.Sum(Function(a) a.ScheduledPayments.Count))
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and collects cards at any depth, including ones nested
    ''' inside other controls.
    ''' </summary>
    Private Shared Function Cards(ByVal parent As Control) As List(Of ScheduledPaymentDisplayCard)
        Dim found As New List(Of ScheduledPaymentDisplayCard)
        For Each c As Control In parent.Controls
            If TypeOf c Is ScheduledPaymentDisplayCard Then found.Add(CType(c, ScheduledPaymentDisplayCard))
            found.AddRange(Cards(c))
        Next
        Return found
    End Function
End Class
