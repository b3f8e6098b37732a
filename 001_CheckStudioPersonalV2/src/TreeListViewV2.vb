' Shows a tree of TreeListViewItem nodes as flat ListView rows, drawing indentation and expand or
' collapse images by hand in the first column. Roots live in TreeItems and each node keeps its own
' Parent and Children; ReloadItems walks that tree depth-first and adds every node whose ancestors
' are all expanded, so the rows reflect the tree only as of the last ReloadItems call. The lookup
' functions search the same tree recursively by text, ignoring case and outer spaces, and
' DrawSubItem uses GetDepth to place images and text.
Imports System.Collections.ObjectModel
Public Class TreeListView
    Inherits ListView

    Private _treeItems As New Collection(Of TreeListViewItem)
    Public ReadOnly Property TreeItems() As Collection(Of TreeListViewItem)
        Get
            ' Re-creates the collection if the field is Nothing, so callers always get a list to
            ' add roots to.
            If _treeItems Is Nothing Then _treeItems = New Collection(Of TreeListViewItem)
            Return _treeItems
        End Get
    End Property

    Private Sub TreeListView_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles Me.DrawColumnHeader
        e.DrawDefault = True
    End Sub


    ''' <summary>
    ''' The empty handler leaves row painting to DrawSubItem.
    ''' </summary>
    Private Sub TreeListView_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles Me.DrawItem
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the cell with the highlight or back color, then in column 0 draws the image and
    ''' indented text; other columns use the column's alignment and full bounds. Example with a 16
    ''' px wide collapse image at depth 2: the image sits at Bounds.X + 32 and the text starts at
    ''' Bounds.X + Padding.Left + 48, one indent past the image, so leaves and branches at the same
    ''' depth line up.
    ''' </summary>
    Private Sub TreeListView_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles Me.DrawSubItem
        Try
            Dim str_color As Color

            If e.Item.Selected Then
                str_color = SystemColors.HighlightText
                Using bgBrush As New SolidBrush(SystemColors.Highlight)
                    e.Graphics.FillRectangle(bgBrush, e.Bounds)
                End Using
            Else
                str_color = e.Item.ForeColor
                Using bgBrush As New SolidBrush(Me.BackColor)
                    e.Graphics.FillRectangle(bgBrush, e.Bounds)
                End Using
            End If

            ' Every row must be a TreeListViewItem; any other item fails this cast, and the
            ' exception is written to the console with only the background drawn.
            Dim item As TreeListViewItem = CType(Me.Items(e.ItemIndex), TreeListViewItem)
            Dim indentWidth As Integer = My.Resources.CollapseImage.Width
            Dim fm As New StringFormat

            ' Only nodes with children get an image, Collapse when expanded and Expand when
            ' collapsed, centred vertically by integer halving.
            If item.Children.Count > 0 And e.ColumnIndex = 0 Then
                If item.Expanded Then
                    e.Graphics.DrawImage(My.Resources.CollapseImage, _
                                         e.Bounds.X + (item.GetDepth * indentWidth), _
                                         e.Bounds.Y + (e.Bounds.Height \ 2 - My.Resources.CollapseImage.Height \ 2), _
                                         My.Resources.CollapseImage.Width, My.Resources.CollapseImage.Height)
                Else
                    e.Graphics.DrawImage(My.Resources.ExpandImage, _
                                         e.Bounds.X + (item.GetDepth * indentWidth), _
                                         e.Bounds.Y + (e.Bounds.Height \ 2 - My.Resources.ExpandImage.Height \ 2), _
                                         My.Resources.ExpandImage.Width, My.Resources.ExpandImage.Height)
                End If
            End If

            Dim itemrect As RectangleF
            ' Column 0 keeps the format's default Near alignment whatever its TextAlign.
            If e.ColumnIndex = 0 Then
                itemrect = New RectangleF( _
                    e.Bounds.X + Me.Padding.Left + (indentWidth * item.GetDepth) + indentWidth, _
                    e.Bounds.Y + Me.Padding.Top, _
                    e.Bounds.Width - Me.Padding.Left - (indentWidth * item.GetDepth) - indentWidth, _
                    e.Bounds.Height - Me.Padding.Top)
            Else
                Select Case Me.Columns(e.ColumnIndex).TextAlign
                    Case HorizontalAlignment.Left
                        fm.Alignment = StringAlignment.Near
                    Case HorizontalAlignment.Center
                        fm.Alignment = StringAlignment.Center
                    Case HorizontalAlignment.Right
                        fm.Alignment = StringAlignment.Far
                End Select
                itemrect = e.Bounds
            End If
            Using textBrush As New SolidBrush(str_color)
                e.Graphics.DrawString(e.SubItem.Text, Me.Font, textBrush, itemrect, fm)
            End Using
            fm.Dispose()
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Called with Nothing it clears the rows and starts from TreeItems; recursive calls pass a
    ''' node's Children and only append. Preorder example: roots A (expanded, children B and C) and
    ''' D give rows A, B, C, D; with A collapsed, just A, D.
    ''' </summary>
    Friend Sub ReloadItems(ByVal curItems As Collection(Of TreeListViewItem))
        Try
            If curItems Is Nothing Then
                MyBase.Items.Clear()
                curItems = TreeItems
            End If

            For Each item As TreeListViewItem In curItems
                MyBase.Items.Add(item)
                If item.Expanded AndAlso item.Children.Count > 0 Then
                    ReloadItems(item.Children)
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first node in preorder whose Text matches after uppercasing and trimming, at any
    ''' depth, or Nothing; the match is not required to have children.
    ''' </summary>
    Friend Function GetParentItem(ByVal parentText As String, _
      Optional ByVal tItems As Collection(Of TreeListViewItem) = Nothing) As TreeListViewItem

        Try
            If tItems Is Nothing Then
                tItems = TreeItems
            End If

            For Each item As TreeListViewItem In tItems
                If item.ToString.ToUpper.Trim = parentText.ToUpper.Trim Then
                    Return item
                ElseIf item.Children.Count > 0 Then
                    Dim retitem As TreeListViewItem = GetParentItem(parentText, item.Children)
                    If Not retitem Is Nothing Then
                        Return retitem
                    End If
                End If
            Next
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same match rule as GetParentItem, answering only whether a node exists; with no As clause
    ''' the Boolean comes back typed as Object.
    ''' </summary>
    Public Function ContainsItem(ByVal text As String, _
      Optional ByVal tItems As Collection(Of TreeListViewItem) = Nothing)

        Try
            If tItems Is Nothing Then
                tItems = TreeItems
            End If

            Dim found As Boolean = False
            For Each item As TreeListViewItem In tItems
                If item.ToString.ToUpper.Trim = text.ToUpper.Trim Then
                    Return True
                ElseIf item.Children.Count > 0 Then
                    If ContainsItem(text, item.Children) Then
                        found = True
                        Exit For
                    End If
                End If
            Next
            Return found
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same preorder search as GetParentItem; with no match, found is still Nothing and that is
    ''' returned.
    ''' </summary>
    Public Function GetItem(ByVal text As String, _
      Optional ByVal tItems As Collection(Of TreeListViewItem) = Nothing) As TreeListViewItem

        Try
            If tItems Is Nothing Then
                tItems = TreeItems
            End If

            Dim found As TreeListViewItem
            For Each item As TreeListViewItem In tItems
                If item.ToString.ToUpper.Trim = text.ToUpper.Trim Then
                    Return item
                ElseIf item.Children.Count > 0 Then
                    found = GetItem(text, item.Children)
                    If Not found Is Nothing Then
                        Return found
                    End If
                End If
            Next
            Return found
        Catch ex As Exception
        End Try
    End Function

    Public Sub New()
        MyBase.new()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

End Class

Public Class TreeListViewItem
    Inherits ListViewItem

    Private _parent As TreeListViewItem = Nothing
    Public Property Parent() As TreeListViewItem
        Get
            Return _parent
        End Get
        Set(ByVal value As TreeListViewItem)
            _parent = value
        End Set
    End Property

    Private _children As New Collection(Of TreeListViewItem)
    Public ReadOnly Property Children() As Collection(Of TreeListViewItem)
        Get
            Return _children
        End Get
    End Property

    ''' <summary>
    ''' Nodes start expanded, so a new tree shows in full on the first ReloadItems.
    ''' </summary>
    Private _expanded As Boolean = True
    Public Property Expanded() As Boolean
        Get
            Return _expanded
        End Get
        Set(ByVal value As Boolean)
            ' The flag cascades through each child's own setter into every descendant that has
            ' children, while leaves keep theirs; collapsing a root closes its whole branch, and
            ' re-expanding it opens the whole branch again.
            _expanded = value
            If Me.Children.Count > 0 Then
                For Each item As TreeListViewItem In Me.Children
                    If item.Children.Count > 0 Then item.Expanded = value
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' Links both ways by recording the parent and appending itself to the parent's Children. A
    ''' root (Nothing) is attached to nothing here and has to be added to TreeItems separately for
    ''' ReloadItems to reach it.
    ''' </summary>
    Public Sub New(ByVal ParentItem As TreeListViewItem, ByVal text As String)
        MyBase.New()
        Try
            _parent = ParentItem
            Me.Text = text
            If Not ParentItem Is Nothing Then
                _parent.Children.Add(Me)
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Public Sub New(ByVal text As String)
        MyBase.New()
        Try
            _parent = Nothing
            Me.Text = text
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Searches descendants by Name, not Text, ignoring case and outer spaces: each child is
    ''' checked, and when it misses, its own children are checked and searched below through their
    ''' GetParentOf before the next child; returns the first match or Nothing.
    ''' </summary>
    Friend Function GetParentOf(ByVal categoryName As String) As TreeListViewItem
        Try
            Dim MyParent As TreeListViewItem = Nothing
            For Each item As TreeListViewItem In Me.Children
                If item.Name.ToUpper.Trim = categoryName.ToUpper.Trim Then
                    MyParent = item
                    Exit For
                Else
                    If item.Children.Count > 0 Then
                        For Each sitem As TreeListViewItem In item.Children
                            If sitem.Name.ToUpper.Trim = categoryName.ToUpper.Trim Then MyParent = sitem Else MyParent = sitem.GetParentOf(categoryName)
                            If Not MyParent Is Nothing Then
                                Exit For
                            End If
                        Next
                        If Not MyParent Is Nothing Then
                            Exit For
                        End If
                    End If
                End If
            Next
            Return MyParent
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The lookups compare this value, so Text is the search key.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Text
    End Function
    ''' <summary>
    ''' Counts ancestors by recursing up Parent with a running count: a root returns 0; for a
    ''' grandchild, GetDepth(0) calls its parent with 1, which calls the root with 2, and the root
    ''' returns 2.
    ''' </summary>
    Public Function GetDepth(Optional ByVal startIndex As Integer = 0) As Integer
        Try
            If Me.Parent Is Nothing Then Return startIndex
            Return Me.Parent.GetDepth(startIndex + 1)
        Catch ex As Exception
        End Try
    End Function

End Class
