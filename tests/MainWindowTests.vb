''' <summary>
''' Drives the main window's login, user management, backup, restore and options code against a
''' fresh test store, much as the user interface would. Each test starts from TestStore.Fresh,
''' builds users or accounts through DBManager, and reads results back from DBManager, often after
''' TestStore.Reload so that only saved state counts. DialogAnswers answers the modal boxes in the
''' order given, so no test waits on a person. Backup and tooltip tests change the shared
''' My.Settings object, so each one sets the values it depends on before acting.
''' </summary>
Public Class MainWindowTests
    ''' <summary>
    ''' Stores the password as the tests expect the app to compare it: the MD5Pass bytes read back
    ''' as a UTF-8 string. Returns the user fetched again by full name, so the caller holds the
    ''' stored record and its ID rather than the object it built.
    ''' </summary>
    Private Shared Function AddUser(ByVal userID As String, ByVal password As String) As User
        Dim u As New User With {.FullName = userID & " Tester", .UserID = userID, _
                                .Password = New Text.UTF8Encoding().GetString(DBManager.MD5Pass(password))}
        ' The add must succeed here; the next test shows that it returns False when the full name
        ' is already taken.
        Assert.True(DBManager.AddUser(u, True))
        Return DBManager.GetUser(u.FullName)
    End Function

    <Fact>
    Public Sub LoginAcceptsOnlyTheUsersPassword()
        ' A second user lets the first attempt use a password that is valid, but for the wrong
        ' account.
        TestStore.Fresh()
        AddUser("other", "other1")
        Dim ann As User = AddUser("ann", "secret1")
        ' -1 means nobody is logged in; the asserts below check that a failed attempt leaves it
        ' so.
        DBManager.CurrentUser = -1
        Using login As New PrimaryLogin
            login.Show()
            ' Upper case against the stored "ann": the later success shows the user ID is matched
            ' regardless of case, so only the password makes this attempt fail.
            login.UsernameTextBox.Text = "ANN"
            login.PasswordTextBox.Text = "other1"
            login.OK.PerformClick()
            Assert.Equal("Login failed, please try again...", login.signinStatusLabel.Text)
            Assert.Equal(-1, DBManager.CurrentUser)

            login.PasswordTextBox.Text = "secret1"
            login.OK.PerformClick()
            ' A successful login sets CurrentUser to the matched user's ID.
            Assert.Equal(ann.ID, DBManager.CurrentUser)

            ' The login closes once its update check, which finds no update host here, has ended.
            Dim giveUp As Date = Now.AddSeconds(30)
            ' Pumps the message loop every 20 ms so the form can handle its own close. The
            ' 30-second limit makes a hang fail the assert below instead of stalling the whole
            ' run.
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
        ' The full name is ann's "ann Tester" apart from case and a trailing space, with a
        ' different user ID. The add must be refused, so full names are compared trimmed and
        ' without regard to case.
        Assert.False(DBManager.AddUser(New User With {.FullName = "ANN TESTER ", .UserID = "ann2"}, True))

        ann.Comments = "keeps the books"
        Assert.True(DBManager.UpdateUser(ann))
        ' Reload drops anything held in memory, so the count and the comment below come from what
        ' UpdateUser saved; the refused add must have left no second record.
        TestStore.Reload()
        Assert.Equal(1, DBManager.Users.Count)
        Assert.Equal("keeps the books", DBManager.GetUser(ann.ID).Comments)

        ' 0 is the result the test expects from a successful delete.
        Assert.Equal(0, DBManager.DeleteUser(ann))
        Assert.Empty(DBManager.Users)

        ' A user renamed to a later user's full name replaces only itself.
        ann = AddUser("ann", "secret1")
        AddUser("bob", "secret2")
        ' ann's full name now equals bob's exactly before ann is saved.
        ann.FullName = "bob Tester"
        DBManager.UpdateUser(ann)
        ' Two distinct IDs must remain: saving ann may neither overwrite bob's record nor merge
        ' the two users into one.
        Assert.Equal(2, DBManager.Users.Select(Function(u) u.ID).Distinct.Count)
    End Sub

    ''' <summary>
    ''' The editor shows a user's password and SSN, so a user without the right to manage users
    ''' cannot open another user in it, from the card or from the pane's link.
    ''' </summary>
    <Fact>
    Public Sub AUserWithoutUserRightsCannotOpenAnotherUser()
        TestStore.Fresh()
        Dim ann As User = AddUser("ann", "secret1")
        Dim kim As User = AddUser("kim", "secret2")
        ' kim loses only the Users right, and the change is saved before kim becomes the current
        ' user.
        kim.SecurityRights.Users = False
        DBManager.UpdateUser(kim)
        DBManager.CurrentUser = kim.ID
        ' The pane draws its cards into a CardViewer that is the header's first control, which the
        ' next lines reach into.
        Dim header As New TD.Eyefinder.HeaderControl
        Dim users As New UserPaneHandler(header)
        users.LoadUserPane()
        ' ann's card, another user's, becomes the selection that OpenSelectedForEditing acts on.
        DirectCast(header.Controls(0), CardViewer).CardTable.Controls.OfType(Of UserDisplayCard).Single(Function(c) c.UserID = ann.ID).Selected = True

        Dim opened As Boolean
        ' If a "User Editor" window appears, this records it and closes it at once. The "Save User
        ' Changes?" prompt that closing may raise is answered No, so nothing is written.
        Dim open As New Action(Of Form)(Sub(f)
                                            opened = True
                                            f.Close()
                                        End Sub)
        Using New DialogAnswers("User Editor", open, "Save User Changes?", "No")
            users.OpenSelectedForEditing()
        End Using
        Assert.False(opened)
    End Sub

    <Fact>
    Public Sub BackupThenRestoreBringsBackTheSavedData()
        TestStore.Fresh()
        DBManager.AddAccount(New Account With {.Name = "Checking"})
        ' No extension is given: ExecuteBackup adds .vdb3 itself, as the next check shows.
        Dim backup As String = IO.Path.Combine(Environment.CurrentDirectory, "Saved")
        DBManager.ExecuteBackup(backup, True)
        Assert.True(IO.File.Exists(backup & ".vdb3"))

        ' Added after the backup, so a restore that really replaces the data must lose it.
        DBManager.AddAccount(New Account With {.Name = "Savings"})
        ' The success box is answered so the restore cannot block.
        Using New DialogAnswers("Restore Successful", "OK")
            DBManager.ExecuteRestore(backup & ".vdb3")
        End Using
        ' Reload so the asserts see the restored file instead of the data held from before.
        TestStore.Reload()

        Assert.NotNull(DBManager.GetAccount("Checking"))
        Assert.Null(DBManager.GetAccount("Savings"))
    End Sub

    <Fact>
    Public Sub BackupReplacesAnExistingFile()
        TestStore.Fresh()
        DBManager.AddAccount(New Account With {.Name = "Checking"})
        Dim backup As String = IO.Path.Combine(Environment.CurrentDirectory, "Saved")
        ' A file with different content already sits at the backup's name.
        IO.File.WriteAllText(backup & ".vdb3", "an older backup")

        ' A "Backup Failed" box, should one appear, is answered so it cannot block. The result is
        ' judged only by the file's bytes below.
        Using New DialogAnswers("Backup Failed", "OK")
            DBManager.ExecuteBackup(backup, True)
        End Using

        ' The backup must be a byte-for-byte copy of the live database file, so the older text is
        ' gone.
        Assert.Equal(IO.File.ReadAllBytes(DBManager.SQLSDF), IO.File.ReadAllBytes(backup & ".vdb3"))
    End Sub

    <Fact>
    Public Sub AutomaticBackupKeepsOnlyTheNewestOfItsOwnBackupsByTheTimeInTheirNames()
        TestStore.Fresh()
        Dim folder As String = IO.Directory.CreateDirectory("Backups").FullName
        ' Not a backup, so the pruning must leave it.
        IO.File.WriteAllText(IO.Path.Combine(folder, "notes.txt"), "")
        ' A copy keeps its source's time, so after a restore the newest backup can carry the oldest time.
        Dim olds As New List(Of String)
        ' Four earlier backups, named 9, 8, 7 and 6 days back. Their write times are days -29, -28
        ' and -27 for i = 1 to 3 but -30 for i = 4, so olds(3) is the newest by name and the
        ' oldest on disk.
        For i As Integer = 1 To 4
            Dim made As Date = Now.AddDays(-10 + i)
            ' Names follow month-day-year---hour-minute-second with unpadded numbers and end in
            ' .vdb3.
            olds.Add("CSBackupDB-" & made.Month & "-" & made.Day & "-" & made.Year & "---" & made.Hour & "-" & made.Minute & "-" & made.Second & ".vdb3")
            IO.File.WriteAllText(IO.Path.Combine(folder, olds.Last), "")
            IO.File.SetLastWriteTime(IO.Path.Combine(folder, olds.Last), Now.AddDays(-30 + If(i = 4, 0, i)))
        Next
        ' It starts like olds(0) but does not fit the name pattern, so it must stay even though
        ' its name carries the oldest time.
        Dim lookAlike As String = olds(0).Replace(".vdb3", " - Copy.vdb3")
        IO.File.WriteAllText(IO.Path.Combine(folder, lookAlike), "")
        CheckStudioPersonalV2.My.MySettings.Default.DefaultBackupLocation = folder
        ' With a limit of 3, the new backup, olds(3) and olds(2) stay, and olds(0) and olds(1) are
        ' removed. Choosing by write time would have removed olds(3) instead.
        CheckStudioPersonalV2.My.MySettings.Default.BackupCount = 3

        DBManager.AutomaticBackup()

        Dim left As String() = IO.Directory.GetFiles(folder).Select(Function(f) IO.Path.GetFileName(f)).ToArray
        ' 5 = notes.txt, the look-alike, olds(2), olds(3) and the one new backup.
        Assert.Equal(5, left.Length)
        Assert.Contains("notes.txt", left)
        Assert.Contains(lookAlike, left)
        Assert.Contains(olds(2), left)
        Assert.Contains(olds(3), left)
        ' Exactly one new backup was written.
        Assert.Single(left.Except(olds).Where(Function(f) f.StartsWith("CSBackupDB-") AndAlso f <> lookAlike))

        ' A chosen folder that does not exist yet, as Options offers it, is made and gets the backup.
        Dim chosen As String = IO.Path.Combine(folder, "Not Yet Made")
        CheckStudioPersonalV2.My.MySettings.Default.DefaultBackupLocation = chosen
        DBManager.AutomaticBackup()
        Assert.Single(IO.Directory.GetFiles(chosen, "CSBackupDB-*.vdb3"))
    End Sub

    <Fact>
    Public Sub OptionsStaysOpenAfterBrowseAndKeepsTheFolder()
        TestStore.Fresh()
        Dim folder As String = IO.Directory.CreateDirectory("Backups").FullName
        CheckStudioPersonalV2.My.MySettings.Default.DefaultBackupLocation = folder
        ' Answered in order: Browse in Options, OK in the folder picker, then OK back in Options.
        ' The last two answers can only land if Options is still open after Browse.
        Using options As New OptionsForm, dialogs As New DialogAnswers("Options", "Browse", "Browse For Folder", "OK", "Options", "OK")
            options.ShowDialog()
            Assert.True(dialogs.AllAnswered)
            ' Browsing and accepting the same folder must leave the shown folder as it was.
            Assert.Equal(folder, options.backupFolder.Text)
        End Using
        ' OK keeps the setting on that same folder.
        Assert.Equal(folder, CheckStudioPersonalV2.My.MySettings.Default.DefaultBackupLocation)
    End Sub

    <Fact>
    Public Sub UserEditorOpensWithExtraHelpOff()
        TestStore.Fresh()
        ' Set before the editor is built, so the editor starts with extra help off.
        CheckStudioPersonalV2.My.MySettings.Default.ShowToolTips = False
        Using editor As New UserEditor
            editor.Show()
            ' Both the tooltip component and the button text must reflect the off state.
            Assert.False(editor.SuperTooltip1.Enabled)
            Assert.Equal("Turn ON Tooltips", editor.extraHelpButton.Text)
        End Using
        ' Restores the shared setting for the tests that follow.
        CheckStudioPersonalV2.My.MySettings.Default.ShowToolTips = True
    End Sub
End Class
