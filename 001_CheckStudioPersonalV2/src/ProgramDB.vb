' Holds the program's whole data set in one serializable object: collections of accounts, banks,
' payees, users, transaction categories, check designs and budgets, a login flag, and one last-ID
' counter per entity kind. Every property hands out or replaces the stored field directly, with no
' checks or copying, so callers edit the live collections in place. Saving and loading go through
' .NET serialization of the fields. The budget collection and the ID counters carry OptionalField
' so that streams written without them still load.
Imports VistaDB
Imports System.Collections.ObjectModel
Imports System.Runtime.Serialization
''' <summary>
''' Because the class is Serializable, every field below is written to the stream, so each element
''' type held in the collections must also be serializable for saving to succeed.
''' </summary>
<Serializable()> Public Class ProgramDB
    Private _accounts As New Collection(Of Account)
    Private _banks As New Collection(Of Bank)
    Private _payees As New Collection(Of Payee)
    Private _users As New Collection(Of User)
    Private _transactionCategories As New Collection(Of TransactionCategory)
    Private _checkDesigns As New Collection(Of CheckDesign)
    ''' <summary>
    ''' OptionalField lets a stream that lacks this field deserialize without error. The field then
    ''' stays Nothing rather than an empty collection, because field initializers do not run during
    ''' deserialization.
    ''' </summary>
    <OptionalField()> Private _budgets As New Collection(Of Budget)
    Private _requireLogin As Boolean = False
    ''' <summary>
    ''' The counters start at -1 in a new instance, and this class only stores them and never
    ''' advances them. When read from a stream that lacks them, they come back as 0 rather than -1,
    ''' for the same reason as the budgets field.
    ''' </summary>
    <OptionalField()> Private _lastAccountID As Integer = -1
    <OptionalField()> Private _lastUserID As Integer = -1
    <OptionalField()> Private _lastBankID As Integer = -1
    <OptionalField()> Private _lastPayeeID As Integer = -1
    <OptionalField()> Private _lastCategoryID As Integer = -1
    <OptionalField()> Private _lastCheckDesignID As Integer = -1
    <OptionalField()> Private _lastBudgetID As Integer = -1
    ''' <summary>
    ''' Getters return the stored collection itself, so items added through them change this
    ''' object's data. Setters swap in a whole new collection, and Nothing is accepted.
    ''' </summary>
    Public Property accounts() As Collection(Of Account)
        Get
            Return Me._accounts
        End Get
        Set(ByVal value As Collection(Of Account))
            Me._accounts = value
        End Set
    End Property
    Public Property Banks() As Collection(Of Bank)
        Get
            Return Me._banks
        End Get
        Set(ByVal value As Collection(Of Bank))
            Me._banks = value
        End Set
    End Property
    Public Property Payees() As Collection(Of Payee)
        Get
            Return Me._payees
        End Get
        Set(ByVal value As Collection(Of Payee))
            Me._payees = value
        End Set
    End Property
    Public Property Users() As Collection(Of User)
        Get
            Return Me._users
        End Get
        Set(ByVal value As Collection(Of User))
            Me._users = value
        End Set
    End Property
    Public Property TransactionCategories() As Collection(Of TransactionCategory)
        Get
            Return Me._transactionCategories
        End Get
        Set(ByVal value As Collection(Of TransactionCategory))
            Me._transactionCategories = value
        End Set
    End Property
    Public Property CheckDesigns() As Collection(Of CheckDesign)
        Get
            Return Me._checkDesigns
        End Get
        Set(ByVal value As Collection(Of CheckDesign))
            Me._checkDesigns = value
        End Set
    End Property
    Public Property Budgets() As Collection(Of Budget)
        Get
            Return Me._budgets
        End Get
        Set(ByVal value As Collection(Of Budget))
            Me._budgets = value
        End Set
    End Property
    Public Property RequireLogin() As Boolean
        Get
            Return Me._requireLogin
        End Get
        Set(ByVal value As Boolean)
            Me._requireLogin = value
        End Set
    End Property
    ''' <summary>
    ''' This counter is Friend, unlike the other counters, so only code in the same assembly can
    ''' read or set it.
    ''' </summary>
    Friend Property LastAccountID() As Integer
        Get
            Return Me._lastAccountID
        End Get
        Set(ByVal value As Integer)
            Me._lastAccountID = value
        End Set
    End Property
    Public Property LastUserID() As Integer
        Get
            Return Me._lastUserID
        End Get
        Set(ByVal value As Integer)
            Me._lastUserID = value
        End Set
    End Property
    Public Property LastBankID() As Integer
        Get
            Return Me._lastBankID
        End Get
        Set(ByVal value As Integer)
            Me._lastBankID = value
        End Set
    End Property
    Public Property LastPayeeID() As Integer
        Get
            Return Me._lastPayeeID
        End Get
        Set(ByVal value As Integer)
            Me._lastPayeeID = value
        End Set
    End Property
    Public Property LastCategoryID() As Integer
        Get
            Return Me._lastCategoryID
        End Get
        Set(ByVal value As Integer)
            Me._lastCategoryID = value
        End Set
    End Property
    Public Property LastCheckDesignID() As Integer
        Get
            Return Me._lastCheckDesignID
        End Get
        Set(ByVal value As Integer)
            Me._lastCheckDesignID = value
        End Set
    End Property
    Public Property LastBudgetID() As Integer
        Get
            Return Me._lastBudgetID
        End Get
        Set(ByVal value As Integer)
            Me._lastBudgetID = value
        End Set
    End Property

End Class
