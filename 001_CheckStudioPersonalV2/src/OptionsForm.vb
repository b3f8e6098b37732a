''' <summary>
''' An options dialog that reads the application's saved settings into its controls, lets the user
''' edit them, and writes them back only when OK is pressed. On load, the printer and user lists are
''' filled before the settings are applied, because each saved printer or user is selected only if
''' it is already in its list. The two check boxes switch the backup-count and login-user controls
''' on and off. Most handlers catch exceptions and either write them to the console or ignore them,
''' so a failure leaves the form open instead of crashing.
''' </summary>
Public Class OptionsForm
    Dim fDialog As New FolderBrowserDialog()

    ''' <summary>
    ''' Builds a path next to the per-user application data folder, replacing its last segment with
    ''' "Backups": for example, "C:\A\B\C" becomes "C:\A\B\Backups". It returns an empty string if
    ''' anything throws.
    ''' </summary>
    Private Function DefaultBackupFolder() As String
        Try
            Dim path As String = Application.UserAppDataPath
            Dim array As String() = Split(path, "\")
            Dim path2 As String = ""
            ' Drops the last path segment, so rejoining the array with a trailing backslash on
            ' each part gives the parent folder.
            ReDim Preserve array(UBound(array) - 1)
            For Each i As String In array
                path2 = path2 + i + "\"
            Next

            Return path2 + "Backups"
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
            Return ""
        End Try
    End Function

    Private Sub browseBackupFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles browseBackupFolder.Click
        Try
            fDialog.Description = "Select the folder where Check Studio will store automatic backups."
            If Not String.IsNullOrEmpty(backupFolder.Text) Then
                ' Opens the dialog at the folder already typed, so the user starts from the
                ' current choice.
                fDialog.SelectedPath = backupFolder.Text
            End If
            If fDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If Not String.IsNullOrEmpty(fDialog.SelectedPath) Then
                    backupFolder.Text = fDialog.SelectedPath
                End If
            End If
            ' Puts the caret just before the last character so the end of a long path stays in
            ' view.
            backupFolder.SelectionStart = backupFolder.Text.Length - 1
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Sub automaticBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles automaticBackup.CheckedChanged
        Try
            If automaticBackup.Checked Then
                backupCount.Enabled = True
            Else
                backupCount.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' MOST RECENT PROCESS:  Initialize form data
            InitializeFormControls()
        Catch ex As Exception

        End Try
    End Sub

    ' INITIALIZE Form Controls
    Private Sub InitializeFormControls()
        Try
            ' Printers and users must be loaded before LoadSettings, which checks list contents
            ' before selecting saved values.
            LoadPrinters(Me.defaultCheckPrinters)
            LoadPrinters(Me.defaultReportPrinters)
            LoadUsers()
            LoadSettings()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadPrinters(ByRef combo As ComboBox)
        Try
            ' A new PrinterSettings reports the system default printer, so that printer is
            ' selected first. LoadSettings may then replace it with a saved one.
            Dim printerSettings As New System.Drawing.Printing.PrinterSettings()

            combo.Items.Clear()

            For Each printer As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                combo.Items.Add(printer)
            Next

            combo.SelectedItem = printerSettings.PrinterName
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Sub LoadUsers()
        Try
            Dim user As User
            loginAs.Items.Clear()
            For Each user In DBManager.Users
                loginAs.Items.Add(user.UserID)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ' LOAD data
    Private Sub LoadSettings()
        Try
            'UI
            If Not String.IsNullOrEmpty(My.Settings.DefaultBackupLocation) Then
                backupFolder.Text = My.Settings.DefaultBackupLocation
            Else
                backupFolder.Text = DefaultBackupFolder()
            End If
            backupFolder.SelectionStart = backupFolder.Text.Length - 1
            If Not String.IsNullOrEmpty(My.Settings.DefaultCheckPrinter) AndAlso Me.defaultCheckPrinters.Items.Contains(My.Settings.DefaultCheckPrinter) Then
                Me.defaultCheckPrinters.SelectedItem = My.Settings.DefaultCheckPrinter
            End If
            If Not String.IsNullOrEmpty(My.Settings.DefaultReportPrinter) AndAlso Me.defaultReportPrinters.Items.Contains(My.Settings.DefaultReportPrinter) Then
                Me.defaultReportPrinters.SelectedItem = My.Settings.DefaultReportPrinter
            End If
            ' The Enabled state is set here as well as in the CheckedChanged handler.
            Me.automaticBackup.Checked = My.Settings.AutoBackup
            If Me.automaticBackup.Checked Then
                Me.backupCount.Enabled = True
            Else
                Me.backupCount.Enabled = False
            End If
            Me.backupCount.Value = My.Settings.BackupCount
            ' The setting stores the opposite of the check box. Setting Checked raises
            ' requireLogin_CheckedChanged, which enables or disables loginAs.
            Me.requireLogin.Checked = Not My.Settings.AutoLogin
            If Not String.IsNullOrEmpty(My.Settings.AutoLoginUser) Then
                ' The saved user is Base64 text that is decoded to bytes and passed to
                ' UsernameShared.Decrypt before it is matched against the list.
                If Me.loginAs.Items.Contains(UsernameShared.Decrypt(Convert.FromBase64String(My.Settings.AutoLoginUser))) Then
                    Me.loginAs.SelectedItem = UsernameShared.Decrypt(Convert.FromBase64String(My.Settings.AutoLoginUser))
                Else
                    ' No early exit, so if several users have the Users right, the last one in
                    ' DBManager.Users ends up selected.
                    For Each user As User In DBManager.Users
                        ' User in settings no longer exists in database, select a Users security user
                        If user.SecurityRights.Users Then
                            Me.loginAs.SelectedItem = user.UserID
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub okBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okBut.Click
        Try
            ' SAVE settings
            If Not String.IsNullOrEmpty(backupFolder.Text) Then
                My.Settings.DefaultBackupLocation = backupFolder.Text
            End If
            My.Settings.AutoBackup = automaticBackup.Checked
            My.Settings.BackupCount = Convert.ToInt32(Me.backupCount.Value)
            My.Settings.DefaultCheckPrinter = Me.defaultCheckPrinters.Text
            My.Settings.DefaultReportPrinter = Me.defaultReportPrinters.Text
            My.Settings.AutoLogin = Not Me.requireLogin.Checked
            ' The login user is re-encrypted only when auto-login is on. Otherwise the previously
            ' stored value is kept.
            If My.Settings.AutoLogin Then
                My.Settings.AutoLoginUser = UsernameShared.EncryptUserName(Me.loginAs.Text)
            End If
            ' Reached only if every assignment succeeds. On an exception the form stays open.
            Me.Close()
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Sub cancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBut.Click
        ' Closes without writing any setting, so edits made in the dialog are dropped.
        Me.Close()
    End Sub

    Private Sub requireLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles requireLogin.CheckedChanged
        If Me.requireLogin.Checked Then
            Me.loginAs.Enabled = False
        Else
            Me.loginAs.Enabled = True
        End If
    End Sub
End Class
