' Drives a window that creates or edits one bank account: on load it fills the holder and bank
' lists from DBManager and, when Editing is set, copies the stored account into the controls. The
' caller must set Editing and EditingAccountID before the form loads, because Load reads them to
' choose between filling the controls and preselecting the current user. CreateAccount builds an
' Account from the controls, and SaveTheAccount checks the name and balance and then adds or
' updates that account through DBManager. The save button, the save-and-close button and the
' closing prompt all go through SaveTheAccount. Logo and signature images are each held twice: in
' a private field that feeds the image editor, and in a picture box whose image is the one stored.
Imports System.Collections.Specialized

Public Class AccountEditor

    ''' <summary>
    ''' False means the window creates a new account. True means it edits the stored account whose
    ''' ID is in _EditingAccountID, which is read only in that mode.
    ''' </summary>
    Private _Editing As Boolean = False
    Private _EditingAccountID As Integer
    ''' <summary>
    ''' Working copy of the logo, used as the source the image editor clones from. logoImageBox
    ''' holds a separate Image object, and that one is what CreateAccount stores.
    ''' </summary>
    Private _logoImage As Image
    Private _signatureImage As Image
    ''' <summary>
    ''' Created with the form and replaced by HelpToolStripButton_Click once it is no longer
    ''' visible.
    ''' </summary>
    Private helpForm As New HelpWindow

    Public Property Editing() As Boolean
        Get
            Return _Editing
        End Get
        Set(ByVal value As Boolean)
            _Editing = value
        End Set
    End Property

    Public Property EditingAccountID() As Integer
        Get
            Return _EditingAccountID
        End Get
        Set(ByVal value As Integer)
            _EditingAccountID = value
        End Set
    End Property

    ''' <summary>
    ''' After the first successful save of a new account, the window switches to editing mode and
    ''' looks the account up by its name to get its ID. Later saves then update that record instead
    ''' of adding another, and closing compares against it.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Try
            Dim result As Boolean = SaveTheAccount()

            If result = True Then
                Editing = True
                EditingAccountID = DBManager.GetAccount(accountNameBox.Text).ID
            End If

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' LoadBanks clears and refills bankBox, which loses the selection. On OK the new bank is
    ''' reselected by matching the name typed in the bank editor against the refilled list.
    ''' </summary>
    Private Sub newBankButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newBankButton.Click

        Dim bankEditor As New BankForm()
        bankEditor.Editing = False
        Dim ret As DialogResult = bankEditor.ShowDialog()
        RefreshSuperToolTipStatus()
        LoadBanks()

        If ret = System.Windows.Forms.DialogResult.OK Then
            For i As Integer = 0 To bankBox.Items.Count - 1
                If bankBox.Items.Item(i) = bankEditor.bankNameBox.Text Then
                    bankBox.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the shared ShowToolTips setting again after a child dialog closes, so the button state
    ''' and SuperTooltip1 match the setting whatever changed while the dialog was open.
    ''' </summary>
    Private Sub RefreshSuperToolTipStatus()

        Try
            If My.Settings.ShowToolTips = True Then
                extraHelpButton.Checked = True
                extraHelpButton.Text = "Turn OFF Tooltips"
                SuperTooltip1.Enabled = True
            Else
                extraHelpButton.Checked = False
                extraHelpButton.Text = "Turn ON Tooltips"
                SuperTooltip1.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves and closes only when the save succeeds; a failed save leaves the window open with the
    ''' error already shown. Close still raises FormClosing, which compares only in editing mode.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim saveResult As Boolean = SaveTheAccount()

        If saveResult = True Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub AccountEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only an existing account is compared with its stored copy. A new account closes without
        ' a prompt. The images are not saved for this comparison, only by SaveTheAccount.
        If Editing = True AndAlso Not DBManager.GetAccount(EditingAccountID).Equals(CreateAccount(False)) Then
            Dim result As DialogResult = MessageBox.Show("Do you want to save the account before closing?", "Save Account?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If result = Windows.Forms.DialogResult.Yes Then
                If SaveTheAccount() = False Then
                    e.Cancel = True
                End If
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both lists are filled before LoadEditingAccount runs, because that method selects the holder
    ''' and bank by text, and a selection only takes when the item is already in the list.
    ''' </summary>
    Private Sub AccountEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadHolders()
            LoadBanks()

            If Editing = True Then
                LoadEditingAccount()
            Else
                Console.WriteLine(DBManager.CurrentUser)
                ' A new account defaults to the logged-in user as holder, picked by the full name
                ' that LoadHolders put into the list.
                accountHolderBox.SelectedItem = DBManager.GetUser(DBManager.CurrentUser).FullName
            End If

            SuperTooltip1.Enabled = My.Settings.ShowToolTips

            If My.Settings.ShowToolTips = True Then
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
    ''' Returns True when the key must be blocked, so the KeyPress handlers can assign the result
    ''' straight to e.Handled. Chr(8) is backspace and Chr(127) is delete, so editing keys still
    ''' pass. Example: "e" is not in either list and returns True, so it is blocked; "B" passes in
    ''' the general mode but not when OnlyDigits is True.
    ''' </summary>
    Private Function ContainsNonMICRChars(ByVal KeyChr As String, Optional ByVal OnlyDigits As Boolean = False) As Boolean

        Try
            Dim AllowedChars As New StringCollection

            If OnlyDigits = True Then
                'Add the only legal MICR chars to the string collection
                AllowedChars.AddRange(New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", Chr(8), Chr(127)})
            Else
                'Add the only legal MICR chars to the string collection
                AllowedChars.AddRange(New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "a", "b", "c", "d", " ", Chr(8), Chr(127)})
            End If

            'Return False if the key IS a legal MICR char
            If AllowedChars.Contains(KeyChr) = True Then Return False Else Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' e.KeyChar is converted to a one-character string for the lookup in ContainsNonMICRChars.
    ''' </summary>
    Private Sub accountNumberBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles accountNumberBox.KeyPress
        'Only accept legal MICR chars in the text field
        e.Handled = ContainsNonMICRChars(e.KeyChar)
    End Sub

    ''' <summary>
    ''' The five MICR text boxes and leadingZeros all rebuild the preview on every change, so it
    ''' always shows the current field values.
    ''' </summary>
    Private Sub accountNumberBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles accountNumberBox.TextChanged
        RefreshMICRPreview()
    End Sub

    Private Sub routingNumberBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles routingNumberBox.KeyPress
        'Only accept legal MICR chars in the text field
        e.Handled = ContainsNonMICRChars(e.KeyChar)
    End Sub

    Private Sub routingNumberBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles routingNumberBox.TextChanged
        RefreshMICRPreview()
    End Sub

    Private Sub nextCheckPrefixBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nextCheckPrefixBox.KeyPress
        'Only accept legal MICR chars in the text field
        e.Handled = ContainsNonMICRChars(e.KeyChar)
    End Sub

    Private Sub nextCheckPrefixBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nextCheckPrefixBox.TextChanged
        RefreshMICRPreview()
    End Sub

    ''' <summary>
    ''' Only digits are typed here, so CreateAccount can turn the text into NextCheckNumber with
    ''' CLng.
    ''' </summary>
    Private Sub nextCheckNumberBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nextCheckNumberBox.KeyPress
        'Only accept legal MICR chars in the text field
        e.Handled = ContainsNonMICRChars(e.KeyChar, True)
    End Sub

    Private Sub nextCheckNumberBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nextCheckNumberBox.TextChanged
        RefreshMICRPreview()
    End Sub

    Private Sub nextCheckSuffixBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nextCheckSuffixBox.KeyPress
        'Only accept legal MICR chars in the text field
        e.Handled = ContainsNonMICRChars(e.KeyChar)
    End Sub

    Private Sub nextCheckSuffixBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nextCheckSuffixBox.TextChanged
        RefreshMICRPreview()
    End Sub

    ''' <summary>
    ''' The file is read into a byte array and each image is built from its own MemoryStream, so the
    ''' file is not held open. The field and the picture box also get separate Image objects, not
    ''' one shared object.
    ''' </summary>
    Private Sub browseLogoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browseLogoButton.Click

        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Image Files (*.png, *.jpg, *.jpeg, *.gif, *.bmp)|*.png; *.jpg; *.jpeg; *.gif; *.bmp"

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim imageBytes As Byte() = IO.File.ReadAllBytes(OpenFileDialog1.FileName)
                _logoImage = Image.FromStream(New IO.MemoryStream(imageBytes))
                logoImageBox.Image = Image.FromStream(New IO.MemoryStream(imageBytes))
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The editor gets two clones of _logoImage, so a cancelled edit leaves the field and the box
    ''' untouched. On OK the editor's OldImage becomes both the shown image and the working copy,
    ''' and the two then hold the same object.
    ''' </summary>
    Private Sub editLogoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editLogoButton.Click

        If logoImageBox.Image IsNot Nothing Then
            Dim imageEditorForm As New ImageEditor

            Try
                imageEditorForm.PictureBox1.Image = SerializationManager.clone(_logoImage)
                imageEditorForm.OldImage = SerializationManager.clone(_logoImage)
                imageEditorForm.ToolStripTextBox1.Text = imageEditorForm.OldImage.Size.Width
                imageEditorForm.ToolStripTextBox2.Text = imageEditorForm.OldImage.Size.Height

                If imageEditorForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    logoImageBox.Image = imageEditorForm.OldImage
                    _logoImage = imageEditorForm.OldImage
                End If
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the logo: separate Image objects from in-memory copies for _signatureImage
    ''' and the picture box.
    ''' </summary>
    Private Sub browseSignatureButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browseSignatureButton.Click

        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "Image Files (*.png, *.jpg, *.jpeg, *.gif, *.bmp)|*.png; *.jpg; *.jpeg; *.gif; *.bmp"

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim imageBytes As Byte() = IO.File.ReadAllBytes(OpenFileDialog1.FileName)
                _signatureImage = Image.FromStream(New IO.MemoryStream(imageBytes))
                signatureImageBox.Image = Image.FromStream(New IO.MemoryStream(imageBytes))
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clones go to the editor, so Cancel discards any change; on OK the result replaces both the
    ''' shown image and _signatureImage.
    ''' </summary>
    Private Sub editSignatureButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editSignatureButton.Click

        If signatureImageBox.Image IsNot Nothing Then

            Dim imageEditorForm As New ImageEditor
            Try
                imageEditorForm.PictureBox1.Image = SerializationManager.clone(_signatureImage)
                imageEditorForm.OldImage = SerializationManager.clone(_signatureImage)
                imageEditorForm.ToolStripTextBox1.Text = signatureImageBox.Image.Size.Width
                imageEditorForm.ToolStripTextBox2.Text = signatureImageBox.Image.Size.Height

                If imageEditorForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    signatureImageBox.Image = imageEditorForm.OldImage
                    _signatureImage = imageEditorForm.OldImage
                End If
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The bank editor gets the bank's ID, found by the selected name. The old selection is kept in
    ''' selectedBank because LoadBanks rebuilds the list. On OK the bank is reselected by the name
    ''' from the editor, which may have been renamed.
    ''' </summary>
    Private Sub editBankButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editBankButton.Click

        If bankBox.SelectedItems.Count > 0 Then

            Dim bankEditor As New BankForm()
            bankEditor.Editing = True
            bankEditor.EditingBank = CInt(DBManager.GetBank(bankBox.SelectedItem).id)
            Dim selectedBank As Object = bankBox.SelectedItem

            Dim ret As DialogResult = bankEditor.ShowDialog()
            RefreshSuperToolTipStatus()
            LoadBanks()

            Try
                If ret = System.Windows.Forms.DialogResult.OK Then
                    For i As Integer = 0 To bankBox.Items.Count - 1
                        If bankBox.Items.Item(i) = bankEditor.bankNameBox.Text Then
                            bankBox.SelectedIndex = i
                            Exit For
                        End If
                    Next
                Else
                    ' On Cancel, the selection returns to the bank that was selected before the
                    ' editor opened. Any failure there is ignored.
                    bankBox.SelectedItem = selectedBank
                End If
            Catch ex As Exception

            End Try
        Else
            MessageBox.Show("You must select a bank to edit", "No Bank Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The confirmation appears only when the selected name still resolves to a bank. After
    ''' deletion the list is rebuilt from DBManager.Banks.
    ''' </summary>
    Private Sub deleteBankButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteBankButton.Click

        Try
            If bankBox.SelectedItems.Count > 0 Then

                If Not DBManager.GetBank(CStr(bankBox.SelectedItem)) Is Nothing Then
                    Dim result As DialogResult = MessageBox.Show("Are you sure you want to delete the selected bank?", "Delete Bank?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If result = Windows.Forms.DialogResult.Yes Then
                        DBManager.DeleteBank(DBManager.GetBank(CStr(bankBox.SelectedItem)))
                        LoadBanks()
                    End If
                End If
            Else
                MessageBox.Show("You must select a bank first", "No Bank Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Name is checked first, then balance: for example "" fails on the name, while "abc" in the
    ''' balance box fails the IsNumeric check and "12.50" passes. DontAllowDBSave comes first, and
    ''' each path out of this function calls AllowDBSave. All but the exception path also call
    ''' SaveDB. On an exception the function returns False, the Boolean default, after the message.
    ''' </summary>
    Private Function SaveTheAccount() As Boolean
        Try
            DBManager.DontAllowDBSave()

            If Not String.IsNullOrEmpty(accountNameBox.Text) Then

                If IsNumeric(currentAccountBalance.Text) Then
                    ' Editing decides between UpdateAccount on the stored ID and AddAccount for a
                    ' new record. On failure, DBManager.ErrorDescription holds the text shown to
                    ' the user.
                    If Editing Then
                        Dim success As Boolean = DBManager.UpdateAccount(CreateAccount)

                        If success = False Then
                            MessageBox.Show(DBManager.ErrorDescription, "Account Maintenance Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            DBManager.AllowDBSave()
                            DBManager.SaveDB()
                            Return False
                        Else
                            DBManager.AllowDBSave()
                            DBManager.SaveDB()
                            Return True
                        End If
                    Else
                        Dim success As Boolean = DBManager.AddAccount(CreateAccount, True, -1)

                        If success = False Then
                            MessageBox.Show(DBManager.ErrorDescription, "Account Maintenance Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            DBManager.AllowDBSave()
                            DBManager.SaveDB()
                            Return False
                        Else
                            DBManager.AllowDBSave()
                            DBManager.SaveDB()
                            Return True
                        End If
                    End If
                Else
                    DBManager.AllowDBSave()
                    DBManager.SaveDB()

                    MessageBox.Show("You must enter a valid account balance", "Invalid Account Balance Entered", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Else
                DBManager.AllowDBSave()
                DBManager.SaveDB()

                MessageBox.Show("You must enter a name for the account", "No Account Name Entered", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If


        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            DBManager.AllowDBSave()
            MessageBox.Show(ex.Message, "Account Maintenance Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing if any step throws. In editing mode, saveImages set to False lets
    ''' FormClosing build a comparison copy without writing images. In new-account mode, shown
    ''' images are written whatever saveImages says.
    ''' </summary>
    Private Function CreateAccount(Optional ByVal saveImages As Boolean = True) As Account
        Dim NewAccount As New Account

        Try
            If Editing = True Then
                ' Reusing the stored ID makes UpdateAccount target the existing record.
                NewAccount.ID = EditingAccountID
                NewAccount.Transactions = New Collections.ObjectModel.Collection(Of Transaction)
                ' Transactions, scheduled payments, image IDs and the reconcile history are not
                ' edited in this window, so they are carried over from the stored account.
                NewAccount.Transactions = DBManager.GetAccount(NewAccount.ID).Transactions
                NewAccount.ScheduledPayments = DBManager.GetAccount(NewAccount.ID).ScheduledPayments
                NewAccount.LogoImage = DBManager.GetAccount(NewAccount.ID).LogoImage
                NewAccount.SignatureImage = DBManager.GetAccount(NewAccount.ID).SignatureImage
                NewAccount.LastReconciledDate = DBManager.GetAccount(NewAccount.ID).LastReconciledDate
                NewAccount.EverReconciled = DBManager.GetAccount(NewAccount.ID).EverReconciled

                ' An existing image ID is kept, so SaveImage writes under the same key. A new GUID
                ' is made only when the stored account had no logo yet, which is marked by
                ' Guid.Empty.
                If logoImageBox.Image IsNot Nothing Then
                    If NewAccount.LogoImage = Guid.Empty Then
                        NewAccount.LogoImage = Guid.NewGuid()
                    End If

                    If saveImages Then DBManager.SaveImage(logoImageBox.Image, SavedImage.ImageTypes.Logo, NewAccount.LogoImage)
                End If
                If signatureImageBox.Image IsNot Nothing Then
                    If NewAccount.SignatureImage = Guid.Empty Then
                        NewAccount.SignatureImage = Guid.NewGuid()
                    End If

                    If saveImages Then DBManager.SaveImage(signatureImageBox.Image, SavedImage.ImageTypes.Signature, NewAccount.SignatureImage)
                End If
            Else
                ' A new account gets fresh GUIDs for any images shown, and they are saved at once.
                If logoImageBox.Image IsNot Nothing Then
                    NewAccount.LogoImage = Guid.NewGuid()
                    DBManager.SaveImage(logoImageBox.Image, SavedImage.ImageTypes.Logo, NewAccount.LogoImage)
                End If
                If signatureImageBox.Image IsNot Nothing Then
                    NewAccount.SignatureImage = Guid.NewGuid()
                    DBManager.SaveImage(signatureImageBox.Image, SavedImage.ImageTypes.Signature, NewAccount.SignatureImage)
                End If
            End If

            NewAccount.Name = accountNameBox.Text

            ' The holder is found by the full name shown in the box. An empty box leaves
            ' AccountHolder at the Account default.
            If Not String.IsNullOrEmpty(accountHolderBox.Text) Then
                NewAccount.AccountHolder = DBManager.GetUser(accountHolderBox.Text).ID
            End If

            ' Each line of the text box becomes one Description entry. LoadEditingAccount joins
            ' them back with CR LF.
            For Each line As String In accountDescriptionBox.Lines
                If line IsNot Nothing Then
                    NewAccount.Description.Add(line)
                End If
            Next

            ' Trailing empty lines are removed, but index 0 is never removed. Example: {"a", "",
            ' ""} gives i = 2 and removes 2, then i = 1 and removes 1, then stops at 0, leaving
            ' {"a"}. {"", ""} keeps one empty entry.
            Dim i As Integer = NewAccount.Description.Count - 1

            If i > 0 Then
                While i > 0 And String.IsNullOrEmpty(NewAccount.Description(i)) = True
                    NewAccount.Description.RemoveAt(i)
                    i -= 1
                End While
            End If

            ' A bank is matched by its displayed name. When nothing is selected or no bank
            ' matches, BankID is -1.
            Dim b As Bank = DBManager.GetBank(CStr(bankBox.SelectedItem))

            If Not b Is Nothing Then
                NewAccount.BankID = DBManager.GetBank(CStr(bankBox.SelectedItem)).ID
            Else
                NewAccount.BankID = -1
            End If

            ' SaveTheAccount has already rejected a non-numeric balance. The 0.0 fallback is for
            ' the comparison copy built in FormClosing.
            If IsNumeric(currentAccountBalance.Text) Then
                NewAccount.StartingBalance = CDbl(currentAccountBalance.Text)
            Else
                NewAccount.StartingBalance = 0.0
            End If

            NewAccount.AccountNumber = accountNumberBox.Text
            NewAccount.RoutingNumber = routingNumberBox.Text
            NewAccount.FractionalCode = fractionalCodeBox.Text
            NewAccount.CheckNumberPrefix = nextCheckPrefixBox.Text
            NewAccount.CheckNumberSuffix = nextCheckSuffixBox.Text
            NewAccount.CheckNumberLeadingZeros = leadingZeros.Value

            ' The text is trimmed before parsing, so " 0042 " becomes 42. Leading zeros are not
            ' kept here; they come from CheckNumberLeadingZeros. Non-numeric text leaves
            ' NextCheckNumber at whatever value the new Account holds.
            If IsNumeric(nextCheckNumberBox.Text.Trim) Then
                NewAccount.NextCheckNumber = CLng(nextCheckNumberBox.Text.Trim)
            End If

            Return NewAccount

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            Return Nothing
        End Try

    End Function

    Private Sub LoadEditingAccount()
        Try
            ' Looking the account up and then taking it by index from DBManager.Accounts gives the
            ' instance held in that list. Any failure here is logged and the controls stay as they
            ' are.
            Dim i As Integer = DBManager.Accounts.IndexOf(DBManager.GetAccount(EditingAccountID))
            Dim EditingAccount As Account = DBManager.Accounts.Item(i)

            accountNameBox.Text = EditingAccount.Name.Trim

            If EditingAccount.AccountHolder <> -1 AndAlso Not DBManager.GetUser(EditingAccount.AccountHolder) Is Nothing Then
                accountHolderBox.Text = DBManager.GetUser(EditingAccount.AccountHolder).FullName
            End If


            ' Lines are joined with CR LF between them and none after the last, so {"a", "b"}
            ' becomes "a" & CR LF & "b". CreateAccount splits this text back apart through Lines.
            For Each line As String In EditingAccount.Description

                If line IsNot EditingAccount.Description.Item(EditingAccount.Description.Count - 1) Then
                    accountDescriptionBox.Text = accountDescriptionBox.Text & line & Chr(13) & Chr(10)
                Else
                    accountDescriptionBox.Text = accountDescriptionBox.Text & line
                End If

            Next

            ' A BankID with no matching bank, including -1, leaves no bank selected.
            If Not DBManager.GetBank(EditingAccount.BankID) Is Nothing Then
                bankBox.SelectedItem = DBManager.GetBank(EditingAccount.BankID).Name
            Else
                bankBox.SelectedItem = Nothing
            End If

            ' The balance is shown with two decimals, a leading zero and digit grouping, for
            ' example 1234.5 as "1,234.50" in a culture that uses commas. IsNumeric and CDbl
            ' accept that form when the account is saved.
            currentAccountBalance.Text = FormatNumber(EditingAccount.StartingBalance, 2, TriState.True, TriState.False, TriState.True)
            accountNumberBox.Text = EditingAccount.AccountNumber
            routingNumberBox.Text = EditingAccount.RoutingNumber
            nextCheckNumberBox.Text = EditingAccount.NextCheckNumber
            nextCheckPrefixBox.Text = EditingAccount.CheckNumberPrefix
            nextCheckSuffixBox.Text = EditingAccount.CheckNumberSuffix
            leadingZeros.Value = CDec(EditingAccount.CheckNumberLeadingZeros)
            fractionalCodeBox.Text = EditingAccount.FractionalCode

            ' Guid.Empty marks an account with no stored logo. Otherwise the image is loaded twice
            ' so the field and the box hold separate objects, as in browseLogoButton_Click.
            If Not EditingAccount.LogoImage = Guid.Empty Then
                _logoImage = DBManager.LoadImage(EditingAccount.LogoImage)
                logoImageBox.Image = DBManager.LoadImage(EditingAccount.LogoImage)
                logoImageBox.Refresh()
            End If
            If Not EditingAccount.SignatureImage = Guid.Empty Then
                _signatureImage = DBManager.LoadImage(EditingAccount.SignatureImage)
                signatureImageBox.Image = DBManager.LoadImage(EditingAccount.SignatureImage)
                signatureImageBox.Refresh()
            End If

            EditingAccount = Nothing

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only full names go into the list. CreateAccount later maps the chosen text back to a user
    ''' with GetUser. Clearing first keeps repeated calls from adding duplicates.
    ''' </summary>
    Private Sub LoadHolders()
        Try
            accountHolderBox.Items.Clear()

            If DBManager.Users IsNot Nothing Then
                For Each userItem As User In DBManager.Users
                    accountHolderBox.Items.Add(userItem.FullName)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only bank names go into the list, and every later lookup goes by name through GetBank.
    ''' Clearing first lets the bank buttons call this again after a change without duplicating
    ''' entries.
    ''' </summary>
    Private Sub LoadBanks()
        Try
            bankBox.Items.Clear()

            If DBManager.Banks IsNot Nothing Then
                For Each bankItem As Bank In DBManager.Banks
                    bankBox.Items.Add(bankItem.Name)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The loop adds leadingZeros.Value zeros: a value of 3 gives "000", and 0 gives the range 0 To
    ''' -1, which adds none. The parts are joined with no separators, so routing "123", account
    ''' "456", prefix "A", two zeros, number "7" and an empty suffix give "123456A007".
    ''' </summary>
    Private Sub RefreshMICRPreview()
        Dim leadingZeroString As String = ""

        For i As Integer = 0 To CInt(leadingZeros.Value - 1)
            leadingZeroString &= "0"
        Next

        micrLinePreviewBox.Text = routingNumberBox.Text & accountNumberBox.Text & nextCheckPrefixBox.Text & leadingZeroString & nextCheckNumberBox.Text & nextCheckSuffixBox.Text
    End Sub

    Private Sub leadingZeros_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles leadingZeros.ValueChanged
        RefreshMICRPreview()
    End Sub

    ''' <summary>
    ''' The open help window is reused while it is visible. Once it has been closed, a new
    ''' HelpWindow is made before the page is loaded. The page path is built from the application's
    ''' startup folder.
    ''' </summary>
    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click

        Try
            If helpForm Is Nothing Then
                helpForm = New HelpWindow
            End If

            If helpForm.Visible = False Then
                helpForm = New HelpWindow
            End If

            helpForm.WebBrowser1.Url = New Uri(Application.StartupPath & "\Help\Basic Function 2.htm")
            helpForm.Show()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Flips the tooltips and stores the new state in My.Settings.ShowToolTips. Load and
    ''' RefreshSuperToolTipStatus read this setting to set up the button and SuperTooltip1.
    ''' </summary>
    Private Sub extraHelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles extraHelpButton.Click

        Try

            SuperTooltip1.Enabled = Not SuperTooltip1.Enabled
            My.Settings.ShowToolTips = SuperTooltip1.Enabled

            If My.Settings.ShowToolTips = True Then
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
