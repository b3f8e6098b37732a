Imports System.Collections.ObjectModel
Imports System.IO

''' <summary>
''' Shared-only gateway between the forms and one in-memory ProgramDB. Every collection getter first
''' calls RefreshDB, which reloads from disk only while CanRefreshDB is True. Add, Update and Delete
''' methods change the in-memory collections, then most call SaveDB, which writes the file and
''' triggers an immediate reload. Lookups report failure through ErrorDescription rather than by
''' throwing. Most methods catch all exceptions and return Nothing, False, -1 or 0, so callers must
''' check the return value and ErrorDescription.
''' </summary>
Public Class DBManager
    ''' <summary>
    ''' The single shared in-memory database. RefreshDB replaces it with whatever it loads, so a
    ''' collection or item reference held across a reload may no longer be the one inside DB.
    ''' </summary>
    Private Shared DB As New ProgramDB
    ''' <summary>
    ''' Instance used to read and write the database file and image data. Other SerializationManager
    ''' calls in this class (clone, DeleteImageFromSQL, UpdateRegistrationDate) go through shared
    ''' members instead.
    ''' </summary>
    Private Shared SHelper As New SerializationManager
    Private Shared _currentUser As String
    ''' <summary>
    ''' The backing field is a String while the property is Integer, so VB converts on each access.
    ''' The setter stores the number's text and the getter parses it back. Before any set, the field
    ''' is Nothing, which the getter converts to 0.
    ''' </summary>
    Friend Shared Property CurrentUser() As Integer
        Get
            Return _currentUser
        End Get
        Set(ByVal value As Integer)
            _currentUser = value
        End Set
    End Property
