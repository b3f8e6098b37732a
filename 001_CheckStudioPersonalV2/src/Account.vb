' Holds one bank account's identity, check-printing settings, image references, reconciliation
' state and its ordered lists of transactions and scheduled payments. No balance is stored.
' AccountBalance, AccountClearedBalance and BalanceAfter each recompute it from StartingBalance by
' walking Transactions in list order, so the order of that collection defines running balances.
' Equals compares every stored setting and walks the child collections index by index. For the
' items themselves it relies on the equality of Transaction and ScheduledPayment.
Imports System.Collections.ObjectModel
Imports System.Runtime.Serialization

<Serializable()> _
Public Class Account

#Region " Private Properties "
    Private _id As Integer
    Private _name As String = ""
    Private _accountNumber As String = ""
    Private _accountHolder As Integer = -1
    Private _routingNumber As String = ""
    Private _fractionalCode As String = ""
    ''' <summary>
    ''' Starts at 100 for a new account. Nothing in this class advances it, so code that issues
    ''' checks must update it through NextCheckNumber.
    ''' </summary>
    Private _nextCheckNumber As Long = 100
    Private _checkNumberOrder As Integer = 0
    Private _checkNumberPrefix As String = ""
    Private _checkNumberSuffix As String = ""
    ''' <summary>
    ''' Marked optional so a stream written before this field existed can still be deserialized. In
    ''' that case the field is not read from the stream, and formatter deserialization does not run
    ''' the initializer.
    ''' </summary>
    <OptionalField(VersionAdded:=5)> _
    Private _checkNumberLeadingZeros As Integer = 0
    Private _bankID As Integer = -1
    ''' <summary>
    ''' Order matters here. The balance properties sum this list front to back, and Equals compares
    ''' it position by position.
    ''' </summary>
    Private _transactions As New Collection(Of Transaction)
    Private _scheduledPayments As New Collection(Of ScheduledPayment)
    ''' <summary>
    ''' Optional for the same reason as the leading-zeros field, so a stream without these image
    ''' references still deserializes and leaves them unset.
    ''' </summary>
    <OptionalField(VersionAdded:=4)> _
    Private _logoImage As Guid
    <OptionalField(VersionAdded:=4)> _
    Private _signatureImage As Guid
    Private _alwaysUseLogo As Boolean = False
    Private _alwaysUseSignature As Boolean = False
    ''' <summary>
    ''' Ordered lines of text. Equals compares them line by line, so the same lines in another order
    ''' make two accounts unequal.
    ''' </summary>
    Private _description As New Specialized.StringCollection
    Private _startingBalance As Double = 0
    Private _lastReconciled As Date
    Private _everReconciled As Boolean = False
#End Region

    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property
    Public Property AccountNumber() As String
        Get
            Return _accountNumber
        End Get
        Set(ByVal value As String)
            _accountNumber = value
        End Set
    End Property
    Public Property AccountHolder() As Integer
        Get
            Return _accountHolder
        End Get
        Set(ByVal value As Integer)
            _accountHolder = value
        End Set
    End Property
    Public Property RoutingNumber() As String
        Get
            Return _routingNumber
        End Get
        Set(ByVal value As String)
            _routingNumber = value
        End Set
    End Property
    Public Property FractionalCode() As String
        Get
            Return _fractionalCode
        End Get
        Set(ByVal value As String)
            _fractionalCode = value
        End Set
    End Property

    Public Property NextCheckNumber() As Long
        Get
            Return _nextCheckNumber
        End Get
        Set(ByVal value As Long)
            _nextCheckNumber = value
        End Set
    End Property

    Public Property CheckNumberOrder() As Integer
        Get
            Return _checkNumberOrder
        End Get
        Set(ByVal value As Integer)
            _checkNumberOrder = value
        End Set
    End Property

    Public Property CheckNumberPrefix() As String
        Get
            Return _checkNumberPrefix
        End Get
        Set(ByVal value As String)
            _checkNumberPrefix = value
        End Set
    End Property

    Public Property CheckNumberSuffix() As String
        Get
            Return _checkNumberSuffix
        End Get
        Set(ByVal value As String)
            _checkNumberSuffix = value
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so callers see Object. Whatever is assigned is converted to Integer
    ''' when it is stored in the field.
    ''' </summary>
    Public Property CheckNumberLeadingZeros()
        Get
            Return _checkNumberLeadingZeros
        End Get
        Set(ByVal value)
            _checkNumberLeadingZeros = value
        End Set
    End Property


    Public Property BankID() As Integer
        Get
            Return _bankID
        End Get
        Set(ByVal value As Integer)
            _bankID = value
        End Set
    End Property

    Public Property Transactions() As Collection(Of Transaction)
        Get
            Return _transactions
        End Get
        Set(ByVal value As Collection(Of Transaction))
            _transactions = value
        End Set
    End Property

    Public Property ScheduledPayments() As Collection(Of ScheduledPayment)
        Get
            Return _scheduledPayments
        End Get
        Set(ByVal value As Collection(Of ScheduledPayment))
            _scheduledPayments = value
        End Set
    End Property

    Public Property LogoImage() As Guid
        Get
            Return _logoImage
        End Get
        Set(ByVal value As Guid)
            _logoImage = value
        End Set
    End Property

    Public Property SignatureImage() As Guid
        Get
            Return _signatureImage
        End Get
        Set(ByVal value As Guid)
            _signatureImage = value
        End Set
    End Property

    Public Property AlwaysUseLogo() As Boolean
        Get
            Return Me._alwaysUseLogo
        End Get
        Set(ByVal value As Boolean)
            Me._alwaysUseLogo = value
        End Set
    End Property

    Public Property AlwaysUseSignature() As Boolean
        Get
            Return Me._alwaysUseSignature
        End Get
        Set(ByVal value As Boolean)
            Me._alwaysUseSignature = value
        End Set
    End Property

    Public Property Description() As Specialized.StringCollection
        Get
            Return _description
        End Get
        Set(ByVal value As Specialized.StringCollection)
            _description = value
        End Set
    End Property

    Public Property StartingBalance() As Double
        Get
            Return Me._startingBalance
        End Get
        Set(ByVal value As Double)
            Me._startingBalance = value
        End Set
    End Property


    ''' <summary>
    ''' Adds every non-void transaction to StartingBalance, subtracting Expense and adding Income. A
    ''' start of 100 with a 30 expense, a 50 income and a void 20 expense gives 120. The running
    ''' total is kept in a Double and converted to Decimal only on return.
    ''' </summary>
    Public ReadOnly Property AccountBalance() As Decimal
        Get
            Dim CurAccountBalance As Double = Me.StartingBalance
            ' A Transactions collection replaced with Nothing yields just the starting balance.
            If Me.Transactions IsNot Nothing Then
                For Each TheTransaction In Me.Transactions
                    ' An exception raised while reading one transaction is swallowed, so that
                    ' entry drops out of the sum and the rest of the balance is still computed.
                    Try
                        If TheTransaction.TransactionStatus = Transaction.TransactionStatuses.Void Then
                            'Do Nothing since it is void
                        ElseIf TheTransaction.TransactionType = Transaction.TransactionTypes.Expense Then
                            CurAccountBalance -= CType(TheTransaction.Amount, Decimal)
                        ElseIf TheTransaction.TransactionType = Transaction.TransactionTypes.Income Then
                            CurAccountBalance += CType(TheTransaction.Amount, Decimal)
                        End If
                    Catch exSample As Exception

                    End Try
                Next
            End If

            Return CType(CurAccountBalance, Decimal)
        End Get
    End Property

    ''' <summary>
    ''' Returns the running balance up to and including the given transaction, which is located by
    ''' ID while the list is walked in order. With a start of 100 followed by a 30 expense, a 50
    ''' income and a 10 expense, asking for the income entry returns 120. If no entry matches, the
    ''' loop runs to the end and the full total is returned.
    ''' </summary>
    Friend ReadOnly Property BalanceAfter(ByVal trans As Transaction)
        Get
            Try
                Dim curFundsInAccount As Decimal = Me.StartingBalance
                For Each tran In Me.Transactions
                    ' Void entries are skipped, as in AccountBalance, and every type other than
                    ' Expense adds to the balance.
                    If tran.TransactionStatus = Transaction.TransactionStatuses.Void Then
                    ElseIf tran.TransactionType = Transaction.TransactionTypes.Expense Then
                        curFundsInAccount = curFundsInAccount - tran.Amount
                    Else
                        curFundsInAccount = curFundsInAccount + tran.Amount
                    End If
                    ' The ID check comes after the amount is applied, so the matched transaction's
                    ' own effect is included. A void match adds nothing but still ends the walk.
                    If tran.ID = trans.ID Then
                        Exit For
                    End If
                Next
                Return curFundsInAccount
            Catch ae As Exception
                Console.WriteLine(ae.ToString)
                Return 0
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Works like AccountBalance but counts only Cleared or Reconciled entries, so Unreconciled and
    ''' Void transactions never affect it. With a start of 100, a cleared 30 expense and an
    ''' unreconciled 50 income, the result is 70.
    ''' </summary>
    Public ReadOnly Property AccountClearedBalance() As Decimal
        Get
            Dim CurAccountBalance As Double = Me.StartingBalance
            If Me.Transactions IsNot Nothing Then
                For Each TheTransaction In Me.Transactions
                    Try

                        If TheTransaction.TransactionStatus = Transaction.TransactionStatuses.Cleared Or TheTransaction.TransactionStatus = Transaction.TransactionStatuses.Reconciled Then
                            If TheTransaction.TransactionType = Transaction.TransactionTypes.Expense Then
                                CurAccountBalance -= CType(TheTransaction.Amount, Decimal)
                            ElseIf TheTransaction.TransactionType = Transaction.TransactionTypes.Income Then
                                CurAccountBalance += CType(TheTransaction.Amount, Decimal)
                            End If
                        End If

                    Catch exSample As Exception

                    End Try
                Next
            End If

            Return CType(CurAccountBalance, Decimal)
        End Get
    End Property

    Public Property LastReconciledDate() As Date
        Get
            Return Me._lastReconciled
        End Get
        Set(ByVal value As Date)
            Me._lastReconciled = value
        End Set
    End Property


    ''' <summary>
    ''' Set independently of LastReconciledDate; neither property updates the other, and Equals
    ''' checks both.
    ''' </summary>
    Public Property EverReconciled() As Boolean
        Get
            Return Me._everReconciled
        End Get
        Set(ByVal value As Boolean)
            Me._everReconciled = value
        End Set
    End Property

    ''' <summary>
    ''' Any mismatched field returns False at once, and a non-Account argument, including Nothing,
    ''' returns False. Transactions, ScheduledPayments and Description must be non-Nothing on both
    ''' sides because their Count is read directly. ID is among the compared fields, so accounts
    ''' with identical settings but different IDs are unequal.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        If TypeOf (obj) Is Account Then
            Dim other As Account = CType(obj, Account)
            If other.ID <> Me.ID Then Return False
            If other.Name <> Me.Name Then Return False
            If other.AccountNumber <> Me.AccountNumber Then Return False
            If other.RoutingNumber <> Me.RoutingNumber Then Return False
            If other.AccountHolder <> Me.AccountHolder Then
                Console.WriteLine(other.AccountHolder.ToString & " : " & CType(Me.AccountHolder, String))
                Return False
            End If
            If other.FractionalCode <> Me.FractionalCode Then Return False
            If other.NextCheckNumber <> Me.NextCheckNumber Then Return False
            If other.CheckNumberOrder <> Me.CheckNumberOrder Then Return False
            If other.CheckNumberPrefix <> Me.CheckNumberPrefix Then Return False
            If other.CheckNumberSuffix <> Me.CheckNumberSuffix Then Return False
            If other.CheckNumberLeadingZeros <> Me.CheckNumberLeadingZeros Then Return False
            If other.BankID <> Me.BankID Then Return False
            If other.Transactions.Count <> Me.Transactions.Count Then Return False
            ' Items are matched by position, so the same transactions in a different order compare
            ' unequal.
            For i As Integer = 0 To other.Transactions.Count - 1
                If other.Transactions(i).Equals(Me.Transactions(i)) = False Then Return False
            Next
            If other.ScheduledPayments.Count <> Me.ScheduledPayments.Count Then Return False
            For i As Integer = 0 To other.ScheduledPayments.Count - 1
                If other.ScheduledPayments(i).Equals(Me.ScheduledPayments(i)) = False Then Return False
            Next
            If other.LogoImage <> Me.LogoImage Then Return False
            If other.SignatureImage <> Me.SignatureImage Then Return False
            If other.AlwaysUseLogo <> Me.AlwaysUseLogo Then Return False
            If other.AlwaysUseSignature <> Me.AlwaysUseSignature Then Return False
            If other.Description.Count <> Me.Description.Count Then Return False
            For i As Integer = 0 To other.Description.Count - 1
                If other.Description(i) <> Me.Description(i) Then Return False
            Next
            If other.StartingBalance <> Me.StartingBalance Then Return False
            If other.LastReconciledDate <> Me.LastReconciledDate Then Return False
            If other.EverReconciled <> Me.EverReconciled Then Return False
        Else
            Return False
        End If
        Return True
    End Function

End Class
