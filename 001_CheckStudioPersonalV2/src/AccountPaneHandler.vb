' Runs the accounts pane inside one header control, switching it between a card list of accounts
' and an account register with a transaction entry box. The card list is rebuilt from DBManager on
' each load, filtered by the current user's account access and rights, sorted by name, bank or
' balance, and wired so its links open editing, deletion or the register. The register screen is
' also rebuilt on each load, but one entry box and one collapsed placeholder are reused and
' swapped in and out of its top panel. Most register actions end in RefreshTransactions. It
' rebuilds the grid for the chosen account and date range, keeps the user's sort across internal
' refreshes, and decides whether the entry box reopens blank. The date range and sort memory are
' fields that one method sets and another reads, so most transaction actions expect a register
' screen to exist already.
Option Explicit On
Option Strict On
Imports DevComponents.DotNetBar
Imports TD.SandBar
Imports TD.Eyefinder
Imports System.Collections.ObjectModel
Imports GFControls.GridListControls

Public Class AccountPaneHandler

#Region "Fields"

    ''' <summary>
    ''' The single control that both screens are drawn into; each screen load clears its children
    ''' before adding its own.
    ''' </summary>
    Private _containerControl As HeaderControl
    ''' <summary>
    ''' One card viewer is reused for every list load; its card table is emptied and refilled rather
    ''' than replaced.
    ''' </summary>
    Private _viewer As New CardViewer
    ''' <summary>
    ''' Holds the cards that passed the access filter on the last list load, in sorted order.
    ''' Selection, editing and deletion scan this collection, not the viewer's controls.
    ''' </summary>
    Private _cards As New Collection(Of AccountDisplayCard)
    ''' <summary>
    ''' Raised after the edit dialog for a selected account closes, whatever the dialog's result.
    ''' </summary>
    Public Event AccountEditComplete()
    Private _sortType As SortTypes = SortTypes.Name
    ''' <summary>
    ''' Read by ArrangeCards: 1 places cards in the order SortByString leaves them, and any other
    ''' value places them in reverse.
    ''' </summary>
    Private _sortOrder As Integer = 0

    ''' <summary>
    ''' A new register control is created on each LoadAccountRegisterScreen, so every register
    ''' handler is attached to that fresh instance there.
    ''' </summary>
    Private actReg As AccountRegister
    ''' <summary>
    ''' One entry box lives as long as this handler and is moved into and out of the register's top
    ''' panel. Its Editing flag also tells RefreshTransactions whether to reopen it blank.
    ''' </summary>
    Private transactionEntry As New TransactionEntryBox
    ''' <summary>
    ''' Collapsed placeholder shown in the entry box's place; its link reopens a blank entry box.
    ''' </summary>
    Private hiddentTEntry As New HiddentTransactionEntry
    Private transactionOrder As Long()
    ''' <summary>
    ''' Hosts the reconcile wizard; RefreshTransactions updates the wizard's balance labels while
    ''' its bar is open.
    ''' </summary>
    Private recWizHandler As New ReconcileHandler
    ''' <summary>
    ''' Date range of the register, set by SelDatesChanged and read by RefreshTransactions. The
    ''' values carry over from one register screen to the next until the date selector fires again.
    ''' </summary>
    Private fromDate As Date
    Private toDate As Date

    ''' <summary>
    ''' Sort expression and grid sort columns from the last refresh that did not come from the entry
    ''' box or this handler. They are restored on refreshes that do, so edits and status changes
    ''' keep the user's sort.
    ''' </summary>
    Private _lastSortString As String = ""
    Private _lastSortColumns As New Specialized.NameValueCollection

#End Region

#Region "Enums"

    Public Enum SortTypes
        Name
        Bank
        Balance
    End Enum

#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting the sort type reloads the whole account list at once, so the new order shows without
    ''' another call.
    ''' </summary>
    Public Property SortType() As SortTypes
        Get
            Return _sortType
        End Get
        Set(ByVal value As SortTypes)
            _sortType = value
            LoadAccountList()
        End Set
    End Property

    ''' <summary>
    ''' Setting the order also reloads the list at once; see ArrangeCards for how 1 and other values
    ''' differ.
    ''' </summary>
    Public Property SortOrder() As Integer
        Get
            Return _sortOrder
        End Get
        Set(ByVal value As Integer)
            _sortOrder = value
            LoadAccountList()
        End Set
    End Property

#End Region

#Region "Startup"

    ''' <summary>
    ''' The entry box and placeholder live as long as this handler, so their link handlers are wired
    ''' once here and never re-added by the register loads.
    ''' </summary>
    Public Sub New(ByRef ContainerControl As HeaderControl)
        _containerControl = ContainerControl
        AddHandler hiddentTEntry.showEntryFormLink.Click, AddressOf ShowEntryFormLink
        AddHandler transactionEntry.cancelBut.Click, AddressOf CancelTransactionEntry
        AddHandler transactionEntry.LinkLabel1.Click, AddressOf CancelTransactionEntry
    End Sub

#End Region

#Region "Account Management Stuff"

    ''' <summary>
    ''' Opens the account editor for a new account and reloads the list only when the dialog returns
    ''' OK; any exception from the dialog is written to the console.
    ''' </summary>
    Public Sub CreateNewAccount()
        Dim _accountEditor As New AccountEditor

        Try
            If _accountEditor.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadAccountList()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the first selected card's account. The account is looked up by the card's header text,
    ''' which is the trimmed account name, so GetAccount must match on that name. The list reloads
    ''' and AccountEditComplete is raised whether or not the dialog was confirmed.
    ''' </summary>
    Public Sub EditSelectedAccount(ByVal Sender As Object, ByVal e As EventArgs)
        Try
            For Each _acd As AccountDisplayCard In _cards
                If _acd.Selected Then
                    Dim _accountEditor As New AccountEditor
                    _accountEditor.Editing = True
                    _accountEditor.EditingAccountID = DBManager.GetAccount(_acd.HeaderContainer.Text).ID
                    _accountEditor.ShowDialog()
                    LoadAccountList()
                    RaiseEvent AccountEditComplete()
                    Exit For
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected card's account after confirmation. The second warning appears only when
    ''' the account has transactions, and any answer but Yes, including Cancel, leaves the account
    ''' in place. Answering No to the first prompt just ends the loop.
    ''' </summary>
    Public Sub DeleteSelectedAccount(ByVal sender As Object, ByVal e As EventArgs)
        Try
            For Each _acd As AccountDisplayCard In _cards
                If _acd.Selected Then
                    If MessageBox.Show("Are you sure you want to delete the selected account?", "Delete Account?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If DBManager.GetAccount(_acd.HeaderContainer.Text).Transactions.Count > 0 Then
                            If MessageBox.Show("You have entered transactions for this account. " + vbCrLf + _
                                               "Deleting the account will delete these transactions as well." + vbCrLf + vbCrLf + _
                                               "Are you sure you want to delete the selected account?", _
                                               "Delete Account?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error) _
                                               <> Windows.Forms.DialogResult.Yes Then
                                Exit Sub
                            End If
                        End If
                        ' The account is fetched again by name and deleted, and the list reloads
                        ' so its card disappears.
                        DBManager.DeleteAccount(DBManager.GetAccount(_acd.HeaderContainer.Text))
                        LoadAccountList()
                        Exit For
                    Else
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Account Viewing Stuff"

    ''' <summary>
    ''' Public entry to the list screen that writes any exception to the console; the sort property
    ''' setters and the account dialogs call it.
    ''' </summary>
    Public Sub LoadAccountList()
        Try
            LoadAccountListScreen()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the account list. It detaches handlers from the old cards, puts the viewer into the
    ''' container, makes one card per account from a refreshed database, filters the cards by the
    ''' current user's access, and sorts and places the cards that remain.
    ''' </summary>
    Private Sub LoadAccountListScreen()
        Dim flag As Boolean = False
        Try
            ' Every child of the card table is cast to a card, which holds because only
            ' ArrangeCards adds controls there. Detaching the selection and hover handlers first
            ' keeps the old cards from calling back into this handler.
            If _viewer.CardTable.Controls IsNot Nothing Then
                For Each _con As Control In _viewer.CardTable.Controls
                    RemoveHandler CType(_con, AccountDisplayCard).CardSelected, AddressOf NewCardSelected
                    RemoveHandler CType(_con, AccountDisplayCard).CardMouseOver, AddressOf NewCardMouseOver
                Next
            End If

            ' Clearing the container also removes the register if it was the screen shown last.
            _containerControl.Controls.Clear()

            _containerControl.Text = "Accounts List"
            _containerControl.Controls.Add(_viewer)
            _viewer.Size = New Size(_containerControl.Width - 2, _containerControl.Height - 25)
            _viewer.Dock = DockStyle.Fill

            _viewer.CardTable.Controls.Clear()
            ' Layout stays suspended while cards are made and added, and resumes at the end of the
            ' Try block.
            _viewer.SuspendLayout()


            If DBManager.Accounts IsNot Nothing Then

                'revised loop... put new accounts into card viewer and set up handlers
                _cards.Clear()
                ' The database is refreshed before the accounts are read, so the cards reflect its
                ' current contents.
                DBManager.RefreshDB()
                Dim _card As AccountDisplayCard
                For Each _account As Account In DBManager.Accounts
                    ' Each account starts visible; only the user restrictions below can hide it.
                    flag = True
                    _card = New AccountDisplayCard
                    ' Font scaling grows a card but not its designed minimum, and the list narrows
                    ' cards anchored left and right to that minimum, cutting off their links.
                    _card.MinimumSize = _card.Size
                    _card.Selected = False
                    _card.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                    _card.HeaderContainer.Text = _account.Name.Trim
                    ' A negative BankID means no bank has been chosen. A non-negative ID whose
                    ' bank is not found leaves the label's designer text in place.
                    If _account.BankID >= 0 Then
                        If DBManager.GetBank(_account.BankID) IsNot Nothing Then
                            _card.bankNameLabel.Text = DBManager.GetBank(_account.BankID).Name
                        End If
                    Else
                        _card.bankNameLabel.Text = "Bank not yet chosen"
                    End If
                    ' Negative balances show in red inside parentheses. For example, -42.5 gives
                    ' "($42.50)" and 1234 gives "$1,234.00", with digit grouping and a leading
                    ' zero taken from the FormatNumber tristate arguments.
                    Dim _accountBalance As Double = CType(_account.AccountBalance, Double)
                    If _accountBalance >= 0 Then
                        _card.accountBalanceLabel.ForeColor = Color.Black
                        _card.accountBalanceLabel.Text = "$" + FormatNumber(_accountBalance, 2, TriState.True, TriState.False, TriState.True)
                    Else
                        _card.accountBalanceLabel.ForeColor = Color.Red
                        _card.accountBalanceLabel.Text = "($" + FormatNumber(-1 * _accountBalance, 2, TriState.True, TriState.False, TriState.True) + ")"
                    End If

                    ' Description lines are joined with no separator, and lines that are Nothing
                    ' are skipped.
                    For Each _line As String In _account.Description
                        If _line IsNot Nothing Then
                            _card.accountDescriptionLabel.Text += _line
                        End If
                    Next

                    ' Handlers are attached to every card, including any that the access filter
                    ' below leaves out of _cards.
                    AddHandler _card.CardSelected, AddressOf NewCardSelected
                    AddHandler _card.CardMouseOver, AddressOf NewCardMouseOver
                    AddHandler _card.editLink.Click, AddressOf EditSelectedAccount
                    AddHandler _card.deleteLink.Click, AddressOf DeleteSelectedAccount
                    AddHandler _card.DoubleClicked, AddressOf LoadAccountRegisterScreen
                    AddHandler _card.accountRegisterLink.Click, AddressOf AccountRegisterLinkClicked
                    AddHandler _card.newTransactionLink.Click, AddressOf CardNewTransactionLinkClicked
                    ' With no current user (-1), or no user found for the ID, every account is
                    ' shown and the links keep their designer state.
                    If DBManager.CurrentUser > -1 Then
                        Dim _user As User = DBManager.GetUser(DBManager.CurrentUser)
                        If _user IsNot Nothing Then
                            ' A restricted user sees accounts either by exclusion or by inclusion.
                            ' With AccountsAccess {3, 7} and all-but mode, account 3 is hidden and
                            ' account 5 shown; in only mode the reverse holds. With neither mode
                            ' set, every account is hidden.
                            If _user.AccessAllAccounts = False Then    'access screens specified (all but for certain, none but certain, just specified, none)
                                flag = False
                                If _user.AccessAllButAccounts Then
                                    flag = True
                                    For Each _id As Integer In _user.AccountsAccess
                                        If _account.ID = _id Then
                                            flag = False
                                            Exit For
                                        End If
                                    Next
                                ElseIf _user.AccessOnlyAccounts Then
                                    For Each _id As Integer In _user.AccountsAccess
                                        If _account.ID = _id Then
                                            flag = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If

                            ' Account rights control editing and deleting from the card, and
                            ' transaction rights control the new transaction link, whether or not
                            ' the card is shown.
                            If _user.SecurityRights.Accounts Then
                                _card.editLink.Enabled = True
                                _card.deleteLink.Enabled = True
                            Else
                                _card.editLink.Enabled = False
                                _card.deleteLink.Enabled = False
                            End If

                            If _user.SecurityRights.Transactions Then
                                _card.newTransactionLink.Enabled = True
                            Else
                                _card.newTransactionLink.Enabled = False
                            End If
                        End If
                    End If

                    ' Only cards that passed the filter enter _cards, which ArrangeCards then
                    ' sorts and places.
                    If flag Then
                        _cards.Add(_card)
                    End If
                Next

                ArrangeCards()
            End If
            _viewer.ResumeLayout()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps a single selection: when one card reports selection, every other card in _cards is
    ''' deselected.
    ''' </summary>
    Private Sub NewCardSelected(ByVal sender As AccountDisplayCard)
        Try
            For Each _acd As AccountDisplayCard In _cards
                If _acd IsNot sender Then
                    _acd.Selected = False
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the hover highlight on one card in the same way.
    ''' </summary>
    Private Sub NewCardMouseOver(ByVal sender As AccountDisplayCard)
        Try
            For Each _acd As AccountDisplayCard In _cards
                If _acd IsNot sender Then
                    _acd.MouseOver = False
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the register on the selected card's account name. With one selected card, which
    ''' NewCardSelected maintains, the register loads once.
    ''' </summary>
    Private Sub AccountRegisterLinkClicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            For Each _acd As AccountDisplayCard In _cards
                If _acd.Selected Then
                    LoadAccountRegisterScreen(_acd.HeaderContainer.Text)
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the register on the selected account and then shows a blank entry box. If no card is
    ''' selected, ShowTransactionEntryBox loads the register on the first authorized account.
    ''' </summary>
    Private Sub CardNewTransactionLinkClicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            For Each _acd As AccountDisplayCard In _cards
                If _acd.Selected Then
                    LoadAccountRegisterScreen(_acd.HeaderContainer.Text)
                End If
            Next
            ShowTransactionEntryBox(False)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts _cards and then adds them to the card table. With _sortOrder 1 they go in sorted
    ''' (descending) order, and with any other value they are added from last to first.
    ''' </summary>
    Private Sub ArrangeCards()
        Try
            SortByString(_cards, SortOrder)

            If _sortOrder = 1 Then
                For i As Integer = 0 To _cards.Count - 1
                    _viewer.CardTable.Controls.Add(_cards(i))
                Next
            Else
                For i As Integer = _cards.Count - 1 To 0 Step -1
                    _viewer.CardTable.Controls.Add(_cards(i))
                Next
            End If

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Selection sort into descending order by the current SortType: each pass finds the largest
    ''' remaining card and swaps it into position i. Order is not read. For example, names "beta",
    ''' "Alpha", "Gamma" end up as Gamma, beta, Alpha.
    ''' </summary>
    Private Sub SortByString(ByVal Cards As Collection(Of AccountDisplayCard), ByVal Order As Integer)
        For i As Integer = 0 To Cards.Count - 1
            Dim selInt As Integer = i
            For n As Integer = i + 1 To Cards.Count - 1
                If SortType = SortTypes.Name Then
                    ' Name comparison ignores case.
                    If String.Compare(Cards(n).HeaderContainer.Text, Cards(selInt).HeaderContainer.Text, True) > 0 Then
                        selInt = n
                    End If
                ElseIf SortType = SortTypes.Bank Then
                    ' Bank comparison uses the default String.Compare, which is case-sensitive.
                    If String.Compare(Cards(n).bankNameLabel.Text, Cards(selInt).bankNameLabel.Text) > 0 Then
                        selInt = n
                    End If
                ElseIf SortType = SortTypes.Balance Then
                    ' Balance comparison fetches both accounts from DBManager by name on every
                    ' comparison.
                    If DBManager.GetAccount(Cards(n).HeaderContainer.Text).AccountBalance > DBManager.GetAccount(Cards(selInt).HeaderContainer.Text).AccountBalance Then
                        selInt = n
                    End If
                End If
            Next
            ' Swaps the largest card found into position i; when i is already the largest, the
            ' card is swapped with itself.
            Dim tempCard As AccountDisplayCard = Cards(selInt)
            Cards(selInt) = Cards(i)
            Cards(i) = tempCard
        Next
    End Sub

