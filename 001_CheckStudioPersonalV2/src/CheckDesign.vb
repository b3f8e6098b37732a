Imports System
Imports System.Drawing
Imports System.Collections.ObjectModel

''' <summary>
''' Because the class is marked Serializable, every field type, including each element in
''' DesignObjects, must also be serializable for a design to serialize.
''' </summary>
<Serializable()> _
Public Class CheckDesign
    ''' <summary>
    ''' Defaults to -1 until it is set. Equals never compares it, so two designs that differ only in
    ''' ID compare equal.
    ''' </summary>
    Private _id As Integer = -1
    Private _name As String
    ''' <summary>
    ''' A new, empty collection is created for each instance. Its order matters, because Equals
    ''' pairs elements by index.
    ''' </summary>
    Private _designObjects As New Collection(Of DesignObject)
    Private _checkSize As SizeF
    Private _checkLocation As PointF
    Private _portrait As Boolean = True
    Private _checksPerPage As Integer
    ''' <summary>
    ''' ScreenDpiX and ScreenDpiY are stored but not compared by Equals.
    ''' </summary>
    Private _screenDpiX As Single
    Private _screenDpiY As Single
    Private _showMicrLine As Boolean = True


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
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the live collection, so adding to it changes this design. If the setter
    ''' is given Nothing, Equals fails on Count inside its Try and returns False.
    ''' </summary>
    Public Property DesignObjects() As Collection(Of DesignObject)
        Get
            Return _designObjects
        End Get
        Set(ByVal value As Collection(Of DesignObject))
            _designObjects = value
        End Set
    End Property

    Public Property CheckSize() As SizeF
        Get
            Return _checkSize
        End Get
        Set(ByVal Value As SizeF)
            _checkSize = Value
        End Set
    End Property

    Public Property CheckLocation() As PointF
        Get
            Return _checkLocation
        End Get
        Set(ByVal value As PointF)
            _checkLocation = value
        End Set
    End Property

    Public Property Portrait() As Boolean
        Get
            Return _portrait
        End Get
        Set(ByVal value As Boolean)
            _portrait = value
        End Set
    End Property

    Public Property ChecksPerPage() As Integer
        Get
            Return _checksPerPage
        End Get
        Set(ByVal value As Integer)
            _checksPerPage = value
        End Set
    End Property

    Public Property ScreenDpiX() As Single
        Get
            Return _screenDpiX
        End Get
        Set(ByVal value As Single)
            _screenDpiX = value
        End Set
    End Property

    Public Property ScreenDpiY() As Single
        Get
            Return _screenDpiY
        End Get
        Set(ByVal value As Single)
            _screenDpiY = value
        End Set
    End Property

    Public Property ShowMicrLine() As Boolean
        Get
            Return _showMicrLine
        End Get
        Set(ByVal value As Boolean)
            _showMicrLine = value
        End Set
    End Property


    ''' <summary>
    ''' Two designs are equal when these all match: Name, the design objects compared position by
    ''' position, CheckSize, CheckLocation, ChecksPerPage, Portrait and ShowMicrLine. Any exception
    ''' is written to the console, and the function then ends with its default Boolean value, False.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Try
            ' Both Nothing and any other type fail this TypeOf test, so they give False.
            If TypeOf (obj) Is CheckDesign Then
                Dim d As CheckDesign = CType(obj, CheckDesign)
                ' VB string "=" treats Nothing and "" as equal, so a design with no name matches
                ' one with an empty name.
                If Not d.Name = Name Then
                    Return False

                End If
                ' Matching counts ensure that index i is valid in both collections inside the
                ' loop.
                If d.DesignObjects.Count <> DesignObjects.Count Then
                    Return False

                End If
                ' Comparison is by position. For example, the same line and text objects stored in
                ' the opposite order give False.
                For i As Integer = 0 To d.DesignObjects.Count - 1
                    ' Each block is keyed on the type of d's element. If this design's element at
                    ' the same index is a different type, the result is False. An element of d
                    ' that is none of the four types passes without being compared.
                    If TypeOf (d.DesignObjects(i)) Is ImageObject Then
                        If TypeOf (DesignObjects(i)) Is ImageObject Then
                            Dim image As ImageObject = CType(d.DesignObjects(i), ImageObject)
                            ' Equality of the elements is delegated to each object type's own
                            ' Equals.
                            If image.Equals(DirectCast(DesignObjects(i), ImageObject)) Then
                                'theyre equal
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    End If
                    If TypeOf (d.DesignObjects(i)) Is RectangleObject Then
                        If TypeOf (DesignObjects(i)) Is RectangleObject Then
                            Dim rect As RectangleObject = CType(d.DesignObjects(i), RectangleObject)
                            If rect.Equals(DirectCast(DesignObjects(i), RectangleObject)) Then
                                'theyre equal
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    End If
                    If TypeOf (d.DesignObjects(i)) Is LineObject Then
                        If TypeOf (DesignObjects(i)) Is LineObject Then
                            Dim line As LineObject = CType(d.DesignObjects(i), LineObject)
                            If line.Equals(DirectCast(DesignObjects(i), LineObject)) Then
                                'theyre equal
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    End If
                    If TypeOf (d.DesignObjects(i)) Is TextObject Then
                        If TypeOf (DesignObjects(i)) Is TextObject Then
                            Dim textobj As TextObject = CType(d.DesignObjects(i), TextObject)
                            If textobj.Equals(DirectCast(DesignObjects(i), TextObject)) Then
                                'theyre equal
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    End If
                Next

                ' SizeF and PointF Equals need an exact match of both floating-point coordinates.
                ' For example, a width of 8.5 against 8.50001 gives False.
                If Not d.CheckSize.Equals(CheckSize) Then
                    Return False

                End If
                If Not d.CheckLocation.Equals(CheckLocation) Then
                    Return False
                End If
                If Not d.ChecksPerPage = ChecksPerPage Then
                    Return False
                End If

                If Not d.Portrait = Portrait Then
                    Return False
                End If
                If Not d.ShowMicrLine = ShowMicrLine Then
                    Return False
                End If

                Return True


            Else
                Return False
            End If
        Catch e As Exception
            ' No Return follows the catch, so after logging the function returns False.
            Console.WriteLine(e.ToString)
        End Try
    End Function
End Class
