' Dialog for choosing a transaction category and an amount for a budget portion, used both to add
' and to edit. Editing, EditingID and Categories must be set before the form loads, because Load
' fills the combo box and, in edit mode, preselects the category by name. OK validates the choice,
' records the edited category's ID, and closes with DialogResult.OK.
Imports System.Collections.ObjectModel

Public Class budgetCategoryEditor

#Region "Properties"

    ''' <summary>
    ''' False means add mode; EditingID stays -1 unless the caller supplies the category being
    ''' edited.
    ''' </summary>
    Private _editing As Boolean = False
    Private _editingID As Integer = -1
    ''' <summary>
    ''' Portions already in the budget, used only to reject a category that is chosen twice.
    ''' </summary>
    Private _categories As New Collection(Of CategoryPortion)

    Public Property Editing() As Boolean
        Get
            Return _editing
        End Get
        Set(ByVal value As Boolean)
            _editing = value
        End Set
    End Property
    Public Property EditingID() As Integer
        Get
            Return _editingID
        End Get
        Set(ByVal value As Integer)
            _editingID = value
        End Set
    End Property
    Public Property Categories() As Collection(Of CategoryPortion)
        Get
            Return _categories
        End Get
        Set(ByVal value As Collection(Of CategoryPortion))
            _categories = value
        End Set
    End Property

#End Region

    Private Sub budgetCategoryEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' LoadCategories handles its own errors, so this handler normally has nothing to
            ' catch.
            LoadCategories()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub okBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okBut.Click
        Try
            If ValidateCategory() Then
                ' When editing, EditingID is set to the selected category's ID once validation
                ' has passed, so the duplicate check compares against the original ID.
                If Editing Then EditingID = CInt(DBManager.GetTransactionCategory(CType(categoryBox.SelectedItem, GFControls.ComboItem).Text).ID)

                ' Only this path sets OK; Cancel and validation failures leave the dialog result
                ' as something else.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBut.Click
        Me.Close()
    End Sub

    Private Sub LoadCategories()
        Try
            TransactionCategory.FillCategoryComboBox(categoryBox, False)
            If Editing Then
                ' Matches by display text against EditingID's category name, looked up again on
                ' every item; if nothing matches, no item is selected and OK will ask for a
                ' category.
                For count As Integer = 0 To categoryBox.Items.Count - 1
                    If categoryBox.Items.Item(count).ToString = DBManager.GetTransactionCategory(EditingID).Name Then
                        categoryBox.SelectedIndex = count
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Function ValidateCategory() As Boolean
        Try
            If categoryBox.SelectedItem Is Nothing Then
                MessageBox.Show("You must select a category.", "No Category Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf Not IsNumeric(amountBox.Text) Then
                MessageBox.Show("You must enter a valid amount.", "No Amount Entered", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Dim selCat As GFControls.ComboItem = CType(categoryBox.SelectedItem, GFControls.ComboItem)
            ' The first portion whose category name equals the selected text decides the result.
            For Each entry As CategoryPortion In Categories
                If selCat.Text = DBManager.GetTransactionCategory(entry.CategoryID).Name Then
                    ' E.g. portion CategoryID 5 "Food": choosing "Food" while editing ID 5 passes,
                    ' but while adding it fails silently.
                    If Editing And EditingID = entry.CategoryID Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Next
            ' The selected category is not yet in the budget.
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Function

End Class
