' Builds a ScheduledPayment from this form's controls, asks about unsaved changes on close, and
' saves the payment through DBManager under the chosen account. CreateScheduledPayment is the one
' place that reads the controls into a payment, and the close check, SaveScheduledPayment and both
' save buttons go through it. EditMode, EditingPaymentID and OldAccountID together name the stored
' payment the form stands for. EditMode must be set before Load, because Load fills defaults and
' categories only in add mode, and a successful add switches all three to edit mode. CatPortions
' holds split portions from SplitEntryForm, which CreateScheduledPayment copies into the
' transaction when categoryBox index 0 is chosen with ShowSplitter set.
Imports System.Collections.Specialized
Public Class ScheduledPaymentEditor

#Region "Variables"
    ''' <summary>
    ''' False means add mode. SaveScheduledPayment flips it after a successful add, and also to
    ''' False when the payment moves to another account.
    ''' </summary>
    Private _editMode As Boolean = False
    ''' <summary>
    ''' Copied into the built payment's ID in edit mode, and used with OldAccountID to fetch the
    ''' stored copy on close.
    ''' </summary>
    Private _EditingPaymentID As Integer
    ''' <summary>
    ''' Account the stored payment lives in. SaveScheduledPayment compares it with AccountID to
    ''' detect a move to another account.
    ''' </summary>
    Private _oldAccountID As Integer
    ''' <summary>
    ''' When True, selecting categoryBox index 0 opens the split dialog instead of choosing a single
    ''' category.
    ''' </summary>
    Private _showSplitter As Boolean = False

    ''' <summary>
    ''' Replaced as a whole each time the split dialog returns OK, and left as it was when the
    ''' dialog is cancelled.
    ''' </summary>
    Private _catPortions As New Collections.ObjectModel.Collection(Of CategoryPortion)

    ''' <summary>
    ''' Replaced by HelpToolStripButton_Click whenever it is not visible, because a closed form
    ''' cannot be shown again.
    ''' </summary>
    Private helpForm As New HelpWindow
#End Region