#Region "Database Location"
    ''' <summary>
    ''' Builds the database path from the WinForms per-user application data folder, minus its last
    ''' folder, plus CheckStudioDB.vdb3. For example, C:\Data\Vendor\App\Ver splits into five parts,
    ''' ReDim keeps four, and the result is C:\Data\Vendor\App\CheckStudioDB.vdb3. The path is
    ''' rebuilt on every call, and any exception returns an empty string instead of throwing.
    ''' </summary>
    Friend Shared Function SQLSDF() As String
        Try
            Dim MyPath As String = System.Windows.Forms.Application.UserAppDataPath
            Dim MyDirectories() As String = Split(MyPath, "\")
            Dim OutputPath As String = ""
            ' UBound minus one drops the deepest folder, which for UserAppDataPath is the version
            ' folder. The database file therefore sits one level up, in the product folder.
            ReDim Preserve MyDirectories(UBound(MyDirectories) - 1)
            For Each Folder As String In MyDirectories
                ' Each kept part gets a trailing backslash, so OutputPath already ends in one when
                ' the file name is appended below.
                OutputPath &= Folder & "\"
            Next
            Return OutputPath & "CheckStudioDB" & ".vdb3"
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return ""
        End Try
        
    End Function
#End Region
#Region "Error Reporting"
    ''' <summary>
    ''' Text of the last failure from a Get, Add, Update or Delete call. Only a later failure or
    ''' ClearError changes it, so read it straight after the call whose result showed a failure.
    ''' </summary>
    Private Shared _errorDescription As String = ""
    Public Shared ReadOnly Property ErrorDescription() As String
        Get
            Return _errorDescription
        End Get
    End Property
    Private Shared Sub ClearError()
        _errorDescription = ""
    End Sub
#End Region

#Region "Database Updating"
    ''' <summary>
    ''' True means the next RefreshDB reloads from disk. It starts True so the first collection
    ''' access loads the file. RefreshDB clears it, and SaveDB or ExecuteRestore set it again when
    ''' the file has changed.
    ''' </summary>
    Private Shared _canRefreshDB As Boolean = True
    Friend Shared Property CanRefreshDB() As Boolean
        Get
            Return _canRefreshDB
        End Get
        Set(ByVal value As Boolean)
            _canRefreshDB = value
        End Set
    End Property

    ''' <summary>
    ''' Reload gate for the whole class. Only while CanRefreshDB is set does it replace DB with what
    ''' SHelper.DeserializeDBObject returns for SQLSDF. A Nothing result falls back to an empty
    ''' ProgramDB, so getters still have a DB to read. An exception is written to the console, and
    ''' both DB and the flag stay as they were.
    ''' </summary>
    Friend Shared Sub RefreshDB()
        Try
            If CanRefreshDB Then
                DB = SHelper.DeserializeDBObject(SQLSDF)
                If DB Is Nothing Then
                    DB = New ProgramDB
                End If
                ' The flag is cleared only after loading succeeds. A failed load therefore leaves
                ' it True, and the next collection access tries the reload again.
                CanRefreshDB = False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Batch switch. AddTransactionNoSave, DeleteTransactionNoSave and DontAllowDBSave turn it off,
    ''' so a run of edits skips disk writes. AllowDBSave, each Update method and
    ''' DeleteTransactionCategory turn it back on.
    ''' </summary>
    Private Shared _canSaveDB As Boolean = True
    Private Shared Property CanSaveDB() As Boolean
        Get
            Return _canSaveDB
        End Get
        Set(ByVal value As Boolean)
            _canSaveDB = value
        End Set
    End Property

    ''' <summary>
    ''' Writes only when DB has been loaded since the last save or restore (CanRefreshDB False) and
    ''' saving is allowed. It then sets CanRefreshDB and calls RefreshDB, so DB is replaced straight
    ''' away by what is loaded back. The write target comes from My.Settings.DBLocation, while
    ''' RefreshDB reads from SQLSDF.
    ''' </summary>
    Friend Shared Sub SaveDB()
        Try
            ' VB And evaluates both flags, and either one blocks the write. While CanSaveDB is
            ' False, edits stay in memory only until a later SaveDB runs with saving allowed.
            If CanRefreshDB = False And CanSaveDB Then
                SHelper.SerializeDBObject(My.Settings.DBLocation, DB)
                ' Setting the flag and calling RefreshDB makes DB hold whatever is loaded back.
                ' Objects a caller edited before the save may not be the ones inside DB
                ' afterwards.
                CanRefreshDB = True
                RefreshDB()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Saved Image Stuff"
    Friend Shared Function UpdateSavedImage(SImage As SavedImage) As Object
        Try
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "Account Stuff"
    ''' <summary>
    ''' The next ID is one past the larger of the stored counter and the highest existing ID. For
    ''' example, with LastAccountID 4 and IDs 2 and 7, the value starts at 5 and becomes 8 at ID 7.
    ''' Each read writes the result back, so reading the property reserves that number even if the
    ''' add then fails. It returns 0 when Accounts is Nothing.
    ''' </summary>
    Private Shared ReadOnly Property NextAccountID() As Integer
        Get
            Dim returnValue As Integer = 0
            If Not Accounts Is Nothing Then
                returnValue = DB.LastAccountID + 1
                For Each Act As Account In Accounts
                    If Act.ID >= returnValue Then
                        returnValue = Act.ID + 1
                    End If
                Next
                ' The counter changes in memory only. It reaches disk with the next SaveDB, and a
                ' reload before that discards it.
                DB.LastAccountID = returnValue
            End If
            Return returnValue
        End Get
    End Property
    ''' <summary>
    ''' Each read goes through RefreshDB, so merely reading Accounts can reload the whole database
    ''' when CanRefreshDB is set. Unlike Budgets, it does not create a missing list, so it can
    ''' return Nothing.
    ''' </summary>
    Friend Shared ReadOnly Property Accounts() As Collection(Of Account)
        Get
            RefreshDB()
            If Not DB Is Nothing Then
                Return DB.accounts
            Else : Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' An account counts as existing if any stored account has the same ID or the same trimmed,
    ''' case-insensitive name. For example, ID 9 named ' Rent' matches a stored 'RENT' with ID 3. A
    ''' Nothing list or a Nothing name throws inside and gives False.
    ''' </summary>
    Friend Shared Function AccountExists(ByVal Act As Account) As Boolean
        Try
            For Each MyAct As Account In Accounts
                If MyAct.ID = Act.ID Then
                    Return True
                End If
            Next
            ' A separate second pass means an ID match anywhere in the list is found before any
            ' name is compared.
            For Each MyAct As Account In Accounts
                If UCase(MyAct.Name.Trim) = UCase(Act.Name.Trim) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored instance itself, so changes made to it alter DB directly and are written
    ''' by the next SaveDB. A successful lookup clears ErrorDescription.
    ''' </summary>
    Public Shared Function GetAccount(ByVal ID As Integer) As Account
        Try
            For Each MyAct As Account In Accounts
                If MyAct.ID = ID Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an account with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Compares trimmed names case-sensitively, unlike AccountExists. So 'rent' does not find
    ''' 'Rent' here, even though AddAccount would refuse 'rent' as a duplicate of it.
    ''' </summary>
    Public Shared Function GetAccount(ByVal ActName As String) As Account
        Try
            For Each MyAct As Account In Accounts
                If MyAct.Name.Trim = ActName.Trim Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an account with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' With NewID, the ID is first set to -1 so the existence check's ID pass matches only a stored
    ''' account whose ID is -1; after the check, NextAccountID assigns the real ID. With NewID False
    ''' and a non-negative index, the account is inserted at that position; otherwise it is
    ''' appended. Success clears ErrorDescription and calls SaveDB.
    ''' </summary>
    Friend Shared Function AddAccount(ByVal Act As Account, Optional ByVal NewID As Boolean = True, Optional ByVal index As Integer = -1) As Boolean
        Try
            If NewID Then
                Act.ID = -1
            End If
            If Not AccountExists(Act) Then
                If NewID Then
                    Act.ID = NextAccountID
                End If

                ' Reading Accounts here goes through RefreshDB again. A new list is created only
                ' when the loaded DB has none.
                If Accounts Is Nothing Then
                    If DB Is Nothing Then DB = New ProgramDB
                    DB.accounts = New Collection(Of Account)
                End If
                ' VB And evaluates both operands. An index greater than Count makes Insert throw,
                ' and the Catch returns False with the exception text in ErrorDescription.
                If NewID = False And index >= 0 Then
                    Accounts.Insert(index, Act)
                Else
                    Accounts.Add(Act)
                End If
                ClearError()
                SaveDB()

                Return True
            Else
                _errorDescription = "An account with this name already exists"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces a stored account, found by ID or by trimmed, case-insensitive name, with the result
    ''' of SerializationManager.clone(Act), then forces a save. AccountExists has already required
    ''' that one of the two matches exists.
    ''' </summary>
    Friend Shared Function UpdateAccount(ByVal Act As Account) As Boolean
        Try
            If AccountExists(Act) Then
                Dim Index As Integer

                ' An ID match stops the scan at once. A name match is recorded but scanning
                ' continues, so a later ID match overrides it, and among name-only matches the
                ' last one wins.
                For Each MyAct As Account In Accounts
                    If MyAct.ID = Act.ID Then
                        Index = Accounts.IndexOf(MyAct)
                        Exit For
                    ElseIf UCase(Trim(MyAct.Name)) = UCase(Trim(Act.Name)) Then
                        Index = Accounts.IndexOf(MyAct)
                    End If
                Next

                Accounts.Item(Index) = SerializationManager.clone(Act)
                ClearError()
                ' Forcing both flags makes the following SaveDB write regardless of any batch in
                ' progress, and leaves saving enabled afterwards.
                CanRefreshDB = False
                CanSaveDB = True
                SaveDB()

                Return True
            Else
                _errorDescription = "The account does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks the account up by ID only. It returns the position the account held before removal,
    ''' for example 2 for the third account, or -1 when the account is not found or an exception
    ''' occurs.
    ''' </summary>
    Friend Shared Function DeleteAccount(ByVal Act As Account) As Integer
        Try
            Dim ActToDelete As Account = GetAccount(Act.ID)
            If ActToDelete IsNot Nothing Then
                ' The index is read before Remove, because removal shifts every later item down by
                ' one.
                Dim RemovalIndex As Integer = Accounts.IndexOf(ActToDelete)
                Accounts.Remove(ActToDelete)
                ClearError()
                SaveDB()

                Return RemovalIndex
            Else
                _errorDescription = "Could not find the account so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' No return type is declared, so the result is Object. It is the account's NextCheckNumber, or
    ''' -1 when GetAccount returns Nothing and the member access throws.
    ''' </summary>
    Friend Shared Function NextCheckNumber(ByVal AccountID As Integer)
        Try
            Return GetAccount(AccountID).NextCheckNumber
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Sets the value on the stored Account reached through GetAccount, then saves. An unknown ID
    ''' throws inside and gives False.
    ''' </summary>
    Friend Shared Function SetNextCheckNumber(ByVal AccountID As Integer, ByVal CheckNumber As Long) As Boolean
        Try
            GetAccount(AccountID).NextCheckNumber = CheckNumber
            SaveDB()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Budget stuff"
    ''' <summary>
    ''' Same scheme as NextAccountID, using LastBudgetID. Each read advances and stores the counter.
    ''' </summary>
    Private Shared ReadOnly Property NextBudgetID() As Integer
        Get
            Dim returnValue As Integer = 0
            If Not Budgets Is Nothing Then
                returnValue = DB.LastBudgetID + 1
                For Each Act As Budget In Budgets
                    If Act.ID >= returnValue Then
                        returnValue = Act.ID + 1
                    End If
                Next
                DB.LastBudgetID = returnValue
            End If
            Return returnValue
        End Get
    End Property
    ''' <summary>
    ''' Unlike the other collection getters, it creates an empty Budgets list when the loaded DB
    ''' lacks one, so loops over Budgets do not fail on a fresh database.
    ''' </summary>
    Friend Shared ReadOnly Property Budgets() As Collection(Of Budget)
        Get
            RefreshDB()
            If Not DB Is Nothing Then
                If DB.Budgets Is Nothing Then
                    DB.Budgets = New Collection(Of Budget)
                End If
                Return DB.Budgets
            Else : Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Matches by ID first, then by trimmed, case-insensitive name. There is no exclusion for ID -1
    ''' here, unlike BankExists.
    ''' </summary>
    Friend Shared Function BudgetExists(ByVal bud As Budget) As Boolean
        Try
            For Each MyAct As Budget In Budgets
                If MyAct.ID = bud.ID Then
                    Return True
                End If
            Next
            For Each MyAct As Budget In Budgets
                If UCase(MyAct.Name.Trim) = UCase(bud.Name.Trim) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored Budget instance and clears ErrorDescription on success.
    ''' </summary>
    Friend Shared Function GetBudget(ByVal ID As Integer) As Budget
        Try
            For Each MyAct As Budget In Budgets
                If MyAct.ID = ID Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an budget with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Compares trimmed names case-sensitively, unlike BudgetExists.
    ''' </summary>
    Friend Shared Function GetBudget(ByVal budName As String) As Budget
        Try
            For Each MyAct As Budget In Budgets
                If MyAct.Name.Trim = budName.Trim Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an budget with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' With NewID, NextBudgetID is read twice, once before and once after the existence check, and
    ''' each read advances LastBudgetID. For example, with LastBudgetID 4 and no higher IDs, the
    ''' budget is checked as 5, stored as 6, and the counter ends at 6.
    ''' </summary>
    Friend Shared Function AddBudget(ByVal bud As Budget, Optional ByVal NewID As Boolean = True, Optional ByVal index As Integer = -1) As Boolean
        Try
            ' A freshly reserved ID is above every stored ID, so BudgetExists cannot match on ID,
            ' and the name is what decides whether the budget is a duplicate.
            If NewID Then
                bud.ID = NextBudgetID
            End If
            If Not BudgetExists(bud) Then
                If NewID Then
                    bud.ID = NextBudgetID
                End If

                If Budgets Is Nothing Then
                    If DB Is Nothing Then DB = New ProgramDB
                    DB.Budgets = New Collection(Of Budget)
                End If
                If NewID = False And index >= 0 Then
                    Budgets.Insert(index, bud)
                Else
                    Budgets.Add(bud)
                End If
                ClearError()
                SaveDB()

                Return True
            Else
                _errorDescription = "A budget with this name already exists"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same lookup and forced save as UpdateAccount. An ID match stops the scan; otherwise the last
    ''' name match decides which slot is replaced.
    ''' </summary>
    Friend Shared Function UpdateBudget(ByVal bud As Budget) As Boolean
        Try
            If BudgetExists(bud) Then
                Dim Index As Integer

                For Each MyAct As Budget In Budgets
                    If MyAct.ID = bud.ID Then
                        Index = Budgets.IndexOf(MyAct)
                        Exit For
                    ElseIf UCase(Trim(MyAct.Name)) = UCase(Trim(bud.Name)) Then
                        Index = Budgets.IndexOf(MyAct)
                    End If
                Next

                Budgets.Item(Index) = SerializationManager.clone(bud)
                ClearError()
                CanRefreshDB = False
                CanSaveDB = True
                SaveDB()

                Return True
            Else
                _errorDescription = "The budget does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks the budget up by ID only. It returns the former index, or -1 when the budget is not
    ''' found or an exception occurs.
    ''' </summary>
    Friend Shared Function DeleteBudget(ByVal bud As Budget) As Integer
        Try
            Dim ActToDelete As Budget = GetBudget(bud.ID)
            If ActToDelete IsNot Nothing Then
                Dim RemovalIndex As Integer = Budgets.IndexOf(ActToDelete)
                Budgets.Remove(ActToDelete)
                ClearError()
                SaveDB()

                Return RemovalIndex
            Else
                _errorDescription = "Could not find the budget so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return -1
        End Try
    End Function
#End Region

#Region "Bank stuff"
    ''' <summary>
    ''' Same scheme as NextAccountID, using LastBankID. It returns 0 while Banks is Nothing.
    ''' </summary>
    Private Shared ReadOnly Property NextBankID() As Integer
        Get
            Dim returnValue As Integer = 0
            If Not Banks Is Nothing Then
                returnValue = DB.LastBankID + 1
                For Each Act As Bank In Banks
                    If Act.ID >= returnValue Then
                        returnValue = Act.ID + 1
                    End If
                Next
                DB.LastBankID = returnValue
            End If
            Return returnValue
        End Get
    End Property
    ''' <summary>
    ''' Can return Nothing when the loaded DB has no bank list; AddBank creates the list in that
    ''' case.
    ''' </summary>
    Friend Shared ReadOnly Property Banks() As Collection(Of Bank)
        Get
            RefreshDB()
            If Not DB Is Nothing Then
                Return DB.Banks
            Else : Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The ID pass ignores stored banks whose ID is -1, so banks without an assigned ID are
    ''' compared only by trimmed, case-insensitive name.
    ''' </summary>
    Friend Shared Function BankExists(ByVal Act As Bank) As Boolean
        Try
            For Each MyAct As Bank In Banks
                If MyAct.ID = Act.ID And MyAct.ID <> -1 Then
                    Return True
                End If
            Next
            For Each MyAct As Bank In Banks
                If UCase(MyAct.Name.Trim) = UCase(Act.Name.Trim) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function GetBank(ByVal ID As Integer) As Bank
        Try
            For Each MyAct As Bank In Banks
                If MyAct.ID = ID Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an Bank with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exact comparison: case-sensitive and untrimmed, so it is stricter than BankExists.
    ''' </summary>
    Public Shared Function GetBank(ByVal Name As String) As Bank
        Try
            For Each MyAct As Bank In Banks
                If MyAct.Name = Name Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an Bank with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' NewID defaults to False here, unlike AddAccount and AddBudget, so the caller's ID is kept
    ''' unless a new one is requested. The existence check runs on the caller's ID before any new ID
    ''' is assigned.
    ''' </summary>
    Friend Shared Function AddBank(ByVal Bnk As Bank, Optional ByVal NewID As Boolean = False, Optional ByVal index As Integer = -1) As Boolean
        Try
            If Not BankExists(Bnk) Then
                If NewID Then
                    Bnk.ID = NextBankID
                End If

                If Banks Is Nothing Then
                    If DB Is Nothing Then DB = New ProgramDB
                    DB.Banks = New Collection(Of Bank)
                End If
                If NewID = False And index >= 0 Then
                    Banks.Insert(index, Bnk)
                Else
                    Banks.Add(Bnk)
                End If
                ClearError()
                SaveDB()

                Return True
            Else
                _errorDescription = "A bank with this name already exists"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same lookup and forced save as UpdateAccount. An ID match ends the scan; otherwise the last
    ''' trimmed, case-insensitive name match decides the slot.
    ''' </summary>
    Friend Shared Function UpdateBank(ByVal Act As Bank) As Boolean
        Try
            If BankExists(Act) Then
                Dim Index As Integer
                For Each MyAct As Bank In Banks
                    If MyAct.ID = Act.ID Then
                        Index = Banks.IndexOf(MyAct)
                        Exit For
                    ElseIf UCase(Trim(MyAct.Name)) = UCase(Trim(Act.Name)) Then
                        Index = Banks.IndexOf(MyAct)
                    End If
                Next
                Banks.Item(Index) = SerializationManager.clone(Act)
                ClearError()
                CanRefreshDB = False
                CanSaveDB = True
                SaveDB()

                Return True
            Else
                _errorDescription = "The Bank does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks the bank up by ID only. It returns the index the bank held before removal, or -1.
    ''' </summary>
    Friend Shared Function DeleteBank(ByVal Act As Bank) As Integer
        Try
            Dim RemovalIndex As Integer = -1

            Dim ActToDelete As Bank = GetBank(Act.ID)
            If ActToDelete IsNot Nothing Then
                RemovalIndex = Banks.IndexOf(ActToDelete)
                Banks.Remove(ActToDelete)
                ClearError()
                SaveDB()

                Return RemovalIndex

            Else
                _errorDescription = "Could not find the Bank so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return -1
        End Try
    End Function
#End Region

#Region "Transaction Stuff"
    ''' <summary>
    ''' Transactions are keyed by a new Guid from Guid.NewGuid rather than a counter, so unlike the
    ''' other Next...ID properties nothing is stored in DB.
    ''' </summary>
    Private Shared ReadOnly Property NextTransactionID(ByVal AccountID As Integer) As Guid
        Get
            Dim returnValue As Guid = Guid.NewGuid
            Return returnValue
        End Get
    End Property
    ''' <summary>
    ''' Searches only the given account's Transactions, by Guid. An unknown account or a missing
    ''' list throws inside and gives False.
    ''' </summary>
    Friend Shared Function TransactionExists(ByVal AccountID As Integer, ByVal Trans As Transaction) As Boolean
        Try

            For Each MyTrans As Transaction In GetAccount(AccountID).Transactions
                If MyTrans.ID = Trans.ID Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored Transaction instance from the given account. An unknown account throws
    ''' inside, and the exception text goes to ErrorDescription.
    ''' </summary>
    Public Shared Function GetTransaction(ByVal AccountID As Integer, ByVal ID As Guid) As Transaction
        Try
            For Each MyTrans As Transaction In GetAccount(AccountID).Transactions
                If MyTrans.ID = ID Then
                    ClearError()
                    Return MyTrans
                End If
            Next
            _errorDescription = "Could not find a Transaction with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Batch version of AddTransaction. It turns CanSaveDB off and never calls SaveDB, so the
    ''' addition stays in memory until saving is re-enabled and a save runs. It returns True or
    ''' False as Object, and failures leave ErrorDescription unchanged. No duplicate check is made.
    ''' </summary>
    Friend Shared Function AddTransactionNoSave(ByVal AccountID As Integer, ByVal Trans As Transaction, Optional ByVal NewID As Boolean = False, Optional ByVal index As Long = -1) As Object
        Try
            ' CanSaveDB stays False after this returns, so SaveDB calls from other Add or Delete
            ' methods also skip writing until AllowDBSave or an Update method re-enables saving.
            CanSaveDB = False
            If NewID Then
                Trans.ID = NextTransactionID(AccountID)
            End If

            ' Each GetAccount call scans Accounts afresh. The calls resolve to the same stored
            ' account as long as no reload happens between them.
            If GetAccount(AccountID).Transactions Is Nothing Then
                If DB Is Nothing Then DB = New ProgramDB
                GetAccount(AccountID).Transactions = New Collection(Of Transaction)
            End If
            ' A non-negative index applies only when NewID is False; a transaction given a new
            ' Guid is always appended.
            If NewID = False And index >= 0 Then
                GetAccount(AccountID).Transactions.Insert(index, Trans)
            Else
                GetAccount(AccountID).Transactions.Add(Trans)
            End If
            ClearError()
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same steps as AddTransactionNoSave, but it leaves CanSaveDB as it is, records exception
    ''' text, and ends with SaveDB. No duplicate-ID check is made, so adding the same transaction
    ''' twice stores it twice.
    ''' </summary>
    Friend Shared Function AddTransaction(ByVal AccountID As Integer, ByVal Trans As Transaction, Optional ByVal NewID As Boolean = False, Optional ByVal index As Long = -1) As Boolean
        Try
            If NewID Then
                Trans.ID = NextTransactionID(AccountID)
            End If

            If GetAccount(AccountID).Transactions Is Nothing Then
                If DB Is Nothing Then DB = New ProgramDB
                GetAccount(AccountID).Transactions = New Collection(Of Transaction)
            End If
            If NewID = False And index >= 0 Then
                GetAccount(AccountID).Transactions.Insert(index, Trans)
            Else
                GetAccount(AccountID).Transactions.Add(Trans)
            End If
            ClearError()
            SaveDB()
            Return True
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the slot by Guid with no early exit, so the last match wins. That slot is replaced
    ''' with the result of SerializationManager.clone(Trans), and a save is forced.
    ''' </summary>
    Friend Shared Function UpdateTransaction(ByVal AccountID As Integer, ByVal Trans As Transaction) As Boolean
        Try
            If TransactionExists(AccountID, Trans) Then
                Dim Index As Long
                For Each MyTrans As Transaction In GetAccount(AccountID).Transactions
                    If MyTrans.ID = Trans.ID Then
                        Index = GetAccount(AccountID).Transactions.IndexOf(MyTrans)
                    End If
                Next

                GetAccount(AccountID).Transactions.Item(Index) = SerializationManager.clone(Trans)
                ClearError()
                CanRefreshDB = False
                CanSaveDB = True
                SaveDB()

                Return True
            Else
                _errorDescription = "The Transaction does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the removed transaction's former index and -1 when the Guid is not found. When an
    ''' exception is caught, it returns 0 and puts the exception text in ErrorDescription.
    ''' </summary>
    Friend Shared Function DeleteTransaction(ByVal AccountID As Integer, ByVal Act As Transaction) As Long
        Try
            Dim RemovalIndex As Integer = -1

            Dim ActToDelete As Transaction = GetTransaction(AccountID, Act.ID)
            If ActToDelete IsNot Nothing Then
                RemovalIndex = GetAccount(AccountID).Transactions.IndexOf(ActToDelete)
                GetAccount(AccountID).Transactions.Remove(ActToDelete)
                Console.WriteLine("Deleting transaction")
                ClearError()
                SaveDB()

                Return RemovalIndex

            Else
                _errorDescription = "Could not find the Transaction so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Ends a NoSave batch. It writes nothing itself; a following SaveDB writes only if
    ''' CanRefreshDB is also False.
    ''' </summary>
    Friend Shared Sub AllowDBSave()
        Try
            CanSaveDB = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Starts a batch: SaveDB calls do nothing until AllowDBSave or an Update method turns saving
    ''' back on.
    ''' </summary>
    Friend Shared Sub DontAllowDBSave()
        Try
            CanSaveDB = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Batch version of DeleteTransaction. It turns saving off and removes the transaction from
    ''' memory only, with the same return values.
    ''' </summary>
    Friend Shared Function DeleteTransactionNoSave(ByVal AccountID As Integer, ByVal Act As Transaction) As Long
        Try
            Dim RemovalIndex As Integer = -1
            CanSaveDB = False
            Dim ActToDelete As Transaction = GetTransaction(AccountID, Act.ID)
            If ActToDelete IsNot Nothing Then
                RemovalIndex = GetAccount(AccountID).Transactions.IndexOf(ActToDelete)
                GetAccount(AccountID).Transactions.Remove(ActToDelete)
                ClearError()
                Return RemovalIndex
            Else
                _errorDescription = "Could not find the Transaction so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return 0
        End Try
    End Function
#End Region

#Region "Transaction Categories"
    ''' <summary>
    ''' Same scheme as NextAccountID, using LastCategoryID. It returns 0 while TransactionCategories
    ''' is Nothing.
    ''' </summary>
    Private Shared ReadOnly Property NextTransactionCategoryID() As Integer
        Get
            Dim returnValue As Integer = 0
            If Not TransactionCategories Is Nothing Then
                returnValue = DB.LastCategoryID + 1
                For Each Act As TransactionCategory In TransactionCategories
                    If Act.ID >= returnValue Then
                        returnValue = Act.ID + 1
                    End If
                Next
                DB.LastCategoryID = returnValue
            End If
            Return returnValue
        End Get
    End Property

    ''' <summary>
    ''' Goes through RefreshDB and can return Nothing when the loaded DB has no category list.
    ''' </summary>
    Friend Shared ReadOnly Property TransactionCategories() As Collection(Of TransactionCategory)
        Get
            RefreshDB()
            If Not DB Is Nothing Then
                Return DB.TransactionCategories
            Else : Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same rule as BankExists: stored entries with ID -1 are skipped in the ID pass, and names are
    ''' compared trimmed and case-insensitively.
    ''' </summary>
    Friend Shared Function TransactionCategoryExists(ByVal Act As TransactionCategory) As Boolean
        Try
            For Each MyAct As TransactionCategory In TransactionCategories
                If MyAct.ID = Act.ID And MyAct.ID <> -1 Then
                    Return True
                End If
            Next
            For Each MyAct As TransactionCategory In TransactionCategories
                If UCase(MyAct.Name.Trim) = UCase(Act.Name.Trim) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function GetTransactionCategory(ByVal ID As Long) As TransactionCategory
        Try
            For Each MyAct As TransactionCategory In TransactionCategories
                If MyAct.ID = ID Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an TransactionCategory with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Exact, case-sensitive and untrimmed name comparison.
    ''' </summary>
    Public Shared Function GetTransactionCategory(ByVal Name As String) As TransactionCategory
        Try
            For Each MyAct As TransactionCategory In TransactionCategories
                If MyAct.Name = Name Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an TransactionCategory with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Keeps the entry named 'Split or Multiple Categories' last in the list. That name cannot be
    ''' added. If the list holds it, it is removed first and re-added after the new category. Blank
    ''' names are refused with False and no ErrorDescription.
    ''' </summary>
    Friend Shared Function AddTransactionCategory(ByVal Bnk As TransactionCategory, Optional ByVal NewID As Boolean = False, Optional ByVal index As Integer = -1) As Boolean
        Try
            ' Trim runs before the emptiness test, so a Nothing name throws here, and the Catch
            ' reports it.
            If String.IsNullOrEmpty(Bnk.Name.Trim) Then Return False
            If Bnk.Name = "Split or Multiple Categories" Then Return False
            'We want this to remain at the end of the list
            Dim InsertSplit As TransactionCategory = Nothing
            ' If several entries carry that name, the last one found is held. The value held is
            ' the result of SerializationManager.clone, taken before deletion.
            For Each myTC As TransactionCategory In TransactionCategories
                If myTC.Name = "Split or Multiple Categories" Then
                    InsertSplit = SerializationManager.clone(myTC)
                End If
            Next
            If Not InsertSplit Is Nothing Then
                ' DeleteTransactionCategory removes by ID, enables saving, writes and reloads.
                ' Adding a category therefore ends any NoSave batch before the new name is even
                ' checked.
                DeleteTransactionCategory(InsertSplit)
            End If

            If NewID Then
                ' With NewID, the ID is reserved before the existence test. The ID pass then
                ' cannot match a stored category, so the name decides.
                Bnk.ID = NextTransactionCategoryID
            End If
            If Not TransactionCategoryExists(Bnk) Then

                If TransactionCategories Is Nothing Then
                    If DB Is Nothing Then DB = New ProgramDB
                    DB.TransactionCategories = New Collection(Of TransactionCategory)
                End If
                ' An index counts positions after the split entry was removed. For example, with
                ' A, B, Split and index 2, the list becomes A, B, New, and then Split is appended.
                If NewID = False And index >= 0 Then
                    TransactionCategories.Insert(index, Bnk)
                Else
                    TransactionCategories.Add(Bnk)
                End If
                If InsertSplit IsNot Nothing Then TransactionCategories.Add(InsertSplit)
                ClearError()
                SaveDB()

                Return True
            Else
                ' On a duplicate, the split entry must still be put back, and that needs its own
                ' save because its removal was already written.
                If InsertSplit IsNot Nothing Then
                    TransactionCategories.Add(InsertSplit)
                    SaveDB()
                End If
                _errorDescription = "A Transaction Category with this name already exists"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same forced save as the other Update methods, but this scan has no early exit: the last
    ''' entry matching either the ID or the name decides the slot.
    ''' </summary>
    Friend Shared Function UpdateTransactionCategory(ByVal Act As TransactionCategory) As Boolean
        Try
            If TransactionCategoryExists(Act) Then
                Dim Index As Integer

                For Each MyAct As TransactionCategory In TransactionCategories
                    If MyAct.ID = Act.ID Then
                        Index = TransactionCategories.IndexOf(MyAct)
                    ElseIf UCase(Trim(MyAct.Name)) = UCase(Trim(Act.Name)) Then
                        Index = TransactionCategories.IndexOf(MyAct)
                    End If
                Next

                TransactionCategories.Item(Index) = SerializationManager.clone(Act)
                ClearError()
                CanRefreshDB = False
                CanSaveDB = True
                SaveDB()

                Return True
            Else
                _errorDescription = "The TransactionCategory does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes by position, found by scanning for the ID, and forces a save that also ends any
    ''' NoSave batch. It returns the removed position. It returns -1 for a Nothing argument, an
    ''' unknown ID or an exception, and 0 if GetTransactionCategory found the ID but the scan did
    ''' not.
    ''' </summary>
    Friend Shared Function DeleteTransactionCategory(ByVal Act As TransactionCategory) As Integer
        Try
            If Act Is Nothing Then Return -1
            Dim ActToDelete As TransactionCategory = GetTransactionCategory(Act.ID)
            If ActToDelete IsNot Nothing Then
                Dim RemovalIndex As Integer = -1
                ' The scan stops at the first entry carrying that ID, so only that one is removed
                ' when several share the ID.
                For intCount As Integer = 0 To TransactionCategories.Count - 1
                    If TransactionCategories(intCount).ID = ActToDelete.ID Then
                        RemovalIndex = intCount
                        Exit For
                    End If
                Next

                If RemovalIndex < 0 Then 'Could not find
                    Return 0
                Else
                    TransactionCategories.RemoveAt(RemovalIndex)
                    ClearError()
                    CanSaveDB = True
                    CanRefreshDB = False
                    SaveDB()
                    Return RemovalIndex
                End If
            Else
                _errorDescription = "Could not find the TransactionCategory so it could not be deleted"
                Console.WriteLine(_errorDescription)
                Return -1
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            _errorDescription = ex.ToString
            Return -1
        End Try
    End Function
#End Region

#Region "Payee Stuff"
    ''' <summary>
    ''' Same scheme as NextAccountID, using LastPayeeID.
    ''' </summary>
    Private Shared ReadOnly Property NextPayeeID() As Integer
        Get
            Dim returnValue As Integer = 0
            If Not Payees Is Nothing Then
                returnValue = DB.LastPayeeID + 1
                For Each Act As Payee In Payees
                    If Act.ID >= returnValue Then
                        returnValue = Act.ID + 1
                    End If
                Next
                DB.LastPayeeID = returnValue
            End If
            Return returnValue
        End Get
    End Property

    ''' <summary>
    ''' Goes through RefreshDB and can return Nothing when the loaded DB has no payee list.
    ''' </summary>
    Friend Shared ReadOnly Property Payees() As Collection(Of Payee)
        Get
            RefreshDB()
            If Not DB Is Nothing Then
                Return DB.Payees
            Else : Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same rule as BankExists, except that exceptions are also written to the console before False
    ''' is returned.
    ''' </summary>
    Friend Shared Function PayeeExists(ByVal Act As Payee) As Boolean
        Try
            For Each MyAct As Payee In Payees
                If MyAct.ID = Act.ID And MyAct.ID <> -1 Then
                    Return True
                End If
            Next
            For Each MyAct As Payee In Payees
                If UCase(MyAct.Name.Trim) = UCase(Act.Name.Trim) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored Payee instance and clears ErrorDescription on success.
    ''' </summary>
    Public Shared Function GetPayee(ByVal ID As Long) As Payee
        Try
            For Each MyAct As Payee In Payees
                If MyAct.ID = ID Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an Payee with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Upper-cases both sides before trimming, so the match ignores case and surrounding spaces, in
    ''' line with PayeeExists. For example, ' rent ' finds 'RENT'.
    ''' </summary>
    Public Shared Function GetPayee(ByVal Name As String) As Payee
        Try
            For Each MyAct As Payee In Payees
                If UCase(MyAct.Name).Trim = UCase(Name).Trim Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an Payee with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as AddBank: the existence check uses the caller's ID, and a new ID is assigned
    ''' only when NewID is True.
    ''' </summary>
    Friend Shared Function AddPayee(ByVal Bnk As Payee, Optional ByVal NewID As Boolean = False, Optional ByVal index As Integer = -1) As Boolean
        Try
            If Not PayeeExists(Bnk) Then
                If NewID Then
                    Bnk.ID = NextPayeeID
                End If

                If Payees Is Nothing Then
                    If DB Is Nothing Then DB = New ProgramDB
                    DB.Payees = New Collection(Of Payee)
                End If
                If NewID = False And index >= 0 Then
                    Payees.Insert(index, Bnk)
                Else
                    Payees.Add(Bnk)
                End If
                ClearError()
                SaveDB()

                Return True
            Else
                _errorDescription = "A Payee with this name already exists"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Scans by position: an ID match ends the scan, while a name match is recorded and the scan
    ''' continues. The chosen slot then receives the result of SerializationManager.clone(Act), and
    ''' a save is forced.
    ''' </summary>
    Friend Shared Function UpdatePayee(ByVal Act As Payee) As Boolean
        Try
            If PayeeExists(Act) Then
                Dim Index As Integer
                For intCount As Integer = 0 To Payees.Count - 1
                    If Payees(intCount).ID = Act.ID Then
                        Index = intCount
                        Exit For
                    ElseIf Payees(intCount).Name.ToUpper.Trim = Act.Name.ToUpper.Trim Then
                        Index = intCount
                    End If
                Next
                If Not Index < 0 Then
                    Payees.Item(Index) = SerializationManager.clone(Act)
                    ClearError()
                    CanRefreshDB = False
                    CanSaveDB = True

                    SaveDB()

                    Return True
                Else
                    Return False
                End If
            Else
                _errorDescription = "The Payee does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' GetPayee must first find Act's ID. The scan then removes the first entry, in list order,
    ''' whose ID equals Act's or whose trimmed, upper-cased name equals Act's, and returns that
    ''' position.
    ''' </summary>
    Friend Shared Function DeletePayee(ByVal Act As Payee) As Integer
        Try
            Dim ActToDelete As Payee = GetPayee(Act.ID)
            If ActToDelete IsNot Nothing Then
                Dim RemovalIndex As Integer = -1
                For intCount As Integer = 0 To Payees.Count - 1
                    If Payees(intCount).ID = Act.ID Then
                        RemovalIndex = intCount
                        Exit For
                    ElseIf Payees(intCount).Name.ToUpper.Trim = Act.Name.ToUpper.Trim Then
                        RemovalIndex = intCount
                        Exit For
                    End If
                Next

                If RemovalIndex >= 0 Then
                    Payees.RemoveAt(RemovalIndex)
                    ClearError()
                    SaveDB()

                    Return RemovalIndex
                Else
                    Return -1
                End If
            Else
                _errorDescription = "Could not find the Payee so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return -1
        End Try
    End Function
#End Region

#Region "Scheduled Payments Stuff"
    ''' <summary>
    ''' Per-account sequence with no stored counter: one past the highest ID among that account's
    ''' scheduled payments, or 0 if there are none. For example, IDs 0 and 3 give 4. An unknown
    ''' account throws inside, the exception is swallowed, and the result is 0.
    ''' </summary>
    Private Shared ReadOnly Property NextScheduledPaymentID(AccountID As Integer) As Integer
        Get
            Dim returnValue As Integer = 0
            Try
                If Not GetAccount(AccountID).ScheduledPayments Is Nothing Then
                    For Each Act As ScheduledPayment In GetAccount(AccountID).ScheduledPayments
                        If Act.ID >= returnValue Then
                            returnValue = Act.ID + 1
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
            Return returnValue
        End Get
    End Property

    ''' <summary>
    ''' Compares IDs only, skipping stored entries with ID -1; names are not compared.
    ''' </summary>
    Friend Shared Function ScheduledPaymentExists(ByVal AccountID As Integer, ByVal Trans As ScheduledPayment) As Boolean
        Try
            For Each MyTrans As ScheduledPayment In GetAccount(AccountID).ScheduledPayments
                If MyTrans.ID = Trans.ID And MyTrans.ID <> -1 Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function GetScheduledPayment(ByVal AccountID As Integer, ByVal ID As Integer) As ScheduledPayment
        Try
            For Each MyTrans As ScheduledPayment In GetAccount(AccountID).ScheduledPayments
                If MyTrans.ID = ID Then
                    ClearError()
                    Return MyTrans
                End If
            Next
            _errorDescription = "Could not find a ScheduledPayment with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exact, case-sensitive name comparison within the given account.
    ''' </summary>
    Public Shared Function GetScheduledPayment(ByVal AccountID As Integer, ByVal Name As String) As ScheduledPayment
        Try
            For Each MyTrans As ScheduledPayment In GetAccount(AccountID).ScheduledPayments
                If MyTrans.Name = Name Then
                    ClearError()
                    Return MyTrans
                End If
            Next
            _errorDescription = "Could not find a ScheduledPayment with the specified name"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds the payment to the object returned by SerializationManager.clone for the account, then
    ''' passes that object to UpdateAccount to be stored and saved. It returns True whatever
    ''' UpdateAccount returns. An exception gives False and leaves ErrorDescription unchanged.
    ''' </summary>
    Friend Shared Function AddScheduledPayment(ByVal AccountID As Integer, ByVal Trans As ScheduledPayment, Optional ByVal NewID As Boolean = False, Optional ByVal index As Long = -1) As Boolean
        Try
            If NewID Then
                Trans.ID = NextScheduledPaymentID(AccountID)
            End If

            Dim myAccount As Account = DirectCast(SerializationManager.clone(GetAccount(AccountID)), Account)

            If myAccount.ScheduledPayments Is Nothing Then
                If DB Is Nothing Then DB = New ProgramDB
                myAccount.ScheduledPayments = New Collection(Of ScheduledPayment)
            End If
            If NewID = False And index >= 0 Then
                myAccount.ScheduledPayments.Insert(index, Trans)
            Else
                myAccount.ScheduledPayments.Add(Trans)
            End If
            ClearError()

            ' UpdateAccount finds the stored account by ID or name, puts the clone of myAccount in
            ' its slot and forces a save. That call is the only save in this method.
            UpdateAccount(myAccount)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Scans without early exit. The slot replaced is the last entry whose ID equals Trans.ID, or
    ''' whose ID as text equals Trans's trimmed, upper-cased name; for example, a payment named '7'
    ''' matches a stored entry with ID 7.
    ''' </summary>
    Friend Shared Function UpdateScheduledPayment(ByVal AccountID As Integer, ByVal Trans As ScheduledPayment) As Boolean
        Try
            If ScheduledPaymentExists(AccountID, Trans) Then
                Dim Index As Long
                For Each MyTrans As ScheduledPayment In GetAccount(AccountID).ScheduledPayments
                    If MyTrans.ID = Trans.ID Then
                        Index = GetAccount(AccountID).ScheduledPayments.IndexOf(MyTrans)
                    ElseIf UCase(Trim(CStr(MyTrans.ID))) = UCase(Trim(Trans.Name)) Then
                        Index = GetAccount(AccountID).ScheduledPayments.IndexOf(MyTrans)
                    End If
                Next

                GetAccount(AccountID).ScheduledPayments.Item(Index) = SerializationManager.clone(Trans)
                ClearError()
                CanRefreshDB = False
                CanSaveDB = True
                SaveDB()

                Return True
            Else
                _errorDescription = "The Scheduled Payment does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the former index, -1 when the payment is not found, and 0 with the exception text in
    ''' ErrorDescription when an exception is caught.
    ''' </summary>
    Friend Shared Function DeleteScheduledPayment(ByVal AccountID As Integer, ByVal Act As ScheduledPayment) As Long
        Try
            Dim RemovalIndex As Integer = -1

            Dim ActToDelete As ScheduledPayment = GetScheduledPayment(AccountID, Act.ID)
            If ActToDelete IsNot Nothing Then
                RemovalIndex = GetAccount(AccountID).ScheduledPayments.IndexOf(ActToDelete)
                GetAccount(AccountID).ScheduledPayments.Remove(ActToDelete)
                ClearError()
                SaveDB()

                Return RemovalIndex

            Else
                _errorDescription = "Could not find the ScheduledPayment so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return 0
        End Try
    End Function
#End Region

#Region "Check Designs"
    ''' <summary>
    ''' Goes through RefreshDB and can return Nothing when the loaded DB has no design list.
    ''' </summary>
    Friend Shared ReadOnly Property CheckDesigns() As Collection(Of CheckDesign)
        Get
            RefreshDB()
            If Not DB Is Nothing Then
                Return DB.CheckDesigns
            Else : Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same scheme as NextAccountID, using LastCheckDesignID.
    ''' </summary>
    Private Shared ReadOnly Property NextCheckDesignID() As Integer
        Get
            Dim returnValue As Integer = 0
            If Not CheckDesigns Is Nothing Then
                returnValue = DB.LastCheckDesignID + 1
                For Each Act As CheckDesign In CheckDesigns
                    If Act.ID >= returnValue Then
                        returnValue = Act.ID + 1
                    End If
                Next
                DB.LastCheckDesignID = returnValue
            End If
            Return returnValue
        End Get
    End Property

    ''' <summary>
    ''' Compares only trimmed, case-insensitive names; IDs play no part here.
    ''' </summary>
    Friend Shared Function CheckDesignExists(ByVal Act As CheckDesign) As Boolean
        Try
            For Each MyAct As CheckDesign In CheckDesigns
                If UCase(MyAct.Name.Trim) = UCase(Act.Name.Trim) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored CheckDesign instance and clears ErrorDescription on success.
    ''' </summary>
    Public Shared Function GetCheckDesign(ByVal ID As Integer) As CheckDesign
        Try
            For Each MyAct As CheckDesign In CheckDesigns
                If MyAct.ID = ID Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an CheckDesign with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exact, case-sensitive and untrimmed name comparison.
    ''' </summary>
    Public Shared Function GetCheckDesign(ByVal Name As String) As CheckDesign
        Try
            For Each MyAct As CheckDesign In CheckDesigns
                If MyAct.Name = Name Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find an CheckDesign with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Duplicate test by name only. A new ID is reserved only when NewID is True; otherwise the
    ''' caller's ID is kept.
    ''' </summary>
    Friend Shared Function AddCheckDesign(ByVal Bnk As CheckDesign, Optional ByVal NewID As Boolean = False, Optional ByVal index As Integer = -1) As Boolean
        Try
            If Not CheckDesignExists(Bnk) Then
                If NewID Then
                    Bnk.ID = NextCheckDesignID
                End If

                If CheckDesigns Is Nothing Then
                    If DB Is Nothing Then DB = New ProgramDB
                    DB.CheckDesigns = New Collection(Of CheckDesign)
                End If
                If NewID = False And index >= 0 Then
                    CheckDesigns.Insert(index, Bnk)
                Else
                    CheckDesigns.Add(Bnk)
                End If
                ClearError()
                SaveDB()

                Return True
            Else
                _errorDescription = "A CheckDesign with this name already exists"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    Friend Shared Function UpdateCheckDesign(ByVal Act As CheckDesign) As Boolean
        Try
            ' Found by ID first, so a design renamed in the designer updates its own record.
            If CheckDesignExists(Act) OrElse GetCheckDesign(Act.ID) IsNot Nothing Then
                Dim Index As Integer

                ' An ID match ends the scan. A name match is recorded and scanning continues, so
                ' an ID match anywhere beats an earlier name match.
                For Each MyAct As CheckDesign In CheckDesigns
                    If MyAct.ID = Act.ID Then
                        Index = CheckDesigns.IndexOf(MyAct)
                        Exit For
                    ElseIf UCase(Trim(MyAct.Name)) = UCase(Trim(Act.Name)) Then
                        Index = CheckDesigns.IndexOf(MyAct)
                    End If
                Next

                ' The slot receives the result of SerializationManager.clone(Act). Both flags are
                ' then forced so the save happens even during a batch.
                CheckDesigns.Item(Index) = SerializationManager.clone(Act)
                ClearError()
                CanRefreshDB = False
                CanSaveDB = True
                SaveDB()

                Return True
            Else
                _errorDescription = "The CheckDesign does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks the design up by ID only. It returns the index it held before removal, or -1.
    ''' </summary>
    Friend Shared Function DeleteCheckDesign(ByVal Act As CheckDesign) As Integer
        Try
            Dim RemovalIndex As Integer = -1

            Dim ActToDelete As CheckDesign = GetCheckDesign(Act.ID)
            If ActToDelete IsNot Nothing Then
                RemovalIndex = CheckDesigns.IndexOf(ActToDelete)
                CheckDesigns.Remove(ActToDelete)
                ClearError()
                SaveDB()

                Return RemovalIndex

            Else
                _errorDescription = "Could not find the CheckDesign so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return -1
        End Try
    End Function
#End Region

#Region "Passwords and Users"
    ''' <summary>
    ''' Returns the 16-byte MD5 digest of the password's UTF-8 bytes. The same text always gives
    ''' arrays with the same contents, so comparisons must check contents, not references. A Nothing
    ''' password makes GetBytes throw, and the result is Nothing.
    ''' </summary>
    Friend Shared Function MD5Pass(ByVal pwd As String) As Byte()
        Try
            Dim Encode As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
            Dim md5Hasher As New System.Security.Cryptography.MD5CryptoServiceProvider()
            Dim hashedDataBytes As Byte() = md5Hasher.ComputeHash(Encode.GetBytes(pwd))
            Return hashedDataBytes
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Goes through RefreshDB and can return Nothing when the loaded DB has no user list.
    ''' </summary>
    Friend Shared ReadOnly Property Users() As Collection(Of User)
        Get
            RefreshDB()
            If Not DB Is Nothing Then
                Return DB.Users
            Else : Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same scheme as NextAccountID, using LastUserID.
    ''' </summary>
    Private Shared ReadOnly Property NextUserID() As Integer
        Get
            Dim returnValue As Integer = 0
            If Not Users Is Nothing Then
                returnValue = DB.LastUserID + 1
                For Each Act As User In Users
                    If Act.ID >= returnValue Then
                        returnValue = Act.ID + 1
                    End If
                Next
                DB.LastUserID = returnValue
            End If
            Return returnValue
        End Get
    End Property

    ''' <summary>
    ''' Same rule as BankExists, but the name pass compares FullName trimmed and case-insensitively.
    ''' </summary>
    Friend Shared Function UserExists(ByVal Act As User) As Boolean
        Try
            For Each MyAct As User In Users
                If MyAct.ID = Act.ID And MyAct.ID <> -1 Then
                    Return True
                End If
            Next
            For Each MyAct As User In Users
                If UCase(MyAct.FullName.Trim) = UCase(Act.FullName.Trim) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function GetUser(ByVal ID As Integer) As User
        Try
            For Each MyAct As User In Users
                If MyAct.ID = ID Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find a user with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exact, case-sensitive and untrimmed FullName comparison, stricter than UserExists.
    ''' </summary>
    Public Shared Function GetUser(ByVal Name As String) As User
        Try
            For Each MyAct As User In Users
                If MyAct.FullName = Name Then
                    ClearError()
                    Return MyAct
                End If
            Next
            _errorDescription = "Could not find a user with the specified ID"
            Return Nothing
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as AddBank: the duplicate check uses the caller's ID, and a new ID is assigned
    ''' only when NewID is True.
    ''' </summary>
    Friend Shared Function AddUser(ByVal Bnk As User, Optional ByVal NewID As Boolean = False, Optional ByVal index As Integer = -1) As Boolean
        Try
            If Not UserExists(Bnk) Then
                If NewID Then
                    Bnk.ID = NextUserID
                End If

                If Users Is Nothing Then
                    If DB Is Nothing Then DB = New ProgramDB
                    DB.Users = New Collection(Of User)
                End If
                If NewID = False And index >= 0 Then
                    Users.Insert(index, Bnk)
                Else
                    Users.Add(Bnk)
                End If
                ClearError()
                SaveDB()

                Return True
            Else
                _errorDescription = "A User with this name already exists"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same lookup and forced save as UpdateAccount, matching by ID first and then by trimmed,
    ''' case-insensitive FullName.
    ''' </summary>
    Friend Shared Function UpdateUser(ByVal Act As User) As Boolean
        Try
            If UserExists(Act) Then
                Dim Index As Integer

                For Each MyAct As User In Users
                    If MyAct.ID = Act.ID Then
                        Index = Users.IndexOf(MyAct)
                        Exit For
                    ElseIf UCase(Trim(MyAct.FullName)) = UCase(Trim(Act.FullName)) Then
                        Index = Users.IndexOf(MyAct)
                    End If
                Next

                Users.Item(Index) = SerializationManager.clone(Act)
                ClearError()
                CanRefreshDB = False
                CanSaveDB = True
                SaveDB()

                Return True
            Else
                _errorDescription = "The User does not exist so it cannot be updated"
                Return False
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks the user up by ID only. It returns the former index, or -1.
    ''' </summary>
    Friend Shared Function DeleteUser(ByVal Act As User) As Integer
        Try
            Dim RemovalIndex As Integer = -1

            Dim ActToDelete As User = GetUser(Act.ID)
            If ActToDelete IsNot Nothing Then
                RemovalIndex = Users.IndexOf(ActToDelete)
                Users.Remove(ActToDelete)
                ClearError()
                SaveDB()

                Return RemovalIndex

            Else
                _errorDescription = "Could not find the User so it could not be deleted"
                Return -1
            End If
        Catch ex As Exception
            _errorDescription = ex.ToString
            Return -1
        End Try
    End Function
#End Region

#Region "Logo and stuff"
    ''' <summary>
    ''' Encodes the image as PNG into a memory stream and hands the resulting bytes to
    ''' SHelper.SaveImageTOSQL under the given Guid. Failures are only written to the console, so
    ''' the caller gets no signal.
    ''' </summary>
    Public Shared Sub SaveImage(ByVal Image As System.Drawing.Image, ByVal ImageType As SavedImage.ImageTypes, ByVal ID As Guid)
        Try
            Dim IMS As System.IO.MemoryStream = New System.IO.MemoryStream
            Image.Save(IMS, System.Drawing.Imaging.ImageFormat.Png)
            SHelper.SaveImageTOSQL(ID, DirectCast(SerializationManager.clone(IMS.ToArray), Byte()))
        Catch ex As Exception
            Console.WriteLine("DBManager-SaveImage-> " & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns what SHelper.LoadImageFromSQL gives for the Guid, or Nothing after logging an
    ''' exception.
    ''' </summary>
    Public Shared Function LoadImage(ByVal ID As Guid) As System.Drawing.Image
        Try
            Return SHelper.LoadImageFromSQL(ID)
        Catch ex As Exception
            Console.WriteLine("DBManager-LoadImage -> " & ex.ToString)
            Return Nothing
        End Try
    End Function

#End Region

#Region "Backup and Restore Functions"
    ''' <summary>
    ''' Removes every '.vdb3', case-insensitively, and appends one, so 'Home.VDB3' and 'Home' both
    ''' become 'Home.vdb3'. The live file is copied over any existing file. A success message
    ''' appears only for manual backups, while a failure message appears either way.
    ''' </summary>
    Friend Shared Sub ExecuteBackup(ByVal FName As String, Optional ByVal AutoBackup As Boolean = False)
        Try
            FName = Replace(FName, ".vdb3", "", Compare:=CompareMethod.Text)
            File.Copy(SQLSDF, FName & ".vdb3", True)
            If AutoBackup = False Then MessageBox.Show("Backup Complete!", "Backup Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            MessageBox.Show("An error occurred while performing the backup.  Please try again.", "Backup Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the chosen file by deserializing it first. Only if that yields a ProgramDB is the
    ''' live file deleted and replaced by a byte copy. Setting CanRefreshDB makes the next
    ''' collection access load the restored data; until then DB keeps its old contents.
    ''' </summary>
    Friend Shared Sub ExecuteRestore(ByVal FName As String)
        Try
            Dim myDB As ProgramDB = SHelper.DeserializeDBObject(FName)
            If myDB Is Nothing Then
                MessageBox.Show("The file you are attempting to restore from is not a valid Check Studio database file.", "Restore Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Try
                    ' A failed delete is ignored, because the copy below overwrites the file in
                    ' any case.
                    If File.Exists(SQLSDF) Then

                        File.Delete(SQLSDF)
                    End If
                Catch ex As Exception

                End Try
                File.Copy(FName, SQLSDF, True)
                CanRefreshDB = True
                MessageBox.Show("Restore Complete!", "Restore Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            MessageBox.Show("The file you are attempting to restore from is not a valid Check Studio database file.", "Restore Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the configured folder, or UserAppDataPath\Backups, creating it if needed. It prunes
    ''' the oldest automatic backups, then writes a new one named from the current local time
    ''' through ExecuteBackup without a success message.
    ''' </summary>
    Friend Shared Sub AutomaticBackup()
        Try
            Dim BackupLocation As String = ""
            Dim DefaultPath As IO.DirectoryInfo
            If Not String.IsNullOrEmpty(My.Settings.DefaultBackupLocation) Then 'The user chose a backup location
                DefaultPath = New IO.DirectoryInfo(My.Settings.DefaultBackupLocation)
                If Not DefaultPath.Exists Then
                    DefaultPath.Create()
                End If
                BackupLocation = My.Settings.DefaultBackupLocation
            Else 'Put it in the default location
                DefaultPath = New IO.DirectoryInfo(System.Windows.Forms.Application.UserAppDataPath & "\Backups")
                If Not DefaultPath.Exists Then
                    DefaultPath.Create()
                    Console.WriteLine("Trying to create DB")
                End If
                BackupLocation = System.Windows.Forms.Application.UserAppDataPath & "\Backups"
            End If

            ' Only the program's own backups count, oldest first by the time written into each name.
            Dim BackupFiles As New Generic.List(Of System.IO.FileInfo)(Array.FindAll(DefaultPath.GetFiles("CSBackupDB-*.vdb3"), Function(f) BackupMadeAt(f) > Date.MinValue))
            BackupFiles.Sort(Function(a, b) BackupMadeAt(a).CompareTo(BackupMadeAt(b)))

            ' A BackupCount of zero or less turns pruning off. Otherwise files are deleted oldest
            ' first until fewer than BackupCount remain, leaving room for the new one. For
            ' example, with BackupCount 3 and five files, three are deleted, two remain, and the
            ' new backup makes three.
            If My.Settings.BackupCount > 0 Then
                Do Until BackupFiles.Count < My.Settings.BackupCount
                    Try
                        ' A file that cannot be deleted ends pruning for this run. Without the
                        ' Exit Do, its list entry would never be removed and the loop would not
                        ' end.
                        System.IO.File.Delete(BackupFiles(0).FullName)
                    Catch ex As Exception
                        Console.WriteLine(ex.ToString)
                        Exit Do
                    End Try
                    BackupFiles.RemoveAt(0)
                Loop
            End If
            ' Parts are not zero-padded. For example, month 7, day 3, 9:05:07 gives
            ' CSBackupDB-7-3-YYYY---9-5-7, the shape BackupMadeAt parses; ExecuteBackup adds
            ' .vdb3.
            BackupLocation = BackupLocation & "\CSBackupDB-" & Now.Month & "-" & Now.Day & "-" & Now.Year & _
                              "---" & Now.Hour & "-" & Now.Minute & "-" & Now.Second
            ExecuteBackup(BackupLocation, True)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The time an automatic backup was made, read from its name CSBackupDB-M-D-YYYY---H-M-S.vdb3;
    ''' Date.MinValue for a name the program did not write.
    ''' </summary>
    Private Shared Function BackupMadeAt(ByVal BFile As System.IO.FileInfo) As Date
        Dim MadeAt As Date
        ' Mid from position 12 skips the 11-character 'CSBackupDB-' prefix, leaving for example
        ' 7-3-YYYY---9-5-7. The invariant culture keeps parsing independent of the user's locale
        ' settings.
        Date.TryParseExact(Mid(Path.GetFileNameWithoutExtension(BFile.Name), 12), "M-d-yyyy---H-m-s", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, MadeAt)
        Return MadeAt
    End Function
    ''' <summary>
    ''' Reads each ImageName from the ImageStore table of the live database. Every name that no
    ''' account logo or signature, and no ImageObject in any check design, refers to is deleted
    ''' through SerializationManager.DeleteImageFromSQL. References are compared using each Guid's
    ''' ToString text.
    ''' </summary>
    Friend Shared Sub CleanUpImageStore()
        Dim myConnection As VistaDB.Provider.VistaDBConnection = Nothing
        Try
            myConnection = New VistaDB.Provider.VistaDBConnection("Data Source = " & SQLSDF())
            Dim strSQL As String = "SELECT ImageName FROM ImageStore"
            Dim myCommand As New VistaDB.Provider.VistaDBCommand(strSQL, myConnection)
            myConnection.Open()

            Dim myReader As VistaDB.Provider.VistaDBDataReader = myCommand.ExecuteReader

            Dim BName As String
            Dim Ordinal As Integer
            Dim Included As Boolean

            While myReader.Read
                BName = ""
                Included = False
                Ordinal = myReader.GetOrdinal("ImageName")
                If Not myReader.IsDBNull(Ordinal) Then
                    BName = myReader.GetString(Ordinal)
                    ' Accounts and CheckDesigns are read again for each row, and each read passes
                    ' through RefreshDB.
                    For Each Act As Account In Accounts
                        If Act.LogoImage.ToString = BName Or Act.SignatureImage.ToString = BName Then
                            Included = True
                            Exit For
                        End If
                    Next
                    For Each CD As CheckDesign In CheckDesigns
                        For Each Obj As DesignObject In CD.DesignObjects
                            If TypeOf (Obj) Is ImageObject Then
                                Dim newImage As ImageObject = Obj
                                If newImage.ImageID.ToString = BName Then
                                    Included = True
                                    ' Exit For leaves only the loop over design objects. The loop
                                    ' over designs continues with Included already True, so the
                                    ' result is unchanged.
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                End If
                ' A NULL name leaves BName empty, so that row is never deleted.
                If Included = False And Not String.IsNullOrEmpty(BName) Then
                    SerializationManager.DeleteImageFromSQL(BName)
                End If
            End While
            myConnection.Close()
        Catch ex As Exception
            If Not myConnection Is Nothing Then
                If myConnection.State = ConnectionState.Open Then
                    myConnection.Close()
                End If
            End If
            Console.WriteLine(ex.ToString)
        End Try

    End Sub
#End Region

#Region "Amount Writing Stuff"
    ''' <summary>
    ''' Turns a numeric string into the wording used on a check: the whole part in words, then the
    ''' cents as digits over 100. For example, '1234.5' gives 'One Thousand Two Hundred Thirty Four
    ''' and 50/100 Dollars', and '0.75' gives 'Zero and 75/100 Dollars'. There is no handler, so a
    ''' non-numeric string throws to the caller.
    ''' </summary>
    Friend Shared Function GetWrittenAmount(ByVal MyNumber As String) As String
        Dim Temp As String = ""
        Dim MyDec As String = ""
        Dim Dollars As String = ""
        Dim Cents As String = ""
        Dim Grp As Integer

        ' The two cents digits come from the value formatted to two decimals without grouping, so
        ' 5 gives '00' and 1234.5 gives '50'.
        Cents = Right(FormatNumber(MyNumber, 2, TriState.False, TriState.False, TriState.False), 2)
        Dim Thousands(9) As String
        Dim HundredsText As String = ""

        ' Index 1 is left unset and concatenates as an empty string, so the lowest group of three
        ' digits gets no scale word.
        Thousands(2) = "Thousand "
        Thousands(3) = "Million "
        Thousands(4) = "Billion "
        Thousands(5) = "Trillion "

        ' Str writes the value with a period as the decimal separator, whatever the culture, and
        ' with a leading space for non-negative values, hence the Trim.
        MyNumber = Trim(Str(MyNumber))       ' Trim many any spaces

        Dim DecimalPlace As Object = InStr(MyNumber, ".")

        If DecimalPlace > 0 Then
            MyDec = GetTens(Left(Mid(MyNumber, DecimalPlace + 1) & "00", 2))
            ' Only the digits before the point go on to the word loop, so '1234.5' becomes '1234'.
            MyNumber = Trim(Left(MyNumber, DecimalPlace - 1))
        End If

        Grp = 1
        ' Takes three digits at a time from the right and puts each non-zero group, with its scale
        ' word, in front of the text so far. For example, '1005000' gives '000' (skipped), then
        ' '005' as 'Five Thousand ', then '1' as 'One Million ', ending with 'One Million Five
        ' Thousand '.
        Do While MyNumber <> ""
            HundredsText = GetHundreds(Right(MyNumber, 3))

            If HundredsText <> "" Then
                Temp = HundredsText & Thousands(Grp) & Temp
            End If

            If Len(MyNumber) > 3 Then
                MyNumber = Left(MyNumber, Len(MyNumber) - 3)
            Else
                MyNumber = ""
            End If
            Grp = Grp + 1
        Loop

        Select Case Temp
            Case ""
                Dollars = "Zero "
            Case "One"
                Dollars = "One "
            Case Else
                Dollars = Temp
        End Select

        Cents = "and " & Cents & "/100 Dollars"

        GetWrittenAmount = Dollars & Cents

    End Function
    ''' <summary>
    ''' Words for a group of up to three digits. A non-zero hundreds digit adds its word plus
    ''' 'Hundred '. Tens and units go through GetTens when the tens digit is non-zero; otherwise
    ''' only the unit is added. For example, '207' gives 'Two Hundred Seven '. An all-zero group
    ''' returns vbNullString, which the caller skips.
    ''' </summary>
    Private Shared Function GetHundreds(ByVal MyNumber)
        Dim Result = ""

        If Val(MyNumber) = 0 Then Return vbNullString

        ' Left-pads to three characters, so '5' becomes '005' and the fixed positions checked
        ' below are valid.
        MyNumber = Right("000" & MyNumber, 3)

        ' Convert the hundreds place.
        If Mid(MyNumber, 1, 1) <> "0" Then
            Result = GetDigit(Mid(MyNumber, 1, 1)) & "Hundred "
        End If

        ' Convert the tens and ones place.
        If Mid(MyNumber, 2, 1) <> "0" Then
            Result = Result & GetTens(Mid(MyNumber, 2))
        Else
            Result = Result & GetDigit(Mid(MyNumber, 3))
        End If

        GetHundreds = Result

    End Function

    ''' <summary>
    ''' Expects two digit characters. Values 10 to 19 have their own words. Otherwise the tens word
    ''' (none for 0) is followed by the unit word; for example, '05' gives 'Five ' and '40' gives
    ''' 'Forty '.
    ''' </summary>
    Private Shared Function GetTens(ByVal TensText)
        Dim Result = ""     ' Null out the temporary function value.

        If Val(Left(TensText, 1)) = 1 Then   ' If value between 10-19...
            Select Case Val(TensText)
                Case 10 : Result = "Ten "
                Case 11 : Result = "Eleven "
                Case 12 : Result = "Twelve "
                Case 13 : Result = "Thirteen "
                Case 14 : Result = "Fourteen "
                Case 15 : Result = "Fifteen "
                Case 16 : Result = "Sixteen "
                Case 17 : Result = "Seventeen "
                Case 18 : Result = "Eighteen "
                Case 19 : Result = "Nineteen "
                Case Else
            End Select
        Else                                 ' If value between 20-99...
            Select Case Val(Left(TensText, 1))
                Case 2 : Result = "Twenty "
                Case 3 : Result = "Thirty "
                Case 4 : Result = "Forty "
                Case 5 : Result = "Fifty "
                Case 6 : Result = "Sixty "
                Case 7 : Result = "Seventy "
                Case 8 : Result = "Eighty "
                Case 9 : Result = "Ninety "
                Case Else
            End Select
            Result = Result & GetDigit(Right(TensText, 1))
        End If
        GetTens = Result

    End Function

    ''' <summary>
    ''' Words for 1 to 9, each with a trailing space. Zero or anything else gives an empty string,
    ''' which is how zero units disappear from the output.
    ''' </summary>
    Private Shared Function GetDigit(ByVal Digit)
        Select Case Val(Digit)
            Case 1 : GetDigit = "One "
            Case 2 : GetDigit = "Two "
            Case 3 : GetDigit = "Three "
            Case 4 : GetDigit = "Four "
            Case 5 : GetDigit = "Five "
            Case 6 : GetDigit = "Six "
            Case 7 : GetDigit = "Seven "
            Case 8 : GetDigit = "Eight "
            Case 9 : GetDigit = "Nine "
            Case Else : GetDigit = ""
        End Select
    End Function
#End Region

#Region "Temporary stuff to update the registration time if needed to"
    ''' <summary>
    ''' Passes the text to SerializationManager.UpdateRegistrationDate; an exception is only written
    ''' to the console.
    ''' </summary>
    Friend Shared Sub SetTrialDate(ByVal str As String)
        Try
            SerializationManager.UpdateRegistrationDate(str)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub
#End Region

End Class
