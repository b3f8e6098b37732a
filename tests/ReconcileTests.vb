''' <summary>
''' Runs the reconcile wizard end to end on a fresh store and checks what it saved. Each test seeds
''' an account, and Reconcile clicks through the wizard's panels in a host form while DialogAnswers
''' answers the message boxes in the order given. The store is then reloaded, so the assertions read
''' only persisted data. The tests cover transaction statuses, the cleared balance, the reconciled
''' flag and date, and any transaction the wizard adds for an adjustment, a bank fee or interest.
''' </summary>
Public Class ReconcileTests

    ''' <summary>
    ''' Start 1,000.00; cleared: expense 200.00, income 100.00; not cleared: expense 50.00. The
    ''' cleared balance is 900.00.
    ''' </summary>
    Private Shared Function NewAccount() As Integer
        TestStore.Fresh()
        DBManager.AddAccount(New Account With {.Name = "Checking", .StartingBalance = 1000})
        Dim id As Integer = DBManager.GetAccount("Checking").ID
        AddTransaction(id, Transaction.TransactionTypes.Expense, 200, Transaction.TransactionStatuses.Cleared)
        AddTransaction(id, Transaction.TransactionTypes.Income, 100, Transaction.TransactionStatuses.Cleared)
        AddTransaction(id, Transaction.TransactionTypes.Expense, 50, Transaction.TransactionStatuses.Unreconciled)
        Return id
    End Function

    Private Shared Sub AddTransaction(ByVal accountID As Integer, ByVal type As Transaction.TransactionTypes, ByVal amount As Double, ByVal status As Transaction.TransactionStatuses)
        ' Each transaction is created with its status already set, so the seeded ones start out
        ' cleared or unreconciled without other steps.
        DBManager.AddTransaction(accountID, New Transaction With {.TransactionType = type, .Amount = amount, .TransactionStatus = status, .CreatedOn = Now}, True, -1)
    End Sub

    ''' <summary>
    ''' Takes the wizard through its panels as the user does: the account, the statement's ending
    ''' balance (and a bank fee and interest, when given), then Done, with the dialogs that follow
    ''' answered in order.
    ''' </summary>
    Private Shared Sub Reconcile(ByVal endingBalance As String, ByVal bankFee As String, ByVal interest As String, ByVal ParamArray answers() As String)
        ' The wizard is a control, not a form, so it is placed in a host form that is shown before
        ' its buttons are clicked.
        Using host As New Form, dialogs As New DialogAnswers(answers)
            Dim wizard As New ReconcileWizard
            host.Controls.Add(wizard)
            host.Show()
            ' nextBut1 leaves the account panel and nextBut leaves the balance panel; the cents
            ' test reads the difference between nextBut and Done.
            wizard.accountList.SelectedItem = "Checking"
            wizard.nextBut1.PerformClick()
            wizard.endingBalance.Text = endingBalance
            ' A category is named only when an amount is given, and an empty string means none.
            If bankFee <> "" Then
                wizard.surcharges.Text = bankFee
                wizard.surchargeCat.Text = "Bank Fees"
            End If
            If interest <> "" Then
                wizard.interest.Text = interest
                wizard.interestCat.Text = "Interest Earned"
            End If
            wizard.nextBut.PerformClick()
            wizard.doneBut.PerformClick()
            ' Every expected dialog must have appeared, in order.
            Assert.True(dialogs.AllAnswered)
        End Using
        ' The reload comes after the host is disposed, so the tests read saved data.
        TestStore.Reload()
    End Sub

    Private Shared Function Statuses(ByVal accountID As Integer) As Transaction.TransactionStatuses()
        ' Only the three seeded transactions, in order; any the wizard adds come after them and
        ' are left out.
        Return DBManager.GetAccount(accountID).Transactions.Take(3).Select(Function(t) t.TransactionStatus).ToArray
    End Function

    <Fact>
    Public Sub MatchingStatementMarksClearedReconciledAndStampsTheDate()
        Dim id As Integer = NewAccount()

        ' 900.00 equals the cleared balance, so no adjustment is made and only the success box
        ' appears.
        Reconcile("900.00", "", "", "Account Reconciled", "OK")

        Dim acct As Account = DBManager.GetAccount(id)
        ' The two cleared transactions become reconciled, and the uncleared one is left as it was.
        Assert.Equal({Transaction.TransactionStatuses.Reconciled, Transaction.TransactionStatuses.Reconciled, Transaction.TransactionStatuses.Unreconciled}, Statuses(id))
        ' No transaction was added.
        Assert.Equal(3, acct.Transactions.Count)
        Assert.True(acct.EverReconciled)
        Assert.Equal(Today, acct.LastReconciledDate.Date)
    End Sub

    <Theory>
    <InlineData("950.00", Transaction.TransactionTypes.Income, 50)>
    <InlineData("860.00", Transaction.TransactionTypes.Expense, 40)>
    Public Sub AdjustmentBringsClearedBalanceOntoTheStatement(ByVal endingBalance As String, ByVal type As Transaction.TransactionTypes, ByVal amount As Double)
        ' 950 is 50 above the 900 cleared balance, so the adjustment is income of 50; 860 is 40
        ' below it, so the adjustment is an expense of 40.
        Dim id As Integer = NewAccount()

        ' The mismatch box is answered Adjust Balance, then the success box OK.
        Reconcile(endingBalance, "", "", "Balances Do Not Match", "Adjust Balance", "Account Reconciled", "OK")

        Dim acct As Account = DBManager.GetAccount(id)
        Assert.Equal(CDec(endingBalance), acct.AccountClearedBalance)
        ' The adjustment is the fourth transaction, after the seeded three, and must have a real
        ' ID.
        Dim adjustment As Transaction = acct.Transactions(3)
        Assert.NotEqual(Guid.Empty, adjustment.ID)
        Assert.Equal(type, adjustment.TransactionType)
        Assert.Equal(amount, adjustment.Amount)
        Assert.Equal({Transaction.TransactionStatuses.Reconciled, Transaction.TransactionStatuses.Reconciled, Transaction.TransactionStatuses.Unreconciled}, Statuses(id))
        Assert.True(acct.EverReconciled)
    End Sub

    <Fact>
    Public Sub ABankFeeIsRecordedAsAnExpenseInANewExpenseCategory()
        Dim id As Integer = NewAccount()

        ' 885 = 900 - 15, so once the fee counts the balances match and no mismatch box appears.
        Reconcile("885.00", "15.00", "", "Account Reconciled", "OK")

        Dim fee As Transaction = DBManager.GetAccount(id).Transactions(3)
        Assert.Equal(Transaction.TransactionTypes.Expense, fee.TransactionType)
        ' The fee's category must be created as an expense category with the name entered.
        Assert.Equal(Transaction.TransactionTypes.Expense, DBManager.GetTransactionCategory(fee.Categories(0).CategoryID).Type)
        Assert.Equal("Bank Fees", DBManager.GetTransactionCategory(fee.Categories(0).CategoryID).Name)
    End Sub

    <Fact>
    Public Sub InterestOnAnAccountWithNoHolderIsRecordedAsClearedIncome()
        Dim id As Integer = NewAccount()

        ' 901.50 = 900 + 1.50, so the balances match once the interest counts.
        Reconcile("901.50", "", "1.50", "Account Reconciled", "OK")

        Dim earned As Transaction = DBManager.GetAccount(id).Transactions(3)
        Assert.Equal(Transaction.TransactionTypes.Income, earned.TransactionType)
        Assert.Equal(1.5, earned.Amount)
        Assert.Equal("Interest Earned", DBManager.GetTransactionCategory(earned.Categories(0).CategoryID).Name)
        ' The cleared balance includes the interest, so the interest was saved as cleared.
        Assert.Equal(901.5D, DBManager.GetAccount(id).AccountClearedBalance)
    End Sub

    ''' <summary>
    ''' 0.10 + 0.20 - 0.30 leaves a rounding residue in the cleared balance, which must not count as
    ''' a difference.
    ''' </summary>
    <Fact>
    Public Sub ClearedCentsThatMatchTheStatementLeaveNoDifference()
        TestStore.Fresh()
        DBManager.AddAccount(New Account With {.Name = "Checking"})
        Dim id As Integer = DBManager.GetAccount("Checking").ID
        ' In Double arithmetic 0.1 + 0.2 - 0.3 is about 5.6E-17, not 0, yet the wizard must still
        ' find no difference.
        AddTransaction(id, Transaction.TransactionTypes.Income, 0.1, Transaction.TransactionStatuses.Cleared)
        AddTransaction(id, Transaction.TransactionTypes.Income, 0.2, Transaction.TransactionStatuses.Cleared)
        AddTransaction(id, Transaction.TransactionTypes.Expense, 0.3, Transaction.TransactionStatuses.Cleared)
        Using host As New Form, dialogs As New DialogAnswers("Account Reconciled", "OK")
            Dim wizard As New ReconcileWizard
            host.Controls.Add(wizard)
            host.Show()
            wizard.accountList.SelectedItem = "Checking"
            wizard.nextBut1.PerformClick()
            wizard.endingBalance.Text = "0.00"
            wizard.nextBut.PerformClick()
            ' Read after Next and before Done, the difference must be exactly zero.
            Assert.Equal(0.0, CDbl(wizard.DifferenceBalance))
            wizard.doneBut.PerformClick()
            Assert.True(dialogs.AllAnswered)
        End Using
        TestStore.Reload()
        ' All three transactions were cleared, so all three become reconciled.
        Assert.All(DBManager.GetAccount(id).Transactions, Sub(t) Assert.Equal(Transaction.TransactionStatuses.Reconciled, t.TransactionStatus))
    End Sub

    <Fact>
    Public Sub CancellingAtTheDifferenceLeavesTheAccountAsItWas()
        Dim id As Integer = NewAccount()

        ' The mismatch box is answered Cancel, then the stop confirmation Yes.
        Reconcile("950.00", "", "", "Balances Do Not Match", "Cancel", "Stop reconciling?", "Yes")

        Dim acct As Account = DBManager.GetAccount(id)
        Assert.Equal(3, acct.Transactions.Count)
        ' Statuses stay as seeded, no adjustment is added and the cleared balance stays at 900.
        Assert.Equal({Transaction.TransactionStatuses.Cleared, Transaction.TransactionStatuses.Cleared, Transaction.TransactionStatuses.Unreconciled}, Statuses(id))
        Assert.Equal(900D, acct.AccountClearedBalance)
        Assert.False(acct.EverReconciled)
    End Sub
End Class
