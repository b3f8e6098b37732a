''' <summary>
''' Lets the user browse, create, edit and delete payees held by DBManager, with payees listed by
''' name and their details shown in read-only fields. Selecting a name loads its details.
''' BeginEditing unlocks the fields and turns the edit button into Save, and EndEdit locks them
''' again and reloads the list. Editing with EditingID marks an existing payee under edit, while a
''' new payee is marked only by the disabled list. A save passes through ValidatePayee and then
''' Save, which adds or updates the payee and ends editing once the write is made.
''' </summary>
Public Class PayeeEditor

    ''' <summary>
    ''' True only while an existing payee is edited; entering a new payee leaves it False.
    ''' </summary>
    Private _editing As Boolean = False
    ''' <summary>
    ''' Save copies this onto the payee it builds, and ValidatePayee skips this ID when checking
    ''' names. It keeps its last value after editing ends.
    ''' </summary>
    Private _editingID As Integer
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

    Private Sub PayeeEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadPayees()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub payeesList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles payeesList.SelectedIndexChanged
        Try
            LoadPayeeDetails()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub editPayee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editPayee.Click
        Try
            ' The list is disabled while a payee is being edited or a new one entered, and this
            ' button then saves it.
            If Editing Or Not payeesList.Enabled Then
                If ValidatePayee() Then
                    Save()
                End If
            ElseIf payeesList.SelectedItems.Count > 0 Then
                BeginEditing()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Sub closeBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeBut.Click
        Try
            If Editing Then
                Dim dr As DialogResult
                ' Yes saves and closes only if validation passes, No closes without saving, and
                ' Cancel keeps the form open. A new payee leaves Editing False, so the form then
                ' closes without this prompt.
                dr = MessageBox.Show("Do you want to save the payee you are currently editing?", "Save Payee?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If dr = Windows.Forms.DialogResult.Yes Then
                    If ValidatePayee() Then
                        Save()
                        Me.Close()
                    End If
                ElseIf dr = Windows.Forms.DialogResult.No Then
                    Me.Close()
                End If


            Else
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadPayees()
        Try
            payeesList.Items.Clear()
            ' The list holds names only, so the other handlers look payees up again by the
            ' selected name.
            For Each p As Payee In DBManager.Payees
                'Name cant be empty
                If Not String.IsNullOrEmpty(p.Name.Trim()) Then
                    payeesList.Items.Add(p.Name)
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadPayeeDetails()
        Try
            ' When the selection is cleared, as happens when LoadPayees empties the list,
            ' SelectedItem is Nothing and the swallowed exception leaves the fields unchanged.
            Dim p As Payee = DirectCast(SerializationManager.clone(DBManager.GetPayee(payeesList.SelectedItem.ToString())), Payee)
            payeeName.Text = p.Name
            payeeAddress.Text = ""
            ' Only the first address entry is shown and edited.
            If p.Address.Count > 0 Then
                payeeAddress.Text = p.Address.Item(0)
            End If
            emailAddress.Text = p.EmailAddress
            phoneBox.Text = p.PhoneNumber
            commentsBox.Text = p.Comments

        Catch ex As Exception

        End Try
    End Sub

    Private Sub BeginEditing(Optional ByVal newPayee As Boolean = False)
        Try
            ' For a new payee, neither Editing nor EditingID is set, so the disabled list alone
            ' marks new-payee mode.
            payeesList.Enabled = False
            If Not newPayee Then
                EditingID = DBManager.GetPayee(payeesList.SelectedItem.ToString()).ID
                Editing = True
            End If

            payeeName.ReadOnly = False
            payeeAddress.ReadOnly = False
            emailAddress.ReadOnly = False
            phoneBox.ReadOnly = False
            commentsBox.ReadOnly = False
            cancelBut.Enabled = True
            editPayee.Text = "Save"

        Catch ex As Exception

        End Try
    End Sub

    Private Sub EndEdit()
        Try
            payeesList.Enabled = True
            Editing = False
            payeeName.ReadOnly = True
            payeeAddress.ReadOnly = True
            emailAddress.ReadOnly = True
            phoneBox.ReadOnly = True
            commentsBox.ReadOnly = True
            editPayee.Text = "Edit"
            cancelBut.Enabled = False
            ' Reloading empties the list and its selection, but the detail fields keep their last
            ' text.
            LoadPayees()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Save()
        Try
            Dim newPayee As Boolean = False
            ' The mode is read before Editing is cleared, so False here means a new payee.
            If Not Editing Then newPayee = True
            Editing = False

            Dim p As New Payee
            p.ID = EditingID
            p.Name = payeeName.Text
            ' The address box becomes the single entry of Address, matching what LoadPayeeDetails
            ' shows.
            p.Address.Add(payeeAddress.Text)
            p.EmailAddress = emailAddress.Text
            p.PhoneNumber = phoneBox.Text
            p.Comments = commentsBox.Text


            If newPayee Then
                ' On a duplicate name, EndEdit is not called, so the list stays disabled and the
                ' next click saves again as a new payee.
                If DBManager.GetPayee(p.Name) Is Nothing Then
                    ' New payees are passed with ID -1 instead of the leftover EditingID.
                    p.ID = -1
                    DBManager.AddPayee(p, True, -1)
                    EndEdit()
                Else
                    'Already exists
                    MessageBox.Show("A payee with this name already exists.", "Payee Exists", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' Updates only if a payee with that ID still exists; otherwise nothing is written
                ' and the fields stay unlocked.
                If DBManager.GetPayee(CLng(p.ID)) IsNot Nothing Then
                    DBManager.UpdatePayee(p)
                    EndEdit()
                End If
            End If


        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Function ValidatePayee() As Boolean
        Try
            If Not String.IsNullOrEmpty(payeeName.Text.Trim()) Then
                For Each p As Payee In DBManager.Payees
                    ' Names match without regard to case after trimming, so " rent " equals
                    ' "RENT". The payee whose ID equals EditingID is skipped, so keeping a payee's
                    ' own name passes.
                    If p.Name.ToUpper().Trim() = payeeName.Text.ToUpper().Trim() And Not p.ID = EditingID Then
                        MessageBox.Show("Another payee already exists with this name.", "Payee Exists", MessageBoxButtons.OK)
                        Return False
                    End If
                Next
            Else
                MessageBox.Show("You must enter a name for this payee.", "Payee Name Blank", MessageBoxButtons.OK)
                Return False
            End If
            ' After an exception the function falls through and returns False, so nothing is
            ' saved.
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Function

    Private Sub deletePayee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deletePayee.Click
        Try
            If payeesList.SelectedItems.Count > 0 Then
                If MessageBox.Show("Are you sure you want to delete the selected payee?", "Delete Payee?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' Deletes the payee found by the selected name, then rebuilds the list.
                    DBManager.DeletePayee(DBManager.GetPayee(payeesList.SelectedItem.ToString()))
                    LoadPayees()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBut.Click
        Try
            ' Locks the fields without saving; they keep the unsaved text until another payee is
            ' selected.
            EndEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub newPayee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newPayee.Click
        Try
            payeeName.Text = ""
            payeeAddress.Text = ""
            emailAddress.Text = ""
            phoneBox.Text = ""
            commentsBox.Text = ""
            ' The fields are blanked first so the new payee starts empty.
            BeginEditing(True)
        Catch ex As Exception

        End Try
    End Sub
End Class