#End Region

#Region "Account Register Stuff"

    ''' <summary>
    ''' Applies the tooltip setting to the entry box; any exception is ignored.
    ''' </summary>
    Friend Sub ToggleToolTips()
        Try
            transactionEntry.SuperTooltip1.Enabled = My.Settings.ShowToolTips
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reloads the entry box's payee and category lists, as after an editor changed them.
    ''' </summary>
    Friend Sub RefreshPayeesCategories()
        ' Delegates to the shared entry box, which keeps its lists even while the register is not
        ' shown.
        transactionEntry.RefreshPayeesCategories()
    End Sub

    ''' <summary>
    ''' The split container is stored and the wizard docked before the register loads. The wizard's
    ''' events are wired afterward, so its account list can drive the register's account combo.
    ''' </summary>
    Friend Sub BeginReconcile(ByRef SplitC As SplitContainer)
        Try
            recWizHandler._splitC = SplitC
            recWizHandler.DockWizard()
            LoadAccountRegisterScreen()
            AddHandler recWizHandler.ReconcileWiz.accountList.SelectedIndexChanged, AddressOf ChangeSelectedRecAccount
            AddHandler recWizHandler.ReconcileWiz.ReconcileDone, AddressOf RecWizardClosed
            AddHandler recWizHandler.ReconcileWiz.RefreshTransactions, AddressOf RefreshTransactions
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The wizard has already stamped the reconciled account's last reconciled date; the register
    ''' is redrawn to show the Reconciled rows.
    ''' </summary>
    Private Sub RecWizardClosed()
        Try
            ' Passing Nothing counts as a user refresh, so the current grid sort is kept as the
            ' remembered sort.
            RefreshTransactions(Nothing)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the wizard's chosen account into the register combo. When that changes the combo's
    ''' selection, SelAccountChanged runs and reloads the grid for that account.
    ''' </summary>
    Private Sub ChangeSelectedRecAccount(ByVal Sender As Object, ByVal e As EventArgs)
        Try
            actReg.actCmb.SelectedItem = recWizHandler.ReconcileWiz.accountList.SelectedItem
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub ShowEntryFormLink(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ShowTransactionEntryBox(False)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the grouping checkbox to the grid and rebuilds it.
    ''' </summary>
    Private Sub GroupingChanged()
        actReg.transactionList.UseGrouping = actReg.enableGrouping.Checked
        RefreshTransactions(Nothing)
    End Sub

    ''' <summary>
    ''' Builds a new register screen, optionally preselecting an account by name. It fills the
    ''' account combo with the user's authorized accounts, wires the grid and menu events, sets the
    ''' date range, loads the transactions, and leaves the entry box collapsed.
    ''' </summary>
    Public Sub LoadAccountRegisterScreen(Optional ByVal SelAccount As String = "")
        Try
            actReg = New AccountRegister
            _containerControl.Controls.Clear()
            _containerControl.Text = "Account Register"
            _containerControl.Controls.Add(actReg)

            ' These handlers are attached before the combo and date selector are filled. Selecting
            ' the first account and the first date range therefore runs SelAccountChanged and
            ' SelDatesChanged.
            AddHandler actReg.actCmb.SelectedIndexChanged, AddressOf SelAccountChanged
            AddHandler actReg.dateSel.SelectedIndexChanged, AddressOf SelDatesChanged
            AddHandler actReg.GroupingEnabledChanged, AddressOf GroupingChanged

            actReg.Dock = DockStyle.Fill
            If DBManager.Accounts IsNot Nothing Then
                ' Only accounts the current user is authorized for go into the combo; with no user
                ' (-1, a store without users) a new user's default rights apply, which allow every
                ' account. The names added here are what every later account lookup in the
                ' register uses.
                Dim _user As User = DBManager.GetUser(DBManager.CurrentUser)
                If _user Is Nothing Then _user = New User
                For Each _accountID As Integer In _user.GetAuthorizedAccounts

                    ' Only the clone's Name is used; the combo's names are the key for later
                    ' account lookups.
                    Dim _account As Account = CType(SerializationManager.clone(DBManager.GetAccount(_accountID)), Account)
                    actReg.actCmb.Items.Add(_account.Name)
                Next
                ' With no authorized accounts the combo stays empty, and RefreshTransactions then
                ' does nothing because it needs at least one item.
                If actReg.actCmb.Items.Count > 0 Then
                    If String.IsNullOrEmpty(SelAccount) = False Then
                        actReg.actCmb.SelectedItem = SelAccount
                    Else
                        actReg.actCmb.SelectedIndex = 0
                    End If
                End If
            End If


            ' Each register is new, so each RemoveHandler removes nothing. The Remove-then-Add
            ' pairs still leave exactly one subscription per event.
            RemoveHandler actReg.transactionList.SelectionChanged, AddressOf TransactionSelected
            AddHandler actReg.transactionList.SelectionChanged, AddressOf TransactionSelected
            RemoveHandler actReg.transactionList.RefreshDataSource, AddressOf RefreshTransactions
            AddHandler actReg.transactionList.RefreshDataSource, AddressOf RefreshTransactions
            RemoveHandler actReg.transactionList.DoubleClick, AddressOf DoubleClickedTransaction
            AddHandler actReg.transactionList.DoubleClick, AddressOf DoubleClickedTransaction
            RemoveHandler actReg.DeleteSelected, AddressOf DeleteSelectedTransactions
            AddHandler actReg.DeleteSelected, AddressOf DeleteSelectedTransactions
            RemoveHandler actReg.EditTransaction, AddressOf EditTransactionClicked
            AddHandler actReg.EditTransaction, AddressOf EditTransactionClicked

            RemoveHandler actReg.MakeCleared, AddressOf MakeSelectedCleared
            RemoveHandler actReg.MakeReconciled, AddressOf MakeSelectedReconciled
            RemoveHandler actReg.MakeUnReconciled, AddressOf MakeSelectedUnReconciled
            RemoveHandler actReg.MakeVoid, AddressOf MakeSelectedVoid
            AddHandler actReg.MakeCleared, AddressOf MakeSelectedCleared
            AddHandler actReg.MakeReconciled, AddressOf MakeSelectedReconciled
            AddHandler actReg.MakeUnReconciled, AddressOf MakeSelectedUnReconciled
            AddHandler actReg.MakeVoid, AddressOf MakeSelectedVoid

            ' When this changes the selector's index, SelDatesChanged computes the current month
            ' range and refreshes. The explicit refresh below covers the case where the index was
            ' already 0.
            actReg.dateSel.SelectedIndex = 0
            RefreshTransactions(Nothing)

            ' Resets the grid's default cell font to regular at the same family and size.
            actReg.transactionList.DefaultCellStyle.Font = New Font(actReg.transactionList.DefaultCellStyle.Font.FontFamily, actReg.transactionList.DefaultCellStyle.Font.Size, FontStyle.Regular)
            ' Ends with the placeholder shown. This also sets Editing to True, so later refreshes
            ' do not reopen the entry box.
            ShowHiddenEntryControl()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when there is no current user (-1), and False when the user is not found or any
    ''' error occurs.
    ''' </summary>
    Private Function CanUserAccessAccount(ByVal UserID As Integer, ByVal ActID As Integer) As Boolean
        Try
            If UserID > -1 Then
                Dim _user As User = DBManager.GetUser(UserID)
                If _user IsNot Nothing Then
                    If _user.AccessAllAccounts = True Then
                        Return True
                    ElseIf _user.AccessAllButAccounts = True Then
                        For Each _act As Account In DBManager.Accounts
                            If _user.AccountsAccess.Contains(_act.ID) = True Then
                                Return False
                            End If
                        Next
                    ElseIf _user.AccessOnlyAccounts = True Then
                        For Each _act As Account In DBManager.Accounts
                            If _user.AccountsAccess.Contains(_act.ID) = True Then
                                Return True
                            End If
                        Next
                    End If
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets each selected row's transaction to Unreconciled. A row's Tag holds the transaction
    ''' Guid, and the account ID comes from the combo's name. A reconciled transaction is changed
    ''' only after the user confirms.
    ''' </summary>
    Private Sub MakeSelectedUnReconciled()
        Dim _confirmed As Boolean = True
        Try
            For I As Integer = 0 To actReg.transactionList.SelectedRows.Count - 1
                Dim _t As New Transaction
                _t.ID = CType(actReg.transactionList.SelectedRows(I).Tag, Guid)
                _t = DBManager.GetTransaction(DBManager.GetAccount(actReg.actCmb.Text).ID, _t.ID)
                If _t.TransactionStatus = Transaction.TransactionStatuses.Reconciled Then
                    If MessageBox.Show("Are you sure you want to change the status of a reconciled transaction?", "Change Reconciled Transaction", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        _confirmed = False
                    End If
                End If
                If _confirmed Then
                    _t.TransactionStatus = Transaction.TransactionStatuses.Unreconciled
                    DBManager.UpdateTransaction(DBManager.GetAccount(actReg.actCmb.Text).ID, _t)
                End If
            Next
            ' Passing Me makes the refresh restore the remembered sort and regroup the grid.
            RefreshTransactions(Me)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks every selected transaction Reconciled without asking, then refreshes with the
    ''' remembered sort.
    ''' </summary>
    Private Sub MakeSelectedReconciled()
        Try
            For I As Integer = 0 To actReg.transactionList.SelectedRows.Count - 1
                Dim _t As New Transaction
                _t.ID = CType(actReg.transactionList.SelectedRows(I).Tag, Guid)
                _t = DBManager.GetTransaction(DBManager.GetAccount(actReg.actCmb.Text).ID, _t.ID)
                _t.TransactionStatus = Transaction.TransactionStatuses.Reconciled
                DBManager.UpdateTransaction(DBManager.GetAccount(actReg.actCmb.Text).ID, _t)
            Next
            RefreshTransactions(Me)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as MakeSelectedUnReconciled, but sets Cleared.
    ''' </summary>
    Private Sub MakeSelectedCleared()
        Dim _confirmed As Boolean = True
        Try
            For I As Integer = 0 To actReg.transactionList.SelectedRows.Count - 1
                Dim _t As New Transaction
                _t.ID = CType(actReg.transactionList.SelectedRows(I).Tag, Guid)
                _t = DBManager.GetTransaction(DBManager.GetAccount(actReg.actCmb.Text).ID, _t.ID)
                If _t.TransactionStatus = Transaction.TransactionStatuses.Reconciled Then
                    If MessageBox.Show("Are you sure you want to change the status of a reconciled transaction?", "Change Reconciled Transaction", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        _confirmed = False
                    End If
                End If
                If _confirmed Then
                    _t.TransactionStatus = Transaction.TransactionStatuses.Cleared
                    DBManager.UpdateTransaction(DBManager.GetAccount(actReg.actCmb.Text).ID, _t)
                End If
            Next
            RefreshTransactions(Me)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as MakeSelectedUnReconciled, but sets Void.
    ''' </summary>
    Private Sub MakeSelectedVoid()
        Dim _confirmed As Boolean = True
        Try
            For I As Integer = 0 To actReg.transactionList.SelectedRows.Count - 1
                Dim _t As New Transaction
                _t.ID = CType(actReg.transactionList.SelectedRows(I).Tag, Guid)
                _t = DBManager.GetTransaction(DBManager.GetAccount(actReg.actCmb.Text).ID, _t.ID)
                If _t.TransactionStatus = Transaction.TransactionStatuses.Reconciled Then
                    If MessageBox.Show("Are you sure you want to change the status of a reconciled transaction?", "Change Reconciled Transaction", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        _confirmed = False
                    End If
                End If
                If _confirmed Then
                    _t.TransactionStatus = Transaction.TransactionStatuses.Void
                    DBManager.UpdateTransaction(DBManager.GetAccount(actReg.actCmb.Text).ID, _t)
                End If
            Next
            RefreshTransactions(Me)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected transaction for editing. It works only for a single selection that is not
    ''' a group row.
    ''' </summary>
    Private Sub EditTransactionClicked()
        Try
            If actReg.transactionList.SelectedRows.Count = 1 Then
                For i As Integer = 0 To actReg.transactionList.SelectedRows.Count - 1
                    Dim row As DataGridViewRow = actReg.transactionList.SelectedRows(i)
                    If row.IsGroupRow Then
                        Exit Sub
                    End If
                Next
                ' The box must be shown first, because TransactionSelected fills fields only when
                ' the entry box is in the register's panel.
                ShowTransactionEntryBox(True)
                TransactionSelected(Nothing, Nothing)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hiding the entry box first sets Editing to True, so the refresh does not reopen it. The next
    ''' ShowTransactionEntryBox re-adds the box and picks up the new account's ID.
    ''' </summary>
    Private Sub SelAccountChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ShowHiddenEntryControl()
            RefreshTransactions(Nothing)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Converts the selector index into fromDate and toDate, then reloads the grid. Index 2 covers
    ''' the last 30 days, 3 the last 60 days, 4 the last six months and 5 the last year, each ending
    ''' now.
    ''' </summary>
    Private Sub SelDatesChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Select Case actReg.dateSel.SelectedIndex
                Case 0  'current month
                    ' Dates here are built as month/day/year text and parsed by CDate under the
                    ' current culture.
                    fromDate = CDate(CStr(Now.Month) + "/" + "1/" + CStr(Now.Year) + " 12:00:00AM")
                    toDate = Now
                Case 1  'last month
                    If Now.Month > 1 Then
                        fromDate = CDate(CStr(Now.Month - 1) + "/1/" + CStr(Now.Year) + " 12:00:00AM")
                        ' In March, fromDate is the first of February and toDate is one day before
                        ' the first of March at 11:59:59 PM, which is the last day of February.
                        toDate = DateAdd(DateInterval.Day, -1, CDate(CStr(Now.Month) + "/1/" + CStr(Now.Year) + " 11:59:59PM"))
                    Else
                        ' In January the previous month is December of the year before, and toDate
                        ' again falls on the day before the first of the current month.
                        fromDate = CDate(CStr(12) + "/1/" + CStr(Now.Year - 1))
                        toDate = DateAdd(DateInterval.Day, -1, CDate(CStr(Now.Month) + "/1/" + CStr(Now.Year) + " 11:59:59PM"))
                    End If
                Case 2
                    fromDate = DateAdd(DateInterval.Day, -30, Now)
                    toDate = Now
                Case 3
                    fromDate = DateAdd(DateInterval.Day, -60, Now)
                    toDate = Now
                Case 4
                    fromDate = DateAdd(DateInterval.Month, -6, Now)
                    toDate = Now
                Case 5
                    fromDate = DateAdd(DateInterval.Year, -1, Now)
                    toDate = Now
                Case 6
                    ' CDate(Nothing) gives the minimum Date. Index 6 also makes
                    ' RefreshTransactions skip the date test, so every transaction shows.
                    fromDate = CDate(Nothing)
                    toDate = Now
            End Select
            RefreshTransactions(Nothing)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the single selected transaction into the open entry box and switches it to edit mode.
    ''' </summary>
    Public Sub TransactionSelected(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Loading happens only when the entry box is shown, not on a right click (context
            ' menu) and not on a column header click.
            If actReg.TableLayoutPanel1.Controls.Contains(transactionEntry) = True AndAlso Control.MouseButtons <> Windows.Forms.MouseButtons.Right AndAlso actReg.ColumnHeaderClicked = False Then
                transactionEntry.CatPortions.Clear()
                transactionEntry.categoryBox.Text = ""
                If actReg.transactionList.SelectedRows.Count = 1 Then
                    For I As Integer = 0 To actReg.transactionList.SelectedRows.Count - 1
                        Dim row As DataGridViewRow = CType(actReg.transactionList.SelectedRows(I), DataGridViewRow)
                        If row.IsGroupRow Then
                            Exit Sub
                        End If
                    Next
                    ' Takes the first selected row in grid order; its Tag holds the transaction's
                    ' Guid.
                    For i As Integer = 0 To actReg.transactionList.Rows.Count - 1
                        If actReg.transactionList.Rows(i).Selected Then
                            transactionEntry.TransactionID = CType(actReg.transactionList.Rows(i).Tag, Guid)
                            Exit For
                        End If
                    Next
                    ' AccountID was set when ShowTransactionEntryBox added the box for the current
                    ' account.
                    Dim _t As Transaction = DBManager.GetTransaction(transactionEntry.AccountID, transactionEntry.TransactionID)
                    transactionEntry.DateTimePicker1.Value = _t.CreatedOn
                    transactionEntry.typeBox.SelectedIndex = CInt(_t.TransactionType)
                    transactionEntry.numberBox.SelectedIndex = -1
                    ' A non-negative check number is shown as text. Otherwise the number box index
                    ' is taken from the number type, which relies on its items following the
                    ' enum's order.
                    If _t.CheckNumber >= 0 Then
                        transactionEntry.numberBox.Text = CStr(_t.CheckNumber)
                    Else
                        transactionEntry.numberBox.SelectedIndex = CInt(_t.TransactionNumberType)
                    End If
                    transactionEntry.payeeBox.SelectedItem = DBManager.GetPayee(_t.PayeeID).Name
                    transactionEntry.amountBox.Text = FormatNumber(_t.Amount, 2, TriState.True, TriState.False, TriState.True)
                    If _t.Categories IsNot Nothing Then
                        ' For a split, the splitter is turned off while index 0 and the text are
                        ' set, then turned back on before the portions are copied in.
                        If _t.Categories.Count > 1 Then
                            transactionEntry.ShowSplitter = False
                            transactionEntry.categoryBox.SelectedIndex = 0
                            transactionEntry.categoryBox.Text = "Split or Multiple Categories"
                            transactionEntry.ShowSplitter = True
                            For Each _catP As CategoryPortion In _t.Categories
                                transactionEntry.CatPortions.Add(_catP)
                            Next
                        ElseIf _t.Categories.Count = 1 Then
                            transactionEntry.categoryBox.Text = DBManager.GetTransactionCategory(_t.Categories(0).CategoryID).Name
                        End If
                    End If
                    transactionEntry.memoBox.Text = _t.Memo
                    ' Editing True with Delete enabled marks the box as changing an existing
                    ' transaction rather than adding one.
                    transactionEntry.Editing = True
                    transactionEntry.deleteBut.Enabled = True
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the double-clicked transaction for editing, as EditTransactionClicked does. It also
    ''' requires a non-negative RowClicked.
    ''' </summary>
    Private Sub DoubleClickedTransaction(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If actReg.transactionList.SelectedRows.Count = 1 AndAlso actReg.RowClicked >= 0 Then
                For i As Integer = 0 To actReg.transactionList.SelectedRows.Count - 1
                    Dim row As DataGridViewRow = actReg.transactionList.SelectedRows(i)
                    If row.IsGroupRow Then
                        Exit Sub
                    End If
                Next
                ShowTransactionEntryBox(True)
                TransactionSelected(Nothing, Nothing)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Collapses the entry area. The splitter is set to 25 and the placeholder takes the entry
    ''' box's place at the top of the panel.
    ''' </summary>
    Public Sub ShowHiddenEntryControl()
        Try
            ' Editing is set to True so that RefreshTransactions, which reopens a blank box when
            ' Editing is False, leaves the placeholder shown.
            transactionEntry.Editing = True
            actReg.SplitContainer1.SplitterDistance = 25
            actReg.TableLayoutPanel1.Controls.Remove(transactionEntry)
            actReg.TableLayoutPanel1.Controls.Add(hiddentTEntry)
            ' Child index 0 puts the placeholder at the top of the panel, ahead of the grid.
            actReg.TableLayoutPanel1.Controls.SetChildIndex(hiddentTEntry, 0)
            hiddentTEntry.Dock = DockStyle.Top
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the entry box on the register, loading the register first if it is not in the
    ''' container. Edit mode keeps the current transaction, and new mode clears the ID and fields.
    ''' </summary>
    Public Sub ShowTransactionEntryBox(ByVal EditMode As Boolean)
        Try
            If Not _containerControl.Controls.Contains(Me.actReg) Then
                LoadAccountRegisterScreen()
            End If
            If EditMode Then
                transactionEntry.Editing = True
                transactionEntry.deleteBut.Enabled = True
            Else
                transactionEntry.deleteBut.Enabled = False
                transactionEntry.Editing = False
                ' Guid.Empty marks the box as adding a new transaction.
                transactionEntry.TransactionID = Guid.Empty
                transactionEntry.ClearFields()
            End If
            If actReg.TableLayoutPanel1.Controls.Contains(transactionEntry) = False Then
                If actReg.TableLayoutPanel1.Controls.Contains(hiddentTEntry) Then
                    actReg.TableLayoutPanel1.Controls.Remove(hiddentTEntry)
                End If
                actReg.TableLayoutPanel1.Controls.Add(transactionEntry)
                transactionEntry.Dock = DockStyle.Top
                actReg.TableLayoutPanel1.Controls.SetChildIndex(transactionEntry, 0)
                ' The splitter moves to just below the box: a box 120 pixels high gives a distance
                ' of 125.
                actReg.SplitContainer1.SplitterDistance = CInt(transactionEntry.Height + 5)
                If actReg.actCmb.Items.Count > 0 Then
                    ' The account ID is set only when the box is added. Switching accounts removes
                    ' the box, so the next show updates this ID.
                    transactionEntry.AccountID = DBManager.GetAccount(actReg.actCmb.Text).ID
                End If
                ' The box outlives every register, so Remove-then-Add keeps a single RefreshList
                ' subscription.
                RemoveHandler transactionEntry.RefreshList, AddressOf RefreshTransactions
                AddHandler transactionEntry.RefreshList, AddressOf RefreshTransactions
            End If
            ' The box is disabled for a user without transaction rights; with no current user its
            ' Enabled state is left as it is.
            If DBManager.CurrentUser > -1 Then
                Dim _user As User = DBManager.GetUser(DBManager.CurrentUser)
                If _user IsNot Nothing Then
                    If _user.SecurityRights.Transactions Then
                        transactionEntry.Enabled = True
                    Else
                        transactionEntry.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Cancel and the entry box's close link both collapse the box to the placeholder.
    ''' </summary>
    Public Sub CancelTransactionEntry(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ShowHiddenEntryControl()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the combo's account. In-range transactions go into a DataTable, a sort
    ''' is chosen, the view is bound, and the balance label and wizard are updated. The last
    ''' selected row is restored, and the entry box reopens blank when it was not editing.
    ''' </summary>
    Public Sub RefreshTransactions(ByVal sender As Object)
        Dim _transactionList As New Collection(Of Transaction)
        Dim i As Integer = 0
        ' Captured before anything else runs: when the entry box was not editing, the refresh ends
        ' by deselecting rows and showing a blank entry box.
        Dim flag As Boolean = Not transactionEntry.Editing
        Try
            If actReg.actCmb.Items.Count > 0 Then
                Dim _sorted As New DataTable
                Dim _sortString As String = ""
                Dim _lastSelectedTransaction As Guid = Guid.Empty
                ' The first selected row's Guid is remembered so the selection can be restored
                ' after the grid is refilled.
                If actReg.transactionList.SelectedRows.Count > 0 Then
                    _lastSelectedTransaction = CType(actReg.transactionList.SelectedRows(0).Tag, Guid)
                End If
                ' The grouping exclusions are added only while the list is empty, which keeps them
                ' from repeating on later refreshes of the same grid.
                If actReg.transactionList.ExcludeColumnsFromGrouping.Count = 0 Then
                    actReg.transactionList.ExcludeColumnsFromGrouping.Add(2)
                    actReg.transactionList.ExcludeColumnsFromGrouping.Add(5)
                    actReg.transactionList.ExcludeColumnsFromGrouping.Add(6)
                End If

                transactionOrder = Nothing
                actReg.transactionList.Rows.Clear()
                _transactionList = DBManager.GetAccount(actReg.actCmb.Text).Transactions

                _sorted.Columns.Add("Tag", GetType(String))
                _sorted.Columns.Add("DateCol", GetType(DateTime))
                _sorted.Columns.Add("NumberCol", GetType(String))
                _sorted.Columns.Add("ClearedCol", GetType(String))
                _sorted.Columns.Add("CategoryCol", GetType(String))
                _sorted.Columns.Add("PayeeCol", GetType(String))
                _sorted.Columns.Add("AmountCol", GetType(Decimal))
                _sorted.Columns.Add("BalanceAfter", GetType(Decimal))

                actReg.transactionList.Rows.Clear()
                For Each _trans As Transaction In _transactionList
                    Dim _temp As String = ""
                    Dim _tempStatus As String = ""
                    Dim _catString As String = ""
                    Dim _payeeName As String = ""
                    Dim _amount As Decimal = 0
                    Dim _balanceAfter As Decimal = 0
                    With actReg.transactionList
                        If _trans IsNot Nothing Then
                            ' When inRange is True the transaction is added to the table. It stays
                            ' False when the date test rejects the transaction.
                            Dim inRange As Boolean = False
                            ' Index 6 shows every date. Otherwise a transaction is in range when
                            ' its day falls between fromDate's day and toDate's day, both ends
                            ' included. From the first of the month to today, a transaction on the
                            ' 15th passes.
                            If actReg.dateSel.SelectedIndex <> 6 Then
                                ' When toDate's day comes before fromDate's day, the date test is
                                ' dropped and every transaction is shown.
                                If DateDiff(DateInterval.Day, CDate(fromDate.ToShortDateString + " 12:00:00AM"), CDate(toDate.ToShortDateString + " 11:59:59PM")) <= -1 Then
                                    inRange = True
                                ElseIf (DateDiff(DateInterval.Day, CDate(fromDate.ToShortDateString + " 12:00:00AM"), CDate(_trans.CreatedOn.ToShortDateString + " 12:00:00AM")) >= 0) And (DateDiff(DateInterval.Day, CDate(toDate.ToShortDateString + " 12:00:00AM"), CDate(_trans.CreatedOn.ToShortDateString + " 11:59:59PM")) <= 0) Then
                                    inRange = True
                                End If
                            Else
                                inRange = True
                            End If


                            If inRange Then
                                Dim _date As Date = _trans.CreatedOn
                                'number
                                Select Case _trans.TransactionNumberType
                                    Case Transaction.TransactionNumberTypes.ATM
                                        _temp = "ATM"
                                    Case Transaction.TransactionNumberTypes.CreditCard
                                        _temp = "Credit Card"
                                    Case Transaction.TransactionNumberTypes.DirectDeposit
                                        _temp = "Direct Deposit"
                                    Case Transaction.TransactionNumberTypes.Draft
                                        _temp = "Bank Draft"
                                    Case Transaction.TransactionNumberTypes.NextCheck
                                        ' Only NextCheck shows the stored check number; the other
                                        ' types show a fixed label, and Blank or unknown types
                                        ' show nothing.
                                        _temp = CStr(_trans.CheckNumber)
                                    Case Transaction.TransactionNumberTypes.Adjustment
                                        _temp = "Adjustment"
                                    Case Transaction.TransactionNumberTypes.Deposit
                                        _temp = "Deposit"
                                    Case Transaction.TransactionNumberTypes.Interest
                                        _temp = "Interest"
                                    Case Transaction.TransactionNumberTypes.Transfer
                                        _temp = "Transfer"
                                    Case Transaction.TransactionNumberTypes.Cash
                                        _temp = "Cash"
                                    Case Transaction.TransactionNumberTypes.Blank
                                        _temp = ""
                                    Case Else
                                        _temp = ""
                                End Select
                                'status
                                Select Case _trans.TransactionStatus
                                    Case Transaction.TransactionStatuses.Unreconciled
                                        _tempStatus = "U"
                                    Case Transaction.TransactionStatuses.Cleared
                                        _tempStatus = "C"
                                    Case Transaction.TransactionStatuses.Reconciled
                                        _tempStatus = "R"
                                    Case Transaction.TransactionStatuses.Void
                                        _tempStatus = "V"
                                End Select
                                'cat
                                If _trans.Categories IsNot Nothing Then
                                    If _trans.Categories.Count > 1 Then
                                        _catString = "Multiple Categories"
                                    ElseIf _trans.Categories.Count = 1 Then
                                        If DBManager.GetTransactionCategory(_trans.Categories.Item(0).CategoryID) IsNot Nothing Then
                                            _catString = DBManager.GetTransactionCategory(_trans.Categories.Item(0).CategoryID).Name
                                        End If
                                    Else
                                        _catString = ""
                                    End If
                                End If
                                'payee
                                If DBManager.GetPayee(_trans.PayeeID) IsNot Nothing Then
                                    _payeeName = DBManager.GetPayee(_trans.PayeeID).Name
                                End If
                                'amount
                                If _trans.TransactionType = Transaction.TransactionTypes.Expense Then
                                    _amount = CDec(-_trans.Amount)
                                Else
                                    _amount = CDec(_trans.Amount)
                                End If
                                'balance
                                If DBManager.GetAccount(actReg.actCmb.Text) IsNot Nothing Then
                                    _balanceAfter = CDec(DBManager.GetAccount(actReg.actCmb.Text).BalanceAfter(_trans))
                                End If

                                _sorted.Rows.Add(_trans.ID, _date, _temp, _tempStatus, _catString, _payeeName, _amount, _balanceAfter)
                            End If
                        End If
                    End With
                Next

                ' Grid sort columns map a column name to "1" for ascending or "2" for descending;
                ' other values are skipped. {DateCol: 2, PayeeCol: 1} gives "DateCol DESC,
                ' PayeeCol ASC".
                For i = 0 To actReg.transactionList.SortColumns.Count - 1
                    If CDbl(actReg.transactionList.SortColumns.Item(i)) = 1 Then
                        If _sortString.Length > 0 Then
                            _sortString = _sortString + ", "
                        End If
                        _sortString += actReg.transactionList.SortColumns.Keys(i).ToString + " ASC"
                    ElseIf CDbl(actReg.transactionList.SortColumns.Item(i)) = 2 Then
                        If _sortString.Length > 0 Then
                            _sortString = _sortString + ", "
                        End If
                        _sortString += actReg.transactionList.SortColumns.Keys(i).ToString + " DESC"
                    End If
                Next

                ' A refresh started elsewhere saves the grid's sort columns. One from the entry
                ' box or from Me puts the saved columns back, so the grid's sort marks match the
                ' restored sort.
                If sender IsNot transactionEntry And sender IsNot Me Then
                    _lastSortColumns = CType(SerializationManager.clone(actReg.transactionList.SortColumns), Specialized.NameValueCollection)
                Else
                    actReg.transactionList.SortColumns.Clear()
                    For Each key As String In _lastSortColumns.Keys
                        actReg.transactionList.SortColumns.Add(key, _lastSortColumns.Item(key))
                    Next
                End If


                Dim _dv As DataView = _sorted.DefaultView
                _dv.Sort = _sortString
                ' For those same senders the last sort expression replaces the newly built one,
                ' unless none has been saved yet.
                If sender Is transactionEntry Or sender Is Me Then
                    If String.IsNullOrEmpty(_lastSortString) = False Then
                        _dv.Sort = _lastSortString
                    End If
                End If
                _lastSortString = _dv.Sort

                ' The grid is filled from the sorted view. Refreshes from the entry box or Me also
                ' regroup it, so grouping survives edits.
                actReg.transactionList.GFDataSource = _dv
                actReg.transactionList.FillGrid()
                If sender Is transactionEntry Or sender Is Me Then
                    actReg.transactionList.ReGroup()
                End If

                ' The table ends with AmountCol and BalanceAfter, and the last two column headers
                ' are right-aligned.
                actReg.transactionList.Columns.Item(actReg.transactionList.Columns.Count - 2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                actReg.transactionList.Columns.Item(actReg.transactionList.Columns.Count - 1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ' A negative balance shows in maroon in parentheses: -12.5 reads "Account Balance:
                ' ($12.50)".
                Dim _d As Double = CType(DBManager.GetAccount(actReg.actCmb.Text).AccountBalance, Double)
                If _d < 0 Then
                    actReg.balanceLabel.Text = "Account Balance: ($" + FormatNumber(-1 * _d, 2, TriState.True, TriState.False, TriState.True) + ")"
                    actReg.balanceLabel.ForeColor = Color.Maroon
                Else
                    actReg.balanceLabel.Text = "Account Balance: $" + FormatNumber(_d, 2, TriState.True, TriState.False, TriState.True)
                    actReg.balanceLabel.ForeColor = Color.Black
                End If

                ' While the reconcile bar is open, its balance labels are recomputed after every
                ' grid change.
                If recWizHandler IsNot Nothing AndAlso recWizHandler.ReconcileWiz IsNot Nothing AndAlso recWizHandler.ReconcileWiz.ContainerBar1.IsOpen Then
                    recWizHandler.ReconcileWiz.UpdateBalanceLabels()
                End If
                ' Restores the earlier selection by matching each row's Tag to the remembered Guid
                ' and deselecting every other row.
                If _lastSelectedTransaction <> Guid.Empty Then
                    For j As Integer = 0 To actReg.transactionList.Rows.Count - 1
                        If CType(actReg.transactionList.Rows(j).Tag, Guid) = _lastSelectedTransaction Then
                            actReg.transactionList.Rows(j).Selected = True
                        Else
                            actReg.transactionList.Rows(j).Selected = False
                        End If
                    Next
                End If
                ' When the entry box was not editing, the selection is dropped and the box is
                ' shown blank. This is what puts the box back after a new transaction is saved.
                If flag Then
                    If actReg.transactionList.SelectedRows.Count > 0 Then
                        actReg.transactionList.SelectedRows(0).Selected = False
                    End If
                    ShowTransactionEntryBox(False)
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every selected transaction after one confirmation, showing the wait cursor while it
    ''' works.
    ''' </summary>
    Public Sub DeleteSelectedTransactions()
        Try
            If MessageBox.Show("Are you sure you want to delete the selected transactions?", "Delete Transactions", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Me._containerControl.Cursor = Cursors.WaitCursor
                For I As Integer = 0 To actReg.transactionList.SelectedRows.Count - 1
                    Dim _t As New Transaction
                    _t.ID = CType(actReg.transactionList.SelectedRows(I).Tag, Guid)
                    ' Each delete skips saving, so the database is written once below, after
                    ' AllowDBSave.
                    DBManager.DeleteTransactionNoSave(DBManager.GetAccount(actReg.actCmb.Text).ID, _t)
                Next
                DBManager.AllowDBSave()
                DBManager.SaveDB()
                ' The transaction open in the entry box may be one of those deleted, so an open
                ' box goes back to a blank new entry.
                If actReg.TableLayoutPanel1.Controls.Contains(transactionEntry) Then transactionEntry.Editing = False
                RefreshTransactions(Me)
                Me._containerControl.Cursor = Cursors.Arrow
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            ' The normal cursor is restored on failure as well.
            Me._containerControl.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Fills the entry box from a scheduled payment of the combo's account and records its ID. It
    ''' does not show the box or load a register, so a register must already exist.
    ''' </summary>
    Public Sub StartPaymentTransaction(ByVal paymentID As Integer)
        Try
            Dim _pay As ScheduledPayment = DBManager.GetScheduledPayment(DBManager.GetAccount(actReg.actCmb.Text).ID, paymentID)
            With transactionEntry
                ' The type index follows the transaction type enum's order.
                .typeBox.SelectedIndex = CInt(_pay.Transaction.TransactionType)
                Select Case _pay.Transaction.TransactionNumberType
                    Case Transaction.TransactionNumberTypes.ATM
                        .numberBox.SelectedItem = "ATM"
                    Case Transaction.TransactionNumberTypes.CreditCard
                        .numberBox.SelectedItem = "Credit Card"
                    Case Transaction.TransactionNumberTypes.DirectDeposit
                        .numberBox.SelectedItem = "Direct Deposit"
                    Case Transaction.TransactionNumberTypes.Draft
                        ' Number types are matched to number box items by their text; Draft uses
                        ' "Draft" here, while the grid shows "Bank Draft".
                        .numberBox.SelectedItem = "Draft"
                    Case Transaction.TransactionNumberTypes.NextCheck
                        ' NextCheck selects the item at index 1, and Blank or unknown types select
                        ' index 0.
                        .numberBox.SelectedIndex = 1
                    Case Transaction.TransactionNumberTypes.Adjustment
                        .numberBox.SelectedItem = "Adjustment"
                    Case Transaction.TransactionNumberTypes.Deposit
                        .numberBox.SelectedItem = "Deposit"
                    Case Transaction.TransactionNumberTypes.Interest
                        .numberBox.SelectedItem = "Interest"
                    Case Transaction.TransactionNumberTypes.Transfer
                        .numberBox.SelectedItem = "Transfer"
                    Case Transaction.TransactionNumberTypes.Cash
                        .numberBox.SelectedItem = "Cash"
                    Case Transaction.TransactionNumberTypes.Blank
                        .numberBox.SelectedIndex = 0
                    Case Else
                        .numberBox.SelectedIndex = 0
                End Select
                .payeeBox.Text = DBManager.GetPayee(_pay.Transaction.PayeeID).Name
                ' The payment's Categories must not be Nothing here; a split copies every portion
                ' into the box with the splitter off while doing so.
                If _pay.Transaction.Categories.Count > 1 Then
                    .ShowSplitter = False
                    .categoryBox.SelectedIndex = 0
                    For Each _catP As CategoryPortion In _pay.Transaction.Categories
                        .CatPortions.Add(_catP)
                    Next
                    .ShowSplitter = True
                ElseIf _pay.Transaction.Categories.Count = 1 Then
                    .categoryBox.Text = DBManager.GetTransactionCategory(_pay.Transaction.Categories(0).CategoryID).Name
                End If
                .memoBox.Text = _pay.Transaction.Memo
                .amountBox.Text = FormatNumber(_pay.Transaction.Amount, 2, TriState.True, TriState.False, TriState.True)
                ' Keeping the payment ID lets the entry box relate the saved transaction to the
                ' scheduled payment.
                .PaymentID = paymentID
            End With
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

#End Region

End Class
