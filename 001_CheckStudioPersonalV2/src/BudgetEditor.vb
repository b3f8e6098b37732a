' Form for creating or editing a budget: its name, repeat frequency, date range, included accounts
' and a list of category portions, each a category ID with a budgeted amount. On load it fills the
' account list and, when Editing is set, copies the stored budget named by EditingID into the
' controls and takes a snapshot of it. The category dialogs change the Categories collection, and
' LoadCategories redraws the list from it, showing each category's actual total for the checked
' accounts and dates. CreateBudget turns the controls back into a Budget. Save stores that Budget,
' and FormClosing compares it with the snapshot to decide whether to ask about unsaved changes.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Public Class BudgetEditor

   ''' <summary>
   ''' When True at load, the form reads the budget that EditingID names. Save and saveButton_Click
   ''' turn it on after a new budget is added, so later saves update the budget instead of adding
   ''' another.
   ''' </summary>
   Private _editing As Boolean = False
   Public Property Editing() As Boolean
      Get
         Return _editing
      End Get
      Set(ByVal value As Boolean)
         _editing = value
      End Set
   End Property

   ''' <summary>
   ''' ID of the stored budget being edited. It is read only together with Editing.
   ''' </summary>
   Private _editingID As Integer
   Public Property EditingID() As Integer
      Get
         Return _editingID
      End Get
      Set(ByVal value As Integer)
         _editingID = value
      End Set
   End Property

   ''' <summary>
   ''' Working list of category portions shown in categoryList. The category dialogs are given this
   ''' same collection, and CreateBudget copies each item into the budget it builds.
   ''' </summary>
   Private _categories As New Collection(Of CategoryPortion)
   Public Property Categories() As Collection(Of CategoryPortion)
      Get
         Return _categories
      End Get
      Set(ByVal value As Collection(Of CategoryPortion))
         _categories = value
      End Set
   End Property

   ''' <summary>
   ''' Prompts only when the form differs from its baseline, compared by Budget.Equals. The baseline
   ''' is the snapshot tempEditBud when editing and a new default Budget otherwise. Any exception is
   ''' logged and leaves e.Cancel as it was.
   ''' </summary>
   Private Sub BudgetEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      Try
         If Editing Then
            If Not tempEditBud.Equals(CreateBudget) Then
               Dim changeSelection As DialogResult = MessageBox.Show("Do you want to save the changes you made to this budget?", "Save Budget?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
               If changeSelection = Windows.Forms.DialogResult.Yes Then
                  ' Save updates the snapshot, so the nested Close finds no changes and closes.
                  ' Choosing No closes without saving, and Cancel or a failed save keeps the form
                  ' open.
                  If Save() Then Me.Close() Else e.Cancel = True
               ElseIf changeSelection = Windows.Forms.DialogResult.Cancel Then
                  e.Cancel = True
               End If
            End If
         Else
            Dim tempbud As New Budget
            If Not tempbud.Equals(CreateBudget) Then
               Dim changeSelection As DialogResult = MessageBox.Show("Do you want to save the changes you made to this budget?", "Save Budget?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
               If changeSelection = Windows.Forms.DialogResult.Yes Then
                  ' A successful Save sets Editing and the snapshot, so the nested Close takes the
                  ' editing branch, finds no change and closes without asking again.
                  If Save() Then Me.Close() Else e.Cancel = True
               ElseIf changeSelection = Windows.Forms.DialogResult.Cancel Then
                  e.Cancel = True
               End If
            End If
         End If
      Catch ex As Exception
         Console.WriteLine(ex.ToString)
      End Try
   End Sub

   Private Sub BudgetEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Try
         ' Index 2 is Monthly, the default for a new budget; LoadBudget replaces it for a budget
         ' being edited.
         frequencyBox.SelectedIndex = 2
         extraHelpButton.Checked = My.Settings.ShowToolTips

         ' Accounts must be listed before LoadBudget runs, because it checks the budget's accounts
         ' by finding their IDs among these items.
         LoadAccounts()
         If Editing Then
            LoadBudget()
         End If
      Catch ex As Exception

      End Try
   End Sub

   Private Sub addCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addCategory.Click
      Try
         SetupNewCategory()
         LoadCategories()
      Catch ex As Exception

      End Try
   End Sub

   Private Sub extraHelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles extraHelpButton.Click
      Try
         ' Toggles the tooltips, saves the choice in settings, and sets the button's text to the
         ' action the next click will take.
         SuperTooltip1.Enabled = Not SuperTooltip1.Enabled
         My.Settings.ShowToolTips = SuperTooltip1.Enabled
         If My.Settings.ShowToolTips = True Then
            extraHelpButton.Text = "Turn OFF Tooltips"
            extraHelpButton.CheckState = CheckState.Checked
         Else
            extraHelpButton.Text = "Turn ON Tooltips"
            extraHelpButton.CheckState = CheckState.Unchecked
         End If
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' The actual totals in the category list depend on the dates, so each change of date redraws
   ''' the list.
   ''' </summary>
   Private Sub startDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startDate.ValueChanged
      Try
         LoadCategories()
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' Same reason as the start date: the actual totals are bounded by this date.
   ''' </summary>
   Private Sub endDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles endDate.ValueChanged
      Try
         LoadCategories()
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' Checking or unchecking an account changes which accounts the actual totals cover, so the list
   ''' is rebuilt on mouse up.
   ''' </summary>
   Private Sub includedAccounts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles includedAccounts.MouseUp
      Try
         LoadCategories()
      Catch ex As Exception

      End Try
   End Sub

   Private Sub editCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editCategory.Click
      Try
         SetupEditCategory()
         LoadCategories()
      Catch ex As Exception

      End Try
   End Sub

   Private Sub deleteCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteCategory.Click
      Try
         ' Deleting needs at least one selected row, because SetupDeleteCategory matches each
         ' selected row's Tag to a portion.
         If categoryList.SelectedItems.Count > 0 Then
            SetupDeleteCategory()
         End If
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' CheckedListBox items display their ToString, so overriding it shows the account name while
   ''' Tag holds the account ID.
   ''' </summary>
   Private Class AccountListItem
      Inherits ListViewItem
      Public Overrides Function ToString() As String
         Return Me.Text
      End Function
   End Class

   Private Sub LoadAccounts()
      Try
         ' With no user (-1, a store without users) a new user's default rights apply, which allow
         ' every account.
         Dim _user As User = DBManager.GetUser(DBManager.CurrentUser)
         If _user Is Nothing Then _user = New User
         For Each aID As Integer In _user.GetAuthorizedAccounts
            Dim account As Account = DirectCast(SerializationManager.clone(DBManager.GetAccount(aID)), Account)

            Dim aListItem As New AccountListItem
            aListItem.Text = account.Name
            aListItem.Tag = account.ID

            ' A new budget starts with every listed account checked. An edited one starts
            ' unchecked so LoadBudget can check exactly the budget's own accounts.
            If Editing Then
               includedAccounts.Items.Add(aListItem, False)
            Else
               includedAccounts.Items.Add(aListItem, True)
            End If
         Next
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' Rebuilds categoryList from Categories in two passes, expenses (x = 0) then income (x = 1), so
   ''' expense rows always come first. Each row shows the name, type, budgeted amount and the
   ''' category's actual total for the checked accounts. Portions whose category is missing or of
   ''' neither type are skipped. The totals labels get the sums of budgeted amounts, not of actual
   ''' totals.
   ''' </summary>
   Private Sub LoadCategories()
      Try
         Dim expenseTotal As Decimal = 0
         Dim incomeTotal As Decimal = 0
         categoryList.Items.Clear()


         Dim x As Integer = 0
         While x <= 1
            For Each temp As CategoryPortion In Categories
               Dim passValidate As Boolean = False
               Dim typeText As String = ""
               If DBManager.GetTransactionCategory(temp.CategoryID) IsNot Nothing Then
                  If x = 1 Then
                     If DBManager.GetTransactionCategory(temp.CategoryID).Type = Transaction.TransactionTypes.Income Then
                        typeText = "Income"
                        passValidate = True
                     End If
                  ElseIf x = 0 Then
                     If DBManager.GetTransactionCategory(temp.CategoryID).Type = Transaction.TransactionTypes.Expense Then
                        typeText = "Expense"
                        passValidate = True
                     End If
                  End If
               End If

               If passValidate Then
                  Dim tempItem As New ListViewItem
                  Dim includedAccountIDs As New Collection(Of Integer)
                  ' The checked accounts' IDs, read from each item's Tag, limit which transactions
                  ' count toward the actual total.
                  For index As Integer = 0 To includedAccounts.CheckedItems.Count - 1
                     Dim accItem As AccountListItem = DirectCast(includedAccounts.CheckedItems(index), AccountListItem)
                     includedAccountIDs.Add(CInt(accItem.Tag))
                  Next
                  tempItem.Tag = temp.CategoryID
                  tempItem.Text = DBManager.GetTransactionCategory(temp.CategoryID).Name
                  tempItem.SubItems.Add(typeText)
                  tempItem.SubItems.Add(String.Format("{0:c}", temp.Amount))

                  ' When editing, the earlier of the picker's start and the stored LastStartDate
                  ' is used. With LastStartDate on March 1 and the picker on March 10, DateDiff
                  ' gives 9, so counting starts March 1; with the picker on January 1 it gives -59
                  ' and January 1 stays.
                  Dim tempStart As Date = startDate.Value
                  If Editing Then
                     Dim currentBudget As Budget = DirectCast(SerializationManager.clone(DBManager.GetBudget(EditingID)), Budget)
                     If DateDiff(DateInterval.Day, currentBudget.LastStartDate, startDate.Value) > 0 Then
                        tempStart = currentBudget.LastStartDate
                     End If
                  End If
                  ' With no end date the actual total runs up to the current time; otherwise it
                  ' runs up to the end picker's value.
                  If noEndDate.Checked Then
                     tempItem.SubItems.Add(String.Format("{0:c}", DBManager.GetTransactionCategory(temp.CategoryID).GetCategoryTotal(True, includedAccountIDs, tempStart, Now, False)))
                  Else
                     tempItem.SubItems.Add(String.Format("{0:c}", DBManager.GetTransactionCategory(temp.CategoryID).GetCategoryTotal(True, includedAccountIDs, tempStart, endDate.Value, False)))
                  End If

                  If x = 0 Then
                     expenseTotal += temp.Amount
                  ElseIf x = 1 Then
                     incomeTotal += temp.Amount
                  End If
                  categoryList.Items.Add(tempItem)
               End If
            Next
            x = x + 1
         End While

         UpdateTotals(expenseTotal, incomeTotal)
      Catch ex As Exception
         Console.WriteLine(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Shows the add dialog with the shared Categories collection. On OK, the portion's category is
   ''' found by the name selected in the dialog and its amount is parsed from the dialog's text.
   ''' Text that CDec cannot read throws, is logged, and no portion is added.
   ''' </summary>
   Private Sub SetupNewCategory()
      Try
         Dim categoryEditor As New budgetCategoryEditor
         categoryEditor.Text = "Add Category to Budget"
         categoryEditor.Editing = False
         categoryEditor.Categories = Categories
         If categoryEditor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim tempPortion As New CategoryPortion

            tempPortion.CategoryID = DBManager.GetTransactionCategory(categoryEditor.categoryBox.SelectedItem.ToString).ID
            tempPortion.Amount = CDec(categoryEditor.amountBox.Text)

            If Categories Is Nothing Then
               Categories = New Collection(Of CategoryPortion)
            End If
            Categories.Add(tempPortion)
         End If
      Catch ex As Exception
         Console.WriteLine(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Edits the portion of the first selected row, and the amount box is prefilled from the portion
   ''' with that category ID. After OK, the first portion with the original ID takes the dialog's
   ''' EditingID and the new amount in place; that ID may name a different category.
   ''' </summary>
   Private Sub SetupEditCategory()
      Try
         If categoryList.SelectedItems.Count > 0 Then
            Dim editor As New budgetCategoryEditor
            editor.Text = "Edit Budget Category"
            editor.Editing = True
            editor.Categories = Categories
            editor.EditingID = CInt(categoryList.SelectedItems(0).Tag)
            Dim origID As Integer = editor.EditingID
            For Each item As CategoryPortion In Categories
               If item.CategoryID = editor.EditingID Then
                  editor.amountBox.Text = CStr(item.Amount)
               End If
            Next

            If editor.ShowDialog() = Windows.Forms.DialogResult.OK Then
               Dim tempPortion As New CategoryPortion
               tempPortion.CategoryID = editor.EditingID
               tempPortion.Amount = CDec(editor.amountBox.Text)

               For i As Integer = 0 To Categories.Count - 1
                  If Categories(i).CategoryID = origID Then
                     Categories(i).CategoryID = editor.EditingID
                     Categories(i).Amount = CDec(editor.amountBox.Text)
                     Exit For
                  End If
               Next
            End If
         End If
      Catch ex As Exception
         Console.WriteLine(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Only Yes deletes; No and Cancel both leave the list unchanged. For each selected row, the
   ''' first portion with that row's category ID is removed, and then the list is redrawn.
   ''' </summary>
   Private Sub SetupDeleteCategory()
      Try
         If MessageBox.Show("Are you sure you want to delete the selected budget categories?", "Confirm Budget Category Deletion", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For i As Integer = 0 To categoryList.SelectedItems.Count - 1
               Dim index As Integer = -1
               For j As Integer = 0 To Categories.Count - 1
                  If Categories(j).CategoryID = CInt(categoryList.SelectedItems(i).Tag) Then
                     index = j
                     Exit For
                  End If
               Next
               Categories.RemoveAt(index)
            Next
            LoadCategories()
         End If
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' Snapshot of the form's budget as last loaded or saved. While Editing, FormClosing compares
   ''' the current CreateBudget with it.
   ''' </summary>
   Private tempEditBud As Budget

   ''' <summary>
   ''' Copies the stored budget that EditingID names into the controls, and the order matters.
   ''' LoadAccounts has already listed the accounts. The snapshot is taken only after every control
   ''' and Categories are set, so an untouched form compares equal. LoadCategories runs last because
   ''' the date changes above redrew the list before Categories was filled.
   ''' </summary>
   Private Sub LoadBudget()
      Try
         Dim bud As Budget = DirectCast(SerializationManager.clone(DBManager.GetBudget(EditingID)), Budget)
         budgetName.Text = bud.Name.Trim
         Select Case bud.Frequency
            Case Budget.FrequencyTypes.Daily
               frequencyBox.SelectedIndex = 0
            Case Budget.FrequencyTypes.Weekly
               frequencyBox.SelectedIndex = 1
            Case Budget.FrequencyTypes.Monthly
               frequencyBox.SelectedIndex = 2
            Case Budget.FrequencyTypes.BiMonthly
            Case Budget.FrequencyTypes.Quarterly
            Case Budget.FrequencyTypes.Annually
               frequencyBox.SelectedIndex = 3
            Case Budget.FrequencyTypes.BiAnnually
         End Select

         startDate.Value = bud.StartDate
         endDate.Value = bud.EndDate
         noEndDate.Checked = bud.NoEndDate

         ' For each account ID, the last still-unchecked item with that Tag is checked. IDs absent
         ' from the list, which holds only the user's authorized accounts, are skipped.
         For Each accountID As Integer In bud.Accounts
            Dim selDex As Integer = -1
            For i As Integer = 0 To includedAccounts.Items.Count - 1
               If CInt(includedAccounts.Items(i).Tag) = accountID And Not includedAccounts.CheckedItems.Contains(includedAccounts.Items(i)) Then
                  selDex = i
               End If
            Next
            If selDex >= 0 Then
               includedAccounts.SetItemChecked(selDex, True)
            End If
         Next

         Categories = DirectCast(SerializationManager.clone(bud.Categories), Collection(Of CategoryPortion))

         tempEditBud = CreateBudget()

         LoadCategories()
      Catch ex As Exception
         Console.WriteLine(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Shows both sums in the current culture's currency format; under en-US, 1234.5 appears as
   ''' $1,234.50.
   ''' </summary>
   Private Sub UpdateTotals(ByVal expenseTotal As Decimal, ByVal incomeTotal As Decimal)
      Try
         totalExpensesLabel.Text = String.Format("{0:c}", expenseTotal)
         totalIncomeLabel.Text = String.Format("{0:c}", incomeTotal)
      Catch ex As Exception
         Console.WriteLine(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Stores the form's budget, updating it when Editing and adding it otherwise. A failed store
   ''' throws with DBManager.ErrorDescription, which is shown to the user. The function then returns
   ''' False, so the closing and save-and-close paths keep the form open.
   ''' </summary>
   Private Function Save() As Boolean
      Try
         If Editing Then
            If Not DBManager.UpdateBudget(CreateBudget()) Then Throw New Exception(DBManager.ErrorDescription)
         Else
            If Not DBManager.AddBudget(CreateBudget, True, -1) Then Throw New Exception(DBManager.ErrorDescription)
            ' The form now edits the stored budget, found by its name, so closing compares with it.
            Editing = True
            EditingID = DBManager.GetBudget(budgetName.Text.Trim).ID
         End If
         ' Taken after Editing and EditingID are set, so the snapshot carries the stored ID and
         ' LastStartDate and matches what FormClosing will build.
         tempEditBud = CreateBudget()
         Return True
      Catch ex As Exception
         Console.WriteLine(ex.ToString)
         MessageBox.Show(ex.Message, "Budget Maintenance Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Builds a Budget from the controls and Categories, reading the stored budget for the ID and
   ''' LastStartDate when Editing. Any exception leaves the function returning Nothing.
   ''' </summary>
   Private Function CreateBudget() As Budget
      Try
         Dim newBudget As New Budget

         If Editing Then
            newBudget.ID = EditingID
         End If
         newBudget.Name = budgetName.Text.Trim

         ' The frequency comes from the selected item's text; text that matches no case leaves the
         ' Budget's default frequency.
         Select Case frequencyBox.SelectedItem.ToString
            Case Is = "Don't repeat"
               newBudget.Frequency = Budget.FrequencyTypes.NoRepeat
            Case Is = "Daily"
               newBudget.Frequency = Budget.FrequencyTypes.Daily
            Case Is = "Weekly"
               newBudget.Frequency = Budget.FrequencyTypes.Weekly
            Case Is = "Monthly"
               newBudget.Frequency = Budget.FrequencyTypes.Monthly
            Case Is = "Bi-Monthly"
               newBudget.Frequency = Budget.FrequencyTypes.BiMonthly
            Case Is = "Quarterly"
               newBudget.Frequency = Budget.FrequencyTypes.Quarterly
            Case Is = "Annually"
               newBudget.Frequency = Budget.FrequencyTypes.Annually
            Case Is = "Bi-Annually"
               newBudget.Frequency = Budget.FrequencyTypes.BiAnnually
         End Select

         ' The start is pinned to midnight and the end to 11:59:59 PM, so both boundary days fall
         ' wholly inside the range.
         newBudget.StartDate = startDate.Value.ToShortDateString & " 12:00:00 AM"
         ' A new budget's current period starts at its start date, while an edited one keeps its
         ' stored LastStartDate.
         If Not Editing Then
            newBudget.LastStartDate = newBudget.StartDate
         Else
            newBudget.LastStartDate = DBManager.GetBudget(EditingID).LastStartDate
         End If
         newBudget.EndDate = endDate.Value.ToShortDateString & " 11:59:59 PM"
         newBudget.NoEndDate = noEndDate.Checked

         For Each acc As AccountListItem In includedAccounts.CheckedItems
            newBudget.Accounts.Add(CInt(acc.Tag))
         Next

         For Each item As CategoryPortion In Categories
            newBudget.Categories.Add(DirectCast(SerializationManager.clone(item), CategoryPortion))
         Next

         Return newBudget
      Catch ex As Exception

      End Try
   End Function

   ''' <summary>
   ''' A blank name shows a message and fails. Otherwise names are compared trimmed and upper-cased
   ''' against each stored budget, so " Food " matches "FOOD". A match passes only when it is the
   ''' budget being edited, and no match at all passes.
   ''' </summary>
   Private Function ValidateBudget()
      Try
         If Not String.IsNullOrEmpty(budgetName.Text) Then
            For Each bud As Budget In DBManager.Budgets
               If bud.Name.ToUpper.Trim = budgetName.Text.ToUpper.Trim Then
                  If Editing And EditingID = bud.ID Then
                     Return True
                  Else
                     Return False
                  End If
               End If
            Next
         Else
            MessageBox.Show("You must enter a name for this budget.", "Budget Name is Blank", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
         End If

         Return True
      Catch ex As Exception

      End Try
   End Function

   Private Sub saveAndCloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveAndCloseButton.Click
      Try
         ' AndAlso skips Save when validation fails. After a Save the snapshot matches the form,
         ' so Close ends without the save prompt.
         If ValidateBudget() AndAlso Save() Then
            Me.Close()
         End If
      Catch ex As Exception

      End Try
   End Sub

   Private Sub saveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveButton.Click
      Try
         ' Saves and keeps the form open, switching to edit mode for the budget found by its
         ' trimmed name.
         If ValidateBudget() Then
            Save()
            Me.Editing = True
            Me.EditingID = DBManager.GetBudget(budgetName.Text.Trim).ID
         End If
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' The end picker is disabled while there is no end date, and LoadCategories then totals up to
   ''' the current time.
   ''' </summary>
   Private Sub noEndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles noEndDate.CheckedChanged
      Try
         endDate.Enabled = Not noEndDate.Checked
      Catch ex As Exception

      End Try
   End Sub
End Class
