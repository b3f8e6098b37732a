' Fills a header control with one card per budget, showing budgeted totals and two progress bars
' that compare actual against budgeted expense and income. ListBudgets rebuilds everything from
' DBManager.Budgets, and it routes each card's edit, delete, double-click, selection and
' mouse-over events back into this handler. EditBudget, CreateNewBudget and DeleteSelectedAccount
' each finish by calling ListBudgets, so the pane shows the state after the change. The shared
' state is _cards: it mirrors the cards in the viewer's table, and the handlers search it for the
' card marked Selected to find a budget ID.
Imports System.Collections.ObjectModel
Imports TD.Eyefinder
Imports TD.SandBar

Public Class BudgetPaneHandler
    ''' <summary>
    ''' Set by the constructor. ListBudgets empties this control and re-adds _viewer on each
    ''' refresh, so anything else placed in it is removed.
    ''' </summary>
    Private _containerControl As HeaderControl

    ''' <summary>
    ''' One viewer is reused across refreshes; only the contents of its card table are rebuilt.
    ''' </summary>
    Private _viewer As New CardViewer
    ''' <summary>
    ''' Holds exactly the cards currently in _viewer.CardTable. ListBudgets disposes and clears them
    ''' before building new ones, so stale cards are never searched for a selection.
    ''' </summary>
    Private _cards As New Collection(Of BudgetDisplayCard)


    Public Event AccountEditComplete()

    Public Sub New(ByRef ContainerControl As HeaderControl)
        _containerControl = ContainerControl
    End Sub

    ''' <summary>
    ''' Up to five attempts are made (retryAttempt 0 to 4). An InvalidOperationException starts the
    ''' next attempt, and any other exception is reported to the user in a message box.
    ''' </summary>
    Friend Sub ListBudgets(Optional ByVal retryAttempt As Integer = 0)
        Try
            If retryAttempt < 5 Then
                Dim bdc As BudgetDisplayCard
                _containerControl.Controls.Clear()
                _containerControl.Text = "Accounts List"
                _containerControl.Controls.Add(_viewer)
                _viewer.Size = New Size(_containerControl.Width - 2, _containerControl.Height - 25)
                _viewer.Dock = DockStyle.Fill
                _viewer.CardTable.Controls.Clear()
                ' The cards are disposed only after the table has released them. The collection is
                ' then emptied, so it cannot keep disposed cards.
                For Each oldCard As BudgetDisplayCard In _cards
                    oldCard.Dispose()
                Next
                _cards.Clear()

                ' Layout is suspended while the cards are added, so the table is not laid out
                ' again for each card. Both catch blocks also call ResumeLayout, so a failure does
                ' not leave layout suspended.
                _viewer.SuspendLayout()

                ' When Budgets is Nothing, the pane ends up with only the viewer and its emptied
                ' table.
                If Not DBManager.Budgets Is Nothing Then
                    For Each b As Budget In DBManager.Budgets
                        bdc = New BudgetDisplayCard
                        bdc.BudgetID = b.ID

                        bdc.HeaderContainer.Text = b.Name.Trim()
                        ' A frequency not listed here leaves the header as just the trimmed name.
                        Select Case b.Frequency
                            Case Budget.FrequencyTypes.NoRepeat
                                bdc.HeaderContainer.Text += " (Doesn't repeat)"
                            Case Budget.FrequencyTypes.Monthly
                                bdc.HeaderContainer.Text += " (Monthly)"
                            Case Budget.FrequencyTypes.Daily
                                bdc.HeaderContainer.Text += " (Daily)"
                            Case Budget.FrequencyTypes.BiMonthly
                                bdc.HeaderContainer.Text += " (Bi-monthly)"
                            Case Budget.FrequencyTypes.Weekly
                                bdc.HeaderContainer.Text += " (Weekly)"
                            Case Budget.FrequencyTypes.Quarterly
                                bdc.HeaderContainer.Text += " (Quarterly)"
                            Case Budget.FrequencyTypes.Annually
                                bdc.HeaderContainer.Text += " (Annually)"
                            Case Budget.FrequencyTypes.BiAnnually
                                bdc.HeaderContainer.Text += " (Bi-annually)"
                        End Select

                        Dim budgetedExpense As Decimal = b.GetBudgetTotal(Transaction.TransactionTypes.Expense)
                        Dim budgetedIncome As Decimal = b.GetBudgetTotal(Transaction.TransactionTypes.Income)
                        Dim actualExpense As Decimal = b.GetActualBudgetTotal(Transaction.TransactionTypes.Expense)
                        Dim actualIncome As Decimal = b.GetActualBudgetTotal(Transaction.TransactionTypes.Income)

                        '  We need to calculate the percentages of overage and underage for both the income and expense bars
                        Dim actualExpensePercentage As Decimal
                        ' A zero budgeted total gives 0 percent instead of dividing by zero.
                        ' Example: budgeted 200 and actual 250 give 125.
                        If budgetedExpense <> 0 Then
                            actualExpensePercentage = (actualExpense / budgetedExpense) * 100
                        Else
                            actualExpensePercentage = 0
                        End If

                        Dim actualIncomePercentage As Decimal
                        If budgetedIncome <> 0 Then
                            actualIncomePercentage = (actualIncome / budgetedIncome) * 100
                        Else
                            actualIncomePercentage = 0
                        End If

                        bdc.ProgressBarX1.Image = My.Resources.expenseProgress
                        bdc.ProgressBarX2.Image = My.Resources.incomeProgress

                        bdc.Label1.Text = "Budgeted Expenses: " + String.Format("{0:c}", budgetedExpense)
                        bdc.Label2.Text = "Budgeted Income: " + String.Format("{0:c}", budgetedIncome)
                        bdc.ProgressBarX1.Maximum = 100
                        bdc.ProgressBarX2.Maximum = 100

                        bdc.ProgressBarX1.TextAlign = Windows.Forms.HorizontalAlignment.Left
                        bdc.ProgressBarX2.TextAlign = Windows.Forms.HorizontalAlignment.Left

                        ' The bar value is clamped to 0–100. Convert.ToInt32 on a Decimal rounds
                        ' to the nearest integer, with ties going to even, so 62.5 shows as 62.
                        ' The 125 from the example above shows as 100.
                        If actualExpensePercentage <= 100 And actualExpensePercentage >= 0 Then
                            bdc.ProgressBarX1.Value = Convert.ToInt32(actualExpensePercentage)
                        ElseIf actualExpensePercentage > 100 Then
                            bdc.ProgressBarX1.Value = 100
                        ElseIf actualExpensePercentage < 0 Then
                            bdc.ProgressBarX1.Value = 0
                        End If

                        ' Only a value above 100 percent marks the bar over budget. With budgeted
                        ' 200 and actual 250, the text becomes "Over budget by" 50 in currency
                        ' format. Exactly 100 percent counts as under budget by zero.
                        If actualExpensePercentage > 100 Then
                            bdc.ProgressBarX1.Text = "Over budget by " + String.Format("{0:c}", actualExpense - budgetedExpense)
                            bdc.ProgressBarX1.OverBudget = True
                        Else
                            bdc.ProgressBarX1.OverBudget = False
                            ' The message depends on b.Categories being empty, not on
                            ' budgetedExpense. Whenever any category exists, the under-budget
                            ' amount is shown, even if it is zero.
                            If b.Categories.Count = 0 Then
                                bdc.ProgressBarX1.Text = "No expenses budgeted"
                            Else
                                bdc.ProgressBarX1.Text = "Under budget by " + String.Format("{0:c}", budgetedExpense - actualExpense)
                            End If

                        End If
                        bdc.ProgressBarX2.Maximum = 100

                        ' Uses the same clamping and the same over/under labelling as the expense
                        ' bar, but for income.
                        If actualIncomePercentage <= 100 And actualIncomePercentage >= 0 Then
                            bdc.ProgressBarX2.Value = Convert.ToInt32(actualIncomePercentage)
                        ElseIf actualIncomePercentage > 100 Then
                            bdc.ProgressBarX2.Value = 100
                        ElseIf actualIncomePercentage < 0 Then
                            bdc.ProgressBarX2.Value = 0
                        End If

                        If actualIncomePercentage > 100 Then
                            bdc.ProgressBarX2.Text = "Over budget by " + String.Format("{0:c}", actualIncome - budgetedIncome)
                            bdc.ProgressBarX2.OverBudget = True
                        Else
                            bdc.ProgressBarX2.OverBudget = False
                            If b.Categories.Count = 0 Then
                                bdc.ProgressBarX2.Text = "No income budgeted"
                            Else
                                bdc.ProgressBarX2.Text = "Under budget by " + String.Format("{0:c}", budgetedIncome - actualIncome)
                            End If

                        End If



                        ' The texts built above are not painted on the bars; they appear only as
                        ' tooltips.
                        bdc.ProgressBarX1.TextVisible = False
                        bdc.ProgressBarX2.TextVisible = False
                        bdc.ToolTip1.SetToolTip(bdc.ProgressBarX1, bdc.ProgressBarX1.Text)
                        bdc.ToolTip1.SetToolTip(bdc.ProgressBarX2, bdc.ProgressBarX2.Text)

                        ' The edit, delete and double-click handlers do not use which card raised
                        ' the event; they act on the card marked Selected.
                        AddHandler bdc.CardSelected, AddressOf NewCardSelected
                        AddHandler bdc.CardMouseOver, AddressOf NewCardMouseOver
                        AddHandler bdc.editLink.Click, AddressOf EditBudget
                        AddHandler bdc.deleteLink.Click, AddressOf DeleteSelectedAccount
                        AddHandler bdc.DoubleClicked, AddressOf EditBudgetDoubleClicked

                        _cards.Add(bdc)
                        ' The last item in _cards is the bdc just added, so the table order
                        ' matches the order of DBManager.Budgets.
                        _viewer.CardTable.Controls.Add(_cards.Item(_cards.Count - 1))
                    Next
                End If
                _viewer.ResumeLayout()
            End If
        Catch ex As InvalidOperationException
            'If we get an InvalidOperationException, the DBManager was locked up. Try again.
            _viewer.ResumeLayout()
            ' The retry recurses with the count raised by one. At 5 the whole body is skipped,
            ' leaving the pane as the failed attempt left it.
            ListBudgets(retryAttempt + 1)
        Catch ex As Exception
            _viewer.ResumeLayout()
            MessageBox.Show("The budget list could not be displayed: " + ex.Message, "Budgets", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Friend Sub CreateNewBudget()
        Try

            Dim b As New BudgetEditor
            b.Editing = False
            ' ShowDialog blocks until the editor closes, so the list is rebuilt afterwards
            ' whatever the dialog result. Any exception is swallowed.
            b.ShowDialog()

            ListBudgets()
        Catch ex As Exception

        End Try
    End Sub
    Friend Sub EditBudget(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim b As New BudgetEditor
            b.Editing = True
            ' Takes the first selected card. If no card is selected, EditingID is never assigned,
            ' while Editing is still True.
            For Each card As BudgetDisplayCard In _cards
                If card.Selected = True Then
                    b.EditingID = card.BudgetID
                    Exit For
                End If
            Next
            b.ShowDialog()

            ListBudgets()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The name argument is not used. Going through EditBudget means the edit applies to whichever
    ''' card is selected.
    ''' </summary>
    Friend Sub EditBudgetDoubleClicked(ByVal name As String)
        Try
            EditBudget(Nothing, Nothing)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clears Selected on every card except the sender, so at most the sender stays selected. This
    ''' is the single selection that EditBudget and DeleteSelectedAccount look for.
    ''' </summary>
    Friend Sub NewCardSelected(ByVal sender As BudgetDisplayCard)
        Try
            For Each card As BudgetDisplayCard In _cards
                If card IsNot sender Then card.Selected = False
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for the hover state: every card except the sender has MouseOver cleared.
    ''' </summary>
    Private Sub NewCardMouseOver(ByVal sender As BudgetDisplayCard)
        Try
            For Each card As BudgetDisplayCard In _cards
                If card IsNot sender Then card.MouseOver = False
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub
    Friend Sub DeleteSelectedAccount(ByVal sender As Object, ByVal e As EventArgs)
        Try

            Dim result As DialogResult
            result = MessageBox.Show("Are you sure you want to delete the selected budget?", "Confirm Budget Deletion", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Only Yes proceeds; No and Cancel both leave the budget untouched.
            If result = Windows.Forms.DialogResult.Yes Then
                Dim selectedBudget As Int32 = -1
                ' The loop has no Exit For, so the last selected card wins. If none is selected,
                ' -1 is passed on as the ID.
                For Each card As BudgetDisplayCard In _cards
                    If card.Selected = True Then
                        selectedBudget = card.BudgetID
                    End If
                Next

                ' A new Budget with only its ID set is handed to DBManager.DeleteBudget. The list
                ' is then rebuilt.
                Dim budgetToDelete As New Budget
                budgetToDelete.ID = selectedBudget
                DBManager.DeleteBudget(budgetToDelete)
                ListBudgets()
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
