' Holds a budget: a named set of category portions with planned amounts, a repeat frequency, a
' date period and a list of account IDs. Planned totals add up the portions' own amounts. Actual
' totals ask DBManager for each portion's transaction category and add up that category's recorded
' activity over the current user's authorized accounts. Both kinds of total keep only portions
' whose category has the requested transaction type, and skip portions whose category DBManager
' cannot find. Equality compares the settings and the ordered category and account lists.
Imports System.Collections.ObjectModel
<Serializable()> Public Class Budget
    ''' <summary>
    ''' Each CategoryPortion pairs a CategoryID with a planned Amount; the read-only Categories
    ''' property hands out this same collection, so callers add and remove portions in place.
    ''' </summary>
    Private _categories As New Collection(Of CategoryPortion)
    Private _name As String = ""
    Private _frequency As FrequencyTypes = FrequencyTypes.Monthly
    Private _frequencyCount As Integer = 0
    Private _lastStartDate As DateTime
    Private _accounts As New Collection(Of Integer)
    ''' <summary>
    ''' Starts at -1 until an ID is assigned.
    ''' </summary>
    Private _id As Integer = -1
    Private _startDate As DateTime
    Private _endDate As DateTime
    ''' <summary>
    ''' When True, GetActualBudgetTotal ignores EndDate and measures up to the current time.
    ''' </summary>
    Private _noEndDate As Boolean = True

    Public ReadOnly Property Categories() As Collection(Of CategoryPortion)
        Get
            Return _categories
        End Get
    End Property
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Frequency() As FrequencyTypes
        Get
            Return _frequency
        End Get
        Set(ByVal value As FrequencyTypes)
            _frequency = value
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so the property is Object; a value set here is converted to Integer
    ''' when it is stored in _frequencyCount.
    ''' </summary>
    Public Property FrequencyCount
        Get
            Return _frequencyCount
        End Get
        Set(ByVal value)
            _frequencyCount = value
        End Set
    End Property
    Public Property LastStartDate() As DateTime
        Get
            Return _lastStartDate
        End Get
        Set(ByVal value As DateTime)
            _lastStartDate = value
        End Set
    End Property

    Public Property Accounts() As Collection(Of Integer)
        Get
            Return _accounts
        End Get
        Set(ByVal value As Collection(Of Integer))
            _accounts = value
        End Set
    End Property
    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property
    Public Property StartDate() As DateTime
        Get
            Return _startDate
        End Get
        Set(ByVal value As DateTime)
            _startDate = value
        End Set
    End Property
    Public Property EndDate() As DateTime
        Get
            Return _endDate
        End Get
        Set(ByVal value As DateTime)
            _endDate = value
        End Set
    End Property
    Public Property NoEndDate() As Boolean
        Get
            Return _noEndDate
        End Get
        Set(ByVal value As Boolean)
            _noEndDate = value
        End Set
    End Property

    ''' <summary>
    ''' Sums planned amounts for matching portions, for example expense portions of 100 and 50 and
    ''' an income portion of 200 give 150 when asked for the expense type; DBManager is called twice
    ''' per portion, once to check for Nothing and once to read the type.
    ''' </summary>
    Public Function GetBudgetTotal(ByVal categoryType As Transaction.TransactionTypes)
        Try
            Dim budgetTotal As Decimal = 0.0
            For Each budgetCategory As CategoryPortion In Categories
                If DBManager.GetTransactionCategory(budgetCategory.CategoryID) IsNot Nothing Then
                    If DBManager.GetTransactionCategory(budgetCategory.CategoryID).Type = categoryType Then
                        budgetTotal += budgetCategory.Amount
                    End If
                End If
            Next
            Return budgetTotal
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Sums what was actually recorded in each matching category for the period running from
    ''' _lastStartDate to an end point chosen from EndDate and NoEndDate.
    ''' </summary>
    Public Function GetActualBudgetTotal(ByVal categoryType As Transaction.TransactionTypes)
        Try
            Dim budgetTotal As Decimal = 0.0
            Dim ed As DateTime
            If Not Me.NoEndDate Then
                ' DateDiff counts day boundaries from now to _endDate, so an end date three days
                ' ago gives -3 and the period stops at _endDate; an end date of today or later
                ' gives zero or more and the period stops at Now.
                If (DateDiff(DateInterval.Day, Now, _endDate) < 0) Then
                    ed = _endDate
                Else
                    ed = Now
                End If
            Else
                ed = Now
            End If
            For Each budgetCategory As CategoryPortion In Categories
                If DBManager.GetTransactionCategory(budgetCategory.CategoryID) IsNot Nothing Then
                    If DBManager.GetTransactionCategory(budgetCategory.CategoryID).Type = categoryType Then
                        ' Activity is counted from _lastStartDate rather than StartDate, and over
                        ' the current user's authorized accounts rather than this budget's
                        ' Accounts list.
                        budgetTotal += DBManager.GetTransactionCategory(budgetCategory.CategoryID).GetCategoryTotal(False, DBManager.GetUser(DBManager.CurrentUser).GetAuthorizedAccounts, _lastStartDate, ed, False)
                    End If
                End If
            Next
            Return budgetTotal
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Adds up the same per-category actuals as the public overload, but over the caller's
    ''' startDate and endDate rather than the budget's own period.
    ''' </summary>
    Private Function GetActualBudgetTotal(ByVal categoryType As Transaction.TransactionTypes, ByVal startDate As DateTime, ByVal endDate As DateTime)
        Try
            Dim budgetTotal As Decimal = 0.0
            Dim ed As DateTime
            If Not Me.NoEndDate Then
                If (DateDiff(DateInterval.Day, Now, _endDate) < 0) Then
                    ed = Now
                Else
                    ed = _endDate
                End If
            Else
                ed = Now
            End If
            For Each budgetCategory As CategoryPortion In Categories
                If DBManager.GetTransactionCategory(budgetCategory.CategoryID) IsNot Nothing Then
                    If DBManager.GetTransactionCategory(budgetCategory.CategoryID).Type = categoryType Then
                        budgetTotal += DBManager.GetTransactionCategory(budgetCategory.CategoryID).GetCategoryTotal(False, DBManager.GetUser(DBManager.CurrentUser).GetAuthorizedAccounts, startDate, endDate, False)
                    End If
                End If
            Next
            Return budgetTotal
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Function

    <Serializable()> Public Enum FrequencyTypes
        NoRepeat = 0
        Daily = 1
        Weekly = 2
        Monthly = 3
        BiMonthly = 4
        Quarterly = 5
        Annually = 6
        BiAnnually = 7
    End Enum
    ''' <summary>
    ''' Two budgets that differ only in ID, dates or FrequencyCount compare equal, because only
    ''' Frequency, Name, NoEndDate, Categories and Accounts are checked.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Try
            Dim b As Budget = DirectCast(SerializationManager.clone(obj), Budget)
            If Me.Frequency <> b.Frequency Then
                Return False
            End If
            If Me.Name <> b.Name Then
                Console.WriteLine("Name")
                Return False
            End If
            If Me.NoEndDate <> b.NoEndDate Then
                Console.WriteLine("Noenddate")
                Return False
            End If
            ' The two Nothing checks return False when only one side has a collection; the Count
            ' check then guarantees the index loop below stays in range.
            If b.Categories Is Nothing Then
                If Me.Categories IsNot Nothing Then
                    Return False
                End If
            End If
            If b.Categories IsNot Nothing Then
                If Me.Categories Is Nothing Then
                    Return False
                End If
                If Me.Categories.Count <> b.Categories.Count Then
                    Return False
                End If
            End If
            ' Portions are matched by position using CategoryPortion.Equals, so the same portions
            ' held in a different order compare unequal.
            For i As Integer = 0 To Me.Categories.Count - 1
                If Not Me.Categories(i).Equals(b.Categories(i)) Then
                    Return False
                End If
            Next
            If b.Accounts Is Nothing Then
                If Me.Accounts IsNot Nothing Then
                    Return False
                End If
            End If
            If b.Accounts IsNot Nothing Then
                If Me.Accounts Is Nothing Then
                    Return False
                End If
                If Me.Accounts.Count <> b.Accounts.Count Then
                    Return False
                End If
            End If
            ' Account IDs are also matched by position, so {3, 5} and {5, 3} are not equal.
            For i As Integer = 0 To Me.Accounts.Count - 1
                If Me.Accounts.Item(i) <> b.Accounts(i) Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
