Option Explicit On

Imports TD.Eyefinder
Imports System.Math
Imports System.Console
Imports System.Collections.ObjectModel

''' <summary>
''' Fills a HeaderControl with one UserDisplayCard per user, keeps a single selection and a single
''' hover among the cards, and runs the create, edit and delete flows, rebuilding the list after
''' each one.
''' </summary>
Public Class UserPaneHandler

    ''' <summary>
    ''' Set once in New; LoadUserList clears and refills its controls.
    ''' </summary>
    Dim _containerControl As HeaderControl
    ''' <summary>
    ''' One viewer is reused across reloads; it is added back each time because the container's
    ''' controls are cleared first.
    ''' </summary>
    Dim _viewer As CardViewer = New CardViewer
    ''' <summary>
    ''' Holds the cards in the order of Users; the selection handlers and the edit and delete flows
    ''' walk this list to find the selected card.
    ''' </summary>
    Dim _cards As New Collection(Of UserDisplayCard)

    ''' <summary>
    ''' Raised by EditSelectedUser after the modal editor closes, and also when
    ''' OpenSelectedForEditing returns without opening it.
    ''' </summary>
    Event UserEditComplete()
    Property UserID As Integer

    Public Sub New(ByRef Container As HeaderControl)
        _containerControl = Container
    End Sub
    Public Sub LoadUserPane()
        Try
            LoadUserList()
        Catch ex As Exception


        End Try
    End Sub
    Public Sub LoadUserList()
        Dim verifyUser As User
        Try
            With _containerControl
                ' Clearing and then adding the viewer back keeps it as the container's only child.
                .Controls.Clear()
                .Text = "User Listing"
                .Controls.Add(_viewer)
                ' Dock Fill on the next line then sizes the viewer to the container, so this size
                ' matters only until layout runs.
                _viewer.Size = New Size(_containerControl.Width - 2, _containerControl.Height - 25)
                _viewer.Dock = DockStyle.Fill
                _viewer.CardTable.Controls.Clear()
                ' Layout stays suspended while the cards are built, and resumes after ArrangeCards
                ' adds them.
                _viewer.SuspendLayout()

            End With
            If Not Users Is Nothing Then
                Dim tmpUser As User
                Dim tmpCard As UserDisplayCard

                ' The old cards were already removed from CardTable above; disposing them before
                ' Clear releases them, since new cards with new handlers replace them.
                For Each oldCard As UserDisplayCard In _cards
                    oldCard.Dispose()
                Next
                _cards.Clear()

                ' RefreshDB runs only after the Nothing check on Users has passed.
                RefreshDB()
                For Each tmpUser In Users
                    tmpCard = New UserDisplayCard
                    tmpCard.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

                    ' populate user info
                    tmpCard.HeaderContainer.Text = tmpUser.FullName
                    tmpCard.UserID = tmpUser.ID
                    ' Empty or whitespace-only fields show a placeholder instead; the same pattern
                    ' follows for phone and email.
                    If Not String.IsNullOrEmpty(tmpUser.Address.Trim) Then tmpCard.addressLabel.Text = tmpUser.Address.Trim Else tmpCard.addressLabel.Text = "No address entered"
                    If Not String.IsNullOrEmpty(tmpUser.PhoneNumber.Trim) Then tmpCard.phoneLabel.Text = tmpUser.PhoneNumber.Trim Else tmpCard.phoneLabel.Text = "No phone number entered"
                    If Not String.IsNullOrEmpty(tmpUser.EmailAddress.Trim) Then tmpCard.emailLabel.Text = tmpUser.EmailAddress.Trim Else tmpCard.emailLabel.Text = "No email address entered"
                    ' create event listeners
                    AddHandler tmpCard.CardSelected, AddressOf Me.NewCardSelected
                    AddHandler tmpCard.CardMouseOver, AddressOf Me.NewCardMouseOver
                    AddHandler tmpCard.editLink.Click, AddressOf EditSelectedUser
                    AddHandler tmpCard.deleteLink.Click, AddressOf DeleteSelectedUser
                    AddHandler tmpCard.DoubleClicked, AddressOf EditSelectedUser

                    ' While CurrentUser is -1 the links keep their default Enabled state;
                    ' otherwise they follow the current user's Users right, which is looked up
                    ' again for each card.
                    If CurrentUser > -1 Then
                        verifyUser = GetUser(CurrentUser)
                        If verifyUser.SecurityRights.Users Then
                            tmpCard.editLink.Enabled = True
                            tmpCard.deleteLink.Enabled = True
                        Else
                            tmpCard.editLink.Enabled = False
                            tmpCard.deleteLink.Enabled = False
                        End If
                    End If
                    ' The card whose login is exactly "Admin" starts selected, so edit and delete
                    ' act on it until another card is picked.
                    If tmpUser.UserID = "Admin" Then
                        tmpCard.Selected = True
                    End If

                    _cards.Add(tmpCard)
                Next
            End If
            ' When Users is Nothing, _cards still holds the previous cards, so those are added
            ' back to the table.
            ArrangeCards()
            _viewer.ResumeLayout()
        Catch ex As Exception
            ' Errors are only written to the console.
            WriteLine(ex.ToString)

        End Try
    End Sub
    Public Sub CreateNewUser()
        Dim frmNew As New UserEditor
        Dim FirstUser As Boolean = False
        Try
            ' Counted before the dialog opens, so the check after the reload can tell that the
            ' first user was just created.
            If Users.Count = 0 Then FirstUser = True

            frmNew.EditMode = False
            frmNew.ShowDialog()

            LoadUserList()
            ' For example, a count of 0 before the dialog and 1 after makes the new user,
            ' Users(0), the current user.
            If FirstUser And Users.Count > 0 Then CurrentUser = Users(0).ID
        Catch ex As Exception
            WriteLine(ex.ToString)
        Finally
            ' The dialog is disposed even when the reload throws.
            frmNew.Dispose()
        End Try
    End Sub
    Private Sub EditSelectedUser(ByVal sender As Object, ByVal e As EventArgs)
        Try
            OpenSelectedForEditing()
            RaiseEvent UserEditComplete()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub OpenSelectedForEditing()
        Try
            ' A current user without the Users right cannot open the editor; when CurrentUser is
            ' -1 the check is skipped.
            If CurrentUser > -1 AndAlso Not GetUser(CurrentUser).SecurityRights.Users Then Exit Sub
            ' Only the first selected card is edited.
            For Each userCard As UserDisplayCard In _cards
                If userCard.Selected Then
                    Dim tmpUser As New User
                    Dim frmEdit As UserEditor

                    ' The editor is filled from the stored user, not from the card's labels, which
                    ' can hold placeholder text.
                    tmpUser = GetUser(userCard.UserID)
                    frmEdit = New UserEditor
                    frmEdit.EditMode = True
                    frmEdit.EditingID = tmpUser.ID
                    frmEdit.userName.Text = tmpUser.FullName.Trim
                    frmEdit.userPhone.Text = tmpUser.PhoneNumber.Trim
                    frmEdit.userEmail.Text = tmpUser.EmailAddress.Trim
                    frmEdit.userLicense.Text = tmpUser.License.Trim
                    frmEdit.userSSN.Text = tmpUser.SSN.Trim
                    frmEdit.userID.Text = tmpUser.UserID.Trim
                    frmEdit.userPass.Text = tmpUser.Password.Trim
                    frmEdit.userAddress.Text = tmpUser.Address.Trim
                    frmEdit.userComments.Text = tmpUser.Comments.Trim

                    frmEdit.createReports.Checked = tmpUser.SecurityRights.Reports
                    frmEdit.printChecks.Checked = tmpUser.SecurityRights.Checks
                    frmEdit.createAccounts.Checked = tmpUser.SecurityRights.Accounts
                    frmEdit.createUsers.Checked = tmpUser.SecurityRights.Users
                    frmEdit.reconcileAccounts.Checked = tmpUser.SecurityRights.Reconcile
                    frmEdit.enterTransactions.Checked = tmpUser.SecurityRights.Transactions
                    frmEdit.schedulePayments.Checked = tmpUser.SecurityRights.Payments
                    frmEdit.createDesigns.Checked = tmpUser.SecurityRights.Designs

                    frmEdit.accessAllAccounts.Checked = tmpUser.AccessAllAccounts
                    frmEdit.allowAccessOnly.Checked = tmpUser.AccessOnlyAccounts
                    frmEdit.accessAllButAccounts.Checked = tmpUser.AccessAllButAccounts

                    ' Modal: this blocks until the editor closes, and then the list is rebuilt to
                    ' show any saved changes.
                    frmEdit.ShowDialog()
                    frmEdit.Dispose()
                    Call LoadUserList()
                    ' Needed because LoadUserList has just cleared and refilled _cards, and going
                    ' on with the For Each over the changed collection would throw.
                    Exit For
                End If
            Next
        Catch ex As Exception
            WriteLine(ex.ToString)

        End Try
    End Sub
    Public Sub DeleteSelectedUser(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim Delete As Boolean = False
            If MessageBox.Show("Are you sure you want to delete the selected user?", "Delete User", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Every selected card is handled, though NewCardSelected keeps at most one card
                ' selected.
                For Each Card As UserDisplayCard In _cards
                    If Card.Selected Then
                        Dim otherUserCanManageUsers As Boolean = False
                        Dim name As String = ""
                        For Each User As User In Users
                            If User.ID = Card.UserID Then name = User.FullName
                            ' Looks for any other user holding the Users right; the GoTo leaves
                            ' the loop at the first one found.
                            If Not User.ID = Card.UserID And User.SecurityRights.Users Then otherUserCanManageUsers = True : GoTo ExitTest
                        Next
ExitTest:
                        ' For example, if the selected user is the only one with the right, the
                        ' loop ends with the flag False, the message is shown, and the method
                        ' exits without deleting or reloading.
                        If otherUserCanManageUsers = False Then
                            MessageBox.Show(name & " is the only user with user management rights." & vbCrLf & _
                            "Please ensure that at least one other user has the right to manage users before deleting " & name & "." _
                            , "Cannot Delete User", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Delete = True
                        ' check for account holders
                        For Each acc As Account In Accounts
                            If Card.UserID = acc.AccountHolder Then
                                If MessageBox.Show(GetUser(Card.UserID).FullName & " is the account holder for the following account:" & vbCrLf _
                                & vbCrLf & "  " & acc.Name & vbCrLf & vbCrLf & "Are you sure you want to delete this user?" _
                                , "Delete Account Holder", _
                                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Delete = False : GoTo ExitLoop
                            End If
                        Next
ExitLoop:
                        ' Delete is True only when every matching account was confirmed, or when
                        ' none matched.
                        If Delete Then DeleteUser(GetUser(Card.UserID))
                    End If
                Next
                ' The list is rebuilt after the loop, not inside it, so the For Each over _cards
                ' stays valid.
                LoadUserList()
            End If
        Catch ex As Exception
            WriteLine(ex.ToString)

        End Try
    End Sub
    Private Sub ArrangeCards()

        Try
            ' Walks from the last index down to 0, so with three cards the indexes 2, 1 and 0 are
            ' added to CardTable in that order.
            For counter As Integer = _cards.Count - 1 To 0 Step -1
                _viewer.CardTable.Controls.Add(_cards(counter))
            Next
        Catch ex As Exception
            WriteLine(ex.ToString)

        End Try
    End Sub
    Private Sub SortByString(ByVal Cards As Collection(Of AccountDisplayCard), ByVal Order As Integer)


    End Sub
    ''' <summary>
    ''' Keeps one selection: every card except the sender is deselected.
    ''' </summary>
    Private Sub NewCardSelected(ByVal sender As UserDisplayCard)
        Try
            Dim tmpCard As UserDisplayCard
            For Each tmpCard In _cards
                If Not tmpCard Is sender Then
                    tmpCard.Selected = False
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same rule for hover: only the sender keeps its mouse-over state.
    ''' </summary>
    Private Sub NewCardMouseOver(ByVal sender As UserDisplayCard)
        Try
            Dim tmpCard As UserDisplayCard
            For Each tmpCard In _cards
                If Not tmpCard Is sender Then
                    tmpCard.MouseOver = False
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
