' Builds a list of cards, one for each scheduled payment in each account, inside a header
' container, and rebuilds it from the database whenever it loads. LoadPaymentList is the hub: it
' disposes the previous cards, refreshes the data and fills _cards, and ArrangeCards then moves
' the cards into the viewer's table. Selection lives on the cards, and NewCardSelected clears it
' on the others. The edit, delete and pay handlers ignore which control fired and scan _cards for
' a Selected card. Creating, editing and deleting reload the list when they finish; paying is
' passed to the owner through MakePayment.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows
Imports System.Windows.Forms

Public Class ScheduledPaymentPaneHandler

    ''' <summary>
    ''' Host control set once by the constructor; each load replaces its children and caption.
    ''' </summary>
    Private _containerControl As TD.Eyefinder.HeaderControl
    ''' <summary>
    ''' One viewer is reused across reloads; only the cards in its CardTable are rebuilt.
    ''' </summary>
    Private _viewer As CardViewer = New CardViewer()
    ''' <summary>
    ''' Cards from the latest load, in account and payment order; the handlers look for the selected
    ''' card here, not in the viewer.
    ''' </summary>
    Private _cards As Collection(Of ScheduledPaymentDisplayCard) = New Collection(Of ScheduledPaymentDisplayCard)
    ''' <summary>
    ''' Raised by a card's pay link with the IDs of the first selected card.
    ''' </summary>
    Event MakePayment(ByVal AccountID As Integer, ByVal PaymentID As Integer)
    ''' <summary>
    ''' Raised after the edit path returns, even when no card was selected or the editor failed,
    ''' because OpenSelectedForEditing catches its own errors.
    ''' </summary>
    Event PaymentEditComplete()


    Public Property AccountID() As Integer
        Set(ByVal value As Integer)
            _accountID = value
        End Set
        Get
            Return _accountID
        End Get
    End Property
    Private _accountID As Integer

    ''' <summary>
    ''' The reference is kept, so later loads change the caller's control directly.
    ''' </summary>
    Sub New(ByRef Container As TD.Eyefinder.HeaderControl)
        _containerControl = Container
    End Sub
    ''' <summary>
    ''' Same as LoadPaymentList, with any exception discarded.
    ''' </summary>
    Public Sub LoadPaymentPane()
        Try
            LoadPaymentList()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub LoadPaymentList()
        Dim scheduledPaymentMaster As Boolean = False
        Dim p As ScheduledPaymentDisplayCard
        Try
            ' Clearing the host and re-adding the viewer leaves the viewer as its only child;
            ' docking to Fill then overrides the size set just before.
            _containerControl.Controls.Clear()
            _containerControl.Text = "Transaction Reminder List"
            _containerControl.Controls.Add(_viewer)
            _viewer.Size = New System.Drawing.Size(_containerControl.Width - 2, _containerControl.Height - 25)
            _viewer.Dock = DockStyle.Fill
            ' The loop runs backwards because disposing a control removes it from its parent's
            ' Controls and shifts the later indexes down; the Clear that follows empties anything
            ' left.
            For i As Integer = _viewer.CardTable.Controls.Count - 1 To 0 Step -1
                _viewer.CardTable.Controls(i).Dispose()
            Next
            _viewer.CardTable.Controls.Clear()


            ' Layout is held off while the cards are built and added, then resumed once at the
            ' end.
            _viewer.SuspendLayout()
            ' With no account list the table stays empty and _cards is not refilled.
            If DBManager.Accounts Is Nothing = False Then
                _cards.Clear()
                ' Accounts is read after this refresh, so the cards come from the refreshed data.
                DBManager.RefreshDB()
                For Each Acct As Account In DBManager.Accounts


                    If Acct.ScheduledPayments Is Nothing = False Then


                        For Each Payment As ScheduledPayment In Acct.ScheduledPayments


                            p = New ScheduledPaymentDisplayCard()
                            ' Font scaling grows a card but not its designed minimum, and the list
                            ' narrows cards anchored left and right to that minimum, cutting off
                            ' their links.
                            p.MinimumSize = p.Size
                            p.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                            p.HeaderContainer.Text = Payment.Name
                            p.AccountID = Acct.ID
                            p.ScheduledPaymentID = Payment.ID
                            p.paymentAccountLabel.Text = Acct.Name
                            ' Two decimals, leading zero, minus sign rather than parentheses,
                            ' grouped digits: 1234.5 shows as "$1,234.50" and -3 as "$-3.00".
                            p.paymentAmountLabel.Text = "$" & FormatNumber(Payment.Transaction.Amount, 2, TriState.True, TriState.False, TriState.True)
                            p.payeeNameLabel.Text = DBManager.GetPayee(Payment.Transaction.PayeeID).Name
                            If Payment.AlertUser Then
                                p.paymentAlertsLabel.Text = "Yes"
                            Else
                                p.paymentAlertsLabel.Text = "No"
                            End If

                            ' A count of 2 with Weekly reads "Every 2 Weeks(s)"; a recurrence type
                            ' outside these four cases leaves only "Every 2".
                            p.paymentFrequencyLabel.Text = "Every " & Payment.RecurrenceCount
                            Select Case Payment.RecurrenceType
                                Case ScheduledPayment.RecurrenceTypes.Daily
                                    p.paymentFrequencyLabel.Text &= " Day(s)"
                                Case ScheduledPayment.RecurrenceTypes.Monthly
                                    p.paymentFrequencyLabel.Text &= " Months(s)"
                                Case ScheduledPayment.RecurrenceTypes.Weekly
                                    p.paymentFrequencyLabel.Text &= " Weeks(s)"
                                Case ScheduledPayment.RecurrenceTypes.Yearly
                                    p.paymentFrequencyLabel.Text &= " Years(s)"
                            End Select


                            ' Each new card gets fresh handlers. The edit link and a double click
                            ' share one handler, and like the other link handlers it acts on the
                            ' Selected card rather than on the sender.
                            AddHandler p.CardSelected, AddressOf NewCardSelected
                            AddHandler p.CardMouseOver, AddressOf NewCardMouseOver
                            AddHandler p.editLink.Click, AddressOf EditSelectedPayment
                            AddHandler p.deleteLink.Click, AddressOf DeleteSelectedPayment
                            AddHandler p.DoubleClicked, AddressOf EditSelectedPayment
                            AddHandler p.payLink.Click, AddressOf LoadAccountRegister
                            ' Rights are applied only when a user is logged in (ID above -1);
                            ' otherwise the links keep their default Enabled state. The user is
                            ' looked up again for every card.
                            If DBManager.CurrentUser > -1 Then
                                Dim CurrentUser As User = DBManager.GetUser(DBManager.CurrentUser)
                                If CurrentUser.SecurityRights.Payments = True Then
                                    p.editLink.Enabled = True
                                    p.deleteLink.Enabled = True
                                    p.payLink.Enabled = True
                                Else
                                    p.editLink.Enabled = False
                                    p.deleteLink.Enabled = False
                                    p.payLink.Enabled = False
                                End If
                            End If
                            _cards.Add(p)

                        Next


                    End If

                Next

                ' Only reached when accounts exist, so the cards are added to the table once,
                ' after all of them are built.
                ArrangeCards()
            End If
            _viewer.ResumeLayout()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog is modal, and the list reloads after it closes whether or not anything was saved.
    ''' </summary>
    Public Sub CreateNewPayment()
        Dim New_Editor As New ScheduledPaymentEditor
        Try
            New_Editor.ShowDialog()
            LoadPaymentList()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub EditSelectedPayment(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            OpenSelectedForEditing()
            RaiseEvent PaymentEditComplete()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the editor for the first selected card, filled from the stored payment rather than
    ''' from the card's labels. ShowSplitter stays False while the fields are set and turns True
    ''' just before the dialog opens.
    ''' </summary>
    Public Sub OpenSelectedForEditing()
        Try
            For Each p As ScheduledPaymentDisplayCard In _cards

                If p.Selected = True Then
                    Dim Editor As New ScheduledPaymentEditor
                    Dim payment As ScheduledPayment = DBManager.GetScheduledPayment(p.AccountID, p.ScheduledPaymentID)
                    Editor.ShowSplitter = False
                    Editor.EditMode = True
                    ' Expense maps to "Withdrawal"; every other transaction type maps to
                    ' "Deposit".
                    If payment.Transaction.TransactionType = Transaction.TransactionTypes.Expense Then
                        Editor.typeBox.SelectedItem = "Withdrawal"
                    Else
                        Editor.typeBox.SelectedItem = "Deposit"
                    End If
                    Editor.OldAccountID = p.AccountID
                    Editor.EditingPaymentID = p.ScheduledPaymentID
                    Editor.accountBox.Text = DBManager.GetAccount(p.AccountID).Name
                    Editor.paymentNamebox.Text = payment.Name
                    Editor.payeeBox.Text = DBManager.GetPayee(payment.Transaction.PayeeID).Name
                    Editor.amountBox.Text = payment.Transaction.Amount
                    Editor.memoBox.Text = payment.Transaction.Memo
                    ' The first three number types are picked by position, so numberBox must keep
                    ' NextCheck, ATM, Draft at indexes 0 to 2. The rest are matched by item text,
                    ' which must be spelled exactly as below.
                    Select Case payment.Transaction.TransactionNumberType
                        Case Transaction.TransactionNumberTypes.NextCheck
                            Editor.numberBox.SelectedIndex = 0
                        Case Transaction.TransactionNumberTypes.ATM
                            Editor.numberBox.SelectedIndex = 1
                        Case Transaction.TransactionNumberTypes.Draft
                            Editor.numberBox.SelectedIndex = 2
                        Case Transaction.TransactionNumberTypes.CreditCard
                            Editor.numberBox.SelectedItem = "Credit Card"
                        Case Transaction.TransactionNumberTypes.Transfer
                            Editor.numberBox.SelectedItem = "Transfer"
                        Case Transaction.TransactionNumberTypes.Adjustment
                            Editor.numberBox.SelectedItem = "Adjustment"
                        Case Transaction.TransactionNumberTypes.Deposit
                            Editor.numberBox.SelectedItem = "Deposit"
                        Case Transaction.TransactionNumberTypes.DirectDeposit
                            Editor.numberBox.SelectedItem = "Direct Deposit"
                        Case Transaction.TransactionNumberTypes.Interest
                            Editor.numberBox.SelectedItem = "Interest"
                        Case Transaction.TransactionNumberTypes.Cash
                            Editor.numberBox.SelectedItem = "Cash"
                    End Select
                    Editor.dueCount.Value = payment.RecurrenceCount
                    ' The recurrence value is used directly as the index, so dueType's items must
                    ' be in RecurrenceTypes order.
                    Editor.dueType.SelectedIndex = payment.RecurrenceType
                    Editor.dueDateStart.Value = payment.NextPayDate
                    Editor.dueDateStop.Value = payment.StopDate
                    Editor.indefinateCheckbox.Checked = payment.PayIndefinately
                    Editor.alertCheckbox.Checked = payment.AlertUser
                    Editor.alertCount.Value = payment.PrecedingTime
                    ' alertType and alertEveryType list Minute, Hour, Day, Week, Month, Year, which
                    ' is RecurrenceTypes' order moved on by two (Daily 0 is item 2, Minute 4 item 0).
                    Editor.alertType.SelectedIndex = (payment.PrecedingType + 2) Mod 6
                    Editor.alertEveryCount.Value = payment.SecondaryAlertCount
                    ' Same shift for the repeat alert; Mod 6 wraps the top values, so Minute 4
                    ' gives 6 Mod 6 = 0.
                    Editor.alertEveryType.SelectedIndex = (payment.SecondaryAlertType + 2) Mod 6
                    Editor.donotAlertTwiceCheckbox.Checked = payment.DoNotAlertTwice
                    ' The box is filled before the lookup below, which searches its items.
                    TransactionCategory.FillCategoryComboBox(Editor.categoryBox, True)

                    Dim FoundCategory As String = ""


                    If payment.Transaction.Categories Is Nothing = False Then
                        ' A split across several portions selects index 0. A single portion
                        ' selects the first item whose text equals its category name; with no
                        ' match, the selection is left unchanged.
                        If payment.Transaction.Categories.Count > 1 Then
                            Editor.categoryBox.SelectedIndex = 0
                        ElseIf payment.Transaction.Categories.Count = 1 Then
                            FoundCategory = DBManager.GetTransactionCategory(payment.Transaction.Categories(0).CategoryID).Name
                            For i As Integer = 0 To Editor.categoryBox.Items.Count - 1
                                If Editor.categoryBox.Items(i).ToString = FoundCategory Then
                                    Editor.categoryBox.SelectedIndex = i
                                    Exit For
                                End If
                            Next
                        End If


                    End If

                    ' Every portion is handed to the editor, a single one included.
                    If payment.Transaction.Categories Is Nothing = False AndAlso payment.Transaction.Categories.Count >= 1 Then
                        For Each portion As CategoryPortion In payment.Transaction.Categories
                            Editor.CatPortions.Add(portion)
                        Next
                    End If
                    Editor.ShowSplitter = True
                    Editor.ShowDialog()
                    ' Exit For is required as well as convenient: LoadPaymentList clears _cards,
                    ' and continuing this For Each over the changed collection would throw.
                    LoadPaymentList()
                    Exit For
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Show returns a DialogResult that is stored as MsgBoxResult; both enums give Yes the value 6,
    ''' so the comparison holds.
    ''' </summary>
    Public Sub DeleteSelectedPayment(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim result As MsgBoxResult

        Try
            result = MessageBox.Show("Are you sure you want to delete the selected payment?", "Delete Payment", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = MsgBoxResult.Yes Then
                ' Every selected card is deleted, each payment is fetched again by its IDs, and
                ' the list reloads once after the loop rather than during it.
                For Each p As ScheduledPaymentDisplayCard In _cards
                    If p.Selected = True Then
                        DBManager.DeleteScheduledPayment(p.AccountID, DBManager.GetScheduledPayment(p.AccountID, p.ScheduledPaymentID))
                    End If
                Next
                LoadPaymentList()
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Cards are added from last to first, the reverse of the order in which they were built.
    ''' </summary>
    Private Sub ArrangeCards()
        Try
            For i As Integer = _cards.Count - 1 To 0 Step -1
                _viewer.CardTable.Controls.Add(_cards(i))
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    Private Sub SortByString(ByVal Cards As Collection(Of AccountDisplayCard), ByVal Order As Integer)

    End Sub
    ''' <summary>
    ''' Clears Selected on every other card; the sender's own state is set by the card.
    ''' </summary>
    Private Sub NewCardSelected(ByVal sender As ScheduledPaymentDisplayCard)
        Try
            For Each p As ScheduledPaymentDisplayCard In _cards
                If p IsNot sender Then p.Selected = False
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same rule for hover state: only the sender keeps MouseOver.
    ''' </summary>
    Private Sub NewCardMouseOver(ByVal sender As ScheduledPaymentDisplayCard)
        Try
            For Each p As ScheduledPaymentDisplayCard In _cards
                If p IsNot sender Then p.MouseOver = False
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected card is reported; if none is selected, no event is raised.
    ''' </summary>
    Private Sub LoadAccountRegister(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            For Each Card As ScheduledPaymentDisplayCard In _cards
                If Card.Selected = True Then
                    RaiseEvent MakePayment(Card.AccountID, Card.ScheduledPaymentID)
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
