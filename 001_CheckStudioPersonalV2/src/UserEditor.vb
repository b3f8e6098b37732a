''' <summary>
''' Edits one user record: on Load it fills the account list and tooltip state, it tracks whether
''' the password box was typed in, and it validates the fields, builds a User from the controls and
''' writes it through DBManager. When EditMode is False the user is added; when it is True, the
''' record that EditingID names is updated. Both toolbar save buttons and the closing handler go
''' through SaveUser, which runs ValidateUser and then CreateUser. After a successful save the
''' buttons switch the form to EditMode, with EditingID looked up by full name, so later saves
''' update rather than add. Closing builds a fresh User and compares it with the stored one, or with
''' a blank User, to decide whether to ask about saving.
''' </summary>
Public Class UserEditor
    ''' <summary>
    ''' Created with the form and replaced by the help button whenever it is not visible.
    ''' </summary>
    Dim HelpForm As New HelpWindow
    Private _editMode As Boolean = False
    Private _editingID As Integer
    ''' <summary>
    ''' Decides whether CreateUser hashes a new password or copies the stored one, and whether the
    ''' empty and length checks apply to an edited user.
    ''' </summary>
    Private _changedPass As Boolean = False
    ''' <summary>
    ''' Stays False until Load has cleared the password box, so that clearing it does not count as a
    ''' password change.
    ''' </summary>
    Private _canChange As Boolean = False

    Public Property EditMode() As Boolean
        Get
            Return _editMode
        End Get
        Set(ByVal value As Boolean)
            _editMode = value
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
    Public Property ChangedPassword() As Boolean
        Get
            Return _changedPass
        End Get
        Set(ByVal value As Boolean)
            _changedPass = value
        End Set
    End Property
    Public Property CanChange() As Boolean
        Get
            Return _canChange
        End Get
        Set(ByVal value As Boolean)
            _canChange = value
        End Set
    End Property
    Dim _hasPhoto As Boolean = False
    ''' <summary>
    ''' Returns True only after a validated user was added or updated and SaveDB ran, and False when
    ''' validation fails. The add or update is bracketed by DontAllowDBSave and AllowDBSave, and
    ''' SaveDB is called only after that. The catch also calls AllowDBSave, so the pair is closed
    ''' even when the write throws.
    ''' </summary>
    Private Function SaveUser() As Boolean
        Try
            If ValidateUser() Then
                Dim NewUser As User = CreateUser()
                DBManager.DontAllowDBSave()
                If EditMode = False Then
                    DBManager.AddUser(NewUser, True, -1)
                Else
                    ' The ID comes from EditingID rather than from the form, so UpdateUser targets
                    ' the record being edited.
                    NewUser.ID = EditingID
                    DBManager.UpdateUser(NewUser)
                End If
                DBManager.AllowDBSave()
                DBManager.SaveDB()
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            DBManager.AllowDBSave()
        End Try
    End Function
    ''' <summary>
    ''' The checks run in order, and the first failure shows a message and returns False. Example:
    ''' adding a user with "abc" in both password boxes passes the empty test but fails the length
    ''' test, since 3 &lt; 5 and EditMode is False. An edited user whose password was never touched
    ''' skips both password tests, and two empty boxes match.
    ''' </summary>
    Private Function ValidateUser() As Boolean
        Try
            'Check required fields
            'check full name
            If String.IsNullOrEmpty(userName.Text.Trim) Then
                MessageBox.Show("You must enter the full name of the user", "Name Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            'Check User ID
            If String.IsNullOrEmpty(userID.Text.Trim) Then
                MessageBox.Show("You must enter a user ID for the user", "User ID Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            'check pass
            If String.IsNullOrEmpty(userPass.Text.Trim) And ChangedPassword Then
                MessageBox.Show("You must enter a password for the user", "Password Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            'ensure password is atleast 5 characters
            If (Len(userPass.Text) < 5) And (ChangedPassword Or EditMode = False) Then
                MessageBox.Show("Password must be at least 5 characters in length", "Password Too Short", MessageBoxButtons.OK)
                Return False
            End If
            'ensure the password and confirm password are the same
            If userPass.Text <> confirmPWD.Text Then
                MessageBox.Show("The password and confirm password fields do not match.", "Password Not Confirmed", MessageBoxButtons.OK)
                Return False
            End If
            'check for user with same ID
            For Each existingUser As User In DBManager.Users
                If UCase(Trim(existingUser.UserID)) = UCase(Trim(userID.Text)) Then
                    If (EditMode = True And EditingID <> existingUser.ID) Or EditMode = False Then
                        MessageBox.Show("A user with this User ID already exists. Please enter a different user ID.", "User ID Already Taken", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            Next
            ' When no users are stored yet, the one being saved must hold the Users right, as the
            ' message states.
            If DBManager.Users.Count = 0 Then
                If Not createUsers.Checked Then
                    MessageBox.Show("The first user created must have permission to create/change users.", "User Must Have User Maintenance Permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Copies trimmed control values into a new User, or returns Nothing if anything throws. A
    ''' changed password is trimmed, hashed by DBManager.MD5Pass and turned into a string through
    ''' UTF8. Otherwise the password already stored for EditingID is reused, so an edit without a
    ''' new password keeps the old one.
    ''' </summary>
    Private Function CreateUser() As User
        Dim tempUser As New User
        Try
            tempUser.FullName = userName.Text.Trim
            tempUser.Address = userAddress.Text.Trim
            tempUser.PhoneNumber = userPhone.Text.Trim
            tempUser.EmailAddress = userEmail.Text.Trim
            tempUser.License = userLicense.Text.Trim
            tempUser.SSN = userSSN.Text.Trim
            tempUser.UserID = userID.Text.Trim
            'save the password
            If ChangedPassword Then
                Dim encoder As New System.Text.UTF8Encoding
                tempUser.Password = encoder.GetString(DBManager.MD5Pass(userPass.Text.Trim))
            Else
                tempUser.Password = DBManager.GetUser(EditingID).Password
            End If

            tempUser.SecurityRights.Transactions = enterTransactions.Checked
            tempUser.SecurityRights.Reconcile = reconcileAccounts.Checked
            tempUser.SecurityRights.Payments = schedulePayments.Checked
            tempUser.SecurityRights.Accounts = createAccounts.Checked
            tempUser.SecurityRights.Designs = createDesigns.Checked
            tempUser.SecurityRights.Users = createUsers.Checked
            tempUser.SecurityRights.Checks = printChecks.Checked
            tempUser.SecurityRights.Reports = createReports.Checked

            tempUser.AccessAllAccounts = accessAllAccounts.Checked
            tempUser.AccessAllButAccounts = accessAllButAccounts.Checked
            tempUser.AccessOnlyAccounts = allowAccessOnly.Checked
            ' The list is read only when "all accounts" is off. Each checked name is resolved to
            ' an account ID through GetAccount, and the AccessAllButAccounts and
            ' AccessOnlyAccounts flags carry how those IDs are meant.
            If tempUser.AccessAllAccounts = False Then
                ' The list is cleared first so it holds exactly the accounts checked on the form.
                tempUser.AccountsAccess.Clear()
                For i As Integer = 0 To accountList.CheckedItems.Count - 1
                    tempUser.AccountsAccess.Add(DBManager.GetAccount(CStr(accountList.CheckedItems(i))).ID)
                Next
            End If
            tempUser.Comments = userComments.Text.Trim

            Return tempUser
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' In edit mode the stored user is compared with one built from the controls; in add mode a
    ''' blank User is used instead. Only a difference, as judged by User.Equals, brings up the
    ''' prompt. Yes saves and keeps the form open if validation fails, Cancel keeps it open, and No
    ''' closes without saving.
    ''' </summary>
    Private Sub UserEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If EditMode Then
                If DBManager.GetUser(EditingID).Equals(CreateUser()) = False Then
                    Dim res As DialogResult = MessageBox.Show("Do you want to save the changes you made to this user?", "Save User Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If res = Windows.Forms.DialogResult.Yes Then
                        If Not SaveUser() Then e.Cancel = True
                    ElseIf res = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                End If
            Else
                Dim NewUser As New User
                If NewUser.Equals(CreateUser()) = False Then
                    Dim res As DialogResult = MessageBox.Show("Do you want to save the changes you made to this user?", "Save User Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If res = Windows.Forms.DialogResult.Yes Then
                        If Not SaveUser() Then e.Cancel = True
                    ElseIf res = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each account name is appended and, in edit mode, checked if one of the user's AccountsAccess
    ''' IDs resolves to an account of the same name. Count - 1 is the index of the item just
    ''' appended.
    ''' </summary>
    Private Sub UserEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'load account list
            For Each myAccount As Account In DBManager.Accounts
                accountList.Items.Add(myAccount.Name)
                If EditMode Then
                    For Each accountID As Integer In DBManager.GetUser(EditingID).AccountsAccess
                        If DBManager.GetAccount(accountID).Name = myAccount.Name Then
                            Me.accountList.SetItemChecked(accountList.Items.Count - 1, True)
                        End If
                    Next
                End If
            Next
            ' This clearing happens while CanChange is still False, so the TextChanged handler
            ' does not set ChangedPassword.
            userPass.Text = ""
            If EditMode = True Then
                passwordLabel.Text = "New Password"
            End If
            ' From here on, any typing in the password box marks the password as changed.
            CanChange = True
            ' The tooltip setting decides both whether tooltips show and the button's text, which
            ' names the action the next click takes.
            SuperTooltip1.Enabled = My.Settings.ShowToolTips
            If My.Settings.ShowToolTips Then
                extraHelpButton.Text = "Turn OFF Tooltips"
                extraHelpButton.CheckState = CheckState.Checked
            Else
                extraHelpButton.Text = "Turn ON Tooltips"
                extraHelpButton.CheckState = CheckState.Unchecked
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checking "all accounts" disables the other two options and the list, matching CreateUser,
    ''' which ignores the list in that case.
    ''' </summary>
    Private Sub accessAllAccounts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles accessAllAccounts.CheckedChanged
        If accessAllAccounts.Checked = True Then
            accessAllButAccounts.Enabled = False
            allowAccessOnly.Enabled = False
            accountList.Enabled = False
        Else
            accessAllButAccounts.Enabled = True
            allowAccessOnly.Enabled = True
            accountList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the password box sets ChangedPassword; typing in confirmPWD alone does not.
    ''' </summary>
    Private Sub userPass_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles userPass.TextChanged
        Try
            If CanChange Then
                ChangedPassword = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub resetPass_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After saving, the form switches to EditMode and looks the ID up by full name. The
    ''' FormClosing handler that Close raises then compares against the saved record instead of a
    ''' blank User.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Try
            If SaveUser() Then
                EditMode = True
                EditingID = DBManager.GetUser(userName.Text.Trim).ID
                Me.Close()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves without closing and switches to EditMode the same way. ChangedPassword is left as it
    ''' was, so if it is True a later save hashes the password box text again.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If SaveUser() Then
            EditMode = True
            passwordLabel.Text = "New Password"
            EditingID = DBManager.GetUser(userName.Text.Trim).ID
        End If
    End Sub

    ''' <summary>
    ''' A new HelpWindow replaces the old one whenever the current one is not visible. It is then
    ''' pointed at the help page under the startup folder and shown.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Try
            If HelpForm Is Nothing Then HelpForm = New HelpWindow
            If HelpForm.Visible = False Then
                HelpForm = New HelpWindow
            End If
            HelpForm.WebBrowser1.Url = New Uri(Application.StartupPath & "\Help\Basic Function 1.htm")
            HelpForm.Show()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Flips the tooltip state and stores it in My.Settings.ShowToolTips, which Load reads the next
    ''' time the form opens.
    ''' </summary>
    Private Sub extraHelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles extraHelpButton.Click
        Try
            SuperTooltip1.Enabled = Not SuperTooltip1.Enabled
            My.Settings.ShowToolTips = SuperTooltip1.Enabled
            If My.Settings.ShowToolTips Then
                extraHelpButton.Text = "Turn OFF Tooltips"
                extraHelpButton.CheckState = CheckState.Checked
            Else
                extraHelpButton.Text = "Turn ON Tooltips"
                extraHelpButton.CheckState = CheckState.Unchecked
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
