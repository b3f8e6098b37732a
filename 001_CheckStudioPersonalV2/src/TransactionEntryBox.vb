Imports System.Collections.ObjectModel

Public Class TransactionEntryBox

    ''' <summary>
    ''' Set the Account ID associated with this TransactionEntryBox
    ''' </summary>
    ''' <value>Integer</value>
    Public Property AccountID() As Integer
        Get
            Return _accountID
        End Get
        Set(ByVal value As Integer)
            _accountID = value
        End Set
    End Property
    Private _accountID As Integer

    ''' <summary>
    ''' Returns the value whether the TransactionEntryBox's data is being edited
    ''' </summary>
    ''' <value>Boolean</value>
    Public Property Editing() As Boolean
        Get
            Return _editing
        End Get
        Set(ByVal value As Boolean)
            _editing = value
        End Set
    End Property
    Private _editing As Boolean = False

    ''' <summary>
    ''' Returns a Guid that refects the TransactionID of the Transaction being Edited
    ''' </summary>
    ''' <value>Guid</value>
    Public Property TransactionID() As Guid
        Get
            Return _transactionID
        End Get
        Set(ByVal value As Guid)
            _transactionID = value
        End Set
    End Property
    Private _transactionID As Guid

    ''' <summary>
    ''' Gets or Sets the Payment ID of the scheduled payment.  -1 is used if not editing a scheduled payment
    ''' </summary>
    Public Property PaymentID() As Integer
        Get
            Return _paymentID
        End Get
        Set(ByVal value As Integer)
            _paymentID = value
        End Set
    End Property
    Private _paymentID As Integer = -1

    ''' <summary>
    ''' Get the portions of a transaction.  Will return a null or empty collection if not splitting the transactioon
    ''' </summary>
    ''' <value>Collection of CategoryPortions.  Returns null or empty collection if not splitting transaction</value>
    Public ReadOnly Property CatPortions() As Collection(Of CategoryPortion)
        Get
            Return _catPortions
        End Get
    End Property
    ''' <summary>
    ''' This is never Nothing here and is filled only from the split dialog.
    ''' </summary>
    Private _catPortions As New Collection(Of CategoryPortion)

    ''' <summary>
    ''' Get or set a value whether or not the splitter form will be displayed when selecting "Split Transaction..." from the categories dropdown
    ''' </summary>
    Public Property ShowSplitter() As Boolean
        Get
            Return _showSplitter
        End Get
        Set(ByVal value As Boolean)
            _showSplitter = value
        End Set
    End Property
    Private _showSplitter As Boolean = True

    Public Event RefreshList(ByVal sender As Object)
    Public Event GroupingStateChanged(ByVal enableGrouping As Boolean)

    Private _setToCheckNumber As Boolean = False
    Private _ptOld As Point

    Private Sub TransactionEntryBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            RefreshPayeesCategories()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Friend Sub RefreshPayeesCategories()
        Try
            'Refresh the payee and categories lists
            payeeBox.Items.Clear()
            categoryBox.Items.Clear()
            ' Null payees and payees with empty names are skipped.
            If Not DBManager.Payees Is Nothing Then
                For Each p As Payee In DBManager.Payees
                    If Not p Is Nothing Then
                        If Not String.IsNullOrEmpty(p.Name) Then payeeBox.Items.Add(p.Name)
                    End If
                Next
            End If
            TransactionCategory.FillCategoryComboBox(categoryBox, True)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub saveBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveBut.Click
        saveTransactionClicked()
    End Sub

    Private Sub saveTransactionClicked()
        Dim resetCheckNumber As Boolean = False
        Try
            'Check to see if all the transaction parts are filled out
            If typeBox.SelectedItem Is Nothing Then
                MessageBox.Show("You must select whether this transaction is a withdrawal or deposit.", "Withdrawal or deposit not Specified", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' A list selection or a typed check number satisfies this check. A typed check number is
            ' accepted here.
            If numberBox.SelectedItem Is Nothing And Not IsNumeric(numberBox.Text) Then
                MessageBox.Show("You must select a type for the transaction or enter a check number.", "Type or Check # Field Blank", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If payeeBox.SelectedItem Is Nothing And String.IsNullOrEmpty(payeeBox.Text) Then
                MessageBox.Show("You must enter a payee name or a description.", "Payee/Description Field Blank", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The same text is converted with CDbl when the transaction is built.
            If Not IsNumeric(amountBox.Text) Then
                MessageBox.Show("You must enter a valid amount.", "Blank or Invalid Amount", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'Don't allow saving of the database until after the transaction has been entered
            DBManager.DontAllowDBSave()

            'Check to see if check number entence entered is the next check number.
            'If not check to see if they would like to make it the next check number
            If IsNumeric(numberBox.Text) And Editing = False And typeBox.SelectedIndex = 0 Then
                ' A matching number is always advanced past. A different number only moves the
                ' next check number if the user answers Yes. This applies only to new withdrawals
                ' (typeBox index 0) with a numeric entry.
                If CLng(numberBox.Text) <> DBManager.NextCheckNumber(AccountID) Then
                    If MessageBox.Show("The check number you entered is not the next check number for this account." & vbNewLine & vbNewLine & _
                                    "Would you like to reset the next check number according to the number you have entered?", "Reset Next Check Number", MessageBoxButtons.YesNo) = MsgBoxResult.Yes Then
                        resetCheckNumber = True
                    End If
                Else
                    resetCheckNumber = True
                End If
            End If

            Dim newP As New Payee
            Dim newTC As New TransactionCategory

            newP.Name = payeeBox.Text
            newTC.Name = categoryBox.Text

            ' New payees and categories must be stored before CreateTransaction, which looks up
            ' their IDs by name.
            If Not DBManager.PayeeExists(newP) Then DBManager.AddPayee(newP, True, -1)
            If Not DBManager.TransactionCategoryExists(newTC) Then
                ' A new category takes its type from the transaction, where Withdrawal maps to
                ' Expense and Deposit to Income.
                If typeBox.SelectedIndex = 0 Then
                    newTC.Type = Transaction.TransactionTypes.Expense
                Else
                    newTC.Type = Transaction.TransactionTypes.Income
                End If
                DBManager.AddTransactionCategory(newTC, True, -1)
            End If

            Dim builtTrans As Transaction = CreateTransaction(resetCheckNumber)
            If builtTrans Is Nothing Then Throw New InvalidOperationException("The transaction could not be created.")
            If Editing Then
                ' CreateTransaction runs while Editing is still True so it reuses TransactionID.
                ' Both are reset only afterwards.
                DBManager.UpdateTransaction(AccountID, builtTrans)
                Editing = False
                TransactionID = Guid.Empty
            Else
                DBManager.AddTransaction(AccountID, builtTrans, True, -1)
            End If

            'If from a scheduled payment, update the scheduled payment next pay date
            If PaymentID >= 0 Then
                Dim sp As ScheduledPayment = DBManager.GetScheduledPayment(AccountID, PaymentID)
                ' The date advances by RecurrenceCount units, so Weekly with a count of 2 adds 14
                ' days. DateAdd by month clamps to the month's end, so Jan 31 plus one month gives
                ' the last day of February. Any other recurrence type leaves NextPayDate
                ' unchanged.
                Select Case sp.RecurrenceType
                    Case ScheduledPayment.RecurrenceTypes.Daily
                        sp.NextPayDate = DateAdd(DateInterval.Day, sp.RecurrenceCount, sp.NextPayDate)
                    Case ScheduledPayment.RecurrenceTypes.Weekly
                        sp.NextPayDate = DateAdd(DateInterval.Day, sp.RecurrenceCount * 7, sp.NextPayDate)
                    Case ScheduledPayment.RecurrenceTypes.Monthly
                        sp.NextPayDate = DateAdd(DateInterval.Month, sp.RecurrenceCount, sp.NextPayDate)
                    Case ScheduledPayment.RecurrenceTypes.Yearly
                        sp.NextPayDate = DateAdd(DateInterval.Year, sp.RecurrenceCount, sp.NextPayDate)
                End Select
                DBManager.UpdateScheduledPayment(AccountID, sp)
            End If

            'Save the database
            DBManager.AllowDBSave()
            ' Saving is blocked from before the payee is added until here, so the payee, category,
            ' transaction and schedule changes are written together.
            DBManager.SaveDB()
            ClearFields()
            ' This reloads the lists so a payee or category added by this save appears in the
            ' dropdowns.
            RefreshPayeesCategories()

            RaiseEvent RefreshList(Me)

            typeBox.Focus()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            DBManager.AllowDBSave()
            MessageBox.Show(ex.Message, "Transaction Not Saved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function CreateTransaction(ByVal ResetCheckNumber As Boolean) As Transaction
        'Gather the data from the controls on the GUI and create a Transaction object with the results
        Dim newTrans As New Transaction
        Try
            If Editing Then         'Set the transaction ID to the current transaction if editing
                newTrans.ID = TransactionID
                'Copy current status
                If DBManager.GetTransaction(AccountID, newTrans.ID) IsNot Nothing Then newTrans.TransactionStatus = DBManager.GetTransaction(AccountID, newTrans.ID).TransactionStatus
            End If
            ' The item order "Withdrawal", "Deposit" is cast straight to TransactionTypes, so
            ' reordering typeBox items changes what is saved.
            newTrans.TransactionType = CType(typeBox.SelectedIndex, Transaction.TransactionTypes)
            If IsNumeric(numberBox.Text) Then
                newTrans.TransactionNumberType = Transaction.TransactionNumberTypes.NextCheck
                newTrans.CheckNumber = CLng(numberBox.Text)
                ' The next check number becomes the entered one plus one, so entering 1042 makes
                ' 1043 next.
                If ResetCheckNumber Then DBManager.SetNextCheckNumber(AccountID, newTrans.CheckNumber + 1)
            Else
                ' The numberBox item order is cast straight to TransactionNumberTypes. Free text
                ' that is not numeric and not in the list is rejected before the transaction is
                ' built.
                newTrans.TransactionNumberType = CType(numberBox.SelectedIndex, Transaction.TransactionNumberTypes)
                newTrans.CheckNumber = -1
            End If
            newTrans.PayeeID = DBManager.GetPayee(payeeBox.Text).ID
            newTrans.Amount = CDbl(amountBox.Text)
            ' Index 0 is the "Split Transaction..." entry, and CatPortions is copied as filled by
            ' the split dialog. If no category is selected and the text is empty, no category is
            ' set.
            If categoryBox.SelectedIndex = 0 Then       'Split Transaction Selected
                newTrans.Categories.Clear()
                For Each c As CategoryPortion In CatPortions
                    newTrans.Categories.Add(c)
                Next
            ElseIf Not String.IsNullOrEmpty(categoryBox.Text) Then
                Dim c As New CategoryPortion
                c.CategoryID = CInt(DBManager.GetTransactionCategory(categoryBox.Text).ID)
                ' A single category carries the whole transaction amount.
                c.Amount = CDbl(amountBox.Text)
                newTrans.Categories.Clear()
                newTrans.Categories.Add(c)
            End If
            newTrans.CreatedOn = DateTimePicker1.Value
            ' -1 is stored as the creator.
            newTrans.CreatedBy = -1
            newTrans.Memo = memoBox.Text

            'Return the completed transaction
            Return newTrans
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            ' Any failure while building the transaction hands Nothing back to the caller.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Clears all the input fields and sets the Editing and transactionID fields back to their defaults
    ''' </summary>
    Public Sub ClearFields()
        Try
            ' Both the selection and the typed text are cleared, because the editable boxes can
            ' hold text that is not one of their items.
            typeBox.SelectedItem = Nothing
            typeBox.Text = ""
            numberBox.SelectedItem = Nothing
            numberBox.Text = ""
            payeeBox.SelectedItem = Nothing
            payeeBox.Text = ""
            amountBox.Text = ""
            memoBox.Text = ""
            categoryBox.SelectedItem = Nothing
            categoryBox.Text = ""
            ' The date resets to the current time.
            DateTimePicker1.Value = Now
            ' A recorded reminder is done with, so later entries do not move its next date.
            PaymentID = -1
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub deleteBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteBut.Click
        Try
            'Only if editing a transaction can the delete button be clicked
            If Editing AndAlso MessageBox.Show("Are you sure you want to delete the transaction?", "Delete Transaction?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = MsgBoxResult.Yes Then
                Dim t As New Transaction
                t.ID = TransactionID
                ' Deletion needs only the ID of the transaction.
                DBManager.DeleteTransaction(AccountID, t)
                deleteBut.Enabled = False
                ClearFields()
                Editing = False
                TransactionID = Guid.Empty

                RaiseEvent RefreshList(Me)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub numberBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles numberBox.MouseMove
        ' One-shot flag set when "Next Check #" is chosen. The first mouse move over the box fills
        ' in the next check number and returns the cursor to where the user left it.
        If _setToCheckNumber Then
            _setToCheckNumber = False
            numberBox.Text = CStr(DBManager.NextCheckNumber(AccountID))
            Cursor.Position = _ptOld
        End If
    End Sub

    Private Sub numberBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numberBox.SelectedIndexChanged
        'Automatically set the check number if selected
        If numberBox.SelectedIndex = 1 Then
            _setToCheckNumber = True
            ' Setting the text from here would not stick, so the text is set later from MouseMove.
            ' The cursor is moved 15 pixels inside numberBox so that a MouseMove is raised, and
            ' the old position is kept so it can be put back.
            Dim PtNew As Point = PointToScreen(New Point(numberBox.Location.X + 15, numberBox.Location.Y + 15))
            _ptOld = Cursor.Position
            Cursor.Position = PtNew
            ' Mono raises no MouseMove for a moved cursor, so the same fill also runs once the
            ' selection has settled; whichever comes first clears the flag.
            BeginInvoke(New MethodInvoker(Sub() numberBox_MouseMove(numberBox, Nothing)))
        End If
    End Sub

    Private Sub recurringPaymentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim newRP As New ScheduledPaymentEditor
        newRP.ShowDialog()
    End Sub

    Private Sub categoryBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles categoryBox.SelectedIndexChanged
        Try
            'Check to see if they selected "Split Transaction..."
            If categoryBox.SelectedIndex = 0 And ShowSplitter Then
                Using s As New SplitEntryForm
                    Dim amount As Decimal
                    s.Cats.Clear()
                    For Each c As CategoryPortion In CatPortions
                        s.Cats.Add(c)
                    Next
                    If s.ShowDialog() = DialogResult.OK Then
                        ' CatPortions is replaced only on OK, so Cancel keeps the previous split.
                        CatPortions.Clear()
                        For Each c As CategoryPortion In s.Cats
                            CatPortions.Add(c)
                            amount = amount + c.Amount
                        Next
                        ' The amount field shows the sum of the portions with two decimals, a leading
                        ' zero, a minus sign rather than parentheses, and digit grouping, so 1234.5
                        ' shows as 1,234.50.
                        amountBox.Text = FormatNumber(amount, 2, TriState.True, TriState.False, TriState.True)

                        'Check to see if only one category is selected
                        If CatPortions.Count = 1 Then
                            For i As Integer = 0 To categoryBox.Items.Count - 1
                                If categoryBox.Items(i).ToString = DBManager.GetTransactionCategory(CatPortions(0).CategoryID).Name Then
                                    categoryBox.SelectedIndex = i
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End Using
            End If
        Catch e2 As Exception
            Console.WriteLine(e2.ToString)
            MessageBox.Show(e2.Message, "Split Transaction Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub amountBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles amountBox.KeyPress
        'Save the transaction if enter is pressed
        Try
            If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
                ' This stops the TextBox from processing the Enter key any further.
                e.Handled = True
                saveTransactionClicked()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
