''' <summary>
''' Builds a list of category-and-amount portions for splitting an entry, stored in the read-only
''' Cats collection. Adding looks up a category ID from the chosen name and refuses a category
''' already present. Deleting maps each selected row's name back to an ID and removes the matching
''' portion. After each change, RefreshList rebuilds the rows and the total from Cats, so Cats is
''' the source of truth. Done and Cancel only set the dialog result, so Cats keeps its contents
''' either way.
''' </summary>
Public Class SplitEntryForm
    Private _cats As New ObjectModel.Collection(Of CategoryPortion)

    Public ReadOnly Property Cats As ObjectModel.Collection(Of CategoryPortion)
        Get
            Return _cats
        End Get
    End Property

    Private Sub addbut_Click(sender As System.Object, e As System.EventArgs) Handles addbut.Click
        Try
            Dim tmpcat As New CategoryPortion
            ' A non-numeric amount makes the click do nothing, with no message. With no category
            ' selected, SelectedItem is Nothing and the exception is only written to the console.
            If (IsNumeric(amountBox.Text)) Then
                tmpcat.CategoryID = DBManager.GetTransactionCategory(categoryBox.SelectedItem.ToString()).ID
                For Each item In Cats
                    If (item.CategoryID = tmpcat.CategoryID) Then
                        MessageBox.Show("The category is already used.  To change the amount, select its entry.", "Category Already Used", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                Next
                tmpcat.Amount = amountBox.Text
                Cats.Add(tmpcat)
                categoryBox.Text = ""
                amountBox.Text = ""
                RefreshList()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub RefreshList()
        Dim totlamount As Double = 0.0
        Try
            splitList.Items.Clear()
            For Each item In Cats
                splitList.Items.Add(DBManager.GetTransactionCategory(item.CategoryID).Name)
                ' Gives two decimals, a leading zero, no parentheses for negatives and digit
                ' grouping, so 1234.5 shows as "$1,234.50".
                splitList.Items.Item(splitList.Items.Count - 1).SubItems.Add("$" + FormatNumber(item.Amount, 2, TriState.True, TriState.False, TriState.True))
                totlamount += item.Amount
            Next
            Label3.Text = "Total Amount: $" + FormatNumber(totlamount, 2, TriState.True, TriState.False, TriState.True)
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub LoadCategoryList()
        Try
            TransactionCategory.FillCategoryComboBox(categoryBox, False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SplitEntryForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            LoadCategoryList()
            RefreshList()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub doneBut_Click(sender As System.Object, e As System.EventArgs) Handles doneBut.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub canBut_Click(sender As System.Object, e As System.EventArgs) Handles canBut.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub delBut_Click(sender As System.Object, e As System.EventArgs) Handles delBut.Click
        Try
            If (splitList.SelectedItems.Count > 0) Then
                If (MessageBox.Show("Are you sure you want to delete the selected category entries?", "Delete Entries?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                    ' Walks backwards because removing a row shrinks SelectedItems and shifts the
                    ' indexes after it.
                    For i1 As Integer = splitList.SelectedItems.Count - 1 To 0 Step -1
                        For Each item In Cats
                            If (item.CategoryID = DBManager.GetTransactionCategory(splitList.SelectedItems(i1).Text).ID) Then
                                ' Exit For leaves the loop right after Remove, because the For
                                ' Each cannot go on once Cats has changed. This is enough because
                                ' adding never stores a category twice.
                                Cats.Remove(item)
                                Exit For
                            End If
                        Next
                        splitList.Items().Remove(splitList.SelectedItems.Item(i1))
                    Next
                    RefreshList()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
