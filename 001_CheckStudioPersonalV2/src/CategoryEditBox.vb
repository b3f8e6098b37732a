' Dialog for creating or editing a transaction category and choosing an optional parent category.
' On load it fills the parent combo with a leading "None" entry and the existing categories. When
' Editing is set, it also preselects the current parent of the category identified by EditingID.
' Picking a parent copies that parent's expense or income type into the radio buttons, locks them
' and stores the parent's ID in ParentID. Picking None unlocks them and resets ParentID to -1. The
' OK button and Enter in the name box both close with DialogResult.OK only when the trimmed name
' is non-empty and ValidateInput passes. Editing and EditingID must therefore be set before the
' form loads.
Imports System.Windows.Forms
Imports System.Collections.Specialized

Public Class CategoryEditBox

#Region "Variables and Properties"
    Private _editing As Boolean = False
    Public Property Editing() As Boolean
        Get
            Return _editing
        End Get
        Set(ByVal value As Boolean)
            _editing = value
        End Set
    End Property

    Private _editingID As Integer = -1
    ''' <summary>
    ''' The property is typed Object but stores into an Integer field, so the setter converts the
    ''' assigned value and fails on anything not convertible to Integer.
    ''' </summary>
    Public Property EditingID() As Object
        Get
            Return _editingID
        End Get
        Set(ByVal value As Object)
            _editingID = value
        End Set
    End Property

    ''' <summary>
    ''' Holds -1 whenever the "None" entry is selected.
    ''' </summary>
    Private _parentID As Integer = -1
    Public Property ParentID() As Integer
        Get
            Return _parentID
        End Get
        Set(ByVal value As Integer)
            _parentID = value
        End Set
    End Property
#End Region

#Region "Methods"
    Private Sub okBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okBut.Click
        Try
            ' ValidateInput shows its own message on failure, so a rejected name leaves the dialog
            ' open without further feedback here.
            If (Not String.IsNullOrEmpty(nameBox.Text.Trim()) AndAlso ValidateInput()) Then
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As System.Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Sub cancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cancelBut.Click
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CategoryEditBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LoadParentCategories()
    End Sub

    ''' <summary>
    ''' Names are compared trimmed and case-insensitively. For example, when editing ID 5 named
    ''' "Food", typing " food " matches only ID 5 and passes, but another category "FOOD" with ID 7
    ''' fails. An exception falls out of the Catch with no Return, so the function yields False.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Try
            Dim validInput As Boolean = True

            For Each t As TransactionCategory In DBManager.TransactionCategories
                If t.Name.ToUpper().Trim() = nameBox.Text.ToUpper().Trim() Then
                    If (Not Editing) Then
                        validInput = False
                    ElseIf (t.ID <> Me.EditingID) Then
                        validInput = False
                    End If
                End If
            Next

            ' The chosen parent is looked up by its display text, and the self-parent check
            ' returns before the duplicate-name message is shown.
            If Not DBManager.GetTransactionCategory(categoryBox.SelectedItem.ToString()) Is Nothing Then
                If DBManager.GetTransactionCategory(categoryBox.SelectedItem.ToString()).ID = Me.EditingID Then
                    MessageBox.Show("You cannot make a category a sub-category of itself.", _
                                    "Invalid Category Selected", MessageBoxButtons.OK)
                    Return False
                End If
            End If

            If (Not validInput) Then
                MessageBox.Show("There is already a category named '" + nameBox.Text + "'", _
                                "Please Choose Another Name", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
            End If

            Return validInput
        Catch ex As System.Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Function

    Private Sub LoadParentCategories()
        Try
            ' This entry sits at index 0, and the selection handler treats index 0 as "no parent".
            Dim none As New GFControls.ComboItem(Nothing)

            none.Font = New Font(none.Font.FontFamily, _
                                 none.Font.Size, _
                                 Drawing.FontStyle.Italic)
            none.Text = "None - This is a primary category"
            none.BeginGroup = True
            categoryBox.Items.Add(none)
            TransactionCategory.FillCategoryComboBox(categoryBox, False)
            ' Selecting index 0 raises SelectedIndexChanged, which resets ParentID to -1 and
            ' re-enables both type buttons.
            categoryBox.SelectedIndex = 0

            If (Editing) Then
                If (Not DBManager.GetTransactionCategory(Me.EditingID) Is Nothing) Then
                    Dim category As TransactionCategory = DBManager.GetTransactionCategory(Me.EditingID)

                    Dim parent As TransactionCategory
                    ' A negative Parent marks a primary category, so the "None" selection is kept.
                    If (category.Parent >= 0) Then
                        parent = DBManager.GetTransactionCategory(category.Parent)
                    Else
                        Return
                    End If

                    ' The parent is matched by display text and the first match wins, which also
                    ' sets ParentID through the selection handler.
                    For i As Integer = 0 To categoryBox.Items.Count - 1
                        If categoryBox.Items(i).ToString() = parent.Name Then
                            categoryBox.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If

            End If
        Catch ex As System.Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Sub categoryBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles categoryBox.SelectedIndexChanged
        Try
            If (categoryBox.SelectedIndex <> 0) Then
                If Not DBManager.GetTransactionCategory(categoryBox.Items(categoryBox.SelectedIndex).ToString()) Is Nothing Then
                    ' The category is cloned before use, and a sub-category takes its parent's
                    ' type with the buttons disabled so it cannot differ.
                    Dim t As TransactionCategory = CType(SerializationManager.clone(DBManager.GetTransactionCategory(categoryBox.Items(categoryBox.SelectedIndex).ToString())), TransactionCategory)
                    If t.Type = Transaction.TransactionTypes.Expense Then
                        expenseCategory.Checked = True
                    Else
                        incomeCategory.Checked = True
                    End If
                    expenseCategory.Enabled = False
                    incomeCategory.Enabled = False

                    ParentID = t.ID
                End If
            Else
                ParentID = -1
                expenseCategory.Enabled = True
                incomeCategory.Enabled = True
            End If
        Catch ex As System.Exception
            ' do nothing
        End Try
    End Sub

    Private Sub nameBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nameBox.KeyPress
        Try
            ' Chr(13) is Enter. Marking it handled suppresses the keystroke, and the OK-button
            ' checks run instead.
            If (e.KeyChar = Chr(13)) Then
                e.Handled = True
                If (Not String.IsNullOrEmpty(nameBox.Text.Trim()) AndAlso ValidateInput()) Then
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