#Region "Properties"
    Public Property EditMode() As Boolean
        Get
            Return _editMode
        End Get
        Set(ByVal value As Boolean)
            _editMode = value
        End Set
    End Property


    Public Property EditingPaymentID() As Integer
        Get
            Return _EditingPaymentID
        End Get
        Set(ByVal value As Integer)
            _EditingPaymentID = value
        End Set
    End Property


    Public Property OldAccountID() As Integer
        Get
            Return _oldAccountID
        End Get
        Set(ByVal value As Integer)
            _oldAccountID = value
        End Set
    End Property


    ''' <summary>
    ''' Resolves the account from accountBox text, which holds account names (see LoadAccounts), and
    ''' returns -1 when the box is empty.
    ''' </summary>
    Public ReadOnly Property AccountID() As Integer
        Get
            If Not String.IsNullOrEmpty(accountBox.Text) Then
                Dim acct As Account
                acct = DBManager.GetAccount(accountBox.Text)
                Return acct.ID
            Else
                Return -1
            End If
        End Get
    End Property


    Public Property ShowSplitter() As Boolean
        Get
            Return _showSplitter
        End Get
        Set(ByVal value As Boolean)
            _showSplitter = value
        End Set
    End Property

    Public ReadOnly Property CatPortions() As Collections.ObjectModel.Collection(Of CategoryPortion)
        Get
            Return _catPortions
        End Get
    End Property

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Unsaved changes are found by comparing a payment freshly built from the form with the stored
    ''' one in edit mode, or with a default ScheduledPayment in add mode. A change of account counts
    ''' as a change. Cancel, or a failed save, keeps the form open. An exception anywhere here lets
    ''' the form close without asking.
    ''' </summary>
    Private Sub ScheduledPaymentEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If EditMode Then
                Dim payment As ScheduledPayment
                ' Fetched by the old account, so a payment whose account was changed in the form
                ' is still compared with where it is stored.
                payment = DBManager.GetScheduledPayment(OldAccountID, EditingPaymentID)
                If Not payment.Equals(CreateScheduledPayment) OrElse DBManager.GetAccount(OldAccountID).Name.Trim <> accountBox.Text.Trim Then
                    Dim result As DialogResult = MessageBox.Show("Do you want to save the changes you made to this scheduled payment?", "Save Recurring Payment", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If result = DialogResult.Yes Then
                        If Not SaveScheduledPayment() Then e.Cancel = True
                    ElseIf result = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                End If
            Else
                Dim basePayment As New ScheduledPayment
                If Not basePayment.Equals(CreateScheduledPayment) Then
                    Dim result As DialogResult = MessageBox.Show("Do you want to save the changes you made to this scheduled payment?", "Save Recurring Payment", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.Yes Then
                        If Not SaveScheduledPayment() Then e.Cancel = True
                    ElseIf result = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub ScheduledPaymentEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In edit mode the pane handler has already filled in the stored reminder.
        If Not EditMode Then LoadDefaults()
        ' Accounts and payees are reloaded in both modes, while the category list is only built
        ' here in add mode.
        LoadAccounts()
        LoadPayees()
        If Not EditMode Then LoadCategories()
        ' The tooltip state comes from My.Settings, and extraHelpButton_Click writes it back.
        SuperTooltip1.Enabled = My.Settings.ShowToolTips
        If My.Settings.ShowToolTips Then
            extraHelpButton.Text = "Turn OFF Tooltips"
            extraHelpButton.CheckState = CheckState.Checked
        Else
            extraHelpButton.Text = "Turn ON Tooltips"
            extraHelpButton.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Through CreateScheduledPayment, alertType index 2 becomes Daily and alertEveryType index 0
    ''' becomes Minute. dueType index 2 is cast straight to RecurrenceTypes. An index beyond a
    ''' combo's items raises an exception, which is swallowed so Load carries on.
    ''' </summary>
    Private Sub LoadDefaults()
        Try
            dueType.SelectedIndex = 2
            alertType.SelectedIndex = 2
            alertEveryType.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only names are listed, and AccountID and SaveScheduledPayment look the account back up by
    ''' that text. An exception leaves the list partly filled.
    ''' </summary>
    Private Sub LoadAccounts()
        Try
            accountBox.Items.Clear()
            If DBManager.Accounts IsNot Nothing Then
                For Each acct As Account In DBManager.Accounts
                    accountBox.Items.Add(acct.Name)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' CreateScheduledPayment resolves PayeeID by looking up the text shown here, so the names act
    ''' as the key.
    ''' </summary>
    Private Sub LoadPayees()
        Try
            payeeBox.Items.Clear()
            If DBManager.Payees IsNot Nothing Then
                For Each p As Payee In DBManager.Payees
                    payeeBox.Items.Add(p.Name)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds expense categories first and income categories after them. CreateCategoryList fills
    ''' categoryList with category IDs as keys. A value above zero makes the new ComboItem take the
    ''' item added just before it as its constructor argument, while zero or less passes Nothing.
    ''' </summary>
    Public Sub LoadCategories()
        Try
            Dim categoryList As New Collections.Specialized.NameValueCollection
            Dim count As Integer
            categoryBox.Items.Clear()
            TransactionCategory.CreateCategoryList(-1, Transaction.TransactionTypes.Expense, -1, categoryList)
            If DBManager.TransactionCategories IsNot Nothing Then
                For count = 0 To categoryList.Keys.Count - 1
                    ' The Type check filters each pass, so only expense categories are added here
                    ' even if categoryList holds other entries.
                    If DBManager.GetTransactionCategory(Convert.ToInt32(categoryList.Keys(count))).Type = Transaction.TransactionTypes.Expense Then
                        ' Only Name is read from the clone.
                        Dim copy As TransactionCategory = CType(SerializationManager.clone(DBManager.GetTransactionCategory(Convert.ToInt32(categoryList.Keys(count)))), TransactionCategory)
                        Dim item As GFControls.ComboItem
                        If Convert.ToInt32(categoryList.Item(count)) > 0 Then
                            ' If the box is still empty, index -1 raises an exception, which the
                            ' outer Catch writes to the console, ending the whole load.
                            item = New GFControls.ComboItem(CType(categoryBox.Items.Item(categoryBox.Items.Count - 1), GFControls.ComboItem))
                        Else
                            item = New GFControls.ComboItem(Nothing)
                        End If
                        item.Text = copy.Name
                        item.ForeColor = Color.Maroon
                        item.BackColor = Color.White
                        item.SelectedForeColor = SystemColors.HighlightText
                        item.SelectedColor = SystemColors.Highlight
                        item.AlternativeText = "(Expense)"
                        categoryBox.Items.Add(item)
                    End If
                Next
            End If
            ' The same collection is passed again without clearing, and the Type check below keeps
            ' only income categories.
            TransactionCategory.CreateCategoryList(-1, Transaction.TransactionTypes.Income, -1, categoryList)
            If DBManager.TransactionCategories IsNot Nothing Then
                For count = 0 To categoryList.Keys.Count - 1
                    If DBManager.GetTransactionCategory(Convert.ToInt32(categoryList.Keys(count))).Type = Transaction.TransactionTypes.Income Then
                        Dim copy As TransactionCategory = CType(SerializationManager.clone(DBManager.GetTransactionCategory(Convert.ToInt32(categoryList.Keys(count)))), TransactionCategory)
                        Dim item As GFControls.ComboItem
                        If Convert.ToInt32(categoryList.Item(count)) > 0 Then
                            item = New GFControls.ComboItem(CType(categoryBox.Items.Item(categoryBox.Items.Count - 1), GFControls.ComboItem))
                        Else
                            item = New GFControls.ComboItem(Nothing)
                        End If
                        item.Text = copy.Name
                        item.ForeColor = Color.ForestGreen
                        item.BackColor = Color.White
                        item.SelectedForeColor = SystemColors.HighlightText
                        item.SelectedColor = SystemColors.Highlight
                        item.AlternativeText = "(Income)"
                        categoryBox.Items.Add(item)
                    End If
                Next
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Building the payment is not read-only: it adds the payee and category to the database.
    ''' Every caller, including the unsaved-changes check on close, triggers those writes. Any
    ''' exception makes it return Nothing.
    ''' </summary>
    Private Function CreateScheduledPayment() As ScheduledPayment
        Dim ret As New ScheduledPayment
        Try
            If EditMode Then
                ' In add mode ID keeps the ScheduledPayment default, which the close check
                ' compares against a new ScheduledPayment.
                ret.ID = EditingPaymentID
            End If

            ret.Name = paymentNamebox.Text

            ret.Transaction = New Transaction()

            Dim payee As New Payee()
            Dim category As New TransactionCategory()

            payee.Name = payeeBox.Text
            Dim categoryName As String = String.Empty
            If categoryBox.SelectedItem IsNot Nothing Then categoryName = categoryBox.SelectedItem.ToString()
            category.Name = categoryName

            ' Index 0 means expense, and any other index, including -1 for no selection, gives
            ' income.
            If typeBox.SelectedIndex = 0 Then
                ret.Transaction.TransactionType = Transaction.TransactionTypes.Expense
            Else
                ret.Transaction.TransactionType = Transaction.TransactionTypes.Income
            End If

            ' Called even when payeeBox is empty.
            DBManager.AddPayee(payee, True, -1)

            If Not String.IsNullOrEmpty(categoryName) Then
                DBManager.AddTransactionCategory(category, True, -1)
                ' An exception from this lookup or delete is swallowed so it cannot abort building
                ' the payment.
                Try
                    DBManager.DeleteTransactionCategory(DBManager.GetTransactionCategory(String.Empty))
                Catch ex As Exception
                End Try
            End If

            With ret.Transaction
                ' With no payee text, PayeeID keeps the Transaction default.
                If Not String.IsNullOrEmpty(payeeBox.Text) Then .PayeeID = DBManager.GetPayee(payeeBox.Text).ID

                If IsNumeric(amountBox.Text) Then .Amount = amountBox.Text
                .Memo = memoBox.Text.Trim
                ' Matching is exact, and any other text, including a typed check number, gives
                ' Blank without the text being kept in the transaction.
                Select Case numberBox.Text
                    Case "Next Check #"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck
                    Case "ATM"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.ATM
                    Case "Draft"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.Draft
                    Case "Direct Deposit"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.DirectDeposit
                    Case "Credit Card"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.CreditCard
                    Case "Transfer"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.Transfer
                    Case "Adjustment"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.Adjustment
                    Case "Deposit"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.Deposit
                    Case "Cash"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.Cash
                    Case "Interest"
                        .TransactionNumberType = Transaction.TransactionNumberTypes.Interest
                    Case Else
                        .TransactionNumberType = Transaction.TransactionNumberTypes.Blank
                End Select
                .TransactionStatus = Transaction.TransactionStatuses.Unreconciled
            End With

            ' The dueType index is cast directly, so the combo's item order must follow the
            ' RecurrenceTypes numbering. No selection casts -1.
            ret.RecurrenceCount = CInt(dueCount.Value)
            ret.RecurrenceType = CType(dueType.SelectedIndex, ScheduledPayment.RecurrenceTypes)

            ret.StartDate = dueDateStart.Value.Date
            ret.StopDate = dueDateStop.Value.Date
            ret.PayIndefinately = indefinateCheckbox.Checked

            ret.PrecedingTime = CInt(alertCount.Value)
            ' Explicit mapping. For example, the default index 2 gives Daily, and an index outside
            ' 0 to 5 leaves PrecedingType at its default.
            Select Case alertType.SelectedIndex
                Case 0
                    ret.PrecedingType = ScheduledPayment.RecurrenceTypes.Minute
                Case 1
                    ret.PrecedingType = ScheduledPayment.RecurrenceTypes.Hour
                Case 2
                    ret.PrecedingType = ScheduledPayment.RecurrenceTypes.Daily
                Case 3
                    ret.PrecedingType = ScheduledPayment.RecurrenceTypes.Weekly
                Case 4
                    ret.PrecedingType = ScheduledPayment.RecurrenceTypes.Monthly
                Case 5
                    ret.PrecedingType = ScheduledPayment.RecurrenceTypes.Yearly
            End Select

            ret.SecondaryAlertCount = CInt(alertEveryCount.Value)
            ' Same mapping as the preceding alert. The default index 0 gives Minute.
            Select Case alertEveryType.SelectedIndex
                Case 0
                    ret.SecondaryAlertType = ScheduledPayment.RecurrenceTypes.Minute
                Case 1
                    ret.SecondaryAlertType = ScheduledPayment.RecurrenceTypes.Hour
                Case 2
                    ret.SecondaryAlertType = ScheduledPayment.RecurrenceTypes.Daily
                Case 3
                    ret.SecondaryAlertType = ScheduledPayment.RecurrenceTypes.Weekly
                Case 4
                    ret.SecondaryAlertType = ScheduledPayment.RecurrenceTypes.Monthly
                Case 5
                    ret.SecondaryAlertType = ScheduledPayment.RecurrenceTypes.Yearly
            End Select

            ret.DoNotAlertTwice = donotAlertTwiceCheckbox.Checked
            ret.AlertUser = alertCheckbox.Checked
            ' Every build sets these fields to fresh values: NextPayDate equals StartDate,
            ' LastAlerted is one year before Now, and ShownInitialAlert is False.
            ret.NextPayDate = ret.StartDate
            ret.LastAlerted = DateAdd(DateInterval.Year, -1, Now)
            ret.ShownInitialAlert = False
            ' Index 0 takes the split portions gathered from the split dialog, when the list has
            ' that entry (with ShowSplitter). Any other selection stores one portion carrying the
            ' whole amount.
            If categoryBox.SelectedIndex = 0 And ShowSplitter Then
                For Each catPortion As CategoryPortion In CatPortions
                    ret.Transaction.Categories.Add(catPortion)
                Next
            Else
                If Not String.IsNullOrEmpty(categoryName) Then
                    Dim catPortion As New CategoryPortion
                    ' For example, with categoryName "Rent" and amount "12.50", one portion of
                    ' 12.5 goes to Rent's ID.
                    catPortion.Amount = CDbl(amountBox.Text)
                    catPortion.CategoryID = DBManager.GetTransactionCategory(categoryName).ID
                    ret.Transaction.Categories.Add(catPortion)
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            ret = Nothing
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' On success the form closes, and FormClosing then compares against the copy just stored, now
    ''' in edit mode.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        If SaveScheduledPayment() Then Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in order: name, then account, then building the payment. Each failure shows its
    ''' own message and returns False, which FormClosing uses to keep the form open.
    ''' </summary>
    Private Function SaveScheduledPayment() As Boolean
        Try
            If Not String.IsNullOrEmpty(paymentNamebox.Text) Then
                Dim acct As Account = DBManager.GetAccount(accountBox.Text)
                If acct IsNot Nothing Then
                    Dim payment As ScheduledPayment = CreateScheduledPayment()
                    ' Any exception inside CreateScheduledPayment returns Nothing. With a category
                    ' chosen, a non-numeric amount is the input that leads here.
                    If payment Is Nothing Then
                        MessageBox.Show("You must enter a valid amount for this payment.", "Invalid Amount Entered", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                    ' Moving a payment to another account deletes the stored copy from the old
                    ' account once the payment is built. It then continues as a new one with EditMode
                    ' False, which sends it to AddScheduledPayment instead of UpdateScheduledPayment.
                    If EditMode AndAlso OldAccountID <> AccountID Then
                        Debug.Print("creating a new payment to move into a new account")
                        DBManager.DeleteScheduledPayment(OldAccountID, payment)
                        EditMode = False
                        payment.ID = -1
                    End If
                    If EditMode Then
                        If Not DBManager.UpdateScheduledPayment(AccountID, payment) Then
                            MessageBox.Show(DBManager.ErrorDescription, "Error Saving Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If
                    Else
                        If Not DBManager.AddScheduledPayment(AccountID, payment, True, -1) Then
                            MessageBox.Show(DBManager.ErrorDescription, "Error Saving Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If
                        ' After an add, the form switches to edit mode so later saves update
                        ' instead of adding again. The ID comes from a lookup by payment name
                        ' under the account, not from the add call.
                        EditMode = True
                        OldAccountID = AccountID
                        EditingPaymentID = DBManager.GetScheduledPayment(AccountID, paymentNamebox.Text).ID
                    End If
                    Return True
                Else
                    MessageBox.Show("You must select a source account", "No Account Selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Else
                'prompt user for name
                MessageBox.Show("You must enter a name for this payment.", "No Name Entered", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return False
        End Try
    End Function

    Private Sub categoryBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles categoryBox.SelectedIndexChanged
        ' Opens SplitEntryForm seeded with the current portions. On OK the portions are replaced
        ' and amountBox shows their total with two decimals and a leading digit, so portions of
        ' 0.25 and 0.25 show as "0.50". That numeric text then passes the IsNumeric check in
        ' CreateScheduledPayment.
        If categoryBox.SelectedIndex = 0 And ShowSplitter Then
            'code to show SplitEntryForm here
            Dim splitter As New SplitEntryForm
            splitter.Cats.Clear()
            For Each catPortion As CategoryPortion In CatPortions
                splitter.Cats.Add(catPortion)
            Next

            If splitter.ShowDialog = Windows.Forms.DialogResult.OK Then
                CatPortions.Clear()
                Dim total As System.Decimal
                For Each catPortion As CategoryPortion In splitter.Cats
                    CatPortions.Add(catPortion)
                    total = total + catPortion.Amount
                Next
                amountBox.Text = FormatNumber(total, 2, TriState.True)
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Only the control is disabled. CreateScheduledPayment still copies its value into StopDate
    ''' alongside PayIndefinately.
    ''' </summary>
    Private Sub indefinateCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles indefinateCheckbox.CheckedChanged
        If indefinateCheckbox.Checked Then
            dueDateStop.Enabled = False
        Else
            dueDateStop.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves without closing, then sets EditMode and re-reads EditingPaymentID by payment name
    ''' under the current account, after an update as well as after an add.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Try
            If SaveScheduledPayment() Then
                EditMode = True
                EditingPaymentID = DBManager.GetScheduledPayment(AccountID, paymentNamebox.Text).ID
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A hidden or closed window is replaced before showing. The page is loaded from the Help
    ''' folder under the application's startup path, and any exception ends the handler silently.
    ''' </summary>
    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        Try
            If helpForm Is Nothing Then helpForm = New HelpWindow
            If Not helpForm.Visible Then helpForm = New HelpWindow
            helpForm.WebBrowser1.Url = New Uri(Application.StartupPath & "\Help\Payment Scheduler.htm")
            helpForm.Show()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the tooltips, stores the new state in My.Settings for the next Load, and updates the
    ''' button text and check state to match.
    ''' </summary>
    Private Sub extraHelpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles extraHelpButton.Click
        Try
            SuperTooltip1.Enabled = Not SuperTooltip1.Enabled
            My.Settings.ShowToolTips = SuperTooltip1.Enabled
            If My.Settings.ShowToolTips Then
                extraHelpButton.Text = "Turn OFF Tooltips"
                extraHelpButton.CheckState = CheckState.Checked
            Else
                extraHelpButton.Text = "Turn ON Tooltips"
                extraHelpButton.CheckState = CheckState.Unchecked
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
