Imports System.Data.OleDb
Imports System.Threading

Public Class PrimaryLogin


    Dim _chkThread As Thread

    Private _enableAutoLogin As Boolean = False
    Public Property EnableAutoLogin() As Boolean
        Get
            Return _enableAutoLogin
        End Get
        Set(ByVal value As Boolean)
            _enableAutoLogin = value
        End Set
    End Property

    Dim _InstallUpdate As Boolean = False
    Public Property InstallUpdate() As Boolean
        Get
            Return _InstallUpdate
        End Get
        Set(ByVal value As Boolean)
            _InstallUpdate = value
        End Set
    End Property

    Dim _updatePath As String = ""
    Public Property UpdatePath() As String
        Get
            Return _updatePath
        End Get
        Set(ByVal value As String)
            _updatePath = value
        End Set
    End Property

    Dim _showNoUpdates As Boolean = False
    Public Property ShowNoUpdates() As Boolean
        Get
            Return _showNoUpdates
        End Get
        Set(ByVal value As Boolean)
            _showNoUpdates = value
        End Set
    End Property

    Dim _downloadPCT As Integer = 0
    Private Property DownloadPCT() As Integer
        Get
            Return _downloadPCT
        End Get
        Set(ByVal value As Integer)
            _downloadPCT = value
        End Set
    End Property

    Private Delegate Sub UpdateStatusInfo(ByVal Str As String, ByVal Value As Integer)
    Private UpdateS As UpdateStatusInfo = New UpdateStatusInfo(AddressOf UpdateStatus)

    ''' <summary>
    ''' Writes the status text and sets the bar to the given value. Callers pass 25 while the update
    ''' check starts, 50 once an update is found, and 100 when done.
    ''' </summary>
    Private Sub UpdateStatus(ByVal Str As String, ByVal value As Integer)
        Try
            Me.signinStatusLabel.Text = Str
            Me.signinProgressBar.Value = value
            Me.signinProgressBar.Refresh()
            Me.signinStatusLabel.Refresh()
        Catch ex As Exception
            System.Console.WriteLine("PrimaryLogin-UpdateStatus -> " + ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Delegate for the second half of the bar, used during a download so that its 0–100 percent
    ''' fills the 50–100 range.
    ''' </summary>
    Private UpdateSecond As UpdateStatusInfo = New UpdateStatusInfo(AddressOf UpdateStatusSecondary)

    Private Sub UpdateStatusSecondary(ByVal Str As String, ByVal value As Integer)
        Try
            Me.signinStatusLabel.Text = Str
            ' Halves the value and adds 50. For example, 40 becomes 70 and 100 becomes 100. VB's
            ' "/" gives a Double that is rounded on assignment, so 33 gives 66.5, which becomes
            ' 66.
            Me.signinProgressBar.Value = (50 + (value / 2))
            Me.signinProgressBar.Refresh()
            Me.signinStatusLabel.Refresh()
        Catch ex As Exception
            System.Console.WriteLine("PrimaryLogin-UpdateStatus -> " + ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the checker's asynchronous request. UpdChk calls this through InitiateUPDCHK with
    ''' Me.Invoke, so the request begins on the form's thread. Any exception raised while starting
    ''' it is swallowed.
    ''' </summary>
    Private Sub CheckForUpdatesAsync(ByVal webServ As CS.ComServices.UpdateChecker, ByVal itemNumber As String, ByVal currentVersion As String)
        Try
            webServ.CheckForUpdatesAsync(itemNumber, currentVersion)
        Catch ex As Exception

        End Try
    End Sub

    Private Delegate Sub InitiateUpdateChk(ByVal webServ As CS.ComServices.UpdateChecker, ByVal itemNumber As String, ByVal currentVersion As String)
    Private InitiateUPDCHK As InitiateUpdateChk = New InitiateUpdateChk(AddressOf CheckForUpdatesAsync)

    ''' <summary>
    ''' Runs on _chkThread after a successful login. Every path either starts the asynchronous check
    ''' or calls CompletedUPDCHK(""), which ends the dialog with OK so the login can proceed without
    ''' an update.
    ''' </summary>
    Private Sub UpdChk()
        Try
            'initialize and invoke
            Dim args(1) As Object
            args(0) = "Checking for updates..."
            args(1) = 25

            ' The method runs off the form's thread, so the label and bar are updated through
            ' Invoke. The direct call covers the case where it is already on the form's thread.
            If Me.signinProgressBar.InvokeRequired Then
                Me.signinProgressBar.Invoke(UpdateS, args)
            Else
                UpdateS.Invoke(args(0), args(1))
            End If

            ' Kept in the updb field so that DisposeUpdateCheckerSub can cancel this request when
            ' the cancel button is pressed.
            updb = New CS.ComServices.UpdateChecker()
            Dim version As String
            Dim domstr As String = ""
            version = ""

            Try
                If My.Computer.Network.IsAvailable Then
                    Try
                        ' The first ping only acts as a probe. Its return value is ignored, and
                        ' only an exception marks the network as unusable. The second ping must
                        ' return True before the check is sent.
                        Dim bpingworks As Boolean

                        bpingworks = True
                        Try
                            My.Computer.Network.Ping("www.updates.example", 200)
                        Catch ex As Exception
                            bpingworks = False
                        End Try


                        If bpingworks Then
                            If My.Computer.Network.Ping("www.updates.example", 500) Then
                                version = My.Application.Info.Version.ToString

                                updb.Timeout = 10000

                                ' Removing before adding ensures FinishedCheckingUpdates is
                                ' attached only once. The Disposed handler also ends the dialog if
                                ' the checker is disposed.
                                RemoveHandler updb.CheckForUpdatesCompleted, AddressOf FinishedCheckingUpdates
                                AddHandler updb.CheckForUpdatesCompleted, AddressOf FinishedCheckingUpdates
                                AddHandler updb.Disposed, AddressOf EndUpdateChecker

                                ' The argument order matches InitiateUpdateChk: the checker, the
                                ' item number string, and the running application version.
                                Dim argsN(2) As Object
                                argsN(0) = updb
                                argsN(1) = "100001"
                                argsN(2) = version

                                Me.Invoke(InitiateUPDCHK, argsN)
                            Else
                                CompletedUPDCHK("")
                            End If
                        Else
                            CompletedUPDCHK("")
                        End If
                    Catch ex As Exception
                        ' Ends the dialog before rethrowing. The rethrown exception is caught by
                        ' the enclosing Catch and written to the console.
                        CompletedUPDCHK("")
                        Throw ex
                    End Try
                Else
                    CompletedUPDCHK("")
                End If
            Catch ex As Exception
                System.Console.WriteLine(ex.ToString)
                domstr = ""
            End Try

        Catch ex As Exception
            MessageBox.Show("PrimaryLogin-UpdChk -> " + ex.ToString)
        Finally
            'dont dispose here
        End Try
    End Sub

    ''' <summary>
    ''' Disposal of the checker counts as "no update" and finishes the dialog through
    ''' CompletedUPDCHK.
    ''' </summary>
    Private Sub EndUpdateChecker(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            CompletedUPDCHK("")
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub FinishedCheckingUpdates(ByVal sender As Object, ByVal e As CheckStudioPersonalV2.CS.ComServices.CheckForUpdatesCompletedEventArgs)
        Try
            If e.Cancelled = False Then
                If e.Error Is Nothing Then
                    If My.Application.Info.Version.ToString = e.Result Or e.Result = "" Then
                        CompletedUPDCHK("")
                    Else
                        CompletedUPDCHK(e.Result)
                    End If
                Else
                    CompletedUPDCHK("")
                End If
            Else
                'canceled for some reason
                CompletedUPDCHK("")
            End If
        Catch ex As Exception
            CompletedUPDCHK("")
        End Try
    End Sub

    Private Delegate Sub InitiateUpdateDownload(ByVal url As String)
    Private InitiateUPDD As InitiateUpdateDownload = New InitiateUpdateDownload(AddressOf DownloadInstallUpdate)

    ''' <summary>
    ''' An empty or null updstr means no update, so the bar is set to 100, the thread pauses 100 ms
    ''' and the dialog result becomes OK. Otherwise updstr is split on "*" and the second piece is
    ''' passed to DownloadInstallUpdate as the URL. A string without "*" makes index 1 throw, and
    ''' the Catch writes that to the console.
    ''' </summary>
    Private Sub CompletedUPDCHK(ByVal updstr As String)
        Try
            If String.IsNullOrEmpty(updstr) = False Then
                Dim args(1) As Object
                Dim argsA(0) As String

                'looks like update available - download and install
                Dim updCheckArr() As String = Split(updstr, "*")
                args(0) = "Update found, downloading..."
                args(1) = 50
                ' Invoke on the bar lets this run from the checker thread or from the completion
                ' event alike.
                Me.signinProgressBar.Invoke(UpdateS, args)

                'update found - go install it

                argsA(0) = updCheckArr(1)
                Me.Invoke(InitiateUPDD, argsA)

            Else
                Dim args(1) As Object
                args(0) = "Done"
                args(1) = 100
                Me.signinProgressBar.Invoke(UpdateS, args)
                'nothing found
                Thread.Sleep(100)
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The file is saved as ProductUpdate.msi under the per-user application data folder. That path
    ''' is stored in My.Settings.UpdatePath before the asynchronous download starts. Progress and
    ''' completion then arrive through DownloadUpdateProgress and DownloadUpdateComplete.
    ''' </summary>
    Private Sub DownloadInstallUpdate(ByVal url As String)
        Try
            Dim request As System.Net.WebRequest
            request = System.Net.WebRequest.Create(url)

            Dim TargFile As String = ""
            TargFile = Application.UserAppDataPath & "\ProductUpdate.msi"
            My.Settings.UpdatePath = TargFile
            webc = New System.Net.WebClient
            ' Removing before adding keeps each handler attached once on this WebClient.
            RemoveHandler webc.DownloadProgressChanged, AddressOf DownloadUpdateProgress
            RemoveHandler webc.DownloadFileCompleted, AddressOf DownloadUpdateComplete

            AddHandler webc.DownloadProgressChanged, AddressOf DownloadUpdateProgress
            AddHandler webc.DownloadFileCompleted, AddressOf DownloadUpdateComplete

            webc.DownloadFileAsync(New Uri(url), TargFile)

        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Delegate Sub UpdateProgressBar()
    ''' <summary>
    ''' Uses the same 50 + percent/2 mapping as UpdateStatusSecondary, reading the last percentage
    ''' stored in DownloadPCT.
    ''' </summary>
    Private Sub UpdatePBar()
        Try
            Me.signinProgressBar.Value = (50 + (DownloadPCT / 2))
            Me.signinProgressBar.Refresh()
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the reported percentage, then puts it both in the status text and in the bar through
    ''' UpdateSecond. For example, 60% reads "downloading...60%" and sets the bar to 80.
    ''' </summary>
    Private Sub DownloadUpdateProgress(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        Try

            DownloadPCT = e.ProgressPercentage

            Dim argsA() As Object
            Dim updPbar As UpdateProgressBar = New UpdateProgressBar(AddressOf UpdatePBar)

            argsA = New Object(1) {}
            argsA(0) = "Update found, downloading..." & DownloadPCT & "%"

            argsA(1) = DownloadPCT

            Me.signinProgressBar.Invoke(UpdateSecond, argsA)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' After a successful download, the user chooses between installing on close and installing on
    ''' restart. Yes sets UpdateOnClose, returns Cancel and closes the form through the CloseForm
    ''' delegate. No sets UpdateOnRestart and returns OK. A cancelled or failed download returns OK
    ''' without changing these settings.
    ''' </summary>
    Private Sub DownloadUpdateComplete(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Try
            If e.Cancelled = False AndAlso e.Error Is Nothing Then
                Dim args(1) As Object
                args(0) = "Update found, download completed"
                args(1) = 100
                Me.signinProgressBar.Invoke(UpdateSecond, args)

                'ask about install
                Dim title As String = ""
                Dim updMsg As String = ""
                Dim result As DialogResult
                updMsg = "This update will be installed the next time you restart Check Studio." & vbCrLf & vbCrLf & "Would you like to restart Check Studio now?"
                title = "Install Update Now?"
                result = MessageBox.Show(updMsg, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = Windows.Forms.DialogResult.Yes Then
                    'update now
                    Dim cForm As CloseForm = New CloseForm(AddressOf CloseMainForm)
                    My.Settings.UpdateOnClose = True
                    My.Settings.UpdateOnRestart = False
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Invoke(cForm)
                Else
                    'update on restart
                    My.Settings.UpdateOnRestart = True
                    My.Settings.UpdateOnClose = False
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' The sender is the WebClient created in DownloadInstallUpdate. It is disposed here
            ' whichever branch ran, including after an exception.
            CType(sender, System.Net.WebClient).Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Locks the inputs and shows the cancel button before trying the login, so no second attempt
    ''' can start while one is running. AttempL re-enables them on failure.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Try
            OK.Enabled = False
            PictureBox1.Enabled = False
            PictureBox1.Image = My.Resources.errorButton2
            UsernameTextBox.Enabled = False
            PasswordTextBox.Enabled = False
            autoLogin.Enabled = False
            cancelBut.Visible = True
            AttempL()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PasswordTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PasswordTextBox.KeyPress
        ' Character 13 is Enter. It triggers the same steps as the OK button, and setting Handled
        ' keeps the key from reaching the text box.
        If e.KeyChar = Microsoft.VisualBasic.Chr(13) Then
            OK.Enabled = False
            PictureBox1.Enabled = False
            PictureBox1.Image = My.Resources.errorButton2
            UsernameTextBox.Enabled = False
            PasswordTextBox.Enabled = False
            autoLogin.Enabled = False
            cancelBut.Visible = True
            e.Handled = 1
            AttempL()
        End If
    End Sub

    ''' <summary>
    ''' Checks each user in DBManager.Users in turn. On the first match it records CurrentUser,
    ''' starts the update check on _chkThread, saves the auto-login choice and returns. If no user
    ''' matches, the form controls are restored for another try.
    ''' </summary>
    Private Sub AttempL(Optional ByVal autoLoginUser As Boolean = False)
        Try
            Dim loginSuccess As Boolean
            Me.signinStatusLabel.Visible = True
            Me.signinProgressBar.Visible = True
            Me.signinProgressBar.Value = 0
            Me.Refresh()

            Dim u As CheckStudioPersonalV2.User
            Dim utf8 As New System.Text.UTF8Encoding

            For Each u In CheckStudioPersonalV2.DBManager.Users
                loginSuccess = False
                ' The user ID comparison ignores case, and both inputs are trimmed. The stored
                ' password is compared with the MD5Pass bytes of the typed password, decoded as
                ' UTF-8. Because "And" does not short-circuit, the hash is computed for every
                ' user.
                If UCase(u.UserID) = UCase(UsernameTextBox.Text.Trim) And _
                    u.Password = utf8.GetString(CheckStudioPersonalV2.DBManager.MD5Pass(PasswordTextBox.Text.Trim)) Then
                    loginSuccess = True
                Else
                    ' With autoLoginUser set, a user also matches when their ID exactly equals the
                    ' decrypted saved user name. This comparison is case-sensitive, and no
                    ' password is needed.
                    If autoLoginUser Then
                        If String.IsNullOrEmpty(My.Settings.AutoLoginUser) = False Then
                            If u.UserID = UsernameShared.Decrypt(Convert.FromBase64String(My.Settings.AutoLoginUser)) Then
                                loginSuccess = True
                            End If
                        End If
                    End If
                End If
                If loginSuccess Then
                    CheckStudioPersonalV2.DBManager.CurrentUser = u.ID


                    ' The update check runs on its own thread so the form stays responsive. That
                    ' thread closes the dialog through CompletedUPDCHK or the download handlers.
                    _chkThread = New Thread(AddressOf UpdChk)
                    _chkThread.Start()

                    'save autologin settings
                    My.Settings.AutoLogin = autoLogin.Checked
                    ' The user name is saved only when auto-login is ticked. Unticking only clears
                    ' the AutoLogin flag and leaves the old saved name.
                    If autoLogin.Checked Then
                        My.Settings.AutoLoginUser = UsernameShared.EncryptUserName(u.UserID)
                    End If

                    Exit Sub
                End If
            Next

            signinStatusLabel.Text = "Login failed, please try again..."
            PasswordTextBox.Focus()
            PasswordTextBox.SelectAll()

            OK.Enabled = True
            PictureBox1.Enabled = True
            UsernameTextBox.Enabled = True
            PasswordTextBox.Enabled = True
            autoLogin.Enabled = True
            cancelBut.Visible = False
            PictureBox1.Image = My.Resources.errorButton1
            Me.signinProgressBar.Visible = False
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try

    End Sub

    Private Sub LogoPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub


    Private Delegate Sub CloseForm()
    ''' <summary>
    ''' Target of the CloseForm delegate, invoked after the user chooses to restart and install now.
    ''' </summary>
    Private Sub CloseMainForm()
        Try
            Me.Close()
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub PrimaryLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            autoLogin.Checked = My.Settings.AutoLogin
            ' Auto-login needs three things: the saved flag, EnableAutoLogin set by the caller
            ' before the form loads, and a saved user name. The name is stored as Base64 and
            ' decoded before decryption.
            If (My.Settings.AutoLogin) And _
               (Me.EnableAutoLogin) AndAlso _
               (String.IsNullOrEmpty(My.Settings.AutoLoginUser) = False) Then
                'try autologin!
                Dim autoLoginUser As String = UsernameShared.Decrypt(Convert.FromBase64String(My.Settings.AutoLoginUser))
                Dim u As User
                ' For every user whose ID equals the decrypted name, the controls are locked and
                ' AttempL(True) is called. Inside AttempL that user matches through the auto-login
                ' branch.
                For Each u In CheckStudioPersonalV2.DBManager.Users
                    If u.UserID = autoLoginUser Then
                        'found user
                        UsernameTextBox.Text = u.UserID
                        Me.Invalidate()
                        OK.Enabled = False
                        PictureBox1.Enabled = False
                        PictureBox1.Image = My.Resources.errorButton2
                        UsernameTextBox.Enabled = False
                        PasswordTextBox.Enabled = False
                        autoLogin.Enabled = False
                        cancelBut.Visible = True
                        AttempL(True)
                    End If
                Next

            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Delegate Sub CancelUpdater(ByVal userState As Object)
    Private DisposeUpdateChecker As CancelUpdater = New CancelUpdater(AddressOf Me.DisposeUpdateCheckerSub)

    ''' <summary>
    ''' Cancels the download if one was started, then cancels the update check. It runs on the
    ''' form's thread through the DisposeUpdateChecker delegate.
    ''' </summary>
    Private Sub DisposeUpdateCheckerSub(ByVal userState As Object)
        Try
            If Me.webc Is Nothing = False Then
                webc.CancelAsync()
            End If
            Me.updb.CancelAsync(Nothing)
            cancelBut.Visible = False
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Invoking DisposeUpdateChecker with a single Nothing argument matches the CancelUpdater
    ''' signature.
    ''' </summary>
    Private Sub cancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBut.Click
        Try
            Dim args(0) As Object
            args(0) = Nothing
            Me.Invoke(DisposeUpdateChecker, args)
        Catch ex As Exception
            System.Console.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Delegate Sub InitActualDL()

    Private updatesDone As Boolean = False
    Private updateForm As CheckForUpdates
    ''' <summary>
    ''' Created in UpdChk for each check, and read by DisposeUpdateCheckerSub for cancelling.
    ''' </summary>
    Private updb As CheckStudioPersonalV2.CS.ComServices.UpdateChecker
    ''' <summary>
    ''' Stays Nothing until a download starts. DisposeUpdateCheckerSub tests for this before
    ''' cancelling.
    ''' </summary>
    Private webc As System.Net.WebClient
End Class
