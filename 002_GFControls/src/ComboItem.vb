' Holds the per-item data that ComboBoxTree reads when painting: text, alternative text,
' alignments, colours, font and a group-start flag. The parent link is fixed in the constructor
' and is what sets the tree depth. ToString returns Text, so a combo box that does not owner-draw
' still shows a readable label.
Imports System.Collections.ObjectModel

Public Class ComboItem
    ''' <summary>
    ''' Set once by the constructor and read-only afterwards; ComboBoxTree walks this chain to
    ''' compute indentation.
    ''' </summary>
    Private _parent As ComboItem
    ''' <summary>
    ''' A separate list that the constructor does not fill. Creating a child does not add it to its
    ''' parent's SubItems, and the shown indentation logic reads only Parent.
    ''' </summary>
    Private _subitems As New Collection(Of ComboItem)

    Private _foreColor As Color = SystemColors.ControlText
    Private _image As Image = Nothing
    Private _imageAlign As StringAlignment = StringAlignment.Near
    Private _textAlign As StringAlignment = StringAlignment.Near
    Private _borderColor As Color = SystemColors.InactiveBorder
    Private _backColor As Color = Color.White
    Private _text As String = ""
    Private _alternativeText As String = ""
    ''' <summary>
    ''' Far by default, so the alternative text sits against the right edge of its column.
    ''' </summary>
    Private _alternativeTextAlign As StringAlignment = StringAlignment.Far
    Private _selectedColor As Color = SystemColors.Highlight
    Private _selectedForeColor As Color = SystemColors.HighlightText
    ''' <summary>
    ''' The same font is used to measure and to draw both the text and the alternative text.
    ''' </summary>
    Private _font As Font = SystemFonts.DefaultFont
    ''' <summary>
    ''' When True, ComboBoxTree draws a dotted separator under this item in the drop-down list.
    ''' </summary>
    Private _beginGroup As Boolean = False

    Public ReadOnly Property Parent() As ComboItem
        Get
            Return _parent
        End Get
    End Property
    Public ReadOnly Property SubItems() As Collection(Of ComboItem)
        Get
            Return _subitems
        End Get
    End Property
    Public Property ForeColor() As Color
        Get
            Return _foreColor
        End Get
        Set(ByVal Value As Color)
            _foreColor = Value
        End Set
    End Property

    Public Property Image() As Image
        Get
            Return _image
        End Get
        Set(ByVal Value As Image)
            _image = Value
        End Set
    End Property
    Public Property ImageAlign() As StringAlignment
        Get
            Return _imageAlign
        End Get
        Set(ByVal Value As StringAlignment)
            _imageAlign = Value
        End Set
    End Property
    Public Property TextAlign() As StringAlignment
        Get
            Return _textAlign
        End Get
        Set(ByVal Value As StringAlignment)
            _textAlign = Value
        End Set
    End Property
    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal Value As Color)
            _borderColor = Value
        End Set
    End Property
    Public Property BackColor() As Color
        Get
            Return _backColor
        End Get
        Set(ByVal Value As Color)
            _backColor = Value
        End Set
    End Property
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property
    Public Property AlternativeText() As String
        Get
            Return _alternativeText
        End Get
        Set(ByVal Value As String)
            _alternativeText = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposed as a String holding the numeric value of the stored StringAlignment. The getter
    ''' converts the enum to its integer, and the setter expects a numeric string that CInt can turn
    ''' back into the enum.
    ''' </summary>
    Public Property AlternativeTextAlign() As String
        Get
            Return CInt(_alternativeTextAlign)
        End Get
        Set(ByVal Value As String)
            _alternativeTextAlign = CInt(Value)
        End Set
    End Property
    Public Property SelectedColor() As Color
        Get
            Return _selectedColor
        End Get
        Set(ByVal Value As Color)
            _selectedColor = Value
        End Set
    End Property
    Public Property SelectedForeColor() As Color
        Get
            Return _selectedForeColor
        End Get
        Set(ByVal Value As Color)
            _selectedForeColor = Value
        End Set
    End Property
    Public Property Font() As Font
        Get
            Return _font
        End Get
        Set(ByVal Value As Font)
            _font = Value
        End Set
    End Property
    Public Property BeginGroup() As Boolean
        Get
            Return _beginGroup
        End Get
        Set(ByVal Value As Boolean)
            _beginGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Pass Nothing to create a top-level item; otherwise the item becomes one level deeper than
    ''' ParentItem.
    ''' </summary>
    Public Sub New(ByVal ParentItem As ComboItem)
        _parent = ParentItem
    End Sub

    ''' <summary>
    ''' Lets the base ComboBox and other list controls display the item by its Text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function

End Class
