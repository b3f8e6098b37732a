' Builds local RDLC reports inside a ReportDisplay that it places in a header control. It rebuilds
' the report last shown whenever the account, budget or date-range selection changes.
' LoadReportViewer has to run before anything else, because it creates the viewer that every
' handler and builder reads, wires the selector events and fills the account and budget lists.
' SelectedDateRangeChanged turns the range choice into FromDate and ToDate, which the builders
' share along with CurrentReport. Each current builder resets the viewer, binds one named data
' source and three parameters, walks DBManager's accounts or budgets into row objects and
' refreshes, while the Old variants bind three sources for a single account.
Imports System.Collections.ObjectModel

''' <summary>
''' One instance drives one container. The selections, the dates and CurrentReport live on the
''' instance, while account, budget, user, payee and category data all come from the shared
''' DBManager, so two instances see the same data but keep separate ranges and report choices.
''' </summary>
Public Class ReportingPaneHandler

    ''' <summary>
    ''' Host control whose child controls are replaced by the viewer. It is set once by the
    ''' constructor, and each LoadReportViewer call empties it, refills it and sets its Text.
    ''' </summary>
    Private _containerControl As TD.Eyefinder.HeaderControl
    ''' <summary>
    ''' The report UI this class drives. It stays Nothing until LoadReportViewer runs, and every
    ''' handler and builder dereferences it, so a builder called before that load throws inside its
    ''' own Try and only logs to the console.
    ''' </summary>
    Dim _viewer As ReportDisplay

    ''' <summary>
    ''' RefreshCurrentReport dispatches on six of these eight members. Spending and Income have no
    ''' case there, so while CurrentReport holds either one a selector change rebuilds nothing.
    ''' </summary>
    Friend Enum ReportTypes
        AccountRegister = 0
        Spending = 1
        SpendingByCategory = 2
        SpendingByPayee = 3
        Income = 4
        IncomeByCategory = 5
        IncomeByPayee = 6
        BudgetReport = 7
    End Enum


    ''' <summary>
    ''' Every builder writes its own member here right after resetting the viewer, so the next
    ''' selector change rebuilds the same report. The AccountRegister default means the refreshes
    ''' raised inside LoadReportViewer build the account register unless a builder has already run
    ''' on this instance.
    ''' </summary>
    Friend Property CurrentReport As ReportTypes = ReportingPaneHandler.ReportTypes.AccountRegister
    ''' <summary>
    ''' Start of the selected range, written only by SelectedDateRangeChanged. It holds
    ''' Date.MinValue both for the All choice, which assigns Nothing, and before the first range
    ''' event has run.
    ''' </summary>
    Private Property FromDate As Date
    ''' <summary>
    ''' End of the selected range, written only by SelectedDateRangeChanged. Every preset except
    ''' Last month and Custom sets it to the moment of the event, time of day included.
    ''' </summary>
    Private Property ToDate As Date
    ''' <summary>
    ''' Written by the four Old builders with the ID of the single account they report on.
    ''' </summary>
    Private _accountRegisterReportActID As Integer

    ''' <summary>
    ''' Only keeps the container. No viewer, events or list data exist until LoadReportViewer is
    ''' called, so that call must come before any Create...Report call or selector refresh. The
    ''' parameter is never reassigned, so ByRef has no effect beyond this assignment.
    ''' </summary>
    Sub New(ByRef Container As TD.Eyefinder.HeaderControl)
        Try
            _containerControl = Container

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a fresh ReportDisplay, wires its selectors, fills the account and budget lists and
    ''' selects their first entries. Only then does it add the viewer to the container. It can be
    ''' called again, and each call discards the previous viewer together with the handlers attached
    ''' to it.
    ''' </summary>
    Public Sub LoadReportViewer()
        Try
            ' Clearing first is what makes repeated calls work: the old viewer leaves the
            ' container instead of sitting underneath the new one.
            _containerControl.Controls.Clear()
            _containerControl.Text = "Reporting"

            ' A brand-new display on each call, so the selector contents and indexes start from
            ' the display's own defaults rather than from the previous viewer's state.
            _viewer = New ReportDisplay
            _viewer.Dock = DockStyle.Fill
            ' Handlers go on before the lists are filled and indexed, so the index assignments
            ' further down raise these events and build a first report. The two date pickers share
            ' the range handler with the preset selector, which matters for how Custom behaves.
            AddHandler _viewer.actCmb.SelectedIndexChanged, AddressOf SelectedAccountChanged
            AddHandler _viewer.dateSel.SelectedIndexChanged, AddressOf SelectedDateRangeChanged
            AddHandler _viewer.fromDateBox.ValueChanged, AddressOf SelectedDateRangeChanged
            AddHandler _viewer.toDateBox.ValueChanged, AddressOf SelectedDateRangeChanged
            AddHandler _viewer.budgetList.SelectedIndexChanged, AddressOf SelectedBudgetChanged
            ' Both lists are rebuilt from DBManager each time. Adding items does not by itself
            ' move SelectedIndex away from -1, so no report is built until the indexes are set
            ' below.
            RefreshAccounts()
            RefreshBudgets()

            ' Selecting the first entry (All Accounts, then All Budgets) can raise the selection
            ' events and rebuild the current report. These rebuilds happen before dateSel is set,
            ' so FromDate and ToDate still hold their earlier values, Date.MinValue on a first
            ' load; the rebuild raised by the date selector is the one that reflects a real range.
            If _viewer.actCmb.Items.Count > 0 Then _viewer.actCmb.SelectedIndex = 0
            If _viewer.budgetList.Items.Count > 0 Then _viewer.budgetList.SelectedIndex = 0
            ' Unlike the two lists, dateSel gets no count check and must already hold its range
            ' choices. An empty selector throws here, and the catch then skips adding the viewer
            ' to the container.
            _viewer.dateSel.SelectedIndex = 0
            ' Added last, after the first reports are built, so the container never shows a viewer
            ' whose handlers and lists are not yet in place.
            _containerControl.Controls.Add(_viewer)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the account selector with names rather than IDs, which is why the builders later turn
    ''' the selected text back into an account through GetAccount by name. Only accounts returned by
    ''' the current user's GetAuthorizedAccounts are listed.
    ''' </summary>
    Private Sub RefreshAccounts()
        Try
            _viewer.actCmb.Items.Clear()
            ' With no current user found, the loop is skipped and the selector ends up holding
            ' only the All Accounts entry.
            If DBManager.GetUser(DBManager.CurrentUser) IsNot Nothing Then
                For Each accID In DBManager.GetUser(DBManager.CurrentUser).GetAuthorizedAccounts
                    ' Each authorized ID is looked up through DBManager.GetAccount and passed
                    ' through SerializationManager.clone, and only the Name of the result is used.
                    Dim currentAccount As Account = SerializationManager.clone(DBManager.GetAccount(accID))
                    _viewer.actCmb.Items.Add(currentAccount.Name)
                Next
            End If
            ' Inserted after the loop so it lands at index 0 however many accounts were added. The
            ' builders depend on this position: SelectedIndex 0 leaves AccountID at -1, and any
            ' index above 0 is looked up by its text.
            _viewer.actCmb.Items.Insert(0, "All Accounts")

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Lists every budget in DBManager.Budgets, with no per-user filter, behind an All Budgets
    ''' entry at index 0. An exception here is caught without logging and leaves whatever items were
    ''' added so far.
    ''' </summary>
    Private Sub RefreshBudgets()
        Try
            _viewer.budgetList.Items.Clear()

            For Each bdgt In DBManager.Budgets
                ' Names are trimmed for display, and CreateBudgetReport passes this trimmed text
                ' to GetBudget, so the lookup receives the trimmed form, not the stored one.
                _viewer.budgetList.Items.Add(bdgt.Name.Trim)
            Next
            ' Same position rule as the account list: index 0 makes CreateBudgetReport keep
            ' BudgetID at -1 and report on every budget.
            _viewer.budgetList.Items.Insert(0, "All Budgets")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds whatever CurrentReport names. The builders read the selected account themselves, so
    ''' nothing is passed along, and the budget report is rebuilt here too even though it ignores
    ''' this selector.
    ''' </summary>
    Private Sub SelectedAccountChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            RefreshCurrentReport()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Likewise rebuilds the current report, even when that report is account-based and takes
    ''' nothing from the budget list.
    ''' </summary>
    Private Sub SelectedBudgetChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            RefreshCurrentReport()
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Maps the preset chosen in dateSel, or the two pickers for Custom, onto FromDate and ToDate,
    ''' then rebuilds the current report. Index 6 is the All choice, and every builder tests for
    ''' that same index to skip its date filter or change its range text, so the order of dateSel's
    ''' items must stay in step with these cases.
    ''' </summary>
    Private Sub SelectedDateRangeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Index order: 0 this month, 1 last month, 2 to 5 rolling periods ending now, 6 all
            ' dates, 7 custom. Each case overwrites both dates, so no value survives from an
            ' earlier choice.
            Select Case _viewer.dateSel.SelectedIndex
                ' The first day of the current month at midnight. ToDate is the present
                ' moment, not the end of today.
                Case 0
                    ' this month

                    FromDate = New Date(Now.Year, Now.Month, 1)
                    ToDate = Now

                ' Covers the whole previous calendar month, from its first day at midnight to its
                ' last day at 11:59:59 PM.
                Case 1
                    ' last month

                    If Now.Month > 1 Then
                        FromDate = New Date(Now.Year, Now.Month - 1, 1)
                        ' Subtracting one day from the first of this month at 23:59:59 gives the
                        ' last day of the previous month at that time, whatever its length. On 15
                        ' March this yields 28 February 23:59:59, or 29 February in a leap year,
                        ' with FromDate 1 February.
                        ToDate = DateAdd(DateInterval.Day, -1, New Date(Now.Year, Now.Month, 1, 23, 59, 59))
                    Else
                        ' In January the previous month is December of last year. ToDate still
                        ' lands on 12/31 of last year at 11:59:59 PM, because one day before
                        ' January 1 rolls the year back. FromDate carries no time, so it is
                        ' midnight.
                        FromDate = New Date(Now.Year - 1, 12, 1)
                        ToDate = DateAdd(DateInterval.Day, -1, New Date(Now.Year, Now.Month, 1, 23, 59, 59))

                    End If




                ' Thirty days back from the present moment, time of day kept: at 10:00 on 15 March
                ' of a non-leap year FromDate is 13 February 10:00. The builders compare only
                ' days, so the range effectively starts at the beginning of 13 February.
                Case 2
                    ' last 30 days
                    FromDate = DateAdd(DateInterval.Day, -30, Now)
                    ToDate = Now

                ' Same as the 30-day case with 60 days; ToDate again is the present moment.
                Case 3
                    ' last 60 days
                    FromDate = DateAdd(DateInterval.Day, -60, Now)
                    ToDate = Now


                ' Goes back six calendar months with DateAdd rather than a fixed count of days.
                ' DateAdd clamps to the last valid day of the target month, so from 31 August the
                ' start is 28 February, or 29 in a leap year.
                Case 4
                    ' last 180 days
                    FromDate = DateAdd(DateInterval.Month, -6, Now)
                    ToDate = Now


                ' One calendar year back; from 29 February DateAdd lands on 28 February of the
                ' year before.
                Case 5
                    ' last Year
                    FromDate = DateAdd(DateInterval.Year, -1, Now)
                    ToDate = Now


                ' Nothing becomes Date.MinValue. The transaction filters never see it because they
                ' test for index 6 first, but CreateBudgetReport and the Old builders still pass
                ' FromDate and ToDate to GetCategoryTotal, which then receives Date.MinValue
                ' through the present moment.
                Case 6
                    ' All

                    FromDate = Nothing
                    ToDate = Now


                ' Only this choice reads the pickers. Their ValueChanged events also land here, so
                ' editing a picker while a preset is chosen recomputes that preset and rebuilds
                ' without using the picker values. Any time of day the pickers hold is dropped by
                ' the builders' day-only filters.
                Case 7
                    ' Custom
                    FromDate = _viewer.fromDateBox.Value
                    ' Taken as is, with no check against FromDate. The builders keep every
                    ' transaction when this day falls two or more days before the start day.
                    ToDate = _viewer.toDateBox.Value


            End Select
            ' Runs whatever the index. With -1 or an index past 7 no case matches, and the rebuild
            ' uses the dates from the previous event.
            RefreshCurrentReport()

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Dispatches on CurrentReport to the matching builder and calls it with no argument, so
    ''' AccountID and BudgetID default to -1 and the builders take the account or budget from the
    ''' selectors. Exceptions are caught here with no logging, though each builder already catches
    ''' and logs its own.
    ''' </summary>
    Private Sub RefreshCurrentReport()
        Try
            ' The Old builders set the same members as their current counterparts, so after one of
            ' them runs, the next selector change rebuilds with the current builder, not the Old
            ' one. Spending and Income have no case and rebuild nothing.
            Select Case CurrentReport
                Case ReportTypes.AccountRegister
                    CreateAccountRegisterReport()
                Case ReportTypes.SpendingByCategory
                    CreateSpendingByCategoryReport()
                Case ReportTypes.SpendingByPayee
                    CreateSpendingByPayeeReport()
                Case ReportTypes.IncomeByCategory
                    CreateIncomeByCategoryReport()
                Case ReportTypes.IncomeByPayee
                    CreateIncomeByPayeeReport()
                Case ReportTypes.BudgetReport
                    CreateBudgetReport()


            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Emits one row per split of each transaction whose date passes the filter, across every
    ''' account when AccountID is -1 or only the chosen one otherwise. A row repeats its
    ''' transaction's fields next to that split's signed amount and category. It carries the
    ''' account's balances as they are now, not a running balance, and splits whose category
    ''' GetTransactionCategory cannot find produce no row.
    ''' </summary>
    Public Sub CreateAccountRegisterReport(Optional ByVal AccountID As Integer = -1)
        Try
            _viewer.ReportViewer1.CreateControl()
            ' Reset clears the previous report definition, data sources and parameters, so
            ' everything below is set afresh on every rebuild; every builder in this class starts
            ' with this same pair of calls.
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.AccountRegister

            ' Rows gather here while the loops run and are bound to the viewer only after the
            ' loops finish.
            Dim reportRows As New Collection(Of TransactionReportRecord)

            Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
            Dim dataSource1Data As New AccountRegisterReportData
            Dim bindSrc As New BindingSource

            ' The name must match the dataset name defined inside the embedded .rdlc, or the
            ' report finds no data for that dataset. Every current builder except the budget
            ' report uses this same name and row type.
            dataSource1.Name = "CheckStudioPersonalV2_TransactionReportRecord"
            dataSource1.Value = bindSrc
            _viewer.ReportViewer1.LocalReport.DataSources.Clear()
            _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)

            ' Full name of the report definition embedded in the assembly; the three parameter
            ' names set further down must exist in it.
            _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.AllTransactionsReport.rdlc"

            ' A named account in the selector overrides whatever AccountID the caller passed. With
            ' All Accounts at index 0, or a name GetAccount cannot resolve, the argument stands,
            ' which is -1 when called from RefreshCurrentReport.
            If _viewer.actCmb.SelectedIndex > 0 Then
                If DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString) IsNot Nothing Then
                    AccountID = DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString).ID
                End If
            End If

            Dim reportTitle As Microsoft.Reporting.WinForms.ReportParameter
            Dim reportRange As Microsoft.Reporting.WinForms.ReportParameter


            ' -1 means all accounts. Any other ID is looked up again for its name, which is
            ' uppercased and trimmed for the title.
            If AccountID = -1 Then
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Account Register Report for ALL ACCOUNTS")

            Else
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Account Register Report for " & DBManager.GetAccount(AccountID).Name.ToUpper.Trim)

            End If

            ' Index 6 is the All choice from SelectedDateRangeChanged. Any other index shows
            ' FromDate and ToDate as short dates in the current culture, so their times never
            ' appear.
            If _viewer.dateSel.SelectedIndex = 6 Then
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Showing transactions for ALL DATES")

            Else
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Showing transactions for " & FromDate.ToShortDateString & " to " & ToDate.ToShortDateString)

            End If


            Dim userID As Microsoft.Reporting.WinForms.ReportParameter

            ' UserID falls back to an empty string when GetUser finds no current user, so the
            ' parameter is always supplied.
            If DBManager.GetUser(DBManager.CurrentUser) IsNot Nothing Then

                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", DBManager.GetUser(DBManager.CurrentUser).UserID)
            Else
                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", "")

            End If

            Dim reportParams() As Microsoft.Reporting.WinForms.ReportParameter

            ' ReDim with an upper bound of 2 gives three slots, one per parameter.
            ReDim reportParams(2)
            reportParams(0) = reportTitle
            reportParams(1) = reportRange
            reportParams(2) = userID


            ' Comes after ReportEmbeddedResource, since LocalReport matches parameter names
            ' against the loaded definition and rejects a name it does not contain.
            Me._viewer.ReportViewer1.LocalReport.SetParameters(reportParams)

            ' A Type placeholder only; the filled TransactionReportRecord collection replaces it
            ' after the loops, just before RefreshReport.
            bindSrc.DataSource = GetType(Collection(Of Transaction))

            Dim isOK As Boolean

            ' With AccountID -1 every account in DBManager.Accounts contributes, not only those
            ' listed in the selector for the current user. Otherwise the ID match admits only
            ' accounts with that ID.
            For Each currentAccount In DBManager.Accounts
                ' isOK is reset for every account, so one matching account does not admit the ones
                ' after it.
                isOK = False
                If AccountID = -1 Then
                    isOK = True
                Else
                    If currentAccount.ID = AccountID Then
                        isOK = True
                    End If
                End If

                If isOK Then

                    ' Transactions are read in the order the account holds them and rows follow
                    ' that order; no sorting happens here.
                    For Each trx In currentAccount.Transactions

                        Dim hasData As Boolean = False
                        ' Index 6 bypasses both date tests, so the Date.MinValue that the All
                        ' choice leaves in FromDate never enters a comparison.
                        If Me._viewer.dateSel.SelectedIndex <> 6 Then
                            ' Both ends collapse to their day and DateDiff truncates to whole
                            ' days, so this fires only when ToDate's day is two or more days
                            ' before FromDate's, and then every transaction is kept. With FromDate
                            ' on 10 May and ToDate on 9 May the span is one second below zero,
                            ' DateDiff gives 0, and the range check below runs and keeps nothing.
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                                ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                                hasData = True
                            Else
                                ' Keeps the transaction when its calendar day lies between the day
                                ' of FromDate and the day of ToDate, with both ends included. The
                                ' fixed times put both the start and the transaction at the beginning
                                ' of their days, and for the end the transaction at the end of its
                                ' own day, as DateDiff counts whole days. The clock time held in
                                ' FromDate, ToDate and CreatedOn is replaced by these, so only the
                                ' day counts. And does not short-circuit, so both comparisons
                                ' always run.
                                If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                    ' is the transaction date within the range that we want???
                                    hasData = True
                                End If
                            End If
                        Else
                            ' ALL transactions
                            hasData = True
                        End If

                        ' Each split becomes its own row, so a transaction split over three
                        ' categories appears three times with the same date, ID, amount and memo.
                        If hasData Then
                            ' go through all the transation detail
                            For Each trxCat In trx.Categories
                                Dim trxReportRecord As New TransactionReportRecord

                                trxReportRecord.AccountName = currentAccount.Name
                                trxReportRecord.TransactionDate = trx.CreatedOn
                                trxReportRecord.TransactionID = trx.ID.ToString
                                trxReportRecord.TransactionAmount = trx.Amount
                                trxReportRecord.TransactionMemo = trx.Memo
                                ' The account's present balances, identical on every row of that
                                ' account whatever the transaction date.
                                trxReportRecord.Balance = currentAccount.AccountBalance
                                trxReportRecord.ClearedBalance = currentAccount.AccountClearedBalance
                                trxReportRecord.TransactionStatus = trx.TransactionStatus.ToString
                                ' NextCheck transactions show their check number; every other
                                ' number type shows the enum member's name.
                                If trx.TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck Then
                                    trxReportRecord.TransactionRefType = trx.CheckNumber
                                Else

                                    trxReportRecord.TransactionRefType = trx.TransactionNumberType.ToString
                                End If

                                ' TransactionAmount is the whole transaction, negated for
                                ' expenses: a 50.00 withdrawal is reported as -50.00 and a 50.00
                                ' deposit as 50.00. Any type other than Expense is labelled
                                ' Deposit.
                                If trx.TransactionType = Transaction.TransactionTypes.Expense Then
                                    trxReportRecord.TransactionType = "Withdrawal"
                                    ' if it's a withdrawal, flag it as negative
                                    trxReportRecord.TransactionAmount *= -1

                                Else
                                    trxReportRecord.TransactionType = "Deposit"
                                End If

                                ' PayeeName stays unset when the payee ID resolves to nothing.
                                If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then
                                    trxReportRecord.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                                End If

                                trxReportRecord.CategoryAmount = trxCat.Amount

                                ' CategoryAmount keeps its sign when the split's category type
                                ' matches the transaction type and is negated when they differ. A
                                ' 30.00 expense split on a withdrawal stays 30.00, while the same
                                ' split on a deposit becomes -30.00, and an income split on a
                                ' withdrawal is negated likewise. Any category type other than
                                ' Expense is labelled Income.
                                If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                    If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                        trxReportRecord.CategoryType = "Expense"
                                        If trx.TransactionType = Transaction.TransactionTypes.Income Then
                                            trxReportRecord.CategoryAmount *= -1
                                        End If
                                    Else
                                        trxReportRecord.CategoryType = "Income"
                                        If trx.TransactionType = Transaction.TransactionTypes.Expense Then
                                            trxReportRecord.CategoryAmount *= -1
                                        End If
                                    End If


                                    trxReportRecord.CategoryName = DBManager.GetTransactionCategory(trxCat.CategoryID).Name

                                    ' Adding inside the category check means splits with unknown
                                    ' categories are dropped rather than shown uncategorized.
                                    reportRows.Add(trxReportRecord)

                                End If


                            Next

                        End If

                    Next


                End If

            Next


            ' Replaces the Type placeholder with the rows gathered above; with no matching
            ' transactions the collection is simply empty.
            bindSrc.DataSource = reportRows

            ' Renders the report from the definition, data source and parameters set above.
            Me._viewer.ReportViewer1.RefreshReport()

        Catch ex As Exception
            ' Any failure only reaches the console, leaving the viewer reset with whatever was set
            ' before the exception.
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Older single-account builder using three data sources: an AccountRegisterData header, the
    ''' qualifying transactions, and per-category totals from GetCategoryTotal. The account comes
    ''' from the selector's text, so nothing is built unless GetAccount finds an account of that
    ''' name, and only that account is read.
    ''' </summary>
    Public Sub CreateSpendingByCategoryReportOld()
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.SpendingByCategory
            Dim account As Account = DBManager.GetAccount(_viewer.actCmb.Text)

            ' When the lookup fails the method ends here, leaving the viewer reset with no report.
            If account IsNot Nothing Then

                Dim trxData As New Collection(Of Transaction)
                Dim catData As New Collection(Of Integer)
                Dim trxData2 As New Collection(Of Integer)
                _accountRegisterReportActID = account.ID
                Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
                Dim dataSource2 As New Microsoft.Reporting.WinForms.ReportDataSource
                Dim dataSource3 As New Microsoft.Reporting.WinForms.ReportDataSource

                Dim data1 As New AccountRegisterData
                Dim bindSrc1 As New BindingSource
                Dim bindSrc2 As New BindingSource
                Dim bindSrc3 As New BindingSource

                ' Three dataset names that must all match datasets inside Spending.rdlc. All three
                ' start bound to Type placeholders and receive real objects only after the
                ' transaction loop.
                dataSource1.Name = "CheckStudioPersonalV2_AccountRegisterData"
                dataSource1.Value = bindSrc1

                dataSource2.Name = "CheckStudioPersonalV2_Transactions"
                dataSource2.Value = bindSrc2

                dataSource3.Name = "CheckStudioPersonalV2_CategoriesAdvanced"
                dataSource3.Value = bindSrc3

                _viewer.ReportViewer1.LocalReport.DataSources.Clear()
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource2)
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource3)

                _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.Spending.rdlc"

                bindSrc1.DataSource = GetType(AccountRegisterData)

                bindSrc2.DataSource = GetType(Collection(Of Transaction))

                bindSrc3.DataSource = GetType(Collection(Of AccountRegisterData.CategoryPortionDetailed))

                ' Header values for the report: account name, current and cleared balances,
                ' account number, and the holder's name and address when GetUser resolves the
                ' AccountHolder.
                data1.Name = account.Name
                data1.CurrentAccountBalance = account.AccountBalance
                data1.ClearedAccountBalance = account.AccountClearedBalance
                data1.AccountNumber = account.AccountNumber

                If DBManager.GetUser(account.AccountHolder) IsNot Nothing Then
                    data1.HolderName = DBManager.GetUser(account.AccountHolder).FullName
                    data1.HolderAddress = DBManager.GetUser(account.AccountHolder).Address
                End If
                Dim hasData As Boolean
                ' Each transaction of this one account is tested on its own; hasData is reset at
                ' the top of every pass.
                For Each trx In account.Transactions
                    hasData = False

                    If Me._viewer.dateSel.SelectedIndex <> 6 Then
                        ' Same day-only range test as CreateAccountRegisterReport, with the same
                        ' rule that a ToDate two or more days before FromDate admits every
                        ' transaction.
                        If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                            ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                            hasData = True
                        Else
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                ' is the transaction date within the range that we want???
                                hasData = True
                            End If
                        End If

                    Else
                        ' ALL transactions
                        hasData = True

                    End If

                    If hasData Then
                        ' hasData is reused: a transaction in range still counts only if at least
                        ' one of its splits resolves to an expense category.
                        hasData = False
                        For Each trxCat In trx.Categories
                            If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                    hasData = True
                                End If
                            End If
                        Next

                        If hasData Then
                            If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then
                                trx.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                            End If

                            ' Category totals come from GetCategoryTotal for a list holding only
                            ' this account's ID, over FromDate to ToDate as stored, so the All
                            ' choice hands it Date.MinValue as the start. Categories whose total
                            ' is zero are not added.
                            For Each currentCategory In DBManager.TransactionCategories
                                If currentCategory.Type = Transaction.TransactionTypes.Expense Then


                                    Dim catPortion As New AccountRegisterData.CategoryPortionDetailed
                                    Dim tmpActs As New Collection(Of Integer)
                                    tmpActs.Add(account.ID)
                                    ' The display name is whatever GetPathFromParent returns for
                                    ' an empty argument, followed by the category's own name.
                                    catPortion.CategoryName = currentCategory.GetPathFromParent("") & currentCategory.Name
                                    catPortion.Amount = currentCategory.GetCategoryTotal(False, tmpActs, FromDate, ToDate, False)
                                    If catPortion.Amount <> 0 Then
                                        data1.CategoriesAdvanced.Add(catPortion)
                                    End If
                                End If

                            Next

                            ' The transaction joins the second data source through
                            ' SerializationManager.clone, after PayeeName has been set on the
                            ' transaction just above.
                            trxData.Add(SerializationManager.clone(trx))

                        End If
                    End If

                Next


                ' Real objects replace the three Type placeholders only now, after every
                ' transaction has been examined.
                bindSrc1.DataSource = data1
                bindSrc2.DataSource = trxData
                bindSrc3.DataSource = data1.CategoriesAdvanced

                ' Inside the account check, so RefreshReport runs only when the account was found.
                Me._viewer.ReportViewer1.RefreshReport()
            End If


        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sums splits in expense categories into one row per pair of account name and category name.
    ''' The first split seen for a pair supplies the row's date, ID, memo and payee.
    ''' </summary>
    Public Sub CreateSpendingByCategoryReport(Optional ByVal AccountID As Integer = -1)
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.SpendingByCategory

            Dim reportRows As New Collection(Of TransactionReportRecord)

            Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
            Dim dataSource1Data As New AccountRegisterReportData
            Dim bindSrc As New BindingSource

            dataSource1.Name = "CheckStudioPersonalV2_TransactionReportRecord"
            dataSource1.Value = bindSrc
            _viewer.ReportViewer1.LocalReport.DataSources.Clear()
            _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)

            _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.SpendingByCategoryFinal.rdlc"

            ' Same account selection rule as CreateAccountRegisterReport: a named selector entry
            ' overrides the AccountID argument.
            If _viewer.actCmb.SelectedIndex > 0 Then
                If DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString) IsNot Nothing Then
                    AccountID = DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString).ID
                End If
            End If

            Dim reportTitle As Microsoft.Reporting.WinForms.ReportParameter
            Dim reportRange As Microsoft.Reporting.WinForms.ReportParameter


            If AccountID = -1 Then
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Spending by Category Report for ALL ACCOUNTS")

            Else
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Spending by Category Report for " & DBManager.GetAccount(AccountID).Name.ToUpper.Trim)

            End If

            ' Wording differs from the register (Including rather than Showing), but the index 6
            ' test is the same.
            If _viewer.dateSel.SelectedIndex = 6 Then
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for ALL DATES")

            Else
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for " & FromDate.ToShortDateString & " to " & ToDate.ToShortDateString)

            End If


            Dim userID As Microsoft.Reporting.WinForms.ReportParameter

            If DBManager.GetUser(DBManager.CurrentUser) IsNot Nothing Then

                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", DBManager.GetUser(DBManager.CurrentUser).UserID)
            Else
                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", "")

            End If

            Dim reportParams() As Microsoft.Reporting.WinForms.ReportParameter

            ReDim reportParams(2)
            reportParams(0) = reportTitle
            reportParams(1) = reportRange
            reportParams(2) = userID


            Me._viewer.ReportViewer1.LocalReport.SetParameters(reportParams)

            bindSrc.DataSource = GetType(Collection(Of Transaction))

            Dim isOK As Boolean

            ' Same account filter as the register: -1 reads every account in DBManager.Accounts.
            For Each currentAccount In DBManager.Accounts
                isOK = False
                If AccountID = -1 Then
                    isOK = True
                Else
                    If currentAccount.ID = AccountID Then
                        isOK = True
                    End If
                End If

                If isOK Then

                    For Each trx In currentAccount.Transactions

                        Dim hasData As Boolean = False
                        If Me._viewer.dateSel.SelectedIndex <> 6 Then
                            ' Same day-only filter as the register: a ToDate two or more days
                            ' before FromDate keeps every transaction, otherwise the transaction's
                            ' day must fall between the two days, both included.
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                                ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                                hasData = True
                            Else
                                If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                    ' is the transaction date within the range that we want???
                                    hasData = True
                                End If
                            End If
                        Else
                            ' ALL transactions
                            hasData = True
                        End If

                        If hasData Then
                            ' go through all the transation detail
                            For Each trxCat In trx.Categories
                                ' Skips splits whose category is unknown or not Expense; OrElse
                                ' avoids the second lookup when the first returns Nothing.
                                If DBManager.GetTransactionCategory(trxCat.CategoryID) Is Nothing OrElse DBManager.GetTransactionCategory(trxCat.CategoryID).Type <> Transaction.TransactionTypes.Expense Then Continue For

                                Dim newDetail As Boolean = True
                                ' Linear search for an existing row with the same account name and
                                ' category name. Names, not IDs, form the key, so two expense
                                ' categories sharing a name in one account merge into one row, as
                                ' do two accounts sharing a name. And evaluates both comparisons
                                ' for every row.
                                For Each existingRow As TransactionReportRecord In reportRows
                                    If existingRow.AccountName = currentAccount.Name And existingRow.CategoryName = DBManager.GetTransactionCategory(trxCat.CategoryID).Name Then
                                        ' if the account name and category name already exist, the transaction is not new and should not be added AGAIN
                                        newDetail = False

                                        ' The category is Expense here, so an expense transaction
                                        ' adds the split and any other type subtracts it. For
                                        ' Groceries in one account, 30.00 from a withdrawal opens
                                        ' the row at 30.00, and a later 20.00 Groceries split on a
                                        ' deposit brings it to 10.00.
                                        If trx.TransactionType = DBManager.GetTransactionCategory(trxCat.CategoryID).Type Then
                                            existingRow.CategoryAmount += trxCat.Amount

                                        Else
                                            ' this is the reverse approach, in case there's a weird transaction type-category type that occurs
                                            existingRow.CategoryAmount -= trxCat.Amount
                                        End If

                                        ' Stops at the first match. Keys are unique because a row
                                        ' is only ever added for a key that had no match.
                                        Exit For
                                    End If
                                Next
                                ' Later matches change only CategoryAmount, so TransactionAmount,
                                ' status and balances also stay those recorded with the first
                                ' transaction, even after other transactions have added to the
                                ' total.
                                If newDetail Then

                                    Dim trxReportRecord As New TransactionReportRecord

                                    trxReportRecord.AccountName = currentAccount.Name
                                    trxReportRecord.TransactionDate = trx.CreatedOn
                                    trxReportRecord.TransactionID = trx.ID.ToString
                                    trxReportRecord.TransactionAmount = trx.Amount
                                    trxReportRecord.TransactionMemo = trx.Memo
                                    trxReportRecord.Balance = currentAccount.AccountBalance
                                    trxReportRecord.ClearedBalance = currentAccount.AccountClearedBalance
                                    trxReportRecord.TransactionStatus = trx.TransactionStatus.ToString
                                    If trx.TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck Then
                                        trxReportRecord.TransactionRefType = trx.CheckNumber
                                    Else

                                        trxReportRecord.TransactionRefType = trx.TransactionNumberType.ToString
                                    End If

                                    ' Row fields are filled exactly as in
                                    ' CreateAccountRegisterReport, including the negated
                                    ' TransactionAmount for withdrawals.
                                    If trx.TransactionType = Transaction.TransactionTypes.Expense Then
                                        trxReportRecord.TransactionType = "Withdrawal"
                                        ' if it's a withdrawal, flag it as negative
                                        trxReportRecord.TransactionAmount *= -1

                                    Else
                                        trxReportRecord.TransactionType = "Deposit"
                                    End If

                                    If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then
                                        trxReportRecord.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                                    End If

                                    trxReportRecord.CategoryAmount = trxCat.Amount

                                    ' The earlier Continue For already removed unknown and
                                    ' non-expense categories, so this test always passes and
                                    ' CategoryType is always Expense. The sign rule therefore
                                    ' starts the row at the same value the merge branch would have
                                    ' added.
                                    If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                        If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                            trxReportRecord.CategoryType = "Expense"
                                            If trx.TransactionType = Transaction.TransactionTypes.Income Then
                                                trxReportRecord.CategoryAmount *= -1
                                            End If
                                        Else
                                            trxReportRecord.CategoryType = "Income"
                                            If trx.TransactionType = Transaction.TransactionTypes.Expense Then
                                                trxReportRecord.CategoryAmount *= -1
                                            End If
                                        End If


                                        trxReportRecord.CategoryName = DBManager.GetTransactionCategory(trxCat.CategoryID).Name

                                        reportRows.Add(trxReportRecord)
                                    End If
                                End If
                            Next

                        End If

                    Next


                End If

            Next


            ' Rows are bound only after every account has been merged, so each row's
            ' CategoryAmount is the final total.
            bindSrc.DataSource = reportRows

            Me._viewer.ReportViewer1.RefreshReport()

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Older single-account builder that groups expense spending by payee, reusing
    ''' CategoryPortionDetailed entries with CategoryID holding the payee ID and CategoryName the
    ''' payee name. catData records which payee IDs already have an entry. As in the other Old
    ''' builders, the account comes from the selector's text and nothing is built when no account
    ''' has that name.
    ''' </summary>
    Public Sub CreateSpendingByPayeeReportOLD()
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.SpendingByPayee
            Dim account As Account = DBManager.GetAccount(_viewer.actCmb.Text)

            If account IsNot Nothing Then

                Dim trxData As New Collection(Of Transaction)
                Dim catData As New Collection(Of Integer)

                _accountRegisterReportActID = account.ID
                Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
                Dim dataSource2 As New Microsoft.Reporting.WinForms.ReportDataSource
                Dim dataSource3 As New Microsoft.Reporting.WinForms.ReportDataSource

                Dim data1 As New AccountRegisterData
                Dim bindSrc1 As New BindingSource
                Dim bindSrc2 As New BindingSource
                Dim bindSrc3 As New BindingSource

                dataSource1.Name = "CheckStudioPersonalV2_AccountRegisterData"
                dataSource1.Value = bindSrc1

                dataSource2.Name = "CheckStudioPersonalV2_Transactions"
                dataSource2.Value = bindSrc2

                dataSource3.Name = "CheckStudioPersonalV2_CategoriesAdvanced"
                dataSource3.Value = bindSrc3

                _viewer.ReportViewer1.LocalReport.DataSources.Clear()
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource2)
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource3)

                ' SpendingByPayee.rdlc takes the same three dataset names as the Old category
                ' builder.
                _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.SpendingByPayee.rdlc"

                bindSrc1.DataSource = GetType(AccountRegisterData)

                bindSrc2.DataSource = GetType(Collection(Of Transaction))

                bindSrc3.DataSource = GetType(Collection(Of AccountRegisterData.CategoryPortionDetailed))

                data1.Name = account.Name
                data1.CurrentAccountBalance = account.AccountBalance
                data1.ClearedAccountBalance = account.AccountClearedBalance
                data1.AccountNumber = account.AccountNumber

                If DBManager.GetUser(account.AccountHolder) IsNot Nothing Then
                    data1.HolderName = DBManager.GetUser(account.AccountHolder).FullName
                    data1.HolderAddress = DBManager.GetUser(account.AccountHolder).Address
                End If
                Dim hasData As Boolean
                For Each trx In account.Transactions
                    hasData = False

                    If Me._viewer.dateSel.SelectedIndex <> 6 Then
                        If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                            ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                            hasData = True
                        Else
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                ' is the transaction date within the range that we want???
                                hasData = True
                            End If
                        End If

                    Else
                        ' ALL transactions
                        hasData = True

                    End If

                    If hasData Then
                        ' A transaction in range counts only when at least one split resolves to
                        ' an expense category.
                        hasData = False
                        For Each trxCat In trx.Categories
                            If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                    hasData = True
                                End If
                            End If
                        Next

                        If hasData Then
                            If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then
                                trx.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                            End If

                            ' if the category isn't yet in the collection... add it
                            Dim catPortion As AccountRegisterData.CategoryPortionDetailed
                            Dim isNewPayee As Boolean = False
                            ' catData decides whether this payee already has an entry in
                            ' CategoriesAdvanced; a first sighting records the ID at once, before
                            ' any split is examined.
                            If Not catData.Contains(trx.PayeeID) Then
                                catPortion = New AccountRegisterData.CategoryPortionDetailed
                                catData.Add(trx.PayeeID)
                                isNewPayee = True
                            Else
                                ' get the AccountRegisterData.CategoryPortionDetailed
                                Dim catNum As Integer = 0
                                ' Scans every entry without stopping, so if more than one carries
                                ' this payee ID, the last one found is the one updated.
                                For catNum = 0 To data1.CategoriesAdvanced.Count - 1
                                    If data1.CategoriesAdvanced(catNum).CategoryID = trx.PayeeID Then
                                        catPortion = data1.CategoriesAdvanced(catNum)
                                    End If
                                Next
                            End If

                            For Each trxCat In trx.Categories
                                If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                    If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                        If isNewPayee Then
                                            ' ParentID records the ID of the transaction that
                                            ' introduced the payee.
                                            catPortion.ParentID = trx.ID.ToString
                                            If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                                If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                                    If trx.TransactionType = Transaction.TransactionTypes.Expense Then
                                                        catPortion.Amount = trxCat.Amount
                                                    Else
                                                        catPortion.Amount = -1 * trxCat.Amount
                                                    End If
                                                End If
                                            End If


                                            catPortion.CategoryID = trx.PayeeID
                                            catPortion.CategoryName = trx.PayeeName

                                            data1.CategoriesAdvanced.Add(catPortion)

                                        Else
                                            If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                                If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                                    If trx.TransactionType = Transaction.TransactionTypes.Expense Then
                                                        ' Existing payee: an expense transaction adds the
                                                        ' expense split and any other type subtracts it.
                                                        catPortion.Amount += trxCat.Amount
                                                    Else
                                                        catPortion.Amount -= trxCat.Amount

                                                    End If
                                                End If
                                            End If

                                        End If
                                    End If
                                End If
                            Next


                            trxData.Add(SerializationManager.clone(trx))

                        End If
                    End If

                Next


                bindSrc1.DataSource = data1
                bindSrc2.DataSource = trxData
                bindSrc3.DataSource = data1.CategoriesAdvanced

                Me._viewer.ReportViewer1.RefreshReport()
            End If


        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sums expense splits into one row per pair of account name and payee name. A row carries
    ''' account, balances, payee and the status of the transaction that opened it, but no date, ID,
    ''' memo or transaction amount. Transactions whose payee ID resolves to nothing are left out,
    ''' and a row is created only when its first transaction's expense splits sum to something other
    ''' than zero.
    ''' </summary>
    Public Sub CreateSpendingByPayeeReport(Optional ByVal AccountID As Integer = -1)
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.SpendingByPayee

            Dim reportRows As New Collection(Of TransactionReportRecord)

            Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
            Dim dataSource1Data As New AccountRegisterReportData
            Dim bindSrc As New BindingSource

            dataSource1.Name = "CheckStudioPersonalV2_TransactionReportRecord"
            dataSource1.Value = bindSrc
            _viewer.ReportViewer1.LocalReport.DataSources.Clear()
            _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)

            _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.SpendingByPayeeFinal.rdlc"

            If _viewer.actCmb.SelectedIndex > 0 Then
                If DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString) IsNot Nothing Then
                    AccountID = DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString).ID
                End If
            End If

            Dim reportTitle As Microsoft.Reporting.WinForms.ReportParameter
            Dim reportRange As Microsoft.Reporting.WinForms.ReportParameter


            If AccountID = -1 Then
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Spending by Payee Report for ALL ACCOUNTS")

            Else
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Spending by Payee Report for " & DBManager.GetAccount(AccountID).Name.ToUpper.Trim)

            End If

            If _viewer.dateSel.SelectedIndex = 6 Then
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for ALL DATES")

            Else
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for " & FromDate.ToShortDateString & " to " & ToDate.ToShortDateString)

            End If


            Dim userID As Microsoft.Reporting.WinForms.ReportParameter

            If DBManager.GetUser(DBManager.CurrentUser) IsNot Nothing Then

                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", DBManager.GetUser(DBManager.CurrentUser).UserID)
            Else
                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", "")

            End If

            Dim reportParams() As Microsoft.Reporting.WinForms.ReportParameter

            ReDim reportParams(2)
            reportParams(0) = reportTitle
            reportParams(1) = reportRange
            reportParams(2) = userID


            Me._viewer.ReportViewer1.LocalReport.SetParameters(reportParams)

            bindSrc.DataSource = GetType(Collection(Of Transaction))

            Dim isOK As Boolean

            For Each currentAccount In DBManager.Accounts
                isOK = False
                If AccountID = -1 Then
                    isOK = True
                Else
                    If currentAccount.ID = AccountID Then
                        isOK = True
                    End If
                End If

                If isOK Then

                    For Each trx In currentAccount.Transactions

                        Dim hasData As Boolean = False
                        If Me._viewer.dateSel.SelectedIndex <> 6 Then
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                                ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                                hasData = True
                            Else
                                If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                    ' is the transaction date within the range that we want???
                                    hasData = True
                                End If
                            End If
                        Else
                            ' ALL transactions
                            hasData = True
                        End If


                        ' The payee name is written onto the transaction before the date test, so
                        ' out-of-range transactions get it too. When GetPayee finds nothing,
                        ' PayeeName keeps whatever it held, and the transaction is dropped a few
                        ' lines later anyway.
                        If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then trx.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                        Dim newDetail As Boolean = True
                        ' Looks up an existing row by account name and payee name before knowing
                        ' whether the transaction qualifies; newDetail only matters once hasData
                        ' is still True.
                        For Each existingRow As TransactionReportRecord In reportRows
                            If existingRow.AccountName = currentAccount.Name And existingRow.PayeeName = trx.PayeeName Then
                                ' if the account name and payee name already exist, the transaction is not new and should not be added AGAIN
                                newDetail = False

                                ' Stops at the first match; keys stay unique because rows are only
                                ' added when no match was found.
                                Exit For
                            End If
                        Next

                        ' A transaction with an unknown payee is excluded here even when its date
                        ' is in range, which lets the Name read below assume a payee exists.
                        If DBManager.GetPayee(trx.PayeeID) Is Nothing Then
                            hasData = False
                        End If

                        If hasData Then
                            ' for this report: the annoying part - if this isnt flagged as a new row
                            ' we have to pick out the category and score the amount FOR THAT PAYEE

                            ' go through all the transation detail
                            Dim trxReportRecord As New TransactionReportRecord

                            ' The new row is filled before knowing whether it will be kept; for an
                            ' existing key it is built and then discarded.
                            trxReportRecord.AccountName = currentAccount.Name
                            trxReportRecord.Balance = currentAccount.AccountBalance
                            trxReportRecord.ClearedBalance = currentAccount.AccountClearedBalance
                            trxReportRecord.TransactionStatus = trx.TransactionStatus.ToString
                            trxReportRecord.PayeeName = DBManager.GetPayee(trx.PayeeID).Name

                            For Each trxCat In trx.Categories
                                ' Only expense splits count; AndAlso skips the Type read when the
                                ' category is unknown.
                                If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing AndAlso DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then

                                    ' Existing key: each expense split goes straight onto the
                                    ' matching row, plus for an expense transaction and minus
                                    ' otherwise. Continue For only moves on to the next split.
                                    If Not newDetail Then
                                        ' if we're editing an existing record...
                                        For Each existingRow As TransactionReportRecord In reportRows
                                            ' Scans every row without stopping, but key uniqueness
                                            ' means only one row matches.
                                            If existingRow.AccountName = currentAccount.Name And existingRow.PayeeName = trx.PayeeName Then
                                                If trx.TransactionType = DBManager.GetTransactionCategory(trxCat.CategoryID).Type Then
                                                    existingRow.CategoryAmount += trxCat.Amount
                                                Else
                                                    existingRow.CategoryAmount -= trxCat.Amount
                                                End If
                                            End If
                                        Next
                                        Continue For
                                    Else
                                        ' New key: splits accumulate on the new row with the same
                                        ' sign rule. A withdrawal to one payee split 25.00 and
                                        ' 15.00 over two expense categories gives 40.00, and a
                                        ' later 10.00 withdrawal to that payee in the same account
                                        ' raises the row to 50.00.
                                        trxReportRecord.CategoryAmount += If(trx.TransactionType = DBManager.GetTransactionCategory(trxCat.CategoryID).Type, trxCat.Amount, -trxCat.Amount)
                                    End If

                                End If

                            Next


                            ' we're doing something slightly different here... if the row is new, add it as a new one, if NOT new we have to pre-select the specific category record where we'll add the amount
                            If newDetail Then
                                ' A zero total adds no row, so when a payee's first transaction in
                                ' an account has no expense split, or splits that cancel out, the
                                ' next transaction for that payee is again treated as new.
                                If trxReportRecord.CategoryAmount <> 0 Then
                                    ' for this report, only add the records with a value
                                    reportRows.Add(trxReportRecord)
                                End If
                            End If



                        End If

                    Next


                End If

            Next


            bindSrc.DataSource = reportRows

            Me._viewer.ReportViewer1.RefreshReport()

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Income counterpart of CreateSpendingByCategoryReportOld with the same three data sources and
    ''' steps: a transaction in range qualifies through an income split, and totals are gathered for
    ''' income categories only, into IncomeByCategory.rdlc.
    ''' </summary>
    Public Sub CreateIncomeByCategoryReportOld()
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.IncomeByCategory
            Dim account As Account = DBManager.GetAccount(_viewer.actCmb.Text)

            If account IsNot Nothing Then

                Dim trxData As New Collection(Of Transaction)
                Dim catData As New Collection(Of Integer)
                _accountRegisterReportActID = account.ID
                Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
                Dim dataSource2 As New Microsoft.Reporting.WinForms.ReportDataSource
                Dim dataSource3 As New Microsoft.Reporting.WinForms.ReportDataSource

                Dim data1 As New AccountRegisterData
                Dim bindSrc1 As New BindingSource
                Dim bindSrc2 As New BindingSource
                Dim bindSrc3 As New BindingSource

                dataSource1.Name = "CheckStudioPersonalV2_AccountRegisterData"
                dataSource1.Value = bindSrc1

                dataSource2.Name = "CheckStudioPersonalV2_Transactions"
                dataSource2.Value = bindSrc2

                dataSource3.Name = "CheckStudioPersonalV2_CategoriesAdvanced"
                dataSource3.Value = bindSrc3

                _viewer.ReportViewer1.LocalReport.DataSources.Clear()
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource2)
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource3)

                _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.IncomeByCategory.rdlc"

                bindSrc1.DataSource = GetType(AccountRegisterData)

                bindSrc2.DataSource = GetType(Collection(Of Transaction))

                bindSrc3.DataSource = GetType(Collection(Of AccountRegisterData.CategoryPortionDetailed))

                data1.Name = account.Name
                data1.CurrentAccountBalance = account.AccountBalance
                data1.ClearedAccountBalance = account.AccountClearedBalance
                data1.AccountNumber = account.AccountNumber

                If DBManager.GetUser(account.AccountHolder) IsNot Nothing Then
                    data1.HolderName = DBManager.GetUser(account.AccountHolder).FullName
                    data1.HolderAddress = DBManager.GetUser(account.AccountHolder).Address
                End If
                Dim hasData As Boolean
                For Each trx In account.Transactions
                    hasData = False

                    If Me._viewer.dateSel.SelectedIndex <> 6 Then
                        If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                            ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                            hasData = True
                        Else
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                ' is the transaction date within the range that we want???
                                hasData = True
                            End If
                        End If

                    Else
                        ' ALL transactions
                        hasData = True

                    End If

                    If hasData Then
                        ' Requires at least one split that resolves to an income category.
                        hasData = False
                        For Each trxCat In trx.Categories
                            If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Income Then
                                    hasData = True
                                End If
                            End If
                        Next

                        If hasData Then
                            If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then
                                trx.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                            End If

                            ' Same totals step as the spending variant over income categories: one
                            ' account, FromDate to ToDate as stored, zero totals left out.
                            For Each currentCategory In DBManager.TransactionCategories
                                If currentCategory.Type = Transaction.TransactionTypes.Income Then


                                    Dim catPortion As New AccountRegisterData.CategoryPortionDetailed
                                    Dim tmpActs As New Collection(Of Integer)
                                    tmpActs.Add(account.ID)
                                    catPortion.CategoryName = currentCategory.GetPathFromParent("") & currentCategory.Name
                                    catPortion.Amount = currentCategory.GetCategoryTotal(False, tmpActs, FromDate, ToDate, False)
                                    If catPortion.Amount <> 0 Then
                                        data1.CategoriesAdvanced.Add(catPortion)
                                    End If
                                End If

                            Next

                            ' As in the spending variant, the transaction joins the second data
                            ' source through SerializationManager.clone.
                            trxData.Add(SerializationManager.clone(trx))

                        End If
                    End If

                Next


                bindSrc1.DataSource = data1
                bindSrc2.DataSource = trxData
                bindSrc3.DataSource = data1.CategoriesAdvanced


                Me._viewer.ReportViewer1.RefreshReport()
            End If


        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same row building as CreateSpendingByCategoryReport, but from splits in income categories;
    ''' the report definition and title differ too.
    ''' </summary>
    Public Sub CreateIncomeByCategoryReport(Optional ByVal AccountID As Integer = -1)
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.IncomeByCategory

            Dim reportRows As New Collection(Of TransactionReportRecord)

            Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
            Dim dataSource1Data As New AccountRegisterReportData
            Dim bindSrc As New BindingSource

            dataSource1.Name = "CheckStudioPersonalV2_TransactionReportRecord"
            dataSource1.Value = bindSrc
            _viewer.ReportViewer1.LocalReport.DataSources.Clear()
            _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)

            _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.IncomeByCategoryFinal.rdlc"

            If _viewer.actCmb.SelectedIndex > 0 Then
                If DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString) IsNot Nothing Then
                    AccountID = DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString).ID
                End If
            End If

            Dim reportTitle As Microsoft.Reporting.WinForms.ReportParameter
            Dim reportRange As Microsoft.Reporting.WinForms.ReportParameter


            If AccountID = -1 Then
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Income by Category Report for ALL ACCOUNTS")

            Else
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Income by Category Report for " & DBManager.GetAccount(AccountID).Name.ToUpper.Trim)

            End If

            If _viewer.dateSel.SelectedIndex = 6 Then
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for ALL DATES")

            Else
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for " & FromDate.ToShortDateString & " to " & ToDate.ToShortDateString)

            End If


            Dim userID As Microsoft.Reporting.WinForms.ReportParameter

            If DBManager.GetUser(DBManager.CurrentUser) IsNot Nothing Then

                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", DBManager.GetUser(DBManager.CurrentUser).UserID)
            Else
                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", "")

            End If

            Dim reportParams() As Microsoft.Reporting.WinForms.ReportParameter

            ReDim reportParams(2)
            reportParams(0) = reportTitle
            reportParams(1) = reportRange
            reportParams(2) = userID


            Me._viewer.ReportViewer1.LocalReport.SetParameters(reportParams)

            bindSrc.DataSource = GetType(Collection(Of Transaction))

            Dim isOK As Boolean

            For Each currentAccount In DBManager.Accounts
                isOK = False
                If AccountID = -1 Then
                    isOK = True
                Else
                    If currentAccount.ID = AccountID Then
                        isOK = True
                    End If
                End If

                If isOK Then

                    For Each trx In currentAccount.Transactions

                        Dim hasData As Boolean = False
                        If Me._viewer.dateSel.SelectedIndex <> 6 Then
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                                ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                                hasData = True
                            Else
                                ' Same day-only filter as the other builders, including the rule
                                ' for a ToDate two or more days before FromDate.
                                If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                    ' is the transaction date within the range that we want???
                                    hasData = True
                                End If
                            End If
                        Else
                            ' ALL transactions
                            hasData = True
                        End If

                        If hasData Then
                            ' go through all the transation detail
                            For Each trxCat In trx.Categories
                                ' Keeps only splits in income categories; everything else is
                                ' skipped before the row search.
                                If DBManager.GetTransactionCategory(trxCat.CategoryID) Is Nothing OrElse DBManager.GetTransactionCategory(trxCat.CategoryID).Type <> Transaction.TransactionTypes.Income Then Continue For

                                Dim newDetail As Boolean = True
                                For Each existingRow As TransactionReportRecord In reportRows
                                    If existingRow.AccountName = currentAccount.Name And existingRow.CategoryName = DBManager.GetTransactionCategory(trxCat.CategoryID).Name Then
                                        ' if the account name and category name already exist, the transaction is not new and should not be added AGAIN
                                        newDetail = False
                                        ' The category is Income here, so an income transaction
                                        ' adds the split and any other type subtracts it: 100.00
                                        ' from a deposit followed by 20.00 on a withdrawal leaves
                                        ' 80.00.
                                        If trx.TransactionType = DBManager.GetTransactionCategory(trxCat.CategoryID).Type Then
                                            existingRow.CategoryAmount += trxCat.Amount

                                        Else
                                            ' this is the reverse approach, in case there's a weird transaction type-category type that occurs
                                            existingRow.CategoryAmount -= trxCat.Amount
                                        End If

                                        ' Stops at the first match; keys stay unique because rows
                                        ' are only added for keys with no match.
                                        Exit For
                                    End If
                                Next
                                If newDetail Then

                                    Dim trxReportRecord As New TransactionReportRecord

                                    trxReportRecord.AccountName = currentAccount.Name
                                    trxReportRecord.TransactionDate = trx.CreatedOn
                                    trxReportRecord.TransactionID = trx.ID.ToString
                                    trxReportRecord.TransactionAmount = trx.Amount
                                    trxReportRecord.TransactionMemo = trx.Memo
                                    trxReportRecord.Balance = currentAccount.AccountBalance
                                    trxReportRecord.ClearedBalance = currentAccount.AccountClearedBalance
                                    trxReportRecord.TransactionStatus = trx.TransactionStatus.ToString
                                    If trx.TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck Then
                                        trxReportRecord.TransactionRefType = trx.CheckNumber
                                    Else

                                        trxReportRecord.TransactionRefType = trx.TransactionNumberType.ToString
                                    End If

                                    If trx.TransactionType = Transaction.TransactionTypes.Expense Then
                                        trxReportRecord.TransactionType = "Withdrawal"
                                        ' if it's a withdrawal, flag it as negative
                                        trxReportRecord.TransactionAmount *= -1

                                    Else
                                        trxReportRecord.TransactionType = "Deposit"
                                    End If

                                    If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then
                                        trxReportRecord.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                                    End If

                                    trxReportRecord.CategoryAmount = trxCat.Amount

                                    ' Only income categories reach this point, so CategoryType is
                                    ' always Income and the amount is negated only for an expense
                                    ' transaction.
                                    If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                        If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                            trxReportRecord.CategoryType = "Expense"
                                            If trx.TransactionType = Transaction.TransactionTypes.Income Then
                                                trxReportRecord.CategoryAmount *= -1
                                            End If
                                        Else
                                            trxReportRecord.CategoryType = "Income"
                                            If trx.TransactionType = Transaction.TransactionTypes.Expense Then
                                                trxReportRecord.CategoryAmount *= -1
                                            End If
                                        End If


                                        trxReportRecord.CategoryName = DBManager.GetTransactionCategory(trxCat.CategoryID).Name

                                        reportRows.Add(trxReportRecord)
                                    End If
                                End If
                            Next

                        End If

                    Next


                End If

            Next


            bindSrc.DataSource = reportRows

            Me._viewer.ReportViewer1.RefreshReport()

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Income counterpart of CreateSpendingByPayeeReportOLD: the same payee grouping in
    ''' CategoriesAdvanced through catData, but a transaction needs an income split and income
    ''' splits carry the amounts.
    ''' </summary>
    Public Sub CreateIncomeByPayeeReportOld()
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.IncomeByPayee
            Dim account As Account = DBManager.GetAccount(_viewer.actCmb.Text)

            If account IsNot Nothing Then

                Dim trxData As New Collection(Of Transaction)
                Dim catData As New Collection(Of Integer)

                _accountRegisterReportActID = account.ID
                Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
                Dim dataSource2 As New Microsoft.Reporting.WinForms.ReportDataSource
                Dim dataSource3 As New Microsoft.Reporting.WinForms.ReportDataSource

                Dim data1 As New AccountRegisterData
                Dim bindSrc1 As New BindingSource
                Dim bindSrc2 As New BindingSource
                Dim bindSrc3 As New BindingSource

                dataSource1.Name = "CheckStudioPersonalV2_AccountRegisterData"
                dataSource1.Value = bindSrc1

                dataSource2.Name = "CheckStudioPersonalV2_Transactions"
                dataSource2.Value = bindSrc2

                dataSource3.Name = "CheckStudioPersonalV2_CategoriesAdvanced"
                dataSource3.Value = bindSrc3

                _viewer.ReportViewer1.LocalReport.DataSources.Clear()
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource2)
                _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource3)

                _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.IncomeByPayee.rdlc"

                bindSrc1.DataSource = GetType(AccountRegisterData)

                bindSrc2.DataSource = GetType(Collection(Of Transaction))

                bindSrc3.DataSource = GetType(Collection(Of AccountRegisterData.CategoryPortionDetailed))

                data1.Name = account.Name
                data1.CurrentAccountBalance = account.AccountBalance
                data1.ClearedAccountBalance = account.AccountClearedBalance
                data1.AccountNumber = account.AccountNumber

                If DBManager.GetUser(account.AccountHolder) IsNot Nothing Then
                    data1.HolderName = DBManager.GetUser(account.AccountHolder).FullName
                    data1.HolderAddress = DBManager.GetUser(account.AccountHolder).Address
                End If
                Dim hasData As Boolean
                For Each trx In account.Transactions
                    hasData = False

                    If Me._viewer.dateSel.SelectedIndex <> 6 Then
                        If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                            ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                            hasData = True
                        Else
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                ' is the transaction date within the range that we want???
                                hasData = True
                            End If
                        End If

                    Else
                        ' ALL transactions
                        hasData = True

                    End If

                    If hasData Then
                        hasData = False
                        For Each trxCat In trx.Categories
                            If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Income Then
                                    hasData = True
                                End If
                            End If
                        Next

                        If hasData Then
                            If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then
                                trx.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                            End If

                            ' if the category isn't yet in the collection... add it
                            Dim catPortion As AccountRegisterData.CategoryPortionDetailed
                            Dim isNewPayee As Boolean = False
                            ' A first sighting of a payee ID records it in catData before the
                            ' splits are read.
                            If Not catData.Contains(trx.PayeeID) Then
                                catPortion = New AccountRegisterData.CategoryPortionDetailed
                                catData.Add(trx.PayeeID)
                                isNewPayee = True
                            Else
                                ' get the AccountRegisterData.CategoryPortionDetailed
                                Dim catNum As Integer = 0
                                ' Same scan as the spending variant; the last entry with this
                                ' payee ID is the one updated.
                                For catNum = 0 To data1.CategoriesAdvanced.Count - 1
                                    If data1.CategoriesAdvanced(catNum).CategoryID = trx.PayeeID Then
                                        catPortion = data1.CategoriesAdvanced(catNum)
                                    End If
                                Next
                            End If

                            For Each trxCat In trx.Categories
                                If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                    If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Income Then
                                        If isNewPayee Then
                                            catPortion.ParentID = trx.ID.ToString
                                            If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                                If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Income Then
                                                    ' For a new payee, an income transaction sets the
                                                    ' amount to the split and any other type to its
                                                    ' negative.
                                                    If trx.TransactionType = Transaction.TransactionTypes.Income Then
                                                        catPortion.Amount = trxCat.Amount
                                                    Else
                                                        catPortion.Amount = -1 * trxCat.Amount
                                                    End If
                                                End If
                                            End If


                                            catPortion.CategoryID = trx.PayeeID
                                            catPortion.CategoryName = trx.PayeeName

                                            data1.CategoriesAdvanced.Add(catPortion)

                                        Else
                                            If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing Then
                                                If DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Income Then
                                                    ' Existing payee: an income transaction adds the
                                                    ' split, any other type subtracts it.
                                                    If trx.TransactionType = Transaction.TransactionTypes.Income Then
                                                        catPortion.Amount += trxCat.Amount
                                                    Else
                                                        catPortion.Amount -= trxCat.Amount

                                                    End If
                                                End If
                                            End If

                                        End If
                                    End If
                                End If
                            Next


                            trxData.Add(SerializationManager.clone(trx))

                        End If
                    End If

                Next


                bindSrc1.DataSource = data1
                bindSrc2.DataSource = trxData
                bindSrc3.DataSource = data1.CategoriesAdvanced


                Me._viewer.ReportViewer1.RefreshReport()
            End If


        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Income counterpart of CreateSpendingByPayeeReport: one row per pair of account name and
    ''' payee name, summing income splits. It keeps the same rules for unknown payees, the row
    ''' search made before the date test, and a zero total on a first transaction adding no row.
    ''' </summary>
    Public Sub CreateIncomeByPayeeReport(Optional ByVal AccountID As Integer = -1)
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.IncomeByPayee

            Dim reportRows As New Collection(Of TransactionReportRecord)

            Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
            Dim dataSource1Data As New AccountRegisterReportData
            Dim bindSrc As New BindingSource

            dataSource1.Name = "CheckStudioPersonalV2_TransactionReportRecord"
            dataSource1.Value = bindSrc
            _viewer.ReportViewer1.LocalReport.DataSources.Clear()
            _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)

            _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.IncomeByPayeeFinal.rdlc"

            If _viewer.actCmb.SelectedIndex > 0 Then
                If DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString) IsNot Nothing Then
                    AccountID = DBManager.GetAccount(_viewer.actCmb.SelectedItem.ToString).ID
                End If
            End If

            Dim reportTitle As Microsoft.Reporting.WinForms.ReportParameter
            Dim reportRange As Microsoft.Reporting.WinForms.ReportParameter


            If AccountID = -1 Then
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Income by Payee Report for ALL ACCOUNTS")

            Else
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Income by Payee Report for " & DBManager.GetAccount(AccountID).Name.ToUpper.Trim)

            End If

            If _viewer.dateSel.SelectedIndex = 6 Then
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for ALL DATES")

            Else
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for " & FromDate.ToShortDateString & " to " & ToDate.ToShortDateString)

            End If


            Dim userID As Microsoft.Reporting.WinForms.ReportParameter

            If DBManager.GetUser(DBManager.CurrentUser) IsNot Nothing Then

                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", DBManager.GetUser(DBManager.CurrentUser).UserID)
            Else
                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", "")

            End If

            Dim reportParams() As Microsoft.Reporting.WinForms.ReportParameter

            ReDim reportParams(2)
            reportParams(0) = reportTitle
            reportParams(1) = reportRange
            reportParams(2) = userID


            Me._viewer.ReportViewer1.LocalReport.SetParameters(reportParams)

            bindSrc.DataSource = GetType(Collection(Of Transaction))

            Dim isOK As Boolean

            For Each currentAccount In DBManager.Accounts
                isOK = False
                If AccountID = -1 Then
                    isOK = True
                Else
                    If currentAccount.ID = AccountID Then
                        isOK = True
                    End If
                End If

                If isOK Then

                    For Each trx In currentAccount.Transactions

                        Dim hasData As Boolean = False
                        If Me._viewer.dateSel.SelectedIndex <> 6 Then
                            If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(Me.ToDate.ToShortDateString & " 11:59:59PM")) <= -1 Then
                                ' the final date is outside the date range....and it's NOT the ALL TRANSACTIONS date
                                hasData = True
                            Else
                                If DateDiff(DateInterval.Day, CDate(Me.FromDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 12:00:00AM")) >= 0 And DateDiff(DateInterval.Day, CDate(Me.ToDate.ToShortDateString & " 12:00:00AM"), CDate(trx.CreatedOn.ToShortDateString & " 11:59:59PM")) <= 0 Then
                                    ' is the transaction date within the range that we want???
                                    hasData = True
                                End If
                            End If
                        Else
                            ' ALL transactions
                            hasData = True
                        End If


                        ' As in the spending version, the payee name is set on the transaction
                        ' before the date test decides anything.
                        If DBManager.GetPayee(trx.PayeeID) IsNot Nothing Then trx.PayeeName = DBManager.GetPayee(trx.PayeeID).Name
                        Dim newDetail As Boolean = True
                        For Each existingRow As TransactionReportRecord In reportRows
                            If existingRow.AccountName = currentAccount.Name And existingRow.PayeeName = trx.PayeeName Then
                                ' if the account name and payee name already exist, the transaction is not new and should not be added AGAIN
                                newDetail = False

                                Exit For
                            End If
                        Next

                        If DBManager.GetPayee(trx.PayeeID) Is Nothing Then
                            hasData = False
                        End If

                        If hasData Then
                            ' for this report: the annoying part - if this isnt flagged as a new row
                            ' we have to pick out the category and score the amount FOR THAT PAYEE

                            ' go through all the transation detail
                            Dim trxReportRecord As New TransactionReportRecord

                            trxReportRecord.AccountName = currentAccount.Name
                            trxReportRecord.Balance = currentAccount.AccountBalance
                            trxReportRecord.ClearedBalance = currentAccount.AccountClearedBalance
                            trxReportRecord.TransactionStatus = trx.TransactionStatus.ToString
                            trxReportRecord.PayeeName = DBManager.GetPayee(trx.PayeeID).Name

                            For Each trxCat In trx.Categories
                                ' Only income splits count toward the payee's total; AndAlso skips
                                ' the Type read for unknown categories.
                                If DBManager.GetTransactionCategory(trxCat.CategoryID) IsNot Nothing AndAlso DBManager.GetTransactionCategory(trxCat.CategoryID).Type = Transaction.TransactionTypes.Income Then

                                    If Not newDetail Then
                                        ' if we're editing an existing record...
                                        For Each existingRow As TransactionReportRecord In reportRows
                                            If existingRow.AccountName = currentAccount.Name And existingRow.PayeeName = trx.PayeeName Then
                                                If trx.TransactionType = DBManager.GetTransactionCategory(trxCat.CategoryID).Type Then
                                                    existingRow.CategoryAmount += trxCat.Amount
                                                Else
                                                    existingRow.CategoryAmount -= trxCat.Amount
                                                End If
                                            End If
                                        Next
                                        Continue For
                                    Else
                                        ' An income transaction adds each income split and any
                                        ' other type subtracts it. A 500.00 deposit from one payer
                                        ' opens the row at 500.00, and a 50.00 withdrawal to that
                                        ' payee split into an income category in the same account
                                        ' lowers it to 450.00.
                                        trxReportRecord.CategoryAmount += If(trx.TransactionType = DBManager.GetTransactionCategory(trxCat.CategoryID).Type, trxCat.Amount, -trxCat.Amount)
                                    End If

                                End If

                            Next


                            ' we're doing something slightly different here... if the row is new, add it as a new one, if NOT new we have to pre-select the specific category record where we'll add the amount
                            If newDetail Then
                                ' Same zero-total rule as the spending version.
                                If trxReportRecord.CategoryAmount <> 0 Then
                                    ' for this report, only add the records with a value
                                    reportRows.Add(trxReportRecord)
                                End If
                            End If

                        End If

                    Next


                End If

            Next


            bindSrc.DataSource = reportRows

            Me._viewer.ReportViewer1.RefreshReport()

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Lists, for every category line of the selected budget or of all budgets, the budgeted amount
    ''' beside the actual total from GetCategoryTotal over the budget's own accounts. The account
    ''' selector plays no part, and the date range is passed to GetCategoryTotal as FromDate and
    ''' ToDate, even for the All choice.
    ''' </summary>
    Public Sub CreateBudgetReport(Optional ByVal BudgetID As Integer = -1)
        Try
            _viewer.ReportViewer1.CreateControl()
            _viewer.ReportViewer1.Reset()
            Me.CurrentReport = ReportingPaneHandler.ReportTypes.BudgetReport

            Dim reportRows As New Collection(Of BudgetReportRecord)


            Dim dataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
            Dim dataSource1Data As New AccountRegisterReportData
            Dim bindSrc As New BindingSource

            ' Different dataset name and row type from the transaction reports; the name must
            ' match the dataset in BudgetReport.rdlc.
            dataSource1.Name = "CheckStudioPersonalV2_BudgetReportRecord"
            dataSource1.Value = bindSrc
            _viewer.ReportViewer1.LocalReport.DataSources.Clear()
            _viewer.ReportViewer1.LocalReport.DataSources.Add(dataSource1)

            _viewer.ReportViewer1.LocalReport.ReportEmbeddedResource = "CheckStudioPersonalV2.BudgetReport.rdlc"

            ' A named budget overrides the BudgetID argument; GetBudget receives the trimmed name
            ' shown in the list.
            If _viewer.budgetList.SelectedIndex > 0 Then
                If DBManager.GetBudget(_viewer.budgetList.SelectedItem.ToString) IsNot Nothing Then
                    BudgetID = DBManager.GetBudget(_viewer.budgetList.SelectedItem.ToString).ID
                End If
            End If

            Dim reportTitle As Microsoft.Reporting.WinForms.ReportParameter
            Dim reportRange As Microsoft.Reporting.WinForms.ReportParameter


            If BudgetID = -1 Then
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Budget Report for ALL BUDGETS")

            Else
                ' A BudgetID passed by a caller while the list sits at index 0 is looked up again
                ' here for the title.
                reportTitle = New Microsoft.Reporting.WinForms.ReportParameter("ReportTitle", "Budget Report for " & DBManager.GetBudget(BudgetID).Name.ToUpper.Trim)

            End If

            ' Index 6 only changes the wording here. The actual amounts still come from FromDate
            ' and ToDate, which the All choice sets to Date.MinValue and the present moment.
            If _viewer.dateSel.SelectedIndex = 6 Then
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for ALL DATES")

            Else
                reportRange = New Microsoft.Reporting.WinForms.ReportParameter("ReportRange", "Including transactions for " & FromDate.ToShortDateString & " to " & ToDate.ToShortDateString)

            End If


            Dim userID As Microsoft.Reporting.WinForms.ReportParameter

            If DBManager.GetUser(DBManager.CurrentUser) IsNot Nothing Then

                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", DBManager.GetUser(DBManager.CurrentUser).UserID)
            Else
                userID = New Microsoft.Reporting.WinForms.ReportParameter("UserID", "")

            End If

            Dim reportParams() As Microsoft.Reporting.WinForms.ReportParameter

            ReDim reportParams(2)
            reportParams(0) = reportTitle
            reportParams(1) = reportRange
            reportParams(2) = userID


            Me._viewer.ReportViewer1.LocalReport.SetParameters(reportParams)

            bindSrc.DataSource = GetType(Collection(Of Transaction))

            ' Budgets are read from DBManager.Budgets in stored order and rows follow that order.
            For Each currentBudget In DBManager.Budgets
                Dim isOK As Boolean = False
                ' Or evaluates both sides; -1 admits every budget, any other value only budgets
                ' with that ID.
                If currentBudget.ID = BudgetID Or BudgetID = -1 Then
                    ' Each category line of a budget becomes one row, so a budget with five lines
                    ' gives five rows when all their categories resolve.
                    For Each currentCategory In currentBudget.Categories
                        Dim detailRow As New BudgetReportRecord

                        detailRow.BudgetName = currentBudget.Name

                        ' Budget lines whose category GetTransactionCategory cannot find produce
                        ' no row.
                        If DBManager.GetTransactionCategory(currentCategory.CategoryID) IsNot Nothing Then

                            detailRow.CategoryName = DBManager.GetTransactionCategory(currentCategory.CategoryID).Name
                            ' Any category type other than Expense is labelled Income.
                            If DBManager.GetTransactionCategory(currentCategory.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                                detailRow.CategoryType = "Expense"
                            Else
                                detailRow.CategoryType = "Income"
                            End If

                            ' Actual amount for this category over the budget's own account list,
                            ' not the account selector, from FromDate through ToDate.
                            detailRow.ActualAmount = DBManager.GetTransactionCategory(currentCategory.CategoryID).GetCategoryTotal(False, currentBudget.Accounts, FromDate, ToDate, False)
                            detailRow.BugetedAmount = currentCategory.Amount

                            ' Difference is budget minus actual: budgeted 200.00 with 150.00
                            ' actual gives 50.00, and with 250.00 actual gives -50.00.
                            detailRow.Difference = detailRow.BugetedAmount - detailRow.ActualAmount

                            reportRows.Add(detailRow)
                        End If

                    Next

                End If

            Next


            ' Rows are bound after every selected budget has been walked; a budget with no
            ' resolvable categories adds nothing.
            bindSrc.DataSource = reportRows

            Me._viewer.ReportViewer1.RefreshReport()

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    Public Sub CreateAccountRegisterByStatusReport(ByVal AccountID As Integer)
        Try

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub




End Class
