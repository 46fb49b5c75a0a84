Imports GalraRen

''' <summary>
''' GalraRen's start-up jobs: the database it connects to, the login, its settings file, the
''' history store and the navigation between windows.
''' </summary>
Public Class CoreTests

    <Fact>
    Public Sub ConnectsToTheChosenOrTheDefaultDatabase()
        ' The session starts out connected to its own database file, as the Data Source in
        ' connectionstring shows.
        Using s As New TestSession()
            Assert.Contains("Data Source='" & s.DbPath & "'", connectionstring)
            ' The default database is the file named GlobalMDBFileName in the program's start-up
            ' folder. Its path is kept because the test later moves it aside and puts it back.
            Dim template As String = GetFullAppStartupPath() & GlobalMDBFileName

            ' A chosen file that is not a database is forgotten, and the default one is used.
            Dim bad As String = Path.Combine(s.Dir, "bad.mdb")
            ' A text file with a database name exists but cannot be opened as a database. That is
            ' the case in which the chosen file is dropped and the default is used.
            File.WriteAllText(bad, "not a database")
            WriteTarotDBSettingToIniFile(bad)
            Using dialogs As New DialogAnswers()
                Assert.Equal(1, InitializeMDBConnectionString())
            End Using
            Assert.Contains("Data Source='" & template & "'", connectionstring)
            Dim chosen As String = "unread"
            ' chosen starts as a non-empty marker, so the empty result proves the read overwrote
            ' it and the bad file name was cleared from the settings.
            ReadSelectedTarotDBFilenameFromIniFile(chosen)
            Assert.Equal("", chosen)

            ' Without a usable default database: -1 when it is missing, -2 when it is invalid.
            File.Move(template, template & ".keep")
            ' The Finally block puts the default database back even when an assertion fails, so
            ' later tests still find it.
            Try
                Assert.Equal(-1, InitializeMDBConnectionString())
                ' On -1 the connection string is left empty rather than naming the missing file.
                Assert.Equal("", connectionstring)
                ' A non-database file at the default path turns the missing case (-1) into the
                ' invalid case (-2).
                File.WriteAllText(template, "not a database")
                Using dialogs As New DialogAnswers()
                    Assert.Equal(-2, InitializeMDBConnectionString())
                End Using
            Finally
                ' The replacement file is deleted first, because File.Move fails when its target
                ' already exists.
                File.Delete(template)
                File.Move(template & ".keep", template)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LoginCreatesAndChecksAccounts()
        Using s As New TestSession()
            Dim login As New FrmUserLogin()
            login.Show()
            ' The name is typed with spaces around it, and the account is later found under the
            ' trimmed name.
            login.TextBoxUserName.Text = " alice "
            login.TextBoxPassword.Text = "secret"
            Using dialogs As New DialogAnswers()
                ' Logging in before any account exists is refused with exactly one message.
                login.ButtonLogin.PerformClick()
                Assert.Contains("Wrong user name or password", dialogs.Seen.Single())
            End Using
            ' Creating the account from the same fields also logs on. It disposes the form, sets
            ' the active user name and clears the cancelled flag.
            login.ButtonCreateAccount.PerformClick()
            Assert.True(login.IsDisposed)
            Assert.Equal("alice", strActiveUserName)
            Assert.False(isUserLoginCancelled)

            login = New FrmUserLogin()
            login.Show()
            login.TextBoxUserName.Text = "alice"
            ' The three clicks give three messages, in order: empty password, wrong password, and
            ' a creation under a name already in tblUsers.
            Using dialogs As New DialogAnswers()
                login.TextBoxPassword.Text = ""
                login.ButtonLogin.PerformClick()
                login.TextBoxPassword.Text = "wrong"
                login.ButtonLogin.PerformClick()
                login.TextBoxPassword.Text = "other"
                login.ButtonCreateAccount.PerformClick()
                Assert.Equal(3, dialogs.Seen.Count)
                Assert.Contains("enter a password", dialogs.Seen(0))
                Assert.Contains("Wrong user name or password", dialogs.Seen(1))
                Assert.Contains("already taken", dialogs.Seen(2))
            End Using
            ' The refused creation added no row. COUNT(*) comes back from s.Sql as a Long, so the
            ' expected value is 1L.
            Assert.Equal(1L, s.Sql("SELECT COUNT(*) FROM tblUsers"))
            login.TextBoxPassword.Text = "secret"
            login.ButtonLogin.PerformClick()
            Assert.True(isUserLoggedOn)

            login = New FrmUserLogin()
            login.Show()
            login.ButtonCancel.PerformClick()
            Assert.True(isUserLoginCancelled)

            ' A database without the accounts table, or no database at all, answers -1.
            s.Sql("DROP TABLE tblUsers")
            ' With tblUsers dropped, both creating and checking an account answer -1.
            Assert.Equal(-1, CreateUserAccountInDB("carol", "pw"))
            Assert.Equal(-1, isUserAccountExistsInDB("alice", "secret"))
            ' Overwriting the database file makes it unreadable. Creation still answers -1, now
            ' with a single "not found or corrupt" message.
            File.WriteAllText(s.DbPath, "not a database")
            Using dialogs As New DialogAnswers()
                Assert.Equal(-1, CreateUserAccountInDB("carol", "pw"))
                Assert.Contains("Database not found or is corrupt", dialogs.Seen.Single())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAreWrittenAndReadBack()
        Using s As New TestSession()
            WriteSelectedTarotDeckToIniFile("My deck", "my deck folder")
            WriteSoundsEnabledConfigToIniFile("False")
            WriteMusicEnabledConfigToIniFile("True")
            Dim title As String = "", folder As String = "", db As String = ""
            Assert.Equal(1, ReadSelectedTarotDeckFromIniFile(title, folder))
            ' The database file name was not written in this test, yet it reads back as the
            ' session's database path.
            ReadSelectedTarotDBFilenameFromIniFile(db)
            Assert.Equal({"My deck", "my deck folder", s.DbPath}, {title, folder, db})

            ' The flags are set opposite to the stored values ("False" for sounds, "True" for
            ' music). The asserts therefore prove that the call reads them from the settings file.
            canPlaySounds = True
            canPlayMusic = False
            SetSoundsConfigurationOnApplication()
            Assert.False(canPlaySounds)
            Assert.True(canPlayMusic)
            canPlaySounds = False
            canPlayMusic = True
        End Using
    End Sub

    <Fact>
    Public Sub HistoryIsSavedListedOpenedAndDeleted()
        Using s As New TestSession()
            Dim reading As String = "The Tower – it's a sudden change"
            ' The first store of a reading answers 1. Storing the same text again answers 0 and
            ' leaves the count at 1.
            Assert.Equal(1, CreateNewTarotHistoryRecordInDB("tester", reading, 1, "10:00", "01-01-2026"))
            ' The same reading again is recognised by its MD5 hash and not stored twice.
            Assert.Equal(0, CreateNewTarotHistoryRecordInDB("tester", reading, 2, "10:01", "01-01-2026"))
            Assert.Equal(1, CountUserTarotHistoryRecords("tester"))

            ' The stored hash is read back from the HistoryDataMD5Hash column as 32 lowercase hex
            ' digits. It then serves as the key to fetch and to delete the reading.
            Dim hash As String = FetchUserHistoryFieldRowsFromDB("tester", "HistoryDataMD5Hash")(0)
            Assert.Matches("^[0-9a-f]{32}$", hash)
            Assert.Equal(reading, FetchUserHistoryRecordFromDB("tester", hash))

            DeleteRecordWithUserNameAndMD5Hash("tester", hash)
            Assert.Equal(0, CountUserTarotHistoryRecords("tester"))
        End Using
    End Sub

    <Fact>
    Public Sub NavigationOpensAndDisposesWindows()
        Using s As New TestSession()
            ' The navigation window shows the logged-on user in TextBox1 as "Logged on User:
            ' <name>".
            Assert.Equal("Logged on User: <bob>", s.ShowNavigation().TextBox1.Text)

            ' NavigateToForm opens a window by its form name and keeps it in TmpFrmMorningWindow.
            ' "Dispose All" clears the opened flag and disposes the window.
            NavigateToForm("FrmMorning")
            Assert.True(IsMorningWindowOpened)
            Dim morning As FrmMorning = TmpFrmMorningWindow
            Assert.True(morning.Visible)
            NavigateToForm("Dispose All")
            Assert.False(IsMorningWindowOpened)
            Assert.True(morning.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub TheBarReleasesTheMouseBeforeItsJobsRun()
        Using s As New TestSession()
            Dim bar As OutlookBar = s.ShowNavigation().OutlookBar1
            ' The value is nullable, so the wait can tell whether the handler ran at all.
            Dim captured As Boolean? = Nothing
            ' Capture is read inside ButtonClicked. False means the bar released the mouse before
            ' raising the event.
            AddHandler bar.ButtonClicked, Sub() captured = bar.Capture
            ' A real press and release from the X server, on the "Morning" row.
            Dim p As System.Drawing.Point = bar.PointToScreen(New System.Drawing.Point(20, bar.ButtonHeight * 5 + bar.ButtonHeight \ 2))
            ' The external command is waited for, so the click has been sent before the test waits
            ' for the handler.
            Diagnostics.Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " click 1").WaitForExit()
            DialogAnswers.WaitFor(Function() captured.HasValue)
            Assert.False(captured.Value)
            Assert.True(IsMorningWindowOpened)
        End Using
    End Sub

    <Fact>
    Public Sub EachCloseButtonSitsBesideTheRowOfTheWindowItCloses()
        Using s As New TestSession()
            Dim nav As FrmNavigate = s.ShowNavigation()
            Dim bar As OutlookBar = nav.OutlookBar1
            ' Each pair is a close button's name and the text of its bar row. The numbers do not
            ' follow row order: Button4 closes Morning and Button5 closes Oracle.
            Dim closes As String(,) = {{"Button1", "Spread"}, {"Button2", "Shuffle"}, {"Button3", "Prayers"}, {"Button5", "Oracle"},
                {"Button4", "Morning"}, {"Button6", "Reader"}, {"Button7", "Email"}, {"Button8", "Update"}, {"Button9", "Laws"},
                {"Button10", "All Cards"}, {"Button11", "P2P Net."}}
            For i As Integer = 0 To closes.GetUpperBound(0)
                Dim button As Control = nav.Controls(closes(i, 0))
                Dim row As Integer = bar.Buttons.IndexOf(bar.Buttons.First(Function(b) b.Text = closes(i, 1)))
                ' The button's vertical centre, measured from the bar's top, must fall inside its
                ' row. Row r spans r*ButtonHeight to (r+1)*ButtonHeight-1, so with height 30 row 2
                ' spans 60 to 89.
                Assert.InRange(button.Top + button.Height \ 2 - bar.Top, row * bar.ButtonHeight, (row + 1) * bar.ButtonHeight - 1)
            Next
        End Using
    End Sub
End Class
