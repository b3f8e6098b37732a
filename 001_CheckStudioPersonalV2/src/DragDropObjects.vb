''' <summary>
''' Holds one identifier from a fixed set of payer, payee, bank, amount, memo, image and date codes,
''' along with a display string and a list string, each kept in a private backing field and exposed
''' through a property.
''' </summary>
Public Class DragDropObjects

    Public Enum IDCodes
        PayerName
        PayerAddress
        PayerPhone
        PayerEmail
        PayerSSN
        PayerLicense
        PayeeName
        CheckNumber
        FractionalCode
        BankName
        BankAddress
        BankBranch
        CheckAmount
        WrittenAmount
        Memo
        SignatureImage
        LogoImage
        CheckDate
    End Enum

    ''' <summary>
    ''' Until ID is set, this holds PayerName, the first enum member, whose value is zero.
    ''' </summary>
    Private _id As IDCodes
    Public Property ID() As IDCodes
        Get
            Return _id
        End Get
        Set(ByVal value As IDCodes)
            _id = value
        End Set
    End Property

    Private _displayString As String
    Public Property DisplayString() As String
        Get
            Return _displayString
        End Get
        Set(ByVal value As String)
            _displayString = value
        End Set
    End Property

    Private _listString As String
    Public Property ListString() As String
        Get
            Return _listString
        End Get

        Set(ByVal value As String)
        End Set
    End Property


End Class
