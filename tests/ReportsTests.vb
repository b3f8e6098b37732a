Imports System.Collections.ObjectModel

''' <summary>
''' Builds each report through ReportingPaneHandler on a shown form and reads the rows it hands to
''' the viewer's data source. Two accounts hold deposits and withdrawals over several months.
''' </summary>
Public Class ReportsTests
    Implements IDisposable
    ''' <summary>
    ''' Midnight on the first of the current month; every fixture date is counted from it in whole
    ''' months, so month ranges line up with the fixtures.
    ''' </summary>
    Private ReadOnly _thisMonth As Date = New Date(Now.Year, Now.Month, 1)
    Private _form As Form
    Private _display As ReportDisplay
    Private _handler As ReportingPaneHandler

    ''' <summary>
    ''' Adds the category, then returns its ID by looking it up by name.
    ''' </summary>
    Private Function Category(ByVal name As String, ByVal type As Transaction.TransactionTypes) As Integer
        DBManager.AddTransactionCategory(New TransactionCategory With {.Name = name, .Type = type}, True)
        Return CInt(DBManager.GetTransactionCategory(name).ID)
    End Function

    Private Function Payee(ByVal name As String) As Integer
        DBManager.AddPayee(New Payee With {.Name = name}, True)
        Return DBManager.GetPayee(name).ID
    End Function

    ''' <summary>
    ''' splits holds pairs of category ID and amount, and the transaction amount is their sum:
    ''' groceries 25 with dining 15 gives one 40 withdrawal of two splits.
    ''' </summary>
    Private Sub Add(ByVal account As String, ByVal day As Date, ByVal type As Transaction.TransactionTypes, ByVal payeeID As Integer, ByVal ParamArray splits() As Double)
        Dim trx As New Transaction With {.TransactionType = type, .PayeeID = payeeID, .CreatedOn = day}
        For i As Integer = 0 To splits.Length - 1 Step 2
            trx.Categories.Add(New CategoryPortion With {.CategoryID = CInt(splits(i)), .Amount = splits(i + 1)})
            trx.Amount += splits(i + 1)
        Next
        DBManager.AddTransaction(DBManager.GetAccount(account).ID, trx, True)
    End Sub

    ''' <summary>
    ''' Fresh store with Checking and Savings, a user who may see both, and the report pane shown.
    ''' </summary>
    Private Sub Setup()
        TestStore.Fresh()
        ' W and D are short names for the withdrawal and deposit types.
        Dim W = Transaction.TransactionTypes.Expense, D = Transaction.TransactionTypes.Income
        DBManager.AddAccount(New Account With {.Name = "Checking"})
        DBManager.AddAccount(New Account With {.Name = "Savings"})
        Dim groceries = Category("Groceries", W), dining = Category("Dining", W), salary = Category("Salary", D), interest = Category("Interest", D)
        Dim market = Payee("Market"), acme = Payee("Acme"), bank = Payee("Bank")
        ' Checking gets six splits and Savings three, nine in all; the split withdrawal counts
        ' twice, and the 5 deposit goes into the expense category Groceries.
        Add("Checking", _thisMonth, W, market, groceries, 40)
        Add("Checking", _thisMonth.AddMonths(-1), W, market, groceries, 25, dining, 15)
        Add("Checking", _thisMonth.AddMonths(-2), D, market, groceries, 5)
        Add("Checking", _thisMonth.AddMonths(-2), D, acme, salary, 1000)
        Add("Checking", _thisMonth.AddMonths(-1), D, acme, salary, 1000)
        Add("Savings", _thisMonth.AddMonths(-3), W, market, groceries, 30)
        Add("Savings", _thisMonth.AddMonths(-1), D, bank, interest, 2.5)
        Add("Savings", _thisMonth.AddMonths(-9), D, bank, interest, 3.5)
        DBManager.AddUser(New User With {.UserID = "pat"}, True)
        DBManager.CurrentUser = DBManager.Users(0).ID

        Dim header As New TD.Eyefinder.HeaderControl With {.Dock = DockStyle.Fill}
        _form = New Form
        _form.Controls.Add(header)
        _form.Show()
        _handler = New ReportingPaneHandler(header)
        ' LoadReportViewer places the ReportDisplay as the header's first control, where the next
        ' line finds it.
        _handler.LoadReportViewer()
        _display = CType(header.Controls(0), ReportDisplay)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form exists only once Setup has run; xUnit calls Dispose after each test on that
        ' test's own instance.
        If _form IsNot Nothing Then _form.Close()
    End Sub

    Private Function Rows() As List(Of TransactionReportRecord)
        ' The report's first data source is expected to wrap a BindingSource of
        ' TransactionReportRecord rows.
        Dim source = CType(_display.ReportViewer1.LocalReport.DataSources(0).Value, BindingSource)
        Return source.List.Cast(Of TransactionReportRecord).ToList
    End Function

    ''' <summary>The rows as "account|name|amount", sorted.</summary>
    Private Function Totals(ByVal byPayee As Boolean) As String()
        ' Invariant two-decimal amounts keep the strings the same under the en-GB culture used
        ' below, and sorting makes comparisons independent of row order.
        Return Rows.Select(Function(r) r.AccountName & "|" & If(byPayee, r.PayeeName, r.CategoryName) & "|" & r.CategoryAmount.ToString("0.00", Globalization.CultureInfo.InvariantCulture)).OrderBy(Function(s) s).ToArray
    End Function

    ''' <summary>
    ''' Tests read rows straight after these selections, so the report is expected to rebuild when
    ''' either changes.
    ''' </summary>
    Private Sub Choose(ByVal account As String, ByVal range As String)
        _display.actCmb.SelectedItem = account
        _display.dateSel.SelectedItem = range
    End Sub

    <Fact>
    Public Sub AccountRegisterListsEverySplitOfTheChosenAccount()
        Setup()
        _handler.CreateAccountRegisterReport()
        Choose("All Accounts", "All Dates")
        Assert.Equal(9, Rows.Count)

        Choose("Checking", "All Dates")
        Dim r = Rows()
        Assert.Equal(6, r.Count)
        Assert.All(r, Sub(x) Assert.Equal("Checking", x.AccountName))
        ' The split withdrawal shows its negative total, -40, on each split, while the Dining
        ' split carries its own 15.
        Dim split = r.Where(Function(x) x.TransactionAmount = -40D AndAlso x.CategoryName = "Dining").Single
        Assert.Equal(15D, split.CategoryAmount)
        Assert.Equal("Withdrawal", split.TransactionType)
        Assert.Equal("Market", split.PayeeName)
        ' A deposit into an expense category counts against it.
        Assert.Equal(-5D, r.Where(Function(x) x.TransactionType = "Deposit" AndAlso x.CategoryName = "Groceries").Single.CategoryAmount)
    End Sub

    <Fact>
    Public Sub SpendingByCategoryTotalsExpenseCategoriesPerAccount()
        Setup()
        _handler.CreateSpendingByCategoryReport()
        Choose("All Accounts", "All Dates")
        ' Checking Groceries is 40 + 25 - 5 = 60, the 5 deposit counting against it; Dining is 15
        ' and Savings Groceries 30.
        Assert.Equal({"Checking|Dining|15.00", "Checking|Groceries|60.00", "Savings|Groceries|30.00"}, Totals(False))
    End Sub

    <Fact>
    Public Sub IncomeByCategoryTotalsIncomeCategoriesPerAccount()
        Setup()
        _handler.CreateIncomeByCategoryReport()
        Choose("All Accounts", "All Dates")
        ' Salary 1000 twice gives 2000 and interest 2.5 + 3.5 gives 6; the 5 deposit into
        ' Groceries is absent because Groceries is an expense category.
        Assert.Equal({"Checking|Salary|2000.00", "Savings|Interest|6.00"}, Totals(False))
    End Sub

    <Fact>
    Public Sub SpendingByPayeeGivesOneRowPerAccountAndPayee()
        Setup()
        ' A split whose category has since been deleted is left out.
        Add("Checking", _thisMonth, Transaction.TransactionTypes.Expense, DBManager.GetPayee("Market").ID, 999, 10)
        _handler.CreateSpendingByPayeeReport()
        Choose("All Accounts", "All Dates")
        ' Checking's Market total is 40 + 40 - 5 = 75, without the 10 under the unknown category
        ' 999.
        Assert.Equal({"Checking|Market|75.00", "Savings|Market|30.00"}, Totals(True))

        Choose("Checking", "Last 6 Months")
        Assert.Equal({"Checking|Market|75.00"}, Totals(True))
    End Sub

    <Fact>
    Public Sub IncomeByPayeeGivesOneRowPerAccountAndPayee()
        Setup()
        Add("Checking", _thisMonth, Transaction.TransactionTypes.Income, DBManager.GetPayee("Acme").ID, 999, 10)
        _handler.CreateIncomeByPayeeReport()
        Choose("All Accounts", "All Dates")
        Assert.Equal({"Checking|Acme|2000.00", "Savings|Bank|6.00"}, Totals(True))

        Choose("All Accounts", "Last 6 Months")
        ' Within six months Bank keeps only the 2.5; the 3.5 from nine months back drops.
        Assert.Equal({"Checking|Acme|2000.00", "Savings|Bank|2.50"}, Totals(True))
    End Sub

    <Fact>
    Public Sub DateRangeKeepsTransactionsFromTheFirstToTheLastDayInclusive()
        Setup()
        ' Bought on the evening before this month began.
        Add("Checking", _thisMonth.AddHours(-6), Transaction.TransactionTypes.Expense, DBManager.GetPayee("Market").ID, DBManager.GetTransactionCategory("Groceries").ID, 10)
        _handler.CreateSpendingByCategoryReport()
        ' A day-first culture gives the same months.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            For Each name In {culture.Name, "en-GB"}
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(name)
                Choose("All Accounts", "This Month")
                Assert.Equal({"Checking|Groceries|40.00"}, Totals(False))
                Choose("All Accounts", "Last Month")
                Assert.Equal({"Checking|Dining|15.00", "Checking|Groceries|35.00"}, Totals(False))
            Next
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        Choose("All Accounts", "Custom")
        ' From three months back at 18:00 still takes that day's 30 at midnight; to last month's
        ' first day at 09:00 takes its 25 and 15 but not the 10 from that month's last day, so
        ' Checking Groceries is 25 - 5 = 20.
        _display.fromDateBox.Value = _thisMonth.AddMonths(-3).AddHours(18)
        _display.toDateBox.Value = _thisMonth.AddMonths(-1).AddHours(9)
        Assert.Equal({"Checking|Dining|15.00", "Checking|Groceries|20.00", "Savings|Groceries|30.00"}, Totals(False))

        ' Ending the day before last month began drops last month's splits, leaving the -5 deposit
        ' and Savings' 30.
        _display.toDateBox.Value = _thisMonth.AddMonths(-1).AddDays(-1)
        Assert.Equal({"Checking|Groceries|-5.00", "Savings|Groceries|30.00"}, Totals(False))
    End Sub
End Class
