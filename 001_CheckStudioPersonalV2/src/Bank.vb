''' <summary>
''' Stores one bank's name, branch number and contact details, including a multi-line address held
''' as an ordered string collection. Every member is a plain get/set over its field with no
''' validation, and ID starts at -1 until a caller assigns one.
''' </summary>
<Serializable()> _
Public Class Bank
    Private _id As Integer = -1
    Private _name As String = ""
    Private _address As New Specialized.StringCollection
    Private _emailAddress As String = ""
    Private _phoneNumber As String = ""
    Private _branchNumber As String = ""

    Public Property ID() As Integer
        Get
            Return Me._id
        End Get
        Set(ByVal value As Integer)
            Me._id = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return Me._name
        End Get
        Set(ByVal value As String)
            Me._name = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the whole collection, so references obtained earlier keep pointing at
    ''' the old address lines.
    ''' </summary>
    Public Property Address() As Specialized.StringCollection
        Get
            Return Me._address
        End Get
        Set(ByVal value As Specialized.StringCollection)
            Me._address = value

        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return Me._emailAddress
        End Get
        Set(ByVal value As String)
            Me._emailAddress = value
        End Set
    End Property

    Public Property PhoneNumber() As String
        Get
            Return Me._phoneNumber
        End Get
        Set(ByVal value As String)
            Me._phoneNumber = value
        End Set
    End Property

    Public Property BranchNumber() As String
        Get
            Return Me._branchNumber
        End Get
        Set(ByVal value As String)
            Me._branchNumber = value
        End Set
    End Property

End Class
