' Plain data objects for account register and transaction reports. AccountRegisterData adds
' balances, holder details and a list of CategoryPortionDetailed entries to Account. Each
' CategoryPortionDetailed is a CategoryPortion with a parent ID and a category name added.
' AccountRegisterReportData wraps a collection of TransactionReportRecord rows, and each row
' carries account, transaction, category, payee and balance fields side by side. No member
' computes or checks anything, so every value is whatever a caller last set.
Option Explicit On
Imports System.Collections.ObjectModel

Public Class AccountRegisterData
    Inherits Account
    ''' <summary>
    ''' Both balances start at zero, and the setters store whatever value is passed without
    ''' recalculating anything.
    ''' </summary>
    Private _currentAccountBalance As Decimal = 0
    Private _clearedAccountBalance As Decimal = 0
    ''' <summary>
    ''' Unlike the other string fields in this file, the holder fields have no initializer, so they
    ''' read as Nothing rather than an empty string until they are set.
    ''' </summary>
    Private _holderName As String
    Private _holderAddress As String
    'just extending this with new register properties
    Private _categoriesAdvanced As New Collection(Of CategoryPortionDetailed)
    ''' <summary>
    ''' Entry type for CategoriesAdvanced. ParentID starts as Nothing while CategoryName starts
    ''' empty, so code reading ParentID must allow for a missing value.
    ''' </summary>
    Public Class CategoryPortionDetailed
        Inherits CategoryPortion
        Private _parentID As String
        Private _categoryName As String = ""
        Public Property ParentID() As String
            Get
                Return _parentID
            End Get
            Set(ByVal value As String)
                _parentID = value
            End Set
        End Property
        Public Property CategoryName() As String
            Get
                Return _categoryName
            End Get
            Set(ByVal value As String)
                _categoryName = value
            End Set
        End Property
    End Class
    Public Property CurrentAccountBalance() As Decimal
        Get
            Return _currentAccountBalance
        End Get
        Set(ByVal value As Decimal)
            _currentAccountBalance = value
        End Set
    End Property
    Public Property ClearedAccountBalance() As Decimal
        Get
            Return _clearedAccountBalance
        End Get
        Set(ByVal value As Decimal)
            _clearedAccountBalance = value
        End Set
    End Property
    Public Property HolderName() As String
        Get
            Return _holderName
        End Get
        Set(ByVal value As String)
            _holderName = value
        End Set
    End Property
    Public Property HolderAddress() As String
        Get
            Return _holderAddress
        End Get
        Set(ByVal value As String)
            _holderAddress = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the field itself, so entries added through it land in this object's
    ''' list.
    ''' </summary>
    Public Property CategoriesAdvanced() As Collection(Of CategoryPortionDetailed)
        Get
            Return _categoriesAdvanced
        End Get
        Set(ByVal value As Collection(Of CategoryPortionDetailed))
            _categoriesAdvanced = value
        End Set
    End Property
 
End Class

Public Class AccountRegisterReportData

    ''' <summary>
    ''' Begins empty so rows can be added through Transactions or GetData without creating the
    ''' collection first.
    ''' </summary>
    Private _transactions As New Collection(Of TransactionReportRecord)
  
    Public Property Transactions() As Collection(Of TransactionReportRecord)
        Get
            Return _transactions
        End Get
        Set(ByVal value As Collection(Of TransactionReportRecord))
            _transactions = value
        End Set
    End Property
     
    ''' <summary>
    ''' Returns the same collection object as the Transactions getter, not a copy, so changes made
    ''' through either one show up in the other.
    ''' </summary>
    Public Function GetData() As Collection(Of TransactionReportRecord)
        Return Me._transactions
    End Function
End Class
''' <summary>
''' One flat row holding account, transaction, category, payee and balance values together. String
''' fields default to an empty string and amounts to zero, so an unset field never reads as Nothing.
''' </summary>
Public Class TransactionReportRecord
    Private _accountName As String = ""
    ''' <summary>
    ''' The date has no initializer, so it holds the default DateTime value, DateTime.MinValue,
    ''' until a caller sets it.
    ''' </summary>
    Private _transactionDate As DateTime
    Private _transactionID As String = ""
    Private _transactionType As String = ""
    Private _transactionRefType As String = ""
    Private _transactionAmount As Decimal = 0
    Private _transactionMemo As String = ""
    Private _transactionStatus As String = ""
    Private _categoryName As String = ""
    ''' <summary>
    ''' CategoryAmount is kept apart from TransactionAmount, and neither setter ties one to the
    ''' other.
    ''' </summary>
    Private _categoryAmount As Decimal = 0
    Private _categoryType As String = ""
    Private _payeeName As String = ""
    ''' <summary>
    ''' ClearedBalance and Balance are stored as given; no member here accumulates them from
    ''' TransactionAmount.
    ''' </summary>
    Private _clearedBalance As Decimal = 0
    Private _balance As Decimal = 0

    Public Property AccountName() As String
        Get
            Return _accountName
        End Get
        Set(ByVal value As String)
            _accountName = value
        End Set
    End Property
    Public Property TransactionDate() As DateTime
        Get
            Return _transactionDate
        End Get
        Set(ByVal value As DateTime)
            _transactionDate = value
        End Set
    End Property
    Public Property TransactionID() As String
        Get
            Return _transactionID
        End Get
        Set(ByVal value As String)
            _transactionID = value
        End Set
    End Property
    Public Property TransactionType() As String
        Get
            Return _transactionType
        End Get
        Set(ByVal value As String)
            _transactionType = value
        End Set
    End Property
    Public Property TransactionRefType() As String
        Get
            Return _transactionRefType
        End Get
        Set(ByVal value As String)
            _transactionRefType = value
        End Set
    End Property
    Public Property TransactionAmount() As Decimal
        Get
            Return _transactionAmount
        End Get
        Set(ByVal value As Decimal)
            _transactionAmount = value
        End Set
    End Property
    Public Property TransactionMemo() As String
        Get
            Return _transactionMemo
        End Get
        Set(ByVal value As String)
            _transactionMemo = value
        End Set
    End Property
    Public Property TransactionStatus() As String
        Get
            Return _transactionStatus
        End Get
        Set(ByVal value As String)
            _transactionStatus = value
        End Set
    End Property
    Public Property CategoryName() As String
        Get
            Return _categoryName
        End Get
        Set(ByVal value As String)
            _categoryName = value
        End Set
    End Property

    Public Property CategoryAmount() As Decimal
        Get
            Return _categoryAmount
        End Get
        Set(ByVal value As Decimal)
            _categoryAmount = value
        End Set
    End Property
    Public Property CategoryType() As String
        Get
            Return _categoryType
        End Get
        Set(ByVal value As String)
            _categoryType = value
        End Set
    End Property
    Public Property PayeeName() As String
        Get
            Return _payeeName
        End Get
        Set(ByVal value As String)
            _payeeName = value
        End Set
    End Property
    Public Property ClearedBalance() As Decimal
        Get
            Return _clearedBalance
        End Get
        Set(ByVal value As Decimal)
            _clearedBalance = value
        End Set
    End Property
    Public Property Balance() As Decimal
        Get
            Return _balance
        End Get
        Set(ByVal value As Decimal)
            _balance = value
        End Set
    End Property
End Class
