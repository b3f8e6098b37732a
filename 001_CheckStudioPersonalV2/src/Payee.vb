' Holds a payee's contact record (an ID starting at -1, a name, address lines, email, phone and
' comments) and decides when two payees count as the same. Comments takes no part in that test,
' and neither does ID. Because _comments is marked OptionalField, serialized data without it still
' loads, and in that case the field is left Nothing instead of the empty string, since field
' initializers do not run during deserialization.
Imports System.Runtime.Serialization

<Serializable()> _
Public Class Payee
    Private _id As Integer = -1
    Private _name As String = ""
    Private _address As New System.Collections.Specialized.StringCollection
    Private _emailAddress As String = ""
    Private _phoneNumber As String = ""

    <OptionalField()> _
    Private _comments As String = ""

    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    Public Property Address() As System.Collections.Specialized.StringCollection
        Get
            Return _address
        End Get
        Set(ByVal Value As System.Collections.Specialized.StringCollection)
            _Address = Value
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

    Public Property PhoneNumber() As String
        Get
            Return _phoneNumber
        End Get
        Set(ByVal Value As String)
            _phoneNumber = Value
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
    ''' An obj that is not a Payee, or is Nothing, fails inside the Try and gives False.
    ''' </summary>
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        Try
            Dim other As Payee = CType(obj, Payee)

            ' If both address lists are missing they count as matching, but if only one is missing
            ' the payees are unequal.
            If Address Is Nothing Then
                If other.address Is Nothing Then
                Else
                    Return False
                End If
            Else
                If other.address Is Nothing Then Return False

                If Not other.address.Count = Address.Count Then Return False
                ' Lines are matched by position and compared trimmed and upper-cased, so " a b "
                ' matches "A B", but the same lines in a different order do not.
                For i = 0 To other.Address.Count - 1
                    If Not other.Address(i).ToUpper.Trim = Address(i).ToUpper.Trim Then Return False
                Next
            End If

            ' Email and phone are compared with = exactly as stored, without the trimming and
            ' upper-casing used for address lines.
            If Not other.EmailAddress = EmailAddress Then Return False

            If Not other.PhoneNumber = PhoneNumber Then Return False

            ' The name is compared as stored and then again trimmed and upper-cased, and both
            ' tests must pass.
            If Not other.Name = Name Then Return False
            If Not other.Name.ToUpper.Trim = Name.ToUpper.Trim Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
