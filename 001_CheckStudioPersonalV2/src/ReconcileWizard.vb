''' <summary>
''' Walks the user through reconciling one account against a bank statement, moving across three
''' client panels of ContainerBar1: choose account, enter statement information, then follow the
''' reconcile instructions. The account is identified only by the name in accountList.Text, and
''' every balance or account read goes back to DBManager by that name, so figures always reflect
''' transactions added during the wizard. Optional surcharge and interest transactions are created
''' once each, guarded by the CreatedSurcharge and CreatedInterest flags. Finishing either marks
''' cleared transactions reconciled directly or, when the difference is not zero, opens
''' ReconcileFixForm, whose events lead to an automatic adjustment or to cancelling. Each handler
''' catches its own exceptions and writes them to the console.
''' </summary>
Public Class ReconcileWizard

    ''' <summary>
    ''' Set only from the ending balance text in nextBut_Click; read by DifferenceBalance and
    ''' UpdateBalanceLabels.
    ''' </summary>
    Private _statementBalance As Double
    ''' <summary>
    ''' Once a surcharge or interest transaction has been created, going back and pressing Next
    ''' again does not create a second one, because these flags stay true for the life of the
    ''' wizard.
    ''' </summary>
    Private _createdSurcharge As Boolean = False
    Private _createdInterest As Boolean = False

    Public Property StatementBalance() As Double
        Get
            Return _statementBalance
        End Get
        Set(ByVal value As Double)
            _statementBalance = value
        End Set
    End Property

    Public ReadOnly Property ClearedBalance() As Double
        Get
            ' Looked up on every read, so the value includes any surcharge or interest transaction
            ' saved since the last read.
            Return DBManager.GetAccount(accountList.Text).AccountClearedBalance
        End Get
    End Property

    ''' <summary>
    ''' Statement balance minus cleared balance, to the cent. For example, 1,250.00 - 1,200.00 =
    ''' 50.00. Zero means the account is reconciled.
    ''' </summary>
    Public ReadOnly Property DifferenceBalance()
        Get
            ' Rounding removes tiny floating-point residues from the Double subtraction, so the
            ' exact zero test in doneBut_Click can succeed.
            Return Math.Round(_statementBalance - ClearedBalance, 2)
        End Get
    End Property

    Public Property CreatedSurcharge() As Boolean
        Get
            Return _createdSurcharge
        End Get
        Set(ByVal value As Boolean)
            _createdSurcharge = value
        End Set
    End Property

    Public Property CreatedInterest() As Boolean
        Get
            Return _createdInterest
        End Get
        Set(ByVal value As Boolean)
            _createdInterest = value
        End Set
    End Property

    Private Sub backbut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backbut.Click
        Try
            ' Returns from the instructions panel to the statement panel; the entered values stay
            ' in their boxes.
            ContainerBar1.SelectedClientPanel = ContainerBarClientPanel1
            headerLabel.Text = "Statement Information"
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub doneBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles doneBut.Click
        Try
            ' An exact zero is safe to test here only because DifferenceBalance is already rounded
            ' to cents.
            If DifferenceBalance = 0 Then
                FinishReconcile()
                MessageBox.Show("The account has been reconciled!", "Account Reconciled", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Exit Sub
            End If

            Dim fixer As New ReconcileFixForm
            ' Both handlers are attached before ShowDialog; FixAutoAdjust receives the fix form so
            ' it can close it itself.
            AddHandler fixer.AutoAdjustBalance, AddressOf FixAutoAdjust
            AddHandler fixer.CancelReconcile, AddressOf CancelReconcile

            If DifferenceBalance > 0 Then
                ' The difference is shown unsigned and in black when positive; a negative one is
                ' negated and wrapped in parentheses by hand, so -12.5 becomes "($12.50)" in red.
                fixer.balDiffLabel.Text = "$" & FormatNumber(DifferenceBalance, 2, TriState.True, TriState.False, TriState.True)
                fixer.balDiffLabel.ForeColor = Color.Black
            Else
                fixer.balDiffLabel.Text = "($" & FormatNumber(-1 * DifferenceBalance, 2, TriState.True, TriState.False, TriState.True) & ")"
                fixer.balDiffLabel.ForeColor = Color.Red
            End If

            fixer.ShowDialog()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub nextBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBut.Click
        Try
            ' The IsNumeric check is what makes the implicit String-to-Double assignment at the
            ' StatementBalance line safe to reach.
            If IsNumeric(endingBalance.Text) Then
                Dim createSurcharge As Boolean
                Dim createInterest As Boolean

                ' Surcharge and interest are optional: blank or non-numeric text skips them
                ' without a message. The category must differ from the placeholder set by
                ' LoadCategoryBoxes; trimming and upper-casing make "Select a Category" match.
                If IsNumeric(surcharges.Text) Then
                    If UCase(Trim(surchargeCat.Text)) = "SELECT A CATEGORY" Then
                        MessageBox.Show("You must select a category for the bank surcharge transaction.", "Category Not Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        If CreatedSurcharge = False Then
                            createSurcharge = True
                        End If
                    End If
                End If

                If IsNumeric(interest.Text) Then
                    If UCase(Trim(interestCat.Text)) = "SELECT A CATEGORY" Then
                        MessageBox.Show("You must select a category for the interest earned transaction.", "Category Not Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        If CreatedInterest = False Then
                            createInterest = True
                        End If
                    End If
                End If

                ' Creation waits until both checks have passed, so a missing interest category
                ' never leaves a surcharge saved on its own.
                If createSurcharge = True Then
                    CreateSurchargeTransaction()
                End If

                If createInterest = True Then
                    CreateInterestTransaction()
                End If


                ' Stored after the new transactions are saved, so the labels compare the statement
                ' against a cleared balance that already includes them.
                StatementBalance = endingBalance.Text
                UpdateBalanceLabels()

                ContainerBar1.SelectedClientPanel = ContainerBarClientPanel2
                headerLabel.Text = "Reconcile Instructions"

                ' Lets a listener reload its transaction list so the new surcharge and interest
                ' rows appear.
                RaiseEvent RefreshTransactions(Me)
            Else
                MessageBox.Show("You must enter an ending statement balance.", "Ending Balance Not Entered", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub nextBut1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextBut1.Click
        Try
            ' With no account chosen, for example when there are no accounts, the wizard stays on
            ' the first panel.
            If String.IsNullOrEmpty(accountList.Text) = False Then
                ContainerBar1.SelectedClientPanel = ContainerBarClientPanel1
                headerLabel.Text = "Statement Information"
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub backBut1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backBut1.Click
        Try
            headerLabel.Text = "Choose Account"
            ContainerBar1.SelectedClientPanel = ContainerBarClientPanel3
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub accountList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles accountList.SelectedIndexChanged
        Try
            Dim selectedAccount As Account = DBManager.GetAccount(accountList.Text)

            ' Shows the date saved by FinishReconcile, or "Never" for an account not yet
            ' reconciled.
            If selectedAccount.EverReconciled = True Then
                lastReconciled.Text = selectedAccount.LastReconciledDate.Date.ToShortDateString

            Else
                lastReconciled.Text = "Never"
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub ReconcileWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' VisibleChanged fires when the container is shown as well as hidden; ContainerClosed
            ' checks IsOpen to tell them apart.
            AddHandler ContainerBar1.VisibleChanged, AddressOf ContainerClosed

            ContainerBar1.SelectedClientPanel = ContainerBarClientPanel3
            ' Selecting index 0 in LoadAccountsList raises SelectedIndexChanged, which fills the
            ' last-reconciled label for the first account.
            LoadAccountsList()
            LoadCategoryBoxes()

            Dim i As Integer
            ' Writes each control's text and position to the console; it changes no state.
            For i = 0 To ContainerBar1.Controls.Count - 1
                Console.WriteLine(ContainerBar1.Controls.Item(i).Text & " " & ContainerBar1.Controls.Item(i).Location.X & " " & ContainerBar1.Controls.Item(i).Location.Y)
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub CreateSurchargeTransaction()
        Try
            Dim t As New Transaction
            Dim tc As New TransactionCategory
            Dim p As New Payee
            tc.Name = surchargeCat.Text
            tc.Type = Transaction.TransactionTypes.Expense

            ' The payee is the account's bank when that bank record exists, otherwise a fixed
            ' "Bank Surcharges" name.
            If Not DBManager.GetBank(DBManager.GetAccount(accountList.Text).BankID) Is Nothing Then
                p.Name = DBManager.GetBank(DBManager.GetAccount(accountList.Text).BankID).Name
            Else
                p.Name = "Bank Surcharges"
            End If

            ' IDs are then looked up by name rather than taken from the new objects, so the
            ' transaction points to whatever record GetPayee and GetTransactionCategory return for
            ' that name.
            DBManager.AddTransactionCategory(tc, True, -1)
            DBManager.AddPayee(p, True, -1)

            t.CreatedOn = Now
            ' The amount stays as entered; the Expense type carries its direction.
            t.Amount = surcharges.Text
            t.PayeeID = DBManager.GetPayee(p.Name).ID

            Dim pCatg As New CategoryPortion
            pCatg.CategoryID = DBManager.GetTransactionCategory(tc.Name).ID
            ' A single category portion carries the whole amount.
            pCatg.Amount = t.Amount
            t.Categories.Add(pCatg)
            ' Saved as Cleared, so it counts in ClearedBalance and FinishReconcile later turns it
            ' Reconciled.
            t.TransactionStatus = Transaction.TransactionStatuses.Cleared
            t.TransactionType = Transaction.TransactionTypes.Expense
            t.TransactionNumberType = Transaction.TransactionNumberTypes.Draft

            DBManager.AddTransaction(DBManager.GetAccount(accountList.Text).ID, t, True, -1L)

            ' Reached only when every step above succeeded; after an exception the flag stays
            ' false and the next press of Next tries again.
            CreatedSurcharge = True
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub CreateInterestTransaction()
        Try
            Dim t As New Transaction
            Dim tc As New TransactionCategory
            Dim p As New Payee
            tc.Name = interestCat.Text
            ' Interest is recorded as income paid by the account holder, or by "Bank Interest" when the
            ' account has none.
            If Not DBManager.GetUser(DBManager.GetAccount(accountList.Text).AccountHolder) Is Nothing Then
                p.Name = DBManager.GetUser(DBManager.GetAccount(accountList.Text).AccountHolder).FullName
            Else
                p.Name = "Bank Interest"
            End If

            DBManager.AddTransactionCategory(tc, True, -1)
            DBManager.AddPayee(p, True, -1)

            t.CreatedOn = Now
            t.Amount = interest.Text
            t.PayeeID = DBManager.GetPayee(p.Name).ID

            Dim pCatg As New CategoryPortion
            pCatg.CategoryID = DBManager.GetTransactionCategory(tc.Name).ID
            pCatg.Amount = t.Amount
            t.Categories.Add(pCatg)
            t.TransactionStatus = Transaction.TransactionStatuses.Cleared
            ' Income with a DirectDeposit number type, unlike the surcharge's Expense and Draft.
            t.TransactionType = Transaction.TransactionTypes.Income
            t.TransactionNumberType = Transaction.TransactionNumberTypes.DirectDeposit

            DBManager.AddTransaction(DBManager.GetAccount(accountList.Text).ID, t, True, -1L)

            CreatedInterest = True
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateBalanceLabels()
        Try
            ' Each balance is shown unsigned in black when not negative, or negated in parentheses
            ' and coloured when negative; each comparison and display reads ClearedBalance or
            ' DifferenceBalance again from DBManager.
            If StatementBalance < 0 Then
                statementBalanceLabel.ForeColor = Color.RosyBrown
                statementBalanceLabel.Text = "($" & FormatNumber(-1 * StatementBalance, 2, TriState.True, TriState.False, TriState.True) & ")"
            Else
                statementBalanceLabel.ForeColor = Color.Black
                statementBalanceLabel.Text = "$" & FormatNumber(StatementBalance, 2, TriState.True, TriState.False, TriState.True)
            End If

            If ClearedBalance < 0 Then
                clearBalanceLabel.ForeColor = Color.Maroon
                clearBalanceLabel.Text = "($" & FormatNumber(-1 * ClearedBalance, 2, TriState.True, TriState.False, TriState.True) & ")"
            Else
                clearBalanceLabel.ForeColor = Color.Black
                clearBalanceLabel.Text = "$" & FormatNumber(ClearedBalance, 2, TriState.True, TriState.False, TriState.True)
            End If

            If DifferenceBalance < 0 Then
                differenceLabel.ForeColor = Color.Maroon
                differenceLabel.Text = "($" & FormatNumber(-1 * DifferenceBalance, 2, TriState.True, TriState.False, TriState.True) & ")"
            Else
                differenceLabel.ForeColor = Color.Black
                differenceLabel.Text = "$" & FormatNumber(DifferenceBalance, 2, TriState.True, TriState.False, TriState.True)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub ContainerClosed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Only a hide with the container closed disposes the wizard; showing it does nothing.
            If ContainerBar1.IsOpen = False Then
                Me.Dispose()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub LoadAccountsList()
        Try
            ' Cleared first so reloading never duplicates names.
            accountList.Items.Clear()
            Dim acct As Account
            For Each acct In DBManager.Accounts
                accountList.Items.Add(acct.Name)
            Next

            If accountList.Items.Count > 0 Then
                accountList.SelectedIndex = 0
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub LoadCategoryBoxes()
        Try
            surchargeCat.Items.Clear()
            interestCat.Items.Clear()

            Dim tc As TransactionCategory
            ' Both boxes receive the same categories in the same order.
            For Each tc In DBManager.TransactionCategories
                surchargeCat.Items.Add(tc.Name)
                interestCat.Items.Add(tc.Name)
            Next

            ' This placeholder is the text nextBut_Click rejects as "no category chosen".
            surchargeCat.Text = "Select a Category"
            interestCat.Text = "Select a Category"
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub


#Region "Reconcile Fix"

    ''' <summary>
    ''' The amount and type are read before the adjustment is added, because DifferenceBalance is
    ''' recomputed from the account's cleared balance on every read. A positive difference becomes
    ''' Income and a negative one Expense, each of the difference's size, so the cleared balance
    ''' lands on the statement. For example, a statement of 1,250.00 against 1,300.00 cleared gives
    ''' an Expense of 50.00.
    ''' </summary>
    Private Sub FixAutoAdjust(ByVal fixForm As ReconcileFixForm)
        Try

            Dim tNew As New Transaction
            tNew.TransactionStatus = Transaction.TransactionStatuses.Reconciled
            tNew.Amount = Math.Abs(DifferenceBalance)

            Dim p As New Payee
            p.Name = "Not Applicable - Account Adjustment"
            ' The payee and category are created only when missing, and their IDs are then fetched
            ' by name.
            If DBManager.PayeeExists(p) = False Then
                DBManager.AddPayee(p, True, -1)
            End If
            p.ID = DBManager.GetPayee(p.Name).ID

            Dim tc As New TransactionCategory
            tc.Name = "Account Adjustments"
            If DBManager.TransactionCategoryExists(tc) = False Then
                DBManager.AddTransactionCategory(tc, True, -1)
            End If
            tc.ID = DBManager.GetTransactionCategory(tc.Name).ID

            DBManager.AddPayee(p, True, -1)

            If DifferenceBalance < 0 Then
                tNew.TransactionType = Transaction.TransactionTypes.Expense
            Else
                tNew.TransactionType = Transaction.TransactionTypes.Income
            End If
            tNew.TransactionNumberType = Transaction.TransactionNumberTypes.Adjustment

            tNew.PayeeID = p.ID

            Dim cP As New CategoryPortion
            cP.Amount = tNew.Amount
            cP.CategoryID = tc.ID
            tNew.Categories.Add(cP)

            tNew.CreatedOn = Now

            ' The adjustment is created with Reconciled status, so FinishReconcile leaves it alone.
            DBManager.AddTransaction(DBManager.GetAccount(accountList.Text).ID, tNew, True, -1L)

            ' The adjustment is saved before FinishReconcile runs, so the account's cleared
            ' balance now equals the statement balance.
            FinishReconcile()

            ' Closing the fix form lets its ShowDialog call in doneBut_Click return before the
            ' wizard disposes itself.
            fixForm.Close()

            MessageBox.Show("Your account has been reconciled", "Account Reconciled", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Dispose()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Turns every Cleared transaction of the account Reconciled, stamps the account's last
    ''' reconciled date and raises ReconcileDone.
    ''' </summary>
    Private Sub FinishReconcile()
        Try
            Dim x As Integer
            ' Setting x to -1 makes Next restart the scan at index 0 after each change, so the
            ' loop ends only after a full pass finds no Cleared transaction; with n cleared
            ' transactions that is n + 1 passes.
            For x = 0 To DBManager.GetAccount(accountList.Text).Transactions.Count - 1
                If DBManager.GetAccount(accountList.Text).Transactions(x).TransactionStatus = Transaction.TransactionStatuses.Cleared Then
                    DBManager.GetAccount(accountList.Text).Transactions(x).TransactionStatus = Transaction.TransactionStatuses.Reconciled
                    DBManager.UpdateTransaction(DBManager.GetAccount(accountList.Text).ID, DBManager.GetAccount(accountList.Text).Transactions(x))
                    x = -1
                End If
            Next

            ' LastReconciledDate and EverReconciled are what accountList_SelectedIndexChanged
            ' shows the next time this account is picked.
            Dim act As Account = DBManager.GetAccount(accountList.Text)
            act.LastReconciledDate = Now
            act.EverReconciled = True
            DBManager.UpdateAccount(act)

            ' Raised only after the transactions and the account have been saved.
            RaiseEvent ReconcileDone()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub CancelReconcile()
        Try
            Dim result As DialogResult = MessageBox.Show("Are you sure you want to stop reconciling?", "Stop reconciling?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            ' Only Yes disposes the wizard; No and Cancel both leave it open where it was.
            If result = DialogResult.Yes Then
                Me.Dispose()
                Exit Sub
            Else
                Exit Sub
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' ReconcileDone follows a completed reconcile; RefreshTransactions follows new surcharge or
    ''' interest transactions and passes the wizard as sender.
    ''' </summary>
    Public Event ReconcileDone()
    Public Event RefreshTransactions(ByVal sender As Object)

    Private Sub cancelReconcileButton_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles cancelReconcileButton.Activate
        Try
            ' The cancel button asks the same confirmation as the fix form's cancel event.
            CancelReconcile()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
End Class
