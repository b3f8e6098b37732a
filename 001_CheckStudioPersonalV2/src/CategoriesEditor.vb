' Shows the expense and income transaction categories from DBManager as a two-level tree with
' totals, and lets the user add, edit, delete or bulk-insert categories. Each button handler
' passes into a Setup method that opens a CategoryEditBox dialog or a confirmation box, writes
' through DBManager, and then rebuilds the whole tree with LoadTreeListCategories. A selected
' row's Text is the category name, and that name is the key that links the view back to
' DBManager.GetTransactionCategory. A Parent of -1 marks a top-level category; otherwise Parent
' holds the ID of the parent category. Most handlers swallow exceptions, and some write them to
' the console first.
Imports DevComponents.DotNetBar
Imports System.Collections.ObjectModel
Public Class CategoriesEditor

    ''' <summary>
    ''' Backing field for Editing. SetupNewCategory sets it to False before the new-category dialog
    ''' opens.
    ''' </summary>
    Private _editing As Boolean = False
    ''' <summary>
    ''' Backing field for EditingID. SetupNewCategory sets it to -1.
    ''' </summary>
    Private _editingID As Integer
    Private Property Editing() As Boolean
        Get
            Return _editing
        End Get
        Set(ByVal value As Boolean)
            _editing = value
        End Set
    End Property
    ''' <summary>
    ''' The property is declared without a type, so it is Object. The setter's value is converted to
    ''' Integer when it is stored into _editingID.
    ''' </summary>
    Private Property EditingID()
        Get
            Return _editingID
        End Get
        Set(ByVal value)
            _editingID = value
        End Set
    End Property
    ''' <summary>
    ''' Builds the tree once when the form opens. SetupList catches and logs its own errors, so the
    ''' load itself passes nothing to this empty Catch.
    ''' </summary>
    Private Sub CategoriesEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetupList()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub closeEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeEditor.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the add dialog. SetupNewCategory reloads the tree whether the dialog is confirmed or
    ''' cancelled.
    ''' </summary>
    Private Sub newCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newCategory.Click
        Try
            SetupNewCategory()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Only the first selected row is edited. Its Text, the category name, is looked up to get the
    ''' ID that is passed on. Any exception from that lookup is swallowed here, and no dialog opens.
    ''' </summary>
    Private Sub editCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editCategory.Click
        Try
            If TreeListView1.SelectedItems.Count > 0 Then
                SetupEditCategory(DBManager.GetTransactionCategory(TreeListView1.SelectedItems(0).Text).ID)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The ID passed here belongs to the first selected row. SetupDeleteCategory works out the ID
    ''' again for every selected row, so a multi-selection is handled there.
    ''' </summary>
    Private Sub deleteCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteCategory.Click
        Try
            If TreeListView1.SelectedItems.Count > 0 Then
                SetupDeleteCategory(DBManager.GetTransactionCategory(TreeListView1.SelectedItems(0).Text).ID)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Wraps LoadTreeListCategories and logs exceptions to the console. The add and edit paths
    ''' refresh through this method, while delete and bulk insert call LoadTreeListCategories
    ''' directly.
    ''' </summary>
    Private Sub SetupList()
        Try
            LoadTreeListCategories()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the tree in two phases: all expense categories first, then all income ones, so
    ''' expense roots come before income roots. Each row carries a name, a type label, a total, and,
    ''' for top-level rows only, a second total. TreeItems and Items are both cleared first so that
    ''' no row from an earlier load survives. An exception stops the rebuild partway and is
    ''' swallowed.
    ''' </summary>
    Private Sub LoadTreeListCategories()
        Try
            TreeListView1.TreeItems.Clear()
            TreeListView1.Items.Clear()

            ' cats is the tree's own top-level collection, so adding to it places an item at the
            ' root.
            Dim cats As Collections.ObjectModel.Collection(Of TreeListViewItem) = TreeListView1.TreeItems
            Dim i As TreeListViewItem
            Dim allPlaced As Boolean = False
            ' Totals cover the current user's accounts; with no user (-1) a new user's default
            ' rights apply, which allow every account.
            Dim _user As User = DBManager.GetUser(DBManager.CurrentUser)
            ' The fallback User means the GetAuthorizedAccounts calls below never run on Nothing.
            If _user Is Nothing Then _user = New User

            ' Repeats full passes over the categories until one pass ends with no category left
            ' waiting. A child whose parent item is not in the tree yet sets allPlaced back to False,
            ' so another pass runs. This way a child is placed even when it comes before its parent
            ' in DBManager.TransactionCategories. Example: the order Gas, Automotive needs two
            ' passes, because Gas waits in pass one and is placed in pass two.
            While allPlaced = False
                ' Each pass starts by assuming it finishes the job. Any child still waiting for
                ' its parent's row sets the flag back to False.
                allPlaced = True
                For Each c As TransactionCategory In DBManager.TransactionCategories
                    If c.Type = Transaction.TransactionTypes.Expense Then
                        ' A category whose Parent equals its own ID is skipped in every pass and
                        ' never shown.
                        If c.Parent <> c.ID Then
                            ' The check is by name only. It also stops a category placed in an
                            ' earlier pass from being added again in a later pass.
                            If Not TreeListView1.ContainsItem(c.Name, Nothing) Then

                                ' A negative Parent marks a root. A root gets both totals and goes
                                ' straight into the top-level collection.
                                If c.Parent < 0 Then
                                    i = New TreeListViewItem(Nothing, c.Name)
                                    i.SubItems.Add("Expense")
                                    ' The third column is GetCategoryTotal with False as its first
                                    ' argument, taken over every date from DateTime.MinValue up to
                                    ' now and limited to the user's authorized accounts. It is
                                    ' formatted with the current culture's currency format; for
                                    ' example, 1234.5 shows as $1,234.50 under en-US.
                                    i.SubItems.Add(String.Format("{0:c}", c.GetCategoryTotal(False, _user.GetAuthorizedAccounts(), DateTime.MinValue, Now, False)))
                                    ' The fourth column uses the same call with True as its first
                                    ' argument. Child rows leave this column blank.
                                    i.SubItems.Add(String.Format("{0:c}", c.GetCategoryTotal(True, _user.GetAuthorizedAccounts(), DateTime.MinValue, Now, False)))
                                    cats.Add(i)
                                Else
                                    ' The parent row is found by the parent category's name.
                                    ' Nothing means that row has not been created yet in this pass
                                    ' or an earlier one.
                                    If TreeListView1.GetParentItem(DBManager.GetTransactionCategory(c.Parent).Name, Nothing) IsNot Nothing Then
                                        ' The child is not added to cats. It is only created with
                                        ' the parent's row passed to the constructor.
                                        i = New TreeListViewItem(TreeListView1.GetParentItem(DBManager.GetTransactionCategory(c.Parent).Name, Nothing), c.Name)
                                        i.SubItems.Add("Expense")
                                        i.SubItems.Add(String.Format("{0:c}", c.GetCategoryTotal(False, _user.GetAuthorizedAccounts(), DateTime.MinValue, Now, False)))
                                        ' An empty string keeps a fourth column present on child
                                        ' rows but leaves it blank.
                                        i.SubItems.Add("")

                                        i = Nothing
                                    Else
                                        allPlaced = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End While
            ' The expense loop always ends with the flag set to True, so it must be reset here or
            ' the income loop would not run at all.
            allPlaced = False
            While allPlaced = False
                allPlaced = True
                For Each c As TransactionCategory In DBManager.TransactionCategories
                    ' Runs the same placement passes as above, limited to income categories and
                    ' labelled "Income".
                    If c.Type = Transaction.TransactionTypes.Income Then
                        If c.Parent <> c.ID Then
                            If Not TreeListView1.ContainsItem(c.Name, Nothing) Then

                                If c.Parent < 0 Then
                                    i = New TreeListViewItem(Nothing, c.Name)
                                    i.SubItems.Add("Income")
                                    i.SubItems.Add(String.Format("{0:c}", c.GetCategoryTotal(False, _user.GetAuthorizedAccounts(), DateTime.MinValue, Now, False)))
                                    i.SubItems.Add(String.Format("{0:c}", c.GetCategoryTotal(True, _user.GetAuthorizedAccounts(), DateTime.MinValue, Now, False)))
                                    cats.Add(i)
                                Else
                                    If TreeListView1.GetParentItem(DBManager.GetTransactionCategory(c.Parent).Name, Nothing) IsNot Nothing Then
                                        i = New TreeListViewItem(TreeListView1.GetParentItem(DBManager.GetTransactionCategory(c.Parent).Name, Nothing), c.Name)
                                        i.SubItems.Add("Income")
                                        i.SubItems.Add(String.Format("{0:c}", c.GetCategoryTotal(False, _user.GetAuthorizedAccounts(), DateTime.MinValue, Now, False)))
                                        i.SubItems.Add("")

                                        i = Nothing
                                    Else
                                        allPlaced = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End While
            ' Refreshes the visible Items from the tree built above. The coloring loop walks
            ' TreeListView1.Items, so it has to run after this reload.
            TreeListView1.ReloadItems(Nothing)

            ' Colors each row by its type column, SubItems(1): maroon for Expense and dark green
            ' for Income. UseItemStyleForSubItems makes the totals columns take the same color.
            For Each c As ListViewItem In TreeListView1.Items
                If c.SubItems(1).Text = "Expense" Then
                    c.ForeColor = Color.Maroon
                    c.UseItemStyleForSubItems = True
                ElseIf c.SubItems(1).Text = "Income" Then
                    c.ForeColor = Color.DarkGreen
                    c.UseItemStyleForSubItems = True
                End If
            Next

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Collects a new category from a CategoryEditBox and adds it through DBManager. The tree is
    ''' reloaded afterwards whether the dialog returned OK or not.
    ''' </summary>
    Private Sub SetupNewCategory()
        Try
            Dim newCat As New CategoryEditBox
            Dim category As New TransactionCategory
            newCat.Text = "New Category"
            ' These two lines set this form's editing state, not the dialog's. SetupEditCategory,
            ' by contrast, sets Editing and EditingID on the dialog itself.
            Editing = False
            EditingID = -1
            If newCat.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The name is trimmed, so leading or trailing spaces typed into the box are not
                ' saved.
                category.Name = newCat.nameBox.Text.Trim
                ' Only the expense option is tested. Any other state, including neither option
                ' checked, saves the category as Income.
                If newCat.expenseCategory.Checked Then
                    category.Type = Transaction.TransactionTypes.Expense
                Else
                    category.Type = Transaction.TransactionTypes.Income
                End If
                ' ParentID is stored as given. The edit path instead checks that the ID resolves
                ' to a category and uses -1 when it does not.
                category.Parent = newCat.ParentID
                DBManager.AddTransactionCategory(category, True, -1)

            End If
            SetupList()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Edits the category through SerializationManager.clone and writes it back. If the category
    ''' was given a parent, it then keeps detaching any other category whose parent no longer passes
    ''' IsParentValid.
    ''' </summary>
    Private Sub SetupEditCategory(ByVal categoryID As Integer)
        Try
            Dim editCat As New CategoryEditBox
            Dim category As TransactionCategory
            Dim reviewCategories As Boolean
            Dim resetID As Integer

            ' Changes are made on the object returned by SerializationManager.clone, not on the
            ' one returned by GetTransactionCategory. They go to the store through
            ' UpdateTransactionCategory only after the dialog returns OK.
            category = SerializationManager.clone(DBManager.GetTransactionCategory(categoryID))
            editCat.Text = "Editing Category"
            editCat.nameBox.Text = category.Name
            ' Tells the dialog which category is being edited through the dialog's own Editing and
            ' EditingID members. The dialog's parent choice is not preset here.
            editCat.Editing = True
            editCat.EditingID = category.ID
            If category.Type = Transaction.TransactionTypes.Expense Then
                editCat.expenseCategory.Checked = True
            Else
                editCat.incomeCategory.Checked = True
            End If
            ' The name is trimmed and the type is read from the options as in the add path.
            ' Anything other than the expense option checked means Income.
            If editCat.ShowDialog() = Windows.Forms.DialogResult.OK Then
                category.Name = editCat.nameBox.Text.Trim
                If editCat.expenseCategory.Checked Then
                    category.Type = Transaction.TransactionTypes.Expense
                Else
                    category.Type = Transaction.TransactionTypes.Income
                End If
                ' A ParentID that does not resolve to a category makes the edited category a root
                ' with Parent -1.
                If DBManager.GetTransactionCategory(editCat.ParentID) IsNot Nothing Then
                    category.Parent = editCat.ParentID
                Else
                    category.Parent = -1
                End If
                DBManager.UpdateTransactionCategory(category)
                ' The repair sweep runs only when the edited category now has a parent. Making the
                ' category a root skips the sweep.
                If category.Parent <> -1 Then
                    reviewCategories = True
                    ' Each pass scans from the start and stops at the first other category whose
                    ' IsParentValid returns False. That category is moved to the root and saved,
                    ' and the scan starts again. The loop ends after a pass that finds nothing;
                    ' with two invalid categories it runs three scans, two resets and one clean
                    ' pass.
                    While reviewCategories = True
                        reviewCategories = False
                        resetID = -1
                        For i = 0 To DBManager.TransactionCategories.Count - 1
                            ' The edited category is left out, so this sweep never undoes its
                            ' newly chosen parent.
                            If DBManager.TransactionCategories(i).ID <> category.ID Then
                                If DBManager.TransactionCategories(i).IsParentValid() = False Then
                                    reviewCategories = True
                                    resetID = i
                                    Exit For
                                End If
                            End If
                        Next
                        If resetID <> -1 Then
                            ' resetID is an index into TransactionCategories, not a category ID.
                            ' The result of SerializationManager.clone for that entry gets Parent
                            ' -1 and is saved.
                            Dim tempCat As TransactionCategory = SerializationManager.clone(DBManager.TransactionCategories(resetID))
                            If tempCat IsNot Nothing Then
                                tempCat.Parent = -1
                                DBManager.UpdateTransactionCategory(tempCat)
                            End If
                        End If
                    End While
                End If
            End If
            SetupList()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Deletes each selected category that no transaction, scheduled payment or budget refers to.
    ''' The categoryID argument is replaced for every selected row. After the loop, and also after a
    ''' No answer, the tree is rebuilt directly with LoadTreeListCategories.
    ''' </summary>
    Private Sub SetupDeleteCategory(ByVal categoryID As Integer)
        Try
            If MessageBox.Show("Are you sure you want to delete the selected category(s)?  Only categories that are not in use by transactions, budgets or transaction reminders will be deleted.", "Delete Category(s)?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Walks every selected row, not only the first row the caller looked up.
                For x As Integer = 0 To TreeListView1.SelectedItems.Count - 1
                    ' Rows whose text does not resolve to a category are skipped without a
                    ' message.
                    If DBManager.GetTransactionCategory(TreeListView1.SelectedItems(x).Text) IsNot Nothing Then
                        categoryID = DBManager.GetTransactionCategory(TreeListView1.SelectedItems(x).Text).ID
                        ' The two flags always change together: a match sets isInUse to True and
                        ' willBeSafe to False. Both are reset for each selected row.
                        Dim isInUse As Boolean = False
                        Dim willBeSafe As Boolean = True

                        ' A category counts as in use if any category portion of a transaction or
                        ' a scheduled payment in any account, or of any budget, refers to its ID.
                        ' The first match in an account ends the account scans through the
                        ' cascaded Exit For checks.
                        For Each acct As Account In DBManager.Accounts
                            For Each trans As Transaction In acct.Transactions
                                For Each cp As CategoryPortion In trans.Categories
                                    If cp.CategoryID = categoryID Then
                                        isInUse = True
                                        willBeSafe = False
                                        Exit For
                                    End If
                                Next
                                If isInUse = True Then
                                    Exit For
                                End If
                            Next
                            If isInUse = True Then
                                Exit For
                            End If

                            For Each scheduled As ScheduledPayment In acct.ScheduledPayments
                                ' Scheduled payments are checked through the category portions of
                                ' each one's Transaction, the same way as posted transactions.
                                For Each cp As CategoryPortion In scheduled.Transaction.Categories
                                    If cp.CategoryID = categoryID Then
                                        isInUse = True
                                        willBeSafe = False
                                        Exit For
                                    End If
                                Next
                                If isInUse = True Then
                                    Exit For
                                End If
                            Next
                            If isInUse = True Then
                                Exit For
                            End If
                        Next

                        ' Budgets are scanned once, whether or not any account exists.
                        For Each b As Budget In DBManager.Budgets
                            ' Any category portion in a budget with this ID counts as a use, just
                            ' as in transactions.
                            For Each cp As CategoryPortion In b.Categories
                                If cp.CategoryID = categoryID Then
                                    isInUse = True
                                    willBeSafe = False
                                    Exit For
                                End If
                            Next
                            If isInUse = True Then
                                Exit For
                            End If
                        Next
                        ' An unused category is deleted by passing a new TransactionCategory whose
                        ' only assigned field is the ID.
                        If willBeSafe = True Then
                            Dim tempCategory As New TransactionCategory
                            tempCategory.ID = categoryID
                            DBManager.DeleteTransactionCategory(tempCategory)
                        Else
                            ' The notice is shown once for each in-use row, so selecting three
                            ' in-use categories shows it three times. The remaining selected rows
                            ' are still processed.
                            If isInUse = True Then
                                MessageBox.Show("One or more of the selected categories is in use by a transaction, transaction reminder, or a budget.  In-use categories will not be deleted.", "Cannot Delete Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    End If

                Next

            End If
            LoadTreeListCategories()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds 63 built-in categories, cases 0 to 62, in a fixed order where each root comes before
    ''' its children. That order lets each child look up its parent by name. Roots keep Parent -1,
    ''' and children take the ID of their named parent from DBManager.GetTransactionCategory.
    ''' Nothing here checks whether a category with the same name already exists. One Try covers the
    ''' whole loop, so any exception ends the remaining inserts and is written to the console.
    ''' </summary>
    Private Sub InsertStandardCategoriesList()
        Try
            If MessageBox.Show("This process will insert several dozen standard categories. Are you sure you want to continue?", "Insert Standard Categories?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Both bounds are included, so 0 to 62 runs 63 times, once for each Case below.
                For x As Integer = 0 To 62
                    Dim tempCat As New TransactionCategory
                    Select Case x
                        Case 0
                            tempCat.Name = "ATM Withdrawals"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 1
                            tempCat.Name = "Cash"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            ' Parent starts at -1, so the loop body runs at least once. The name
                            ' lookup then repeats until it yields an ID other than -1.
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("ATM Withdrawals").ID
                            Loop

                        Case 2
                            tempCat.Name = "Service Charge"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("ATM Withdrawals").ID
                            Loop

                        Case 3
                            tempCat.Name = "Automotive"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 4
                            tempCat.Name = "Gas"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Automotive").ID
                            Loop

                        Case 5
                            tempCat.Name = "Service"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Automotive").ID
                            Loop

                        Case 6
                            tempCat.Name = "Bank Charges"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 7
                            tempCat.Name = "Interest Paid"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Bank Charges").ID
                            Loop

                        Case 8
                            tempCat.Name = "Service Charges"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Bank Charges").ID
                            Loop

                        Case 9
                            tempCat.Name = "Bills"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 10
                            tempCat.Name = "Utilities"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Bills").ID
                            Loop

                        Case 11
                            tempCat.Name = "Home Phone"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            ' Home Phone and the other utility entries nest under Utilities, which
                            ' itself sits under Bills. This gives the list its only third level.
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Utilities").ID
                            Loop

                        Case 12
                            tempCat.Name = "Cell Phone"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Utilities").ID
                            Loop

                        Case 13
                            tempCat.Name = "Electricity"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Utilities").ID
                            Loop

                        Case 14
                            tempCat.Name = "Gas"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Utilities").ID
                            Loop

                        Case 15
                            tempCat.Name = "Water/Sewer"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Utilities").ID
                            Loop

                        Case 16
                            tempCat.Name = "Garbage Collection"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Utilities").ID
                            Loop

                        Case 17
                            tempCat.Name = "Recycling"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Utilities").ID
                            Loop

                        Case 18
                            ' Cable/Sattelite, Internet, Rent and Home Security go directly under
                            ' Bills, beside Utilities rather than under it.
                            tempCat.Name = "Cable/Sattelite"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Bills").ID
                            Loop

                        Case 19
                            tempCat.Name = "Internet"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Bills").ID
                            Loop

                        Case 20
                            tempCat.Name = "Rent"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Bills").ID
                            Loop

                        Case 21
                            tempCat.Name = "Home Security"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Bills").ID
                            Loop

                        Case 22
                            tempCat.Name = "Healthcare"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 23
                            tempCat.Name = "Dental"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Healthcare").ID
                            Loop

                        Case 24
                            tempCat.Name = "Hospitilization"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Healthcare").ID
                            Loop

                        Case 25
                            tempCat.Name = "Vision"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Healthcare").ID
                            Loop

                        Case 26
                            tempCat.Name = "Medication"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Healthcare").ID
                            Loop

                        Case 27
                            tempCat.Name = "Insurance"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 28
                            tempCat.Name = "Automobile"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Insurance").ID
                            Loop

                        Case 29
                            tempCat.Name = "Health"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Insurance").ID
                            Loop

                        Case 30
                            tempCat.Name = "Home Owner"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Insurance").ID
                            Loop

                        Case 31
                            tempCat.Name = "Personal Mortgage"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Insurance").ID
                            Loop

                        Case 32
                            tempCat.Name = "Life"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Insurance").ID
                            Loop

                        Case 33
                            tempCat.Name = "Fire"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Insurance").ID
                            Loop

                        Case 34
                            tempCat.Name = "Flood"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Insurance").ID
                            Loop

                        Case 35
                            tempCat.Name = "Loans"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 36
                            tempCat.Name = "Principal Payments"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Loans").ID
                            Loop

                        Case 37
                            tempCat.Name = "Loan Interest Paid"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Loans").ID
                            Loop

                        Case 38
                            tempCat.Name = "Personal Living"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 39
                            tempCat.Name = "Entertainment"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Personal Living").ID
                            Loop

                        Case 40
                            tempCat.Name = "Dining Out"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Personal Living").ID
                            Loop

                        Case 41
                            tempCat.Name = "Groceries"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Personal Living").ID
                            Loop

                        Case 42
                            tempCat.Name = "Computer"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Personal Living").ID
                            Loop

                        Case 43
                            tempCat.Name = "Gifts Given"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Personal Living").ID
                            Loop

                        Case 44
                            tempCat.Name = "Donations"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Personal Living").ID
                            Loop

                        Case 45
                            tempCat.Name = "Vacationing"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Personal Living").ID
                            Loop

                        Case 46
                            tempCat.Name = "Travel"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Personal Living").ID
                            Loop

                        Case 47
                            tempCat.Name = "Pets"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1

                        Case 48
                            tempCat.Name = "Food"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Pets").ID
                            Loop
                        Case 49
                            tempCat.Name = "Veterinarian Visits"
                            tempCat.Type = Transaction.TransactionTypes.Expense
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Pets").ID
                                ' This is the only case that also writes the parent's name to the
                                ' console on each lookup.
                                Console.WriteLine(DBManager.GetTransactionCategory(tempCat.Parent).Name)
                            Loop
                        ' Cases 50 to 62 are income categories, with Salary and Other Income as
                        ' their two roots.
                        Case 50
                            tempCat.Name = "Salary"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1

                        Case 51
                            tempCat.Name = "Paycheck"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Salary").ID
                            Loop

                        Case 52
                            tempCat.Name = "Overtime"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Salary").ID
                            Loop

                        Case 53
                            tempCat.Name = "Bonus"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Salary").ID
                            Loop

                        Case 54
                            tempCat.Name = "Commission"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Salary").ID
                            Loop

                        Case 55
                            tempCat.Name = "Reimbursement"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Salary").ID
                            Loop

                        Case 56
                            tempCat.Name = "Other Income"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1

                        Case 57
                            tempCat.Name = "Savings Earned Interest"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Other Income").ID
                            Loop

                        Case 58
                            tempCat.Name = "Checking Earned Interest"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Other Income").ID
                            Loop

                        Case 59
                            tempCat.Name = "Child Support"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Other Income").ID
                            Loop

                        Case 60
                            tempCat.Name = "Tax Refund"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Other Income").ID
                            Loop

                        Case 61
                            tempCat.Name = "Unemployment"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Other Income").ID
                            Loop

                        Case 62
                            tempCat.Name = "Gifts Received"
                            tempCat.Type = Transaction.TransactionTypes.Income
                            tempCat.Parent = -1
                            Do Until tempCat.Parent <> -1
                                tempCat.Parent = DBManager.GetTransactionCategory("Other Income").ID
                            Loop

                    End Select


                    ' Every case reaches this add, using the same True and -1 arguments as the
                    ' new-category path.
                    DBManager.AddTransactionCategory(tempCat, True, -1)
                Next
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Moves every category to the root. Each pass scans from index 0 for the first category with a
    ''' parent, saves the result of SerializationManager.clone with Parent set to -1, and then
    ''' starts over. The loop ends after a pass finds none, so three categories with parents take
    ''' four scans. Exceptions end it silently.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim isSetToDefault As Boolean = True
            While isSetToDefault = True
                isSetToDefault = False
                Dim catIndex As Integer = -1
                For i = 0 To DBManager.TransactionCategories.Count - 1
                    If DBManager.TransactionCategories(i).Parent <> -1 Then
                        catIndex = i
                        isSetToDefault = True
                        Exit For
                    End If
                Next
                If isSetToDefault = True Then
                    Dim tempCat As TransactionCategory = SerializationManager.clone(DBManager.TransactionCategories(catIndex))
                    tempCat.Parent = -1
                    DBManager.UpdateTransactionCategory(tempCat)
                End If
            End While
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Toggles whether the double-clicked row is expanded.
    ''' </summary>
    Private Sub TreeListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeListView1.DoubleClick
        Try
            If TreeListView1.SelectedItems.Count > 0 Then
                ' The row is looked up again by its text through GetItem, and the item that comes
                ' back is the one toggled.
                Dim tempItem As TreeListViewItem = TreeListView1.GetItem(CType(TreeListView1.SelectedItems(0), TreeListViewItem).Text, Nothing)
                tempItem.Expanded = Not tempItem.Expanded

                ' Reloads so that the visible Items reflect the new expanded state.
                TreeListView1.ReloadItems(Nothing)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Inserting does not refresh the tree, so the tree is rebuilt afterwards. Both calls catch
    ''' their own exceptions, so the cursor is still set back to Arrow when either one fails.
    ''' </summary>
    Private Sub insertStandardCategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insertStandardCategories.Click
        Me.Cursor = Cursors.WaitCursor
        InsertStandardCategoriesList()
        LoadTreeListCategories()
        Me.Cursor = Cursors.Arrow
    End Sub
End Class
