Public Class MainWindowTests
    Private Shared Function AddUser(ByVal userID As String, ByVal password As String) As User
        Dim u As New User With {.FullName = userID & " Tester", .UserID = userID, _
                                .Password = New Text.UTF8Encoding().GetString(DBManager.MD5Pass(password))}
        Assert.True(DBManager.AddUser(u, True))
        Return DBManager.GetUser(u.FullName)
    End Function

    <Fact>
    Public Sub LoginAcceptsOnlyTheUsersPassword()
        TestStore.Fresh()
        AddUser("other", "other1")
        Dim ann As User = AddUser("ann", "secret1")
        DBManager.CurrentUser = -1
        Using login As New PrimaryLogin
            login.Show()
            login.UsernameTextBox.Text = "ANN"
            login.PasswordTextBox.Text = "other1"
            login.OK.PerformClick()
            Assert.Equal("Login failed, please try again...", login.signinStatusLabel.Text)
            Assert.Equal(-1, DBManager.CurrentUser)

            login.PasswordTextBox.Text = "secret1"
            login.OK.PerformClick()
            Assert.Equal(ann.ID, DBManager.CurrentUser)

            ' The login closes once its update check, which finds no update host here, has ended.
            Dim giveUp As Date = Now.AddSeconds(30)
            Do Until login.DialogResult = DialogResult.OK OrElse Now > giveUp
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.Equal(DialogResult.OK, login.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub UsersAreAddedUpdatedAndDeletedByFullName()
        TestStore.Fresh()
        Dim ann As User = AddUser("ann", "secret1")
        Assert.False(DBManager.AddUser(New User With {.FullName = "ANN TESTER ", .UserID = "ann2"}, True))

        ann.Comments = "keeps the books"
        Assert.True(DBManager.UpdateUser(ann))
        TestStore.Reload()
        Assert.Equal(1, DBManager.Users.Count)
        Assert.Equal("keeps the books", DBManager.GetUser(ann.ID).Comments)

        Assert.Equal(0, DBManager.DeleteUser(ann))
        Assert.Empty(DBManager.Users)
    End Sub

    <Fact>
    Public Sub BackupThenRestoreBringsBackTheSavedData()
        TestStore.Fresh()
        DBManager.AddAccount(New Account With {.Name = "Checking"})
        Dim backup As String = IO.Path.Combine(Environment.CurrentDirectory, "Saved")
        DBManager.ExecuteBackup(backup, True)
        Assert.True(IO.File.Exists(backup & ".vdb3"))

        DBManager.AddAccount(New Account With {.Name = "Savings"})
        Using New DialogAnswers("Restore Successful", "OK")
            DBManager.ExecuteRestore(backup & ".vdb3")
        End Using
        TestStore.Reload()

        Assert.NotNull(DBManager.GetAccount("Checking"))
        Assert.Null(DBManager.GetAccount("Savings"))
    End Sub

    <Fact>
    Public Sub AutomaticBackupKeepsOnlyBackupCountFiles()
        TestStore.Fresh()
        Dim folder As String = IO.Directory.CreateDirectory("Backups").FullName
        For i As Integer = 1 To 4
            Dim old As String = IO.Path.Combine(folder, "old" & i & ".vdb3")
            IO.File.WriteAllText(old, "")
            IO.File.SetLastWriteTime(old, Now.AddDays(-10 + i))
        Next
        CheckStudioPersonalV2.My.MySettings.Default.DefaultBackupLocation = folder
        CheckStudioPersonalV2.My.MySettings.Default.BackupCount = 3

        DBManager.AutomaticBackup()

        Dim left As String() = IO.Directory.GetFiles(folder).Select(Function(f) IO.Path.GetFileName(f)).ToArray
        Assert.Equal(3, left.Length)
        Assert.Contains("old3.vdb3", left)
        Assert.Contains("old4.vdb3", left)
        Assert.Contains(left, Function(f) f.StartsWith("CSBackupDB-"))
    End Sub
End Class
