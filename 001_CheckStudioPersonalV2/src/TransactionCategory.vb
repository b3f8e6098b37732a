Imports System.Runtime.Serialization

''' <summary>
''' The OptionalField fields let data saved without them still load. Deserialization runs no
''' constructor, so a missing field holds the type's default value rather than the initializer.
''' </summary>
<Serializable()> _
Public Class TransactionCategory

    Dim _id As Long = -1
    Dim _name As String = ""
    <OptionalField()> _
    Dim _type As Transaction.TransactionTypes = Transaction.TransactionTypes.Income
    <OptionalField()> _
    Dim _parent As Integer = -1

    Public Property ID() As Long
        Get
            Return _id
        End Get
        Set(ByVal Value As Long)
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

    Public Property Type() As Transaction.TransactionTypes
        Get
            Return _type
        End Get
        Set(ByVal Value As Transaction.TransactionTypes)
            _type = Value
        End Set
    End Property

    Public Property Parent() As Integer
        Get
            ' The getter writes as well as reads. A parent ID that no longer resolves to a
            ' category is reset to -1 (no parent) the first time Parent is read, and every read
            ' costs a category lookup.
            If DBManager.GetTransactionCategory(_parent) Is Nothing Then
                _parent = -1
            End If
            Return _parent
        End Get
        Set(ByVal Value As Integer)
            _parent = Value
        End Set
    End Property

    ''' <summary>
    ''' Creates the correct category parent child tree structure
    ''' </summary>
    ''' <param name="Parent">The ID of the parent category if any</param>
    ''' <param name="type">The type of the category</param>
    ''' <param name="level">The level of the child</param>
    ''' <param name="list">A reference to the category list</param>
    Friend Shared Sub CreateCategoryList(ByVal Parent As Integer, ByVal type As Transaction.TransactionTypes, ByVal level As Integer, ByRef list As Collections.Specialized.NameValueCollection)
        Try
            If list Is Nothing Then list = New Collections.Specialized.NameValueCollection
            level += 1
            ' The walk is depth-first and pre-order, so each parent is added before its children.
            ' FillCategoryComboBox relies on this order to find a child's parent item. Only
            ' categories of the given type are followed, so a child whose type differs from its
            ' parent's is never listed.
            For Each c As TransactionCategory In DBManager.TransactionCategories
                ' The c.ID <> Parent test keeps a category whose parent is itself from recursing
                ' into itself.
                If c.Type = type AndAlso c.Parent = Parent And c.ID <> Parent Then
                    ' The key is the category ID and the value is its depth. Called with level -1,
                    ' roots get depth 0. Example: root 1 with child 2 gives "1"->"0" and "2"->"1".
                    list.Add(c.ID.ToString, level.ToString)
                    If c.HasChildren Then Call CreateCategoryList(c.ID, type, level, list)
                End If
            Next
        Catch exp As Exception
            System.Console.WriteLine(exp.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Gets the total of the spending/earnings in all the transactions that match that category and are between the 2 dates
    ''' </summary>
    ''' <param name="includeChildren">True if we should include children categories to the parent totals too</param>
    ''' <param name="accounts">The accounts to look into for the category</param>
    ''' <param name="fromDate">The date earlier than the created date</param>
    ''' <param name="toDate">The date later than the created date</param>
    ''' <param name="allDates">If we want the fromdate and todate to be used or not</param>
    ''' <returns>the total amount</returns>
    Friend Function GetCategoryTotal(ByVal includeChildren As Boolean, ByVal accounts As ObjectModel.Collection(Of Integer), ByVal fromDate As Date, ByVal toDate As Date, ByVal allDates As Boolean) As Decimal
        Try
            Dim total As Decimal = 0
            For Each ID As Integer In accounts
                Dim A As Account = SerializationManager.clone(DBManager.GetAccount(ID))
                For Each t As Transaction In A.Transactions
                    If allDates OrElse t.WasCreatedBetween(fromDate, toDate) Then
                        For Each p As CategoryPortion In t.Categories
                            If p.CategoryID = Me.ID Then
                                ' An expense category adds expense portions and subtracts every
                                ' other kind, such as refunds. Example: an expense portion of 50
                                ' and an income portion of 20 total 30.
                                If Me.Type = Transaction.TransactionTypes.Expense Then
                                    If t.TransactionType = Transaction.TransactionTypes.Expense Then
                                        total += p.Amount
                                    Else
                                        total -= p.Amount
                                    End If
                                Else
                                    ' If the category has been added to the total category, any type of credit will be added in positive (ex: refunds)
                                    If t.TransactionType = Transaction.TransactionTypes.Income Then
                                        total += p.Amount
                                    Else
                                        total -= p.Amount
                                    End If
                                End If
                            End If
                        Next
                    End If

                Next
                A = Nothing
            Next
            If includeChildren Then
                For Each c As TransactionCategory In DBManager.TransactionCategories
                    If c.Parent = Me.ID Then
                        ' Each child totals with its own type's sign rules, using the same
                        ' accounts and dates. There is no cycle guard, so the tree must stay
                        ' acyclic (see IsParentValid). A cycle would recurse until the stack
                        ' overflows, and that cannot be caught here.
                        total += c.GetCategoryTotal(True, accounts, fromDate, toDate, allDates)
                    End If
                Next
            End If
            Return total
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
            ' A failure, including a Nothing account list, returns 0, which cannot be told apart
            ' from a real zero total.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Checks if this category has any children in it
    ''' </summary>
    ''' <returns>True if it has, false otherwise</returns>
    ''' <AID>1304</AID>
    Friend Function HasChildren() As Boolean
        Try
            For Each c As TransactionCategory In DBManager.TransactionCategories
                ' A category whose parent is its own ID counts as its own child here. With no
                ' match or on an error, the function returns the default False.
                If c.Parent = Me.ID Then
                    Return True
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Fills the category combobox with the categories specified
    ''' </summary>
    ''' <param name="categoryBox">The category combobox to fill</param>
    ''' <param name="withSplit">If we want to add the 'split or multiple categories' as the first item in the control</param>
    Friend Shared Sub FillCategoryComboBox(ByRef categoryBox As GFControls.ComboBoxTree, ByVal withSplit As Boolean)
        Try
            ' To avoid problems with multiple databases being added, we fill the category list every time the database is changed
            Dim categoryList As New Collections.Specialized.NameValueCollection
            Dim itemsByID As New Collections.Generic.Dictionary(Of Long, GFControls.ComboItem)
            If withSplit Then
                Dim ci As GFControls.ComboItem
                ci = New GFControls.ComboItem(Nothing)
                ci.Text = "Split or Multiple Categories"

                ci.ForeColor = Color.Black
                ci.BeginGroup = True
                categoryBox.Items.Add(ci)
            End If
            CreateCategoryList(-1, Transaction.TransactionTypes.Expense, -1, categoryList)
            If Not DBManager.TransactionCategories Is Nothing Then
                For i As Integer = 0 To categoryList.Keys.Count - 1
                    If DBManager.GetTransactionCategory(Convert.ToInt32(categoryList.Keys(i))).Type = Transaction.TransactionTypes.Expense Then
                        Dim c As TransactionCategory = SerializationManager.clone(DBManager.GetTransactionCategory(Convert.ToInt32(categoryList.Keys(i))))
                        Dim ci As GFControls.ComboItem
                        ' A depth above 0 means a child. Its parent item is found by its ID, so
                        ' the parent item must already be in the box.
                        If Convert.ToInt32(categoryList(i)) > 0 Then
                            ci = New GFControls.ComboItem(itemsByID(c.Parent))
                        Else
                            ci = New GFControls.ComboItem(Nothing)
                        End If
                        ci.Text = c.Name
                        ci.ForeColor = Color.Maroon
                        ci.BackColor = Color.White
                        ci.SelectedForeColor = SystemColors.HighlightText
                        ci.SelectedColor = SystemColors.Highlight

                        ci.AlternativeText = "(Expense)"
                        categoryBox.Items.Add(ci)
                        itemsByID(c.ID) = ci
                    End If
                Next
            End If
            ' This reuses categoryList, so it still holds the expense entries. The type check
            ' below skips them, which puts all expense items before all income items.
            CreateCategoryList(-1, Transaction.TransactionTypes.Income, -1, categoryList)
            If Not DBManager.TransactionCategories Is Nothing Then
                For i As Integer = 0 To categoryList.Keys.Count - 1
                    If DBManager.GetTransactionCategory(Convert.ToInt32(categoryList.Keys(i))).Type = Transaction.TransactionTypes.Income Then
                        Dim c As TransactionCategory = SerializationManager.clone(DBManager.GetTransactionCategory(Convert.ToInt32(categoryList.Keys(i))))
                        Dim ci As GFControls.ComboItem
                        If Convert.ToInt32(categoryList(i)) > 0 Then
                            ci = New GFControls.ComboItem(itemsByID(c.Parent))
                        Else
                            ci = New GFControls.ComboItem(Nothing)
                        End If
                        ci.Text = c.Name
                        ci.ForeColor = Color.DarkGreen
                        ci.BackColor = Color.White
                        ci.SelectedForeColor = SystemColors.HighlightText
                        ci.SelectedColor = SystemColors.Highlight
                        ci.AlternativeText = "(Income)"
                        categoryBox.Items.Add(ci)
                        itemsByID(c.ID) = ci
                    End If
                Next
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Verifies if the parent category ID specified is valid. We cannot have a parent category that's part of this category's children otherwise
    ''' We'd have a mesh hell.
    ''' </summary>
    ''' <returns>True if the parent is valid for this category, false otherwise</returns>
    ''' <AID>1212</AID>
    Friend Function IsParentValid() As Boolean
        Try
            ' A parent that no longer exists is already -1 here, because the Parent getter resets
            ' it. Such a category passes as valid at this first check.
            If Me.Parent = -1 Then Return True
            If Me.Parent = Me.ID Then Return False ' If the parent is the same as the category ID, the parent is invalid
            If DBManager.GetTransactionCategory(Me.Parent) Is Nothing Then Return False ' The parent category does not exist
            ' This rejects any descendant as parent, which keeps the tree free of cycles.
            ' GetCategoryTotal and CreateCategoryList recurse without limits and depend on that.
            If IsCategoryInChildren(Me.Parent) Then
                Return False ' The parent is part of this category's children
            End If
            Return True
        Catch exp As Exception
            System.Console.WriteLine(exp.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Checks if the ID specified is part of this category's children
    ''' </summary>
    ''' <param name="categoryID">The IDof the category to lookin into the children</param>
    ''' <returns>True if the category is in this category's children, false otherwise</returns>
    ''' <AID>1212</AID>
    Private Function IsCategoryInChildren(ByVal categoryID As Integer) As Boolean
        Try
            Dim PartOf As Boolean = False
            If Me.HasChildren Then
                ' This searches descendants depth-first and stops at the first match. On an error
                ' it returns the default False.
                For i As Integer = 0 To DBManager.TransactionCategories.Count - 1
                    If DBManager.TransactionCategories(i).ID <> Me.ID AndAlso DBManager.TransactionCategories(i).Parent = Me.ID Then
                        If DBManager.TransactionCategories(i).ID = categoryID Then
                            Return True ' The category to look for is a child
                        Else
                            If DBManager.TransactionCategories(i).HasChildren() Then
                                PartOf = DBManager.TransactionCategories(i).IsCategoryInChildren(categoryID) ' The category to look into is actually a child of this child
                            End If
                            If PartOf Then
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
            Return PartOf
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds the full path of a category string
    ''' ex: Schooling-->Tuition-->&quot;Category name&quot;
    ''' </summary>
    ''' <param name="PathFromParent">The path list from the parent. Call The GetParentName first for populating this object</param>
    ''' <returns>The full path string</returns>
    ''' <AID>1212</AID>
    Friend Function GetPathFromParent(ByRef PathFromParent As Object) As String
        ' This returns the parent names, each followed by "-->", not including this category's own
        ' name. The argument is passed ByRef and is also changed. Any error returns "".
        Try
            If Me.Parent = -1 Then Return PathFromParent
            If DBManager.GetTransactionCategory(Me.Parent) Is Nothing Then Return PathFromParent
            PathFromParent &= DBManager.GetTransactionCategory(Me.Parent).GetPathFromParent(PathFromParent) & GetParentName()
            Return PathFromParent
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Gets the name of the parent category if the category has one
    ''' ex: return: Checking: if the parent of the category is Checking
    ''' ex 2: return: '': if the parent of the category is Nothing
    ''' </summary>
    ''' <returns>The name of the parent with the arrows in front for cosmedic purposes or "" if there is no parent</returns>
    ''' <AID>1212</AID>
    Friend Function GetParentName() As String
        Try
            Dim str As String = ""
            If Me.Parent = -1 Then Return str
            If DBManager.GetTransactionCategory(Me.Parent) Is Nothing Then Return str
            ' Example: a parent named Checking gives "Checking-->".
            str = DBManager.GetTransactionCategory(Me.Parent).Name + "-->"
            Return str
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
