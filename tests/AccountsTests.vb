Imports System.Data
Imports GFControls.GridListControls

''' <summary>
''' Accounts, the register and its transactions, categories, payees and banks, driven through the
''' AccountPaneHandler on a shown form as the main window uses it, and through DBManager.
''' </summary>
Public Class AccountsTests
    Implements IDisposable
    ''' <summary>
    ''' Setup creates the form, header and handler, and Dispose tears them down; tests that never
    ''' call Setup leave them Nothing.
    ''' </summary>
    Private _form As Form
    Private _header As TD.Eyefinder.HeaderControl
    Private _handler As AccountPaneHandler
    ''' <summary>
    ''' IDs of the Food and Home categories and the Grocer payee, read back in Setup after they are
    ''' stored; Add gives every transaction the Grocer payee and a Food portion.
    ''' </summary>
    Private _food As Integer
    Private _home As Integer
    Private _grocer As Integer

    ''' <summary>
    ''' Stores a transaction of the given type and amount in the named account, paid to Grocer with
    ''' one Food portion equal to the whole amount. Its status is unreconciled unless one is passed.
    ''' The same object is returned, and tests use its ID to find its row, or change fields on it
    ''' and store it again with UpdateTransaction.
    ''' </summary>
    Private Function Add(ByVal account As String, ByVal day As Date, ByVal type As Transaction.TransactionTypes, ByVal amount As Double, Optional ByVal status As Transaction.TransactionStatuses = Transaction.TransactionStatuses.Unreconciled) As Transaction
        Dim trx As New Transaction With {.TransactionType = type, .Amount = amount, .CreatedOn = day, .PayeeID = _grocer, .TransactionStatus = status}
        trx.Categories.Add(New CategoryPortion With {.CategoryID = _food, .Amount = amount})
        DBManager.AddTransaction(DBManager.GetAccount(account).ID, trx, True)
        Return trx
    End Function

    ''' <summary>
    ''' Fresh store with Checking (start 100) and Savings (start 0), a user who may see both, a
    ''' payee, two categories and the account pane on a shown form.
    ''' </summary>
    Private Sub Setup()
        ' Each test that uses Setup starts from an empty store, so the expected balances below
        ' count only what the test adds: Checking begins at 100 and Savings at 0.
        TestStore.Fresh()
        DBManager.AddAccount(New Account With {.Name = "Checking", .StartingBalance = 100})
        DBManager.AddAccount(New Account With {.Name = "Savings"})
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Food", .Type = Transaction.TransactionTypes.Expense}, True)
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Home", .Type = Transaction.TransactionTypes.Expense}, True)
        DBManager.AddPayee(New Payee With {.Name = "Grocer"}, True)
        _food = CInt(DBManager.GetTransactionCategory("Food").ID)
        _home = CInt(DBManager.GetTransactionCategory("Home").ID)
        _grocer = DBManager.GetPayee("Grocer").ID
        ' The only stored user becomes the current user; the account editor test expects a new
        ' account's holder to be this user, and the no-user test later removes it.
        DBManager.AddUser(New User With {.UserID = "pat", .FullName = "Pat"}, True)
        DBManager.CurrentUser = DBManager.Users(0).ID

        _header = New TD.Eyefinder.HeaderControl With {.Dock = DockStyle.Fill}
        _form = New Form With {.Size = New Size(900, 600)}
        _form.Controls.Add(_header)
        ' The form is shown so the pane's controls get window handles and run layout as they do on
        ' screen. The handler loads its screens into the header, and Register and the card tests
        ' read them back as the header's first child control.
        _form.Show()
        _handler = New AccountPaneHandler(_header)
    End Sub

    ''' <summary>
    ''' xUnit makes a new instance of this class for each test and disposes it afterwards, so one
    ''' test's form never outlives it. Disposing the form also disposes the header and whatever
    ''' screen the handler put in it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _form IsNot Nothing Then _form.Dispose()
    End Sub

    Private Function Register(Optional ByVal account As String = "Checking") As AccountRegister
        ' The handler is expected to fill the header with the register, so index 0 is the
        ' register; DirectCast throws, failing the test, if something else is there.
        _handler.LoadAccountRegisterScreen(account)
        Return DirectCast(_header.Controls(0), AccountRegister)
    End Function

    Private Function EntryBox(ByVal reg As AccountRegister) As TransactionEntryBox
        ' Single fails the test unless exactly one entry box is in the register's layout panel.
        _handler.ShowTransactionEntryBox(False)
        Return reg.TableLayoutPanel1.Controls.OfType(Of TransactionEntryBox)().Single()
    End Function

    ''' <summary>
    ''' The payee column of every transaction row, group rows left out.
    ''' </summary>
    Private Function Payees(ByVal reg As AccountRegister) As List(Of String)
        ' Rows are read in grid order, so assertions on this list also check the register's sort
        ' order; IsGroupRow drops the group rows that grouping inserts.
        Return reg.transactionList.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsGroupRow).Select(Function(r) CStr(r.Cells("PayeeCol").Value)).ToList
    End Function

    Private Sub SelectOnly(ByVal reg As AccountRegister, ByVal id As Guid)
        ' Every row's selection is set, true only for the row tagged with the given ID, so any
        ' earlier selection is cleared. Group rows carry no Guid tag (see the grouping test) and
        ' end up unselected. Selecting a row this way is what puts the entry box into editing, as
        ' the delete and edit tests check.
        For Each r As DataGridViewRow In reg.transactionList.Rows
            r.Selected = (TypeOf r.Tag Is Guid AndAlso CType(r.Tag, Guid) = id)
        Next
    End Sub

    <Fact>
    Public Sub AccountListShowsACardPerAccountWithBankAndBalance()
        Setup()
        DBManager.AddBank(New Bank With {.Name = "First Bank"}, True)
        Dim checking As Account = DBManager.GetAccount("Checking")
        checking.BankID = DBManager.GetBank("First Bank").ID
        DBManager.UpdateAccount(checking)
        ' Savings starts at 0, so this 30 expense leaves -30, which its card must show in
        ' parentheses; Checking has no transactions and shows its starting 100.
        Add("Savings", Now, Transaction.TransactionTypes.Expense, 30)

        _handler.LoadAccountList()

        ' Cards are keyed by their header text, the account name; ToDictionary throws if two cards
        ' share a name, so a duplicated card also fails here.
        Dim cards = DirectCast(_header.Controls(0), CardViewer).CardTable.Controls.OfType(Of AccountDisplayCard)().ToDictionary(Function(c) c.HeaderContainer.Text)
        Assert.Equal(2, cards.Count)
        Assert.Equal("First Bank", cards("Checking").bankNameLabel.Text)
        Assert.Equal("$100.00", cards("Checking").accountBalanceLabel.Text)
        Assert.Equal("Bank not yet chosen", cards("Savings").bankNameLabel.Text)
        Assert.Equal("($30.00)", cards("Savings").accountBalanceLabel.Text)
    End Sub

    <Fact>
    Public Sub CardsThatWrapIntoAnotherColumnStayInSight()
        Setup()
        ' With the two Setup accounts this makes five cards in a 900 by 600 window; five distinct
        ' locations means no two cards were placed at the same spot.
        For Each name As String In {"Travel", "Business", "Spare"}
            DBManager.AddAccount(New Account With {.Name = name})
        Next
        _handler.LoadAccountList()

        Dim cards As List(Of Rectangle) = DirectCast(_header.Controls(0), CardViewer).CardTable.Controls.Cast(Of Control).Select(Function(c) c.Bounds).ToList
        Assert.Equal(5, cards.Count)
        Assert.Equal(5, cards.Select(Function(b) b.Location).Distinct.Count)
    End Sub

    <Fact>
    Public Sub AccountEditorCreatesAnAccountAndEditsItKeepingItsReconcileHistory()
        Setup()
        DBManager.AddBank(New Bank With {.Name = "First Bank"}, True)
        Using editor As New AccountEditor
            editor.Show()
            editor.accountNameBox.Text = "Travel"
            ' The balance typed for a new account must come back as its AccountBalance (75), and
            ' its holder must be the current user set in Setup.
            editor.currentAccountBalance.Text = "75"
            editor.bankBox.SelectedItem = "First Bank"
            editor.ToolStripButton2.PerformClick()
        End Using
        Dim travel As Account = DBManager.GetAccount("Travel")
        Assert.Equal(75D, travel.AccountBalance)
        Assert.Equal("First Bank", DBManager.GetBank(travel.BankID).Name)
        Assert.Equal("Pat", DBManager.GetUser(travel.AccountHolder).FullName)

        ' The reconcile fields are set and stored directly, so the editor's later save can be
        ' checked not to reset them.
        travel.EverReconciled = True
        travel.LastReconciledDate = #11/30/2026#
        DBManager.UpdateAccount(travel)
        Using editor As New AccountEditor With {.Editing = True, .EditingAccountID = travel.ID}
            editor.Show()
            ' Yes to saving an edit that fails to save keeps the editor and the edit open.
            editor.accountNameBox.Text = ""
            ' DialogAnswers pairs each expected dialog caption with the button to press, here Yes
            ' to the save prompt and then OK to the missing-name message.
            Using New DialogAnswers("Save Account?", "Yes", "No Account Name Entered", "OK")
                editor.Close()
            End Using
            Assert.True(editor.Visible)
            editor.accountNameBox.Text = "Holiday"
            ' Saving with a valid name renames the same account: Travel is gone, and Holiday still
            ' holds the reconcile flag and date set above.
            editor.ToolStripButton2.PerformClick()
        End Using
        Dim holiday As Account = DBManager.GetAccount("Holiday")
        Assert.True(holiday.EverReconciled)
        Assert.Equal(#11/30/2026#, holiday.LastReconciledDate)
        Assert.Null(DBManager.GetAccount("Travel"))

        ' A new logo in an edit closed without saving leaves the stored logo as it was.
        holiday.LogoImage = Guid.NewGuid
        DBManager.UpdateAccount(holiday)
        ' The stored logo is 4 pixels wide and the editor's new one 8, so the width read back
        ' tells which image the store holds after the editor is closed with No.
        DBManager.SaveImage(New Bitmap(4, 4), SavedImage.ImageTypes.Logo, holiday.LogoImage)
        Using editor As New AccountEditor With {.Editing = True, .EditingAccountID = holiday.ID}
            editor.Show()
            editor.logoImageBox.Image = New Bitmap(8, 8)
            editor.accountNameBox.Text = "Trips"
            Using New DialogAnswers("Save Account?", "No")
                editor.Close()
            End Using
        End Using
        Assert.Equal(4, DBManager.LoadImage(holiday.LogoImage).Width)
    End Sub

    <Fact>
    Public Sub AccountsAndBanksAreAddedUpdatedAndDeleted()
        Setup()
        Assert.True(DBManager.AddBank(New Bank With {.Name = "First Bank"}, True))
        ' Names are compared without regard to case or a trailing space: 'first bank ' is refused
        ' as a copy of First Bank, and CHECKING as a copy of the Checking account below.
        Assert.False(DBManager.AddBank(New Bank With {.Name = "first bank "}, True))
        Dim bank As Bank = DBManager.GetBank("First Bank")
        bank.Name = "Second Bank"
        Assert.True(DBManager.UpdateBank(bank))

        Assert.False(DBManager.AddAccount(New Account With {.Name = "CHECKING"}))
        Dim checking As Account = DBManager.GetAccount("Checking")
        ' An account or bank renamed to a later one's name replaces only itself.
        checking.Name = "Savings"
        Assert.True(DBManager.UpdateAccount(checking))
        Assert.Equal(2, DBManager.Accounts.Select(Function(a) a.ID).Distinct.Count)
        DBManager.AddBank(New Bank With {.Name = "Third Bank"}, True)
        bank.Name = "Third Bank"
        DBManager.UpdateBank(bank)
        Assert.Equal(2, DBManager.Banks.Select(Function(b) b.ID).Distinct.Count)
        ' Banks(1) has to be the added Third Bank: the renamed bank is still updated and deleted
        ' below, and the bank list ends empty.
        DBManager.DeleteBank(DBManager.Banks(1))
        bank.Name = "Second Bank"
        DBManager.UpdateBank(bank)
        checking.Name = "Household"
        checking.BankID = bank.ID
        Assert.True(DBManager.UpdateAccount(checking))
        ' Household's balance is then 100 - 10 = 90, the value checked after the reload and the
        ' bank editor saves.
        Add("Household", Now, Transaction.TransactionTypes.Expense, 10)
        TestStore.Reload()

        Assert.Equal("Second Bank", DBManager.GetBank(DBManager.GetAccount("Household").BankID).Name)
        ' Saving the bank from its editor, unchanged, keeps its address as it was.
        bank.Address.Add("1 Main St")
        bank.Address.Add("Springfield")
        DBManager.UpdateBank(bank)
        ' Saving twice, unchanged, from an editor opened on the bank checks that repeated saves do
        ' not add the address lines again: exactly the two lines must remain.
        For i As Integer = 1 To 2
            Using editor As New BankForm With {.Editing = True, .EditingBank = bank.ID}
                editor.Show()
                editor.saveBut.PerformClick()
            End Using
        Next
        Assert.Equal({"1 Main St", "Springfield"}, DBManager.GetBank(bank.ID).Address.Cast(Of String))
        Assert.Equal(90D, DBManager.GetAccount("Household").AccountBalance)
        Assert.Equal(0, DBManager.DeleteAccount(DBManager.GetAccount("Household")))
        Assert.Equal(0, DBManager.DeleteBank(bank))
        TestStore.Reload()
        Assert.Equal({"Savings"}, DBManager.Accounts.Select(Function(a) a.Name))
        Assert.Empty(DBManager.Banks)
    End Sub

    <Fact>
    Public Sub RegisterShowsOnlyTheChosenDateRange()
        Setup()
        ' Checking gets a 10 expense now and a 20 one eight months back; the older one is moved to
        ' the Landlord payee so the two rows can be told apart by payee. Savings gets a 5 deposit.
        Add("Checking", Now, Transaction.TransactionTypes.Expense, 10)
        DBManager.AddPayee(New Payee With {.Name = "Landlord"}, True)
        Dim old As Transaction = Add("Checking", Now.AddMonths(-8), Transaction.TransactionTypes.Expense, 20)
        old.PayeeID = DBManager.GetPayee("Landlord").ID
        DBManager.UpdateTransaction(DBManager.GetAccount("Checking").ID, old)
        Add("Savings", Now, Transaction.TransactionTypes.Income, 5)

        Dim reg As AccountRegister = Register()
        Assert.Equal({"Checking", "Savings"}, reg.actCmb.Items.Cast(Of String))
        ' Index 4 shows only the recent row and index 5 shows both, so only index 5's range
        ' reaches eight months back. The balance label stays 100 - 10 - 20 = 70 whatever range is
        ' shown.
        reg.dateSel.SelectedIndex = 4
        Assert.Equal({"Grocer"}, Payees(reg))
        reg.dateSel.SelectedIndex = 5
        Assert.Equal(2, Payees(reg).Count)
        reg.dateSel.SelectedIndex = 0
        Assert.Equal({"Grocer"}, Payees(reg))
        Assert.Equal("Account Balance: $70.00", reg.balanceLabel.Text)

        ' Switching the account combo reloads the register for Savings: one row and a balance of 0
        ' + 5.
        reg.actCmb.SelectedItem = "Savings"
        reg.dateSel.SelectedIndex = 6
        Assert.Single(Payees(reg))
        Assert.Equal("Account Balance: $5.00", reg.balanceLabel.Text)
    End Sub

    <Fact>
    Public Sub RegisterMonthStartsOnItsFirstDay()
        Setup()
        ' AddDays(1 - Day) steps back to the 1st of this month at midnight; on the 17th, for
        ' example, it adds -16. The second row, six hours earlier, falls on the previous evening,
        ' so index 0 showing one row means its range begins at midnight on the 1st.
        Dim first As Date = Today.AddDays(1 - Today.Day)
        Add("Checking", first, Transaction.TransactionTypes.Expense, 10)
        Add("Checking", first.AddHours(-6), Transaction.TransactionTypes.Expense, 20)
        Dim reg As AccountRegister = Register()
        reg.dateSel.SelectedIndex = 0
        Assert.Single(Payees(reg))
    End Sub

    <Fact>
    Public Sub WithNoUserTheRegisterAndCategoryTotalsCoverEveryAccount()
        Setup()
        Add("Checking", Now, Transaction.TransactionTypes.Expense, 10)
        Add("Savings", Now, Transaction.TransactionTypes.Expense, 5)
        ' With the only user deleted and CurrentUser set to -1, the register opened on Savings
        ' must still list both accounts. The Food total in the categories editor must add both
        ' expenses, 10 + 5 = 15, in the current culture's currency format rather than a fixed '$'
        ' string.
        DBManager.DeleteUser(DBManager.Users(0))
        DBManager.CurrentUser = -1

        Assert.Equal({"Checking", "Savings"}, Register("Savings").actCmb.Items.Cast(Of String))
        Using editor As New CategoriesEditor
            editor.Show()
            Dim food As ListViewItem = editor.TreeListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Food")
            Assert.Equal(String.Format("{0:c}", 15D), food.SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub RegisterGroupsRowsByTheSortedColumn()
        Setup()
        DBManager.AddPayee(New Payee With {.Name = "Acme"}, True)
        ' Acme's 50 deposit is added before the two Grocer expenses, so the expected order, with
        ' Grocer first, comes from the payee sort and not from the order of insertion.
        Dim acme As Transaction = Add("Checking", Now, Transaction.TransactionTypes.Income, 50)
        acme.PayeeID = DBManager.GetPayee("Acme").ID
        DBManager.UpdateTransaction(DBManager.GetAccount("Checking").ID, acme)
        Add("Checking", Now, Transaction.TransactionTypes.Expense, 10)
        Add("Checking", Now, Transaction.TransactionTypes.Expense, 20)
        Dim reg As AccountRegister = Register()

        ' Sorting on the payee column and then turning grouping on must give one group row per
        ' payee, each followed by its transaction rows: group, Grocer, Grocer, group, Acme.
        reg.transactionList.SortColumns.Add("PayeeCol", "2")
        reg.enableGrouping.Checked = True
        Dim rows = reg.transactionList.Rows.Cast(Of DataGridViewRow)().ToList
        Assert.Equal({True, False, False, True, False}, rows.Select(Function(r) r.IsGroupRow))
        Assert.Equal({"Grocer", "Grocer", "Acme"}, Payees(reg))
        ' Transaction rows are tagged with their transaction's ID and group rows with nothing,
        ' which SelectOnly relies on.
        Assert.Equal(acme.ID, CType(rows(4).Tag, Guid))
        Assert.Null(rows(0).Tag)

        reg.enableGrouping.Checked = False
        Assert.DoesNotContain(reg.transactionList.Rows.Cast(Of DataGridViewRow)(), Function(r) r.IsGroupRow)
    End Sub

    <Fact>
    Public Sub GroupingByDateKeepsTheViewOrderWithinEachDay()
        ' Built without Setup, this test feeds a sorted DataView straight to a grid. Two rows fall
        ' on one day (9:00 with -50 and 10:00 with -45), and one falls on an earlier day (1200).
        Dim table As New DataTable
        table.Columns.Add("Tag", GetType(String))
        table.Columns.Add("DateCol", GetType(Date))
        table.Columns.Add("AmountCol", GetType(Decimal))
        table.Rows.Add(Guid.NewGuid, #12/15/2026 9:00:00 AM#, -50D)
        table.Rows.Add(Guid.NewGuid, #4/15/2026#, 1200D)
        table.Rows.Add(Guid.NewGuid, #12/15/2026 10:00:00 AM#, -45D)
        ' The view sorted by amount, largest first, gives 1200, -45, -50.
        table.DefaultView.Sort = "AmountCol DESC"
        Using grid As New GridList
            grid.ExcludeColumnsFromGrouping.Add(1)
            grid.SortColumns.Add("AmountCol", "2")
            grid.UseGrouping = True
            grid.GFDataSource = table.DefaultView
            grid.FillGrid()

            ' Only DateCol and AmountCol become columns, not Tag. In the expected cells Nothing
            ' marks each group row: first the earlier day's group with 1200, then the shared day's
            ' group with -45 before -50. The 10:00 row therefore stays ahead of the 9:00 one, in
            ' the view's amount order rather than by time.
            Assert.Equal({"DateCol", "AmountCol"}, grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name))
            Assert.Equal(New Object() {Nothing, 1200D, Nothing, -45D, -50D}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
        End Using
    End Sub

    <Fact>
    Public Sub NewDepositAndWithdrawalChangeTheBalance()
        Setup()
        Dim reg As AccountRegister = Register()
        Dim box As TransactionEntryBox = EntryBox(reg)
        ' Type index 0 with the typed check number 100 stores a 45.20 expense; type index 1 with
        ' number index 4 stores a 300 direct deposit. The balance becomes 100 - 45.20 + 300 =
        ' 354.80.
        box.typeBox.SelectedIndex = 0
        box.numberBox.Text = "100"
        box.payeeBox.Text = "Grocer"
        box.categoryBox.Text = "Food"
        box.memoBox.Text = "weekly shop"
        box.DateTimePicker1.Value = Now.Date
        box.amountBox.Text = "45.20"
        box.saveBut.PerformClick()

        box.typeBox.SelectedIndex = 1
        box.numberBox.SelectedIndex = 4
        ' Acme and Salary are not in the store yet; saving must create both, and the new category
        ' must take the income type.
        box.payeeBox.Text = "Acme"
        box.categoryBox.Text = "Salary"
        box.amountBox.Text = "300"
        box.saveBut.PerformClick()

        Dim checking As Account = DBManager.GetAccount("Checking")
        Assert.Equal(354.8D, checking.AccountBalance)
        Dim cheque As Transaction = checking.Transactions(0)
        Assert.Equal(100, cheque.CheckNumber)
        Assert.Equal("weekly shop", cheque.Memo)
        Assert.Equal(_food, cheque.Categories.Single.CategoryID)
        Assert.Equal(Transaction.TransactionNumberTypes.DirectDeposit, checking.Transactions(1).TransactionNumberType)
        Assert.Equal(Transaction.TransactionTypes.Income, DBManager.GetTransactionCategory("Salary").Type)
        Assert.NotNull(DBManager.GetPayee("Acme"))
        ' The next check number follows the saved cheque: 100 + 1 = 101.
        Assert.Equal(101, CLng(DBManager.NextCheckNumber(checking.ID)))
        Assert.Equal({"Grocer", "Acme"}, Payees(reg))
        Assert.Equal("Account Balance: $354.80", reg.balanceLabel.Text)
    End Sub

    <Fact>
    Public Sub AnEmptyAmountIsRefused()
        Setup()
        Dim box As TransactionEntryBox = EntryBox(Register())
        box.typeBox.SelectedIndex = 0
        box.numberBox.SelectedIndex = 2
        box.payeeBox.Text = "Grocer"
        box.amountBox.Text = ""
        Using New DialogAnswers("Blank or Invalid Amount", "OK")
            box.saveBut.PerformClick()
        End Using
        Assert.Empty(DBManager.GetAccount("Checking").Transactions)
    End Sub

    <Fact>
    Public Sub SplitTransactionStoresEachPartAndTheBoxForgetsThem()
        Setup()
        Dim reg As AccountRegister = Register()
        Dim box As TransactionEntryBox = EntryBox(reg)
        box.typeBox.SelectedIndex = 0
        box.numberBox.SelectedIndex = 8
        box.payeeBox.Text = "Grocer"
        ' The splitter is turned off so the portions can go straight into CatPortions. Category
        ' index 0 is the split entry, which the menu test shows first in the category list. The
        ' portions, 30 + 20, equal the 50 amount.
        box.ShowSplitter = False
        box.categoryBox.SelectedIndex = 0
        box.CatPortions.Add(New CategoryPortion With {.CategoryID = _food, .Amount = 30})
        box.CatPortions.Add(New CategoryPortion With {.CategoryID = _home, .Amount = 20})
        box.amountBox.Text = "50"
        box.saveBut.PerformClick()

        Dim split As Transaction = DBManager.GetAccount("Checking").Transactions.Single
        Assert.Equal(50.0, split.Amount)
        Assert.Equal({30.0, 20.0}, split.Categories.Select(Function(c) c.Amount))
        Assert.Equal({_food, _home}, split.Categories.Select(Function(c) c.CategoryID))
        Assert.Equal("Multiple Categories", CStr(reg.transactionList.Rows(0).Cells("CategoryCol").Value))
        Assert.Equal("Cash", CStr(reg.transactionList.Rows(0).Cells("NumberCol").Value))
        ' CatPortions must be empty after the save, so the next entry starts with no portions.
        Assert.Empty(box.CatPortions)
    End Sub

    <Fact>
    Public Sub DeletingSplitPartsUpdatesTheTotal()
        Setup()
        Using split As New SplitEntryForm
            split.Cats.Add(New CategoryPortion With {.CategoryID = _food, .Amount = 30})
            split.Cats.Add(New CategoryPortion With {.CategoryID = _home, .Amount = 20})
            split.Show()
            ' The total is the sum of the portions, 30 + 20; deleting the second one (Home) leaves
            ' 30.
            Assert.Equal("Total Amount: $50.00", split.Label3.Text)
            split.splitList.Items(1).Selected = True
            Using New DialogAnswers("Delete Entries?", "Yes")
                split.delBut.PerformClick()
            End Using
            Assert.Equal("Total Amount: $30.00", split.Label3.Text)
            Assert.Equal({_food}, split.Cats.Select(Function(c) c.CategoryID))
        End Using
    End Sub

    <Fact>
    Public Sub DeletingSeveralRowsKeepsTheOthersAndLeavesABlankEntry()
        Setup()
        Dim first As Transaction = Add("Checking", Now, Transaction.TransactionTypes.Expense, 10)
        Dim second As Transaction = Add("Checking", Now, Transaction.TransactionTypes.Expense, 20)
        Add("Checking", Now, Transaction.TransactionTypes.Expense, 30)
        Dim reg As AccountRegister = Register()
        Dim box As TransactionEntryBox = EntryBox(reg)
        ' Selecting the first row loads it into the box for editing. The second row is then added
        ' to the selection without clearing the first, so the delete takes both.
        SelectOnly(reg, first.ID)
        Assert.True(box.Editing)
        reg.transactionList.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.Tag, Guid) = second.ID).Selected = True
        Using New DialogAnswers("Delete Transactions", "Yes")
            reg.deleteItem.PerformClick()
        End Using
        Assert.Equal({30.0}, DBManager.GetAccount("Checking").Transactions.Select(Function(t) t.Amount))

        ' After the delete the box must be blank rather than still holding a deleted row: this
        ' save adds a new 5 expense, giving 100 - 30 - 5 = 65 and two rows.
        box.typeBox.SelectedIndex = 0
        box.numberBox.SelectedIndex = 2
        box.payeeBox.Text = "Grocer"
        box.amountBox.Text = "5"
        box.saveBut.PerformClick()
        Assert.Equal(65D, DBManager.GetAccount("Checking").AccountBalance)
        Assert.Equal(2, reg.transactionList.Rows.Count)
    End Sub

    <Fact>
    Public Sub MarkingRowsChangesTheirStatusAndAVoidLeavesTheBalance()
        Setup()
        Dim first As Transaction = Add("Checking", Now, Transaction.TransactionTypes.Expense, 30)
        Dim second As Transaction = Add("Checking", Now, Transaction.TransactionTypes.Expense, 20)
        Dim reg As AccountRegister = Register()

        ' SelectOnly comes before each command so the command applies to exactly one row. The
        ' first row goes cleared, then reconciled; the second goes void, back to unreconciled,
        ' then void again.
        SelectOnly(reg, first.ID)
        reg.clearedItem.PerformClick()
        Assert.Equal(Transaction.TransactionStatuses.Cleared, DBManager.GetTransaction(DBManager.GetAccount("Checking").ID, first.ID).TransactionStatus)
        SelectOnly(reg, first.ID)
        reg.reconciledItem.PerformClick()
        SelectOnly(reg, second.ID)
        reg.voidItem.PerformClick()
        SelectOnly(reg, second.ID)
        reg.unreconciledItem.PerformClick()
        Assert.Equal(Transaction.TransactionStatuses.Unreconciled, DBManager.GetTransaction(DBManager.GetAccount("Checking").ID, second.ID).TransactionStatus)
        SelectOnly(reg, second.ID)
        reg.voidItem.PerformClick()

        Dim checking As Account = DBManager.GetAccount("Checking")
        ' Only the 30 expense counts, so the balance is 100 - 30 = 70. Both balance cells show 70
        ' because the void row changes nothing, and the status column shows R for reconciled and V
        ' for void.
        Assert.Equal(Transaction.TransactionStatuses.Reconciled, checking.Transactions(0).TransactionStatus)
        Assert.Equal(Transaction.TransactionStatuses.Void, checking.Transactions(1).TransactionStatus)
        Assert.Equal(70D, checking.AccountBalance)
        Assert.Equal("Account Balance: $70.00", reg.balanceLabel.Text)
        Assert.Equal({"R", "V"}, reg.transactionList.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ClearedCol").Value)))
        Assert.Equal({70D, 70D}, reg.transactionList.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(r.Cells("BalanceAfter").Value)))
    End Sub

    <Fact>
    Public Sub AReconciledRowKeepsItsStatusUnlessTheChangeIsConfirmed()
        Setup()
        ' The row is stored already reconciled, and the void is answered No, so its status must
        ' not change.
        Dim first As Transaction = Add("Checking", Now, Transaction.TransactionTypes.Expense, 30, Transaction.TransactionStatuses.Reconciled)
        Dim reg As AccountRegister = Register()
        SelectOnly(reg, first.ID)
        Using New DialogAnswers("Change Reconciled Transaction", "No")
            reg.voidItem.PerformClick()
        End Using
        Assert.Equal(Transaction.TransactionStatuses.Reconciled, DBManager.GetAccount("Checking").Transactions(0).TransactionStatus)
    End Sub

    <Fact>
    Public Sub EditingARowSavesTheChangedTransaction()
        Setup()
        DBManager.AddPayee(New Payee With {.Name = "Bank"}, True)
        ' The cheque carries number 1001 with the next-check type. The ATM row has no number (-1),
        ' the ATM type and the Bank payee.
        Dim cheque As Transaction = Add("Checking", Now, Transaction.TransactionTypes.Expense, 30)
        cheque.CheckNumber = 1001
        cheque.TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck
        DBManager.UpdateTransaction(DBManager.GetAccount("Checking").ID, cheque)
        Dim atm As Transaction = Add("Checking", Now, Transaction.TransactionTypes.Expense, 60)
        atm.TransactionNumberType = Transaction.TransactionNumberTypes.ATM
        atm.CheckNumber = -1
        atm.PayeeID = DBManager.GetPayee("Bank").ID
        DBManager.UpdateTransaction(DBManager.GetAccount("Checking").ID, atm)
        Dim reg As AccountRegister = Register()
        Dim box As TransactionEntryBox = EntryBox(reg)

        ' Selecting the ATM row and then the cheque checks that each selection reloads the box,
        ' which must show 1001 and not the ATM row's number. The edit command on the ATM row then
        ' fills in its type and payee.
        SelectOnly(reg, atm.ID)
        SelectOnly(reg, cheque.ID)
        Assert.Equal("1001", box.numberBox.Text)
        SelectOnly(reg, atm.ID)
        reg.editItem.PerformClick()
        Assert.Equal("ATM", box.numberBox.Text)
        Assert.Equal("Bank", box.payeeBox.Text)
        box.amountBox.Text = "65"
        ' Saving an edited row must update it in place: still two transactions, the ATM type kept
        ' and a balance of 100 - 30 - 65 = 5. Deleting it returns 1 and restores 100 - 30 = 70.
        box.saveBut.PerformClick()

        Dim saved As Transaction = DBManager.GetTransaction(DBManager.GetAccount("Checking").ID, atm.ID)
        Assert.Equal(65.0, saved.Amount)
        Assert.Equal(Transaction.TransactionNumberTypes.ATM, saved.TransactionNumberType)
        Assert.Equal(2, DBManager.GetAccount("Checking").Transactions.Count)
        Assert.Equal(5D, DBManager.GetAccount("Checking").AccountBalance)

        Assert.Equal(1, DBManager.DeleteTransaction(DBManager.GetAccount("Checking").ID, saved))
        Assert.Equal(70D, DBManager.GetAccount("Checking").AccountBalance)
    End Sub

    <Fact>
    Public Sub GroupRowsLeaveASelectionOfSeveralRows()
        Setup()
        Add("Checking", Now, Transaction.TransactionTypes.Expense, 30)
        ' The rows are a day apart, and date index 6 shows both, as it did for Savings above.
        Add("Checking", Now.AddDays(-1), Transaction.TransactionTypes.Expense, 20)
        Dim reg As AccountRegister = Register()
        reg.dateSel.SelectedIndex = 6
        reg.enableGrouping.Checked = True

        ' With grouping on, SelectAll must leave only the two transaction rows selected, and the
        ' cleared command then marks both.
        reg.transactionList.SelectAll()
        Assert.Equal(2, reg.transactionList.SelectedRows.Count)
        reg.clearedItem.PerformClick()
        Assert.All(DBManager.GetAccount("Checking").Transactions, Sub(t) Assert.Equal(Transaction.TransactionStatuses.Cleared, t.TransactionStatus))
    End Sub

    <Fact>
    Public Sub CategoriesAreAddedRenamedNestedAndDeleted()
        Setup()
        ' A stored split category stays at the end of the list when a category is added.
        DBManager.TransactionCategories.Add(New TransactionCategory With {.ID = 99, .Name = "Split or Multiple Categories"})
        Dim cleaning As New TransactionCategory With {.Name = "Cleaning", .Type = Transaction.TransactionTypes.Expense}
        Assert.True(DBManager.AddTransactionCategory(cleaning, True))
        Assert.Equal({"Food", "Home", "Cleaning", "Split or Multiple Categories"}, DBManager.TransactionCategories.Select(Function(c) c.Name))
        ' ' food', with a leading space and lower case, is refused as a copy of Food.
        Assert.False(DBManager.AddTransactionCategory(New TransactionCategory With {.Name = " food"}, True))
        cleaning = DBManager.GetTransactionCategory("Cleaning")
        cleaning.Name = "Cleaning Supplies"
        ' The rename and the new parent go in one update. After the reload the category has Home
        ' as its parent, and its old name no longer finds anything.
        cleaning.Parent = _home
        Assert.True(DBManager.UpdateTransactionCategory(cleaning))
        TestStore.Reload()

        Dim nested As TransactionCategory = DBManager.GetTransactionCategory("Cleaning Supplies")
        Assert.Equal(_home, nested.Parent)
        Assert.Null(DBManager.GetTransactionCategory("Cleaning"))
        ' Delete only needs to return zero or more; the reload then shows the list as it was
        ' before Cleaning was added.
        Assert.True(DBManager.DeleteTransactionCategory(nested) >= 0)
        TestStore.Reload()
        Assert.Equal({"Food", "Home", "Split or Multiple Categories"}, DBManager.TransactionCategories.Select(Function(c) c.Name))
    End Sub

    ''' <summary>
    ''' With no account in the store, a category that only a budget uses is still in use and is not
    ''' deleted.
    ''' </summary>
    <Fact>
    Public Sub ACategoryThatOnlyABudgetUsesIsNotDeleted()
        TestStore.Fresh()
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Food", .Type = Transaction.TransactionTypes.Expense}, True)
        Dim food As New CategoryPortion With {.CategoryID = CInt(DBManager.GetTransactionCategory("Food").ID), .Amount = 200}
        Dim b As New Budget With {.Name = "Household"}
        b.Categories.Add(food)
        DBManager.AddBudget(b, True, -1)
        Using editor As New CategoriesEditor, dialogs As New DialogAnswers("Delete Category(s)?", "Yes", "Cannot Delete Category", "OK")
            editor.Show()
            editor.TreeListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Food").Selected = True
            editor.deleteCategory.PerformClick()
            ' AllAnswered checks that both dialogs came up, so the refusal message was shown and
            ' not only the prompt.
            Assert.True(dialogs.AllAnswered)
        End Using
        Assert.NotNull(DBManager.GetTransactionCategory("Food"))
    End Sub

    <Fact>
    Public Sub CategoriesEditedFromTheMenuReachTheEntryBox()
        TestStore.Fresh()
        DBManager.AddAccount(New Account With {.Name = "Checking"})
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = "Food", .Type = Transaction.TransactionTypes.Expense}, True)
        ' This test runs through the main window without Setup: the new-transaction button opens a
        ' register, whose entry box is looked up as in EntryBox.
        Using main As New MainForm
            main.Show()
            main.newTransactionToolstrip.PerformClick()
            Dim box As TransactionEntryBox = DirectCast(main.ContentContainer.Controls(0), AccountRegister).TableLayoutPanel1.Controls.OfType(Of TransactionEntryBox)().Single()
            ' This is given to DialogAnswers in place of a button. When the categories editor
            ' opens, it renames Food to Groceries in the store and closes the editor.
            Dim rename As Action(Of Form) = Sub(editor)
                                                Dim food As TransactionCategory = DBManager.GetTransactionCategory("Food")
                                                food.Name = "Groceries"
                                                DBManager.UpdateTransactionCategory(food)
                                                editor.Close()
                                            End Sub
            Using New DialogAnswers("Categories Editor", rename)
                main.editCategoriesMenuItem.PerformClick()
            End Using
            ' Once the editor has closed, the entry box's category list must show the rename, with
            ' the split entry first.
            Assert.Equal({"Split or Multiple Categories", "Groceries"}, box.categoryBox.Items.Cast(Of Object).Select(Function(i) i.ToString))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PayeeEditorAddsANewPayeeAndRenamesTheSelectedOne()
        Setup()
        Using editor As New PayeeEditor
            editor.Show()
            ' With Grocer selected, the new-payee command must clear the name box, so that the
            ' edit command saves Acme as a second payee instead of renaming Grocer; the list then
            ' shows the names sorted.
            editor.payeesList.SelectedItem = "Grocer"
            editor.newPayee.PerformClick()
            Assert.Equal("", editor.payeeName.Text)
            editor.payeeName.Text = "Acme"
            editor.phoneBox.Text = "555-0100"
            editor.editPayee.PerformClick()
            Assert.Equal({"Acme", "Grocer"}, editor.payeesList.Items.Cast(Of String))
            Assert.Equal("555-0100", DBManager.GetPayee("Acme").PhoneNumber)

            ' The first edit click on a selected payee opens it for editing, and the second saves
            ' it. The store keeps Grocer's ID and position, so the renamed payee comes before
            ' Acme.
            editor.payeesList.SelectedItem = "Grocer"
            editor.editPayee.PerformClick()
            editor.payeeName.Text = "Corner Grocer"
            editor.editPayee.PerformClick()
        End Using
        Assert.Equal({"Corner Grocer", "Acme"}, DBManager.Payees.Select(Function(p) p.Name))
        Assert.Equal(_grocer, DBManager.GetPayee("Corner Grocer").ID)
        Assert.True(DBManager.DeletePayee(DBManager.GetPayee("Acme")) >= 0)
        Assert.Single(DBManager.Payees)
    End Sub
End Class
