' Models one ledger entry: its direction, how it was numbered, its reconciliation status, check
' details, payee, creation and printing data, and an ordered split across categories. Account
' reads TransactionType, TransactionStatus, Amount and ID to compute balances, so changes to those
' members or their enum values affect every balance. WasCreatedBetween filters entries by calendar
' day, and Equals compares content rather than identity.
Imports System.Collections.ObjectModel
Imports System.Runtime.Serialization

<Serializable()> _
Public Class Transaction
    Private _id As Guid
    ''' <summary>
    ''' Optional fields let streams written before these fields existed still deserialize. Because
    ''' formatter deserialization skips field initializers, PayeeName and StatusText then come back
    ''' as Nothing rather than empty.
    ''' </summary>
    <OptionalField()> _
    Private _tagID As Guid
    <OptionalField()> _
    Private _downloadedID As String
    Private _transactionType As TransactionTypes
    Private _transactionNumberType As TransactionNumberTypes
    ''' <summary>
    ''' New entries start Unreconciled, which AccountClearedBalance leaves out until the status
    ''' moves to Cleared or Reconciled.
    ''' </summary>
    Private _transactionStatus As TransactionStatuses = TransactionStatuses.Unreconciled
    Private _isCheck As Boolean = False
    Private _checkNumber As Long = -1
    ''' <summary>
    ''' Account subtracts this for Expense and adds it for Income, so the direction of a change
    ''' comes from TransactionType rather than from the sign of this value.
    ''' </summary>
    Private _amount As Double = 0
    Private _memo As String = ""
    Private _payeeID As Integer
    <OptionalField()> _
    Private _payeeName As String = ""
    <OptionalField()> _
    Private _statusText As String = ""
    Private _createdOn As Date
    Private _createdBy As Integer
    Private _printedOn As Date
    Private _printedBy As Integer
    Private _printed As Boolean = False

    Private _categories As New Collection(Of CategoryPortion)

    Public Property ID As Guid
        Get
            Return _id
        End Get
        Set(ByVal value As Guid)
            _id = value
        End Set
    End Property

    Public Property TagID As Guid
        Get
            Return _tagID
        End Get
        Set(ByVal value As Guid)
            _tagID = value
        End Set
    End Property

    Public Property DownloadedID() As String
        Get
            Return _downloadedID
        End Get
        Set(ByVal value As String)
            _downloadedID = value
        End Set
    End Property

    ''' <summary>
    ''' Account's balance code subtracts Expense and adds Income. Enum values are serialized by
    ''' their underlying number, so reordering or inserting members changes how stored data reads
    ''' back.
    ''' </summary>
    Public Enum TransactionTypes
        Expense
        Income
    End Enum

    Public Enum TransactionNumberTypes
        Blank
        NextCheck
        ATM
        Draft
        DirectDeposit
        CreditCard
        Adjustment
        Deposit
        Cash
        Interest
        Transfer
    End Enum

    ''' <summary>
    ''' Void entries are skipped by every balance in Account. Cleared and Reconciled are the only
    ''' statuses the cleared balance counts.
    ''' </summary>
    Public Enum TransactionStatuses
        Unreconciled
        Cleared
        Reconciled
        Void
    End Enum


    Public Property TransactionType As TransactionTypes
        Get
            Return Me._transactionType
        End Get
        Set(ByVal value As TransactionTypes)
            Me._transactionType = value
        End Set
    End Property

    Public Property TransactionNumberType() As TransactionNumberTypes
        Get
            Return Me._transactionNumberType
        End Get
        Set(ByVal value As TransactionNumberTypes)
            Me._transactionNumberType = value
        End Set
    End Property

    Public Property TransactionStatus() As TransactionStatuses
        Get
            Return Me._transactionStatus
        End Get
        Set(ByVal value As TransactionStatuses)
            Me._transactionStatus = value
        End Set
    End Property

    Public Property IsCheck() As Boolean
        Get
            Return Me._isCheck
        End Get
        Set(ByVal value As Boolean)
            Me._isCheck = value
        End Set
    End Property

    Public Property CheckNumber() As Long
        Get
            Return Me._checkNumber
        End Get
        Set(ByVal value As Long)
            Me._checkNumber = value
        End Set
    End Property

    Public Property Amount() As Double
        Get
            Return Me._amount
        End Get
        Set(ByVal value As Double)
            Me._amount = value
        End Set
    End Property

    Public Property Memo() As String
        Get
            Return Me._memo
        End Get
        Set(ByVal value As String)
            Me._memo = value
        End Set
    End Property

    Public Property PayeeID() As Integer
        Get
            Return Me._payeeID
        End Get
        Set(ByVal value As Integer)
            Me._payeeID = value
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

    Public Property StatusText() As String
        Get
            Return _statusText
        End Get
        Set(ByVal value As String)
            _statusText = value
        End Set
    End Property

    Public Property CreatedOn() As Date
        Get
            Return Me._createdOn
        End Get
        Set(ByVal value As Date)
            Me._createdOn = value
        End Set
    End Property

    Public Property CreatedBy() As Integer
        Get
            Return Me._createdBy
        End Get
        Set(ByVal value As Integer)
            Me._createdBy = value
        End Set
    End Property

    Public Property PrintedOn() As Date
        Get
            Return Me._printedOn
        End Get
        Set(ByVal value As Date)
            Me._printedOn = value
        End Set
    End Property

    Public Property PrintedBy() As Integer
        Get
            Return Me._printedBy
        End Get
        Set(ByVal value As Integer)
            Me._printedBy = value
        End Set
    End Property

    Public Property Printed() As Boolean
        Get
            Return Me._printed
        End Get
        Set(ByVal value As Boolean)
            Me._printed = value
        End Set
    End Property


    ''' <summary>
    ''' Exposes the collection by reference with no setter, so callers edit the split in place but
    ''' cannot replace the collection.
    ''' </summary>
    Public ReadOnly Property Categories() As Collection(Of CategoryPortion)
        Get
            Return Me._categories
        End Get
    End Property

    ''' <summary>
    ''' Compares only year, month and day, so time of day is ignored and both ends are inclusive: an
    ''' entry created at any time on the from day or the to day qualifies. The end bound is tested
    ''' only after the start bound passes. A fromDate later than toDate can never be satisfied, so
    ''' the result is then False.
    ''' </summary>
    Friend Function WasCreatedBetween(ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        Try
            Dim afterFrom As Boolean = False
            Dim beforeTo As Boolean = False

            If Me.CreatedOn.Year > fromDate.Year Then
                afterFrom = True
            ElseIf Me.CreatedOn.Year = fromDate.Year Then
                If Me.CreatedOn.Month > fromDate.Month Then
                    afterFrom = True
                ElseIf Me.CreatedOn.Month = fromDate.Month Then
                    If Me.CreatedOn.Day >= fromDate.Day Then
                        afterFrom = True
                    End If
                End If
            End If

            If afterFrom Then
                If Me.CreatedOn.Year < toDate.Year Then
                    beforeTo = True
                ElseIf Me.CreatedOn.Year = toDate.Year Then
                    If Me.CreatedOn.Month < toDate.Month Then
                        beforeTo = True
                    ElseIf Me.CreatedOn.Month = toDate.Month Then
                        If Me.CreatedOn.Day <= toDate.Day Then
                            beforeTo = True
                        End If
                    End If
                End If
            End If


            If afterFrom = True And beforeTo = True Then
                Return True
            Else
                Return False
            End If
        Catch exSample As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Compares content only. ID, TagID, DownloadedID, PayeeName and StatusText are not checked, so
    ''' two separately created entries with the same values are equal. Categories are matched by
    ''' position using CategoryPortion equality, and a non-Transaction argument returns False.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Try
            If TypeOf (obj) Is Transaction Then
                Dim other As Transaction = CType(obj, Transaction)
                If other.TransactionType <> Me.TransactionType Then Return False
                If other.TransactionNumberType <> Me.TransactionNumberType Then Return False
                If other.TransactionStatus <> Me.TransactionStatus Then Return False
                If other.IsCheck <> Me.IsCheck Then Return False
                If other.CheckNumber <> Me.CheckNumber Then Return False
                If other.Amount <> Me.Amount Then Return False
                If other.Memo <> Me.Memo Then Return False
                If other.PayeeID <> Me.PayeeID Then Return False
                If other.CreatedOn <> Me.CreatedOn Then Return False
                If other.CreatedBy <> Me.CreatedBy Then Return False
                If other.PrintedOn <> Me.PrintedOn Then Return False
                If other.PrintedBy <> Me.PrintedBy Then Return False
                If other.Printed <> Me.Printed Then Return False
                If other.Categories.Count <> Me.Categories.Count Then Return False
                For i As Integer = 0 To other.Categories.Count - 1
                    If other.Categories(i).Equals(Me.Categories(i)) = False Then Return False
                Next
            Else
                Return False
            End If
            Return True
        Catch exSample As Exception
            Console.WriteLine(exSample.ToString)
        End Try
    End Function

End Class
