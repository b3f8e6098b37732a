''' <summary>
''' Two serializable data classes describe a user and what that user may do: Permissions holds eight
''' independent yes/no rights, and User holds contact details, one Permissions instance and a list
''' of account IDs. The meaning of that ID list depends on three mode flags on User.
''' GetAuthorizedAccounts turns the mode and list into concrete IDs by walking DBManager.Accounts.
''' User.Equals compares most fields, trims only UserID and Address, and hands the rights comparison
''' to Permissions.Equals.
''' </summary>
<Serializable()> _
Public Class Permissions

    ''' <summary>
    ''' Every permission defaults to True, so a new Permissions grants everything until flags are
    ''' cleared.
    ''' </summary>
    Private _transactions As Boolean = True
    Private _reconcile As Boolean = True
    Private _accounts As Boolean = True
    Private _payments As Boolean = True
    Private _designs As Boolean = True
    Private _users As Boolean = True
    Private _checks As Boolean = True
    Private _reports As Boolean = True


    Public Property Transactions() As Boolean
        Get
            Return _transactions
        End Get
        Set(ByVal Value As Boolean)
            _transactions = Value
        End Set
    End Property

    Public Property Reconcile() As Boolean
        Get
            Return _reconcile
        End Get
        Set(ByVal Value As Boolean)
            _reconcile = Value
        End Set
    End Property

    Public Property Accounts() As Boolean
        Get
            Return _accounts
        End Get
        Set(ByVal Value As Boolean)
            _accounts = Value
        End Set
    End Property

    Public Property Payments() As Boolean
        Get
            Return _payments
        End Get
        Set(ByVal Value As Boolean)
            _payments = Value
        End Set
    End Property

    Public Property Designs() As Boolean
        Get
            Return _designs
        End Get
        Set(ByVal Value As Boolean)
            _designs = Value
        End Set
    End Property

    Public Property Users() As Boolean
        Get
            Return _users
        End Get
        Set(ByVal Value As Boolean)
            _users = Value
        End Set
    End Property

    Public Property Checks() As Boolean
        Get
            Return _checks
        End Get
        Set(ByVal Value As Boolean)
            _checks = Value
        End Set
    End Property

    Public Property Reports() As Boolean
        Get
            Return _reports
        End Get
        Set(ByVal Value As Boolean)
            _reports = Value
        End Set
    End Property

    ''' <summary>
    ''' All eight flags are compared. A new permission must be added here too, or users that differ
    ''' only in it will compare equal.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' TypeOf is False for Nothing, so Equals(Nothing) returns False instead of throwing.
        If TypeOf (obj) Is Permissions Then
            ' The TypeOf test above guarantees that this conversion from Object succeeds.
            Dim p As Permissions = obj
            If p.Transactions <> Me.Transactions Then Return False
            If p.Reconcile <> Me.Reconcile Then Return False
            If p.Accounts <> Me.Accounts Then Return False
            If p.Payments <> Me.Payments Then Return False
            If p.Designs <> Me.Designs Then Return False
            If p.Users <> Me.Users Then Return False
            If p.Checks <> Me.Checks Then Return False
            If p.Reports <> Me.Reports Then Return False
        Else
            Return False
        End If
        ' Reached only when all eight flags match, so the result is True only for identical flag
        ' sets.
        Return True
    End Function

End Class

''' <summary>
''' Information about a specific user
''' in Studio
''' </summary>
<Serializable()> _
Public Class User
    ''' <summary>
    ''' ID starts at -1 until assigned. User.Equals never compares it, so two users that differ only
    ''' in ID compare equal.
    ''' </summary>
    Private _id As Integer = -1
    Private _userID As String = ""
    Private _password As String = ""
    Private _fullName As String = ""
    Private _address As String = ""
    Private _emailAddress As String = ""
    Private _ssn As String = ""
    Private _license As String = ""
    Private _phoneNumber As String = ""
    Private _cellPhoneNumber As String = ""
    ''' <summary>
    ''' Each new User gets its own Permissions with every right granted. The setter stores whatever
    ''' reference it is given, so one instance assigned to two users is shared, and a change through
    ''' one shows in the other.
    ''' </summary>
    Private _SecurityRights As New Permissions
    ''' <summary>
    ''' Starts empty. With AccessOnlyAccounts an empty list allows no account, and with
    ''' AccessAllButAccounts it allows every account.
    ''' </summary>
    Private _AccountsAccess As New ObjectModel.Collection(Of Integer)
    ''' <summary>
    ''' By default a user may see every account. AccountsAccess has effect only when one of the two
    ''' other mode flags is set.
    ''' </summary>
    Private _accessAllAccounts As Boolean = True
    ''' <summary>
    ''' Nothing in this class keeps the three mode flags exclusive. When more than one is True,
    ''' GetAuthorizedAccounts settles it by its fixed order.
    ''' </summary>
    Private _accessOnlyAccounts As Boolean = False
    Private _accessAllButAccounts As Boolean = False
    Private _comments As String = ""

    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property

    Public Property UserID() As String
        Get
            Return _userID
        End Get
        Set(ByVal Value As String)
            _userID = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal Value As String)
            _password = Value
        End Set
    End Property

    Public Property FullName() As String
        Get
            Return _fullName
        End Get
        Set(ByVal Value As String)
            _fullName = Value
        End Set
    End Property

    Public Property Address() As String
        Get
            Return _address
        End Get
        Set(ByVal Value As String)
            _address = Value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return _emailAddress
        End Get
        Set(ByVal Value As String)
            _emailAddress = Value
        End Set
    End Property

    Public Property SSN() As String
        Get
            Return _ssn
        End Get
        Set(ByVal Value As String)
            _ssn = Value
        End Set
    End Property

    Public Property License() As String
        Get
            Return _license
        End Get
        Set(ByVal Value As String)
            _license = Value
        End Set
    End Property

    Public Property PhoneNumber() As String
        Get
            Return _phoneNumber
        End Get
        Set(ByVal Value As String)
            _phoneNumber = Value
        End Set
    End Property

    Public Property CellPhoneNumber() As String
        Get
            Return _cellPhoneNumber
        End Get
        Set(ByVal Value As String)
            _cellPhoneNumber = Value
        End Set
    End Property

    Public Property SecurityRights() As Permissions
        Get
            ' Returns the stored instance itself, so clearing a flag on the result changes this
            ' user's rights at once.
            Return _SecurityRights
        End Get
        Set(ByVal Value As Permissions)
            _SecurityRights = Value
        End Set
    End Property

    Public Property AccountsAccess() As ObjectModel.Collection(Of Integer)
        Get
            ' Returns the live collection, so IDs added or removed by a caller take effect in the
            ' next GetAuthorizedAccounts call.
            Return _AccountsAccess
        End Get
        Set(ByVal Value As ObjectModel.Collection(Of Integer))
            ' Nothing is accepted here. In the "only" or "all but" modes, GetAuthorizedAccounts
            ' would then throw when it loops over the list, and Equals would return False.
            _AccountsAccess = Value
        End Set
    End Property

    Public Property AccessAllAccounts() As Boolean
        Get
            Return _accessAllAccounts
        End Get
        Set(ByVal Value As Boolean)
            _accessAllAccounts = Value
        End Set
    End Property

    Public Property AccessOnlyAccounts() As Boolean
        Get
            Return _accessOnlyAccounts
        End Get
        Set(ByVal Value As Boolean)
            _accessOnlyAccounts = Value
        End Set
    End Property

    Public Property AccessAllButAccounts() As Boolean
        Get
            Return _accessAllButAccounts
        End Get
        Set(ByVal Value As Boolean)
            _accessAllButAccounts = Value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return _comments
        End Get
        Set(ByVal Value As String)
            _comments = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets the authorized accounts for this user
    ''' </summary>
    ''' <returns>a collection of authorized account ids</returns>
    Friend Function GetAuthorizedAccounts() As ObjectModel.Collection(Of Integer)
        Try
            Dim allowedAccounts As New ObjectModel.Collection(Of Integer)
            ' The account source is read again on every call, so the result reflects accounts
            ' added or removed since the last call.
            For Each A As Account In DBManager.Accounts
                Dim allowed As Boolean = False
                ' The flags are checked in a fixed order: AccessAllAccounts wins, then
                ' AccessAllButAccounts, then AccessOnlyAccounts. With none set, no account is
                ' allowed.
                If Me.AccessAllAccounts Then
                    allowed = True
                Else
                    ' Example: with accounts 1, 2 and 3 and AccountsAccess {2}, "all but" gives
                    ' {1, 3} and "only" gives {2}. IDs in AccountsAccess that match no account are
                    ' ignored.
                    If Me.AccessAllButAccounts Then
                        allowed = True
                        ' The loop does not stop at the first match. A duplicate ID only sets
                        ' allowed to False again, so duplicates are harmless.
                        For Each accessID As Integer In Me.AccountsAccess
                            If accessID = A.ID Then
                                allowed = False
                            End If
                        Next
                    ElseIf Me.AccessOnlyAccounts Then
                        ' allowed is still False from its declaration, so only a matching ID can
                        ' grant this account.
                        For Each accessID As Integer In Me.AccountsAccess
                            If accessID = A.ID Then
                                allowed = True
                            End If
                        Next
                    End If
                End If
                ' The result follows the order of DBManager.Accounts.
                If allowed Then allowedAccounts.Add(A.ID)
            Next
            ' Each allowed ID appears once per matching account in DBManager.Accounts, whatever
            ' duplicates AccountsAccess holds.
            Return allowedAccounts
        Catch ex As Exception
            ' A failure is passed on to the caller.
            Throw
        End Try
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Try
            If Not TypeOf (obj) Is User Then Return False
            Dim u As User = obj
            ' UserID ignores leading and trailing spaces, so "admin " equals "admin". A Nothing
            ' UserID on either side throws in Trim, and the result is False.
            If u.UserID.Trim <> Me.UserID.Trim Then Return False
            ' Password is compared exactly as stored, with no trimming.
            If u.Password <> Me.Password Then Return False
            If u.FullName <> Me.FullName Then Return False
            ' The Trim function, unlike the Trim method above, returns an empty string for
            ' Nothing. A Nothing Address therefore equals an empty or all-space one.
            If Trim(u.Address) <> Trim(Me.Address) Then Return False
            ' The remaining strings use plain <>, which in Visual Basic treats Nothing and an
            ' empty string as equal.
            If u.EmailAddress <> Me.EmailAddress Then Return False
            If u.SSN <> Me.SSN Then Return False
            If u.License <> Me.License Then Return False
            If u.PhoneNumber <> Me.PhoneNumber Then Return False
            If u.CellPhoneNumber <> Me.CellPhoneNumber Then Return False
            ' A Nothing SecurityRights on the other user throws here and the result is False.
            If Not u.SecurityRights.Equals(Me.SecurityRights) Then Return False
            ' Access lists are compared item by item in order, so the same IDs in a different
            ' order are not equal.
            If u.AccountsAccess.Count <> Me.AccountsAccess.Count Then Return False
            ' Both counts match here, so indexing Me.AccountsAccess with u's indexes stays in
            ' range.
            For i As Integer = 0 To u.AccountsAccess.Count - 1
                If u.AccountsAccess(i) <> Me.AccountsAccess(i) Then Return False
            Next
            ' The mode flags are compared one by one, not by their effect. For example, two users
            ' with AccessAllAccounts True and lists {1} and {} both get every account, yet they
            ' compare unequal here.
            If u.AccessAllAccounts <> Me.AccessAllAccounts Then Return False
            If u.AccessOnlyAccounts <> Me.AccessOnlyAccounts Then Return False
            If u.AccessAllButAccounts <> Me.AccessAllButAccounts Then Return False
            If u.Comments <> Me.Comments Then Return False
            Return True
        Catch ex As Exception
            ' Any exception counts as not equal.
            Return False
        End Try
    End Function

End Class
