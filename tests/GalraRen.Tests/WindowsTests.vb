Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports GalraRen
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' The jobs of GalraRen's windows: Settings, History, Prayers, Morning, Laws, Reader, All Cards,
''' About, CustomDB and Help, each driven through its form, then the rules they rest on. The
''' navigation bar is not started here, so a form is created and registered the way NavigateToForm
''' does it.
''' </summary>
Public Class WindowsTests

    ''' <summary>A zip holding a deck's files at its root, the way decks are shared.</summary>
    Private Shared Function ZipDeck(ByVal s As TestSession, ByVal name As String, ByVal title As String) As String
        ' The zip is written beside the session's other files, from a deck built under "unzipped".
        Dim zip As String = Path.Combine(s.Dir, name & ".zip")
        ' FastZip with recursion off and an empty filter puts the deck's files at the zip's root
        ' with no enclosing folder. A deck made without a title therefore yields a zip with no
        ' decktitle.txt. Call is needed for VB to invoke a method on a new object as a statement.
        Call New FastZip().CreateZip(zip, TestSession.MakeDeck(Path.Combine(s.Dir, "unzipped"), name, title), False, "")
        Return zip
    End Function

    Private Shared Function DecksDir(ByVal s As TestSession) As String
        ' TestSession points the program's path at the session folder, so this is where the
        ' program counts and stores decks.
        Return Path.Combine(s.Dir, "tarotdecks")
    End Function

    Private Shared Function Rows(ByVal list As ListView, ByVal column As Integer) As String()
        ' Column 0 is the item's own text, because a ListView item's first subitem is the item
        ' itself. The result follows list order.
        Return list.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems(column).Text).ToArray()
    End Function

    Private Shared Sub CheckRows(ByVal list As ListView, ByVal column As Integer, ByVal ParamArray texts() As String)
        For Each r As ListViewItem In list.Items
            ' Every row is set, not only the matches, so checks left from earlier steps are
            ' cleared. An empty texts list unchecks everything.
            r.Checked = texts.Contains(r.SubItems(column).Text)
        Next
    End Sub

    ''' <summary>Writes an executable shell script.</summary>
    Private Shared Sub WriteScript(ByVal file As String, ByVal body As String)
        ' The file gets a shebang line and a trailing newline so the shell can run it directly.
        IO.File.WriteAllText(file, "#!/bin/sh" & vbLf & body & vbLf)
        ' Waits for chmod to finish so the script is executable before anything starts it.
        Process.Start("chmod", "+x '" & file & "'").WaitForExit()
    End Sub

    <Fact>
    Public Sub SettingsImportsChoosesReindexesAndDeletesDecks()
        Using s As New TestSession()
            TestSession.MakeDeck(DecksDir(s), strDefaultTarotDeckFoldername, strDefaultTarotDeckTitle)
            Dim source As String = TestSession.MakeDeck(s.Dir, "Folder Deck", "Folder Deck")
            Dim zipped As String = ZipDeck(s, "zipped", "Zipped Deck")
            Dim untitled As String = ZipDeck(s, "untitled", Nothing)

            TmpFrmSettingsWindow = New FrmSettings()
            Dim settings As FrmSettings = TmpFrmSettingsWindow
            settings.Show()
            ' Column 0 shows deck titles and column 1 shows folder names; at first only the
            ' default deck exists.
            Assert.Equal({strDefaultTarotDeckTitle}, Rows(settings.ListView1, 0))
            Assert.Equal("Total Decks found in <tarotdecks> folder: 1", settings.Label1.Text)

            ' Mono's file dialogs open no file while they stand in a missing ~/Desktop, so they
            ' start in the session's folder here.
            settings.FolderBrowserDialog1.SelectedPath = source
            ' The folder dialog's path is preset to the folder deck, so the two OK answers accept
            ' that dialog and then the result message.
            settings.OpenFileDialog1.InitialDirectory = s.Dir
            Using dialogs As New DialogAnswers("OK", "OK")
                settings.Button3.PerformClick()
                Assert.Contains("was imported", dialogs.Seen.Last())
            End Using
            Using dialogs As New DialogAnswers(zipped, "OK")
                settings.Button5.PerformClick()
                Assert.Contains("were imported", dialogs.Seen.Last())
            End Using
            Using dialogs As New DialogAnswers(untitled, "OK")
                settings.Button5.PerformClick()
                Assert.Contains("does not contain a valid Tarot Deck", dialogs.Seen.Last())
            End Using
            ' An answer in the quoted-names form selects both zips at once. One of them has no
            ' title, so the batch reports an error.
            Using dialogs As New DialogAnswers("""zipped.zip"" ""untitled.zip""", "OK")
                settings.Button5.PerformClick()
                Assert.Contains("error while processing", dialogs.Seen.Last())
            End Using
            ' The zipped deck appears only once although it was imported twice, and its folder is
            ' named after its title, "Zipped Deck", not after the zip.
            Assert.Equal({"Folder Deck", strDefaultTarotDeckFoldername, "Zipped Deck"}, Rows(settings.ListView1, 1).OrderBy(Function(x) x))

            CheckRows(settings.ListView1, 0, "Zipped Deck")
            ' Yes confirms applying the checked deck; OK dismisses the result.
            Using dialogs As New DialogAnswers("Yes", "OK")
                settings.Button1.PerformClick()
                Assert.Contains("applied successfully", dialogs.Seen.Last())
            End Using
            Dim title As String = "", folder As String = ""
            ReadSelectedTarotDeckFromIniFile(title, folder)
            ' The ini file now names the chosen deck by both title and folder.
            Assert.Equal({"Zipped Deck", "Zipped Deck"}, {title, folder})

            TestSession.MakeDeck(DecksDir(s), "copied by hand", "Hand Deck")
            ' A deck copied into the folder by hand appears after a rescan, listed by its title
            ' while its folder keeps its own name.
            settings.Button2.PerformClick()
            Assert.Contains("Hand Deck", Rows(settings.ListView1, 0))

            CheckRows(settings.ListView1, 0, "Folder Deck", strDefaultTarotDeckTitle)
            Using dialogs As New DialogAnswers("Yes")
                ' The default deck was checked too, but only Folder Deck's folder is removed.
                settings.Button4.PerformClick()
            End Using
            Assert.False(Directory.Exists(Path.Combine(DecksDir(s), "Folder Deck")))
            Assert.True(Directory.Exists(Path.Combine(DecksDir(s), strDefaultTarotDeckFoldername)))
            Assert.Equal({"copied by hand", strDefaultTarotDeckFoldername, "Zipped Deck"}, Rows(settings.ListView1, 1).OrderBy(Function(x) x))

            settings.OK.PerformClick()
            Assert.False(IsFormSettingsOpened)
            ' Returns the chosen deck to the default so that no deck choice outlives this test.
            ResetTarotDeckToDefault()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsChangeTheDatabaseAndSaveTheSwitches()
        Using s As New TestSession()
            Dim other As String = Path.Combine(s.Dir, "other.mdb")
            ' The copy is a valid database, while bad.mdb is plain text.
            File.Copy(s.DbPath, other)
            Dim bad As String = Path.Combine(s.Dir, "bad.mdb")
            File.WriteAllText(bad, "not a database")
            TmpFrmSettingsWindow = New FrmSettings()
            Dim settings As FrmSettings = TmpFrmSettingsWindow
            settings.Show()
            ' The box shows the database the session wrote to the ini file.
            Assert.Equal(s.DbPath, settings.TxtSelectedTarotDB.Text)

            settings.TabControl1.SelectedTab = settings.TabPage2
            settings.ofnChangeTarotDB.InitialDirectory = s.Dir
            Using dialogs As New DialogAnswers(bad)
                settings.CmdChangeTarotDB.PerformClick()
                Assert.Contains("not a valid Quarodor Tarot Database", dialogs.Seen.Last())
            End Using
            Using dialogs As New DialogAnswers(other)
                settings.CmdChangeTarotDB.PerformClick()
                Assert.Contains("Successfuly changed", dialogs.Seen.Last())
            End Using
            Assert.Equal(other, settings.TxtSelectedTarotDB.Text)
            ' A successful change rebuilds the shared connection string with the new path in
            ' quotes.
            Assert.Contains("Data Source='" & other & "'", connectionstring)

            settings.CmdResetToDefaultDB.PerformClick()
            ' Reset points the connection string back at the template database in the program
            ' folder.
            Assert.Contains("Data Source='" & GetFullAppStartupPath() & GlobalMDBFileName & "'", connectionstring)
            ' The sentinel "unread" proves the ini read ran and set the stored file name to empty.
            Dim chosen As String = "unread"
            ReadSelectedTarotDBFilenameFromIniFile(chosen)
            Assert.Equal("", chosen)

            settings.TabControl1.SelectedTab = settings.TabPage3
            settings.CheckBox1.Checked = False
            settings.CheckBox2.Checked = True
            ' Button8 applies the two switches to the shared flags and writes them to the ini file
            ' as the text "False" and "True".
            settings.Button8.PerformClick()
            Assert.Equal({False, True}, {canPlaySounds, canPlayMusic})
            Dim sounds As String = "", music As String = ""
            ReadSoundSettingsFromIniFile(sounds, music)
            Assert.Equal({"False", "True"}, {sounds, music})
        End Using
    End Sub

    <Fact>
    Public Sub HistoryListsOpensDeletesClearsAndReindexes()
        Using s As New TestSession()
            For i As Integer = 1 To 3
                ' Record numbers 2, 4 and 6 leave gaps for the reindex to close; the times tell
                ' the rows apart.
                CreateNewTarotHistoryRecordInDB("tester", "Reading " & i, i * 2, "10:0" & i, "01-01-2026")
            Next
            TmpFrmTarotHistoryWindow = New FrmTarotHistory()
            Dim history As FrmTarotHistory = TmpFrmTarotHistoryWindow
            history.Show()
            Assert.Equal({"2", "4", "6"}, Rows(history.ListView1, 1))
            Assert.Equal({"10:01", "10:02", "10:03"}, Rows(history.ListView1, 3))

            history.Button2.PerformClick()
            ' Reindexing renumbers the records 1 to n in their listed order.
            Assert.Equal({"1", "2", "3"}, Rows(history.ListView1, 1))

            CheckRows(history.ListView1, 3, "10:02")
            history.Button4.PerformClick()
            ' After deleting the middle record, the remaining rows keep numbers 1 and 3, and the
            ' database holds two records.
            Assert.Equal({"1", "3"}, Rows(history.ListView1, 1))
            Assert.Equal(2, CountUserTarotHistoryRecords("tester"))

            TmpFrmTarotHistoryWindow = New FrmTarotHistory()
            history = TmpFrmTarotHistoryWindow
            history.Show()
            ' Button5 clears all of the user's records, emptying both the list and the table.
            history.Button5.PerformClick()
            Assert.Empty(history.ListView1.Items)
            Assert.Equal(0, CountUserTarotHistoryRecords("tester"))
            history.Button7.PerformClick()
            Assert.False(IsTarotHistoryWindowOpened)
        End Using
    End Sub

    <Fact>
    Public Sub HistoryOpensTheCheckedRecordInTheReaderAndTheBarLivesOn()
        Using s As New TestSession()
            ' Starts the navigation bar, logging on its own user, whose records are created next.
            Dim nav As FrmNavigate = s.ShowNavigation()
            For i As Integer = 1 To 2
                CreateNewTarotHistoryRecordInDB("bob", "Reading " & i, i, "10:0" & i, "01-01-2026")
            Next
            Dim openSecond As Action(Of Form) =
                Sub(f)
                    Dim history As FrmTarotHistory = CType(f, FrmTarotHistory)
                    CheckRows(history.ListView1, 3, "10:02")
                    history.Button1.PerformClick()
                End Sub
            Using dialogs As New DialogAnswers(openSecond)
                NavigateToForm("FrmTarotHistory")
            End Using
            ' Lets the reader window finish loading before its text is checked.
            Application.DoEvents()
            Assert.Equal("Reading 2", FrmTarotFileReaderWindow.RichTextBox1.Text)
            ' The bar stays visible and enabled, the viewer in the shared field is not disposed,
            ' and the bar still opens other windows.
            Assert.True(nav.Visible AndAlso nav.Enabled)
            Assert.False(TmpFrmTarotViewer.IsDisposed)
            NavigateToForm("FrmMorning")
            Assert.True(TmpFrmMorningWindow.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAndHistoryCloseAsDialogsAndGiveTheBarBack()
        Using s As New TestSession()
            Dim bar As New Form()
            bar.Show()
            ' Builds a handler that finds a button by name anywhere in the form and clicks it,
            ' closing each modal window so ShowDialog returns.
            Dim clickOn As Func(Of String, Action(Of Form)) = Function(name) Sub(f) CType(f.Controls.Find(name, True)(0), Button).PerformClick()
            Using dialogs As New DialogAnswers(clickOn("OK"))
                TmpFrmSettingsWindow = New FrmSettings()
                TmpFrmSettingsWindow.ShowDialog()
            End Using
            Assert.True(bar.Enabled)
            Using dialogs As New DialogAnswers(clickOn("Button7"))
                TmpFrmTarotHistoryWindow = New FrmTarotHistory()
                TmpFrmTarotHistoryWindow.ShowDialog()
            End Using
            Assert.True(bar.Enabled)
            Assert.False(IsFormSettingsOpened OrElse IsTarotHistoryWindowOpened)
        End Using
    End Sub

    <Fact>
    Public Sub PrayersRepeatDeclareAndGiveATokenNumber()
        Using s As New TestSession()
            FrmMainMessengerWindow = New FrmMain()
            Dim prayers As FrmMain = FrmMainMessengerWindow
            Try
                prayers.Show()
                prayers.TxtLineToRepeat.Text = "Amen"
                prayers.RadioButton1.Checked = True
                prayers.TxtCount.Text = "3"
                Using dialogs As New DialogAnswers()
                    prayers.Button2.PerformClick()
                    ' Count mode with a count of 3 repeats the line three times, each time
                    ' followed by a space.
                    Assert.Equal("Amen Amen Amen ", prayers.TxtLines.Text)
                    prayers.Button1.PerformClick()
                    prayers.TxtLineToRepeat.Text = ""
                    prayers.Button1.PerformClick()
                    ' Three messages are seen in all. The second carries the line, and the third,
                    ' given an empty line, carries the default prayer from the resources.
                    Assert.Equal(3, dialogs.Seen.Count)
                    Assert.Contains("Amen", dialogs.Seen(1))
                    Assert.Contains(GalraRen.My.Resources.Resource1.DefaultPrayer1, dialogs.Seen(2))
                End Using

                prayers.ToolStripMenuItem1.PerformClick()
                ' The menu item copies the repeated lines to the clipboard.
                Assert.Equal("Amen Amen Amen ", Clipboard.GetText())

                prayers.TxtLineToRepeat.Text = "Bless"
                prayers.RadioButton2.Checked = True
                prayers.Button2.PerformClick()
                ' The second mode runs on a timer against a progress maximum of 60. The test waits
                ' for text to appear, stops with Button3, then waits for Button2 to be enabled
                ' again.
                Assert.Equal(60, prayers.ProgressBar1.Maximum)
                DialogAnswers.WaitFor(Function() prayers.TxtLines.Text.Contains("Bless"))
                prayers.Button3.PerformClick()
                DialogAnswers.WaitFor(Function() prayers.Button2.Enabled)

                prayers.RadioButton3.Checked = True
                prayers.Button2.PerformClick()
                ' The third mode is stopped after at least three progress steps. It still ends
                ' with the completion text and Button2 enabled.
                DialogAnswers.WaitFor(Function() prayers.ProgressBar1.Value >= 3)
                prayers.Button3.PerformClick()
                DialogAnswers.WaitFor(Function() prayers.TxtLines.Text.Contains("Prayer Acomplished Successfully"))
                Assert.True(prayers.Button2.Enabled)

                prayers.Button4.PerformClick()
                ' The token text must start with its label followed by a digit.
                Assert.Matches("^Generated random number is: \d", prayers.TxtVerifyTokenNumber.Text)

                prayers.AboutToolStripMenuItem.PerformClick()
                Assert.Single(Application.OpenForms.OfType(Of AboutBox1)())
            Finally
                ' Closing goes through the navigation bar, which is not started here.
                IsFrmMainMessengerWindowOpened = False
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MorningGivesTheDayReadingInTheMorningHours()
        Using s As New TestSession()
            For Each day As String In {"Chaos", "Bad", "Amusing", "Good", "Lucky"}
                ' One reading is inserted at index 0 for each of the five conditions, so whichever
                ' condition is drawn finds exactly one text.
                s.Sql("INSERT INTO tblMorningReading VALUES ('" & day & "', 0, 'A " & day & " day')")
            Next
            TmpFrmMorningWindow = New FrmMorning()
            Dim morning As FrmMorning = TmpFrmMorningWindow
            morning.Show()
            ' The expected state depends on the clock: hours 4 to 11 inclusive count as morning.
            Dim isMorning As Boolean = DateTime.Now.Hour >= 4 AndAlso DateTime.Now.Hour <= 11
            Assert.Equal(isMorning, morning.Button1.Enabled)
            Assert.Equal(isMorning, Not morning.TextBox1.Text.StartsWith("Current phase of time is not"))

            ' What Button1 runs in the morning.
            morning.AutoSelectMorningMessage()
            ' Takes the condition named in angle brackets, for example "<Good>" gives Good, whose
            ' reading must be "A Good day".
            Dim condition As String = System.Text.RegularExpressions.Regex.Match(morning.TextBox1.Text, "<(\w+)>").Groups(1).Value
            Assert.Equal("A " & condition & " day", morning.RichTextBox1.Text)

            morning.CloseFormMorningWindow()
            Assert.False(IsMorningWindowOpened)
        End Using
    End Sub

    ' Printing the laws needs a printer, and Mono finds none here.
    <Fact>
    Public Sub LawsShowBothTexts()
        Using s As New TestSession()
            TmpFrmTenAngelicCommandmentsWindow = New FrmTenAngelicCommandments()
            Dim laws As FrmTenAngelicCommandments = TmpFrmTenAngelicCommandmentsWindow
            laws.Show()
            Assert.Equal("Placeholder:    the text of the ten angelic commandments is not in this repository.", laws.TextBox1.Text)
            ' Button3 switches the box to the second text, and Button2 closes the window.
            laws.Button3.PerformClick()
            Assert.Equal("Placeholder:    the text of the 89 commandments is not in this repository.", laws.TextBox1.Text)
            laws.Button2.PerformClick()
            Assert.False(IsTenAngelicCommandmentsWindowOpened)
        End Using
    End Sub

    ''' <summary>
    ''' Runs doc's print job the way a print controller does, on pages whose margins are bounds,
    ''' drawn into bitmaps since there is no printer here. Returns the number of pages.
    ''' </summary>
    Private Shared Function PrintPages(ByVal doc As PrintDocument, ByVal bounds As Rectangle) As Integer
        ' The three print events are protected, so each is raised by reflection with its event
        ' arguments.
        Dim raise As Action(Of String, Object) = Sub(name, args) GetType(PrintDocument).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc, {args})
        raise("OnBeginPrint", New PrintEventArgs())
        Dim pages As Integer = 0
        Dim more As Boolean = True
        While more AndAlso pages < 100
            ' The bitmap adds the left and top margins again on the far sides, so the bounds sit
            ' centred. For example, bounds (20, 20, 300, h) give a page 340 wide and h + 40 high.
            Using page As New Bitmap(bounds.Right + bounds.Left, bounds.Bottom + bounds.Top), g As Graphics = Graphics.FromImage(page)
                ' The margin bounds, the page bounds and no page settings are what a print handler
                ' reads.
                Dim e As New PrintPageEventArgs(g, bounds, New Rectangle(Point.Empty, page.Size), Nothing)
                raise("OnPrintPage", e)
                ' Pages continue while the handler sets HasMorePages. The cap of 100 stops a
                ' document that never clears it from looping forever.
                more = e.HasMorePages
            End Using
            pages += 1
        End While
        raise("OnEndPrint", New PrintEventArgs())
        Return pages
    End Function

    <Fact>
    Public Sub ReaderSavesOpensAndEdits()
        Using s As New TestSession()
            FrmTarotFileReaderWindow = New FrmTarotFileReader()
            Dim reader As FrmTarotFileReader = FrmTarotFileReaderWindow
            Try
                reader.Show()
                ' A new document resets the title to the default with a time suffix and empties
                ' the text.
                reader.ToolStripButton5.PerformClick()
                Assert.StartsWith(strDefaultFileReaderTitle & " - Quarodor -Time ", reader.Text)
                Assert.Equal("", reader.RichTextBox1.Text)

                Dim saved As String = Path.Combine(s.Dir, "reading.rtf")
                reader.RichTextBox1.Text = "The Star" & vbLf & "hope"
                Using dialogs As New DialogAnswers(saved)
                    reader.ToolStripButton3.PerformClick()
                End Using
                ' Save As writes RTF and puts the file's path in the title.
                Assert.StartsWith("{\rtf", File.ReadAllText(saved))
                Assert.Equal(strDefaultFileReaderTitle & " - " & saved, reader.Text)
                reader.RichTextBox1.AppendText(" again")
                ' Plain Save now writes to the same file with no dialog.
                reader.ToolStripButton2.PerformClick()

                reader.ToolStripButton5.PerformClick()
                Using dialogs As New DialogAnswers(saved)
                    reader.ToolStripButton1.PerformClick()
                End Using
                ' After a new document and Open, the appended text is back. TrimEnd ignores any
                ' trailing newline the RTF load adds.
                Assert.Equal("The Star" & vbLf & "hope again", reader.RichTextBox1.Text.TrimEnd())
                reader.RichTextBox1.Text = "The Star"

                reader.ToolStripMenuItem7.PerformClick()
                reader.ToolStripMenuItem6.PerformClick()
                Assert.Equal("", reader.RichTextBox1.Text)
                reader.ToolStripMenuItem8.PerformClick()
                reader.ToolStripMenuItem13.PerformClick()
                ' Newlines are dropped before comparing, so only the doubled text counts, not how
                ' the copies are joined.
                Assert.Equal("The StarThe Star", reader.RichTextBox1.Text.Replace(vbLf, ""))

                Using dialogs As New DialogAnswers("OK")
                    reader.CopyAllInformationToolStripMenuItem.PerformClick()
                End Using
                reader.ToolStripButton5.PerformClick()
                reader.ToolStripButton10.PerformClick()
                ' Button10 pastes the stored information into the empty document.
                Assert.Equal(strTarotInformationStorage, reader.RichTextBox1.Text)
                Using dialogs As New DialogAnswers("OK")
                    reader.PurgeActiveTarotInformationToolStripMenuItem.PerformClick()
                End Using
                Assert.False(IsTarotInformationStorageFilled)

                ' Button11 ends the text with the product information, and Button12 adds the card
                ' list taken from the database.
                reader.ToolStripButton11.PerformClick()
                Assert.EndsWith(STRPRODUCTINFO1, reader.RichTextBox1.Text)
                reader.ToolStripButton12.PerformClick()
                Assert.Contains("Card07:    The Chariot", reader.RichTextBox1.Text)

                Using dialogs As New DialogAnswers("OK")
                    reader.AboutQuarodorTarotFileReaderToolStripMenuItem.PerformClick()
                    Assert.Contains("Version", dialogs.Seen.Single())
                End Using
            Finally
                ' Closing goes through the navigation bar, which is not started here.
                IsFormTarotFileReaderOpened = False
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReaderPrintsItsTextOverAsManyPagesAsItNeeds()
        Using s As New TestSession()
            FrmTarotFileReaderWindow = New FrmTarotFileReader()
            Dim reader As FrmTarotFileReader = FrmTarotFileReaderWindow
            Try
                reader.Show()
                ' One hundred numbered lines, each followed by a line break except the last.
                reader.RichTextBox1.Text = String.Join(vbLf, Enumerable.Range(1, 100).Select(Function(i) "line " & i))
                Dim lineHeight As Single
                Using page As New Bitmap(10, 10), g As Graphics = Graphics.FromImage(page)
                    ' Half the height of two lines gives the spacing of one line in the box's
                    ' font.
                    lineHeight = g.MeasureString("line" & vbLf & "line", reader.RichTextBox1.Font).Height / 2
                End Using
                ' Ten lines a page, then all of them on one page.
                Assert.Equal(10, PrintPages(reader.PrintDocument1, New Rectangle(20, 20, 300, CInt(10.5 * lineHeight))))
                Assert.Equal(1, PrintPages(reader.PrintDocument1, New Rectangle(20, 20, 300, CInt(100.5 * lineHeight))))
            Finally
                IsFormTarotFileReaderOpened = False
            End Try
        End Using
    End Sub

    ''' <summary>The laws print through TextPrint3; TextPrint2 and TextPrint4 lay out pages the same way.</summary>
    <Fact>
    Public Sub LawsPrintTheirTextOverAsManyPagesAsItNeedsEachTime()
        Dim text As String = String.Join(vbCrLf, Enumerable.Range(1, 10).Select(Function(i) "law " & i))
        ' The test takes a row to be Font.Height in pixels for this font.
        Dim row As Integer = New Font("Times New Roman", 12).Height
        For Each doc As PrintDocument In {New TextPrint3(text), New TextPrint2(text, ""), New TextPrint4(text, "")}
            ' Four rows a page: 4 + 4 + 2 lines, and the same again when a preview is followed by the print.
            Assert.Equal(3, PrintPages(doc, New Rectangle(20, 20, 300, CInt(4.75 * row))))
            ' The same document objects are printed again, so each must restart its page count
            ' when printing begins.
            Assert.Equal(3, PrintPages(doc, New Rectangle(20, 20, 300, CInt(4.75 * row))))
        Next
    End Sub

    <Fact>
    Public Sub AllCardsShowTheGridMeaningsAndZoom()
        Using s As New TestSession()
            TestSession.MakeDeck(DecksDir(s), strDefaultTarotDeckFoldername, strDefaultTarotDeckTitle)
            ' Each short meaning names its card, so card 7 must show "Meaning of 07".
            s.Sql("UPDATE tblTarotCardShortMeanings SET SHORTMEANINGS = 'Meaning of ' || CARDNAME")
            TmpFrmShowAllCardsWindow = New FrmShowAllCards()
            Dim allCards As FrmShowAllCards = TmpFrmShowAllCardsWindow
            allCards.Show()
            Dim cards As List(Of TarotCard) = allCards.Panel1.Controls.OfType(Of TarotCard)().ToList()
            Assert.Equal(82, cards.Count)
            ' Card 7's image is 17 pixels wide (10 + 7), so the grid shows faces, not backs, and
            ' the text box beside it shows the title from the database.
            Assert.Equal(17, cards(7).Image.Width)
            Assert.Contains("Card7: The Chariot", allCards.Panel1.Controls.OfType(Of TextBox)().Select(Function(t) t.Text))

            ' The handlers of a card's click and of its Zoom link.
            allCards.AllCardsClicks(cards(7), EventArgs.Empty)
            Assert.StartsWith("Card7: The Chariot", allCards.RichTextBox1.Text)
            Assert.Contains("Meaning of 07", allCards.RichTextBox1.Text)
            ' Zoom opens the large view on that card's image, 17 pixels wide.
            allCards.AllLinkLabelsLinkClicked(cards(7).LinkLabelZoom, Nothing)
            Dim large As FrmCardLargeView = TmpFrmCardLargeViewWindow
            Assert.Equal(17, large.PictureBox1.Image.Width)
            allCards.AllLinkLabelsLinkClicked(cards(20).LinkLabelZoom, Nothing)
            ' Zooming card 20 reuses the same window and swaps in its 30-pixel image.
            Assert.Same(large, TmpFrmCardLargeViewWindow)
            Assert.Equal(30, large.PictureBox1.Image.Width)
            large.Close()
            Assert.False(IsCardLargeViewWindowOpened)

            allCards.Button4.PerformClick()
            Assert.False(IsShowAllCardsWindowOpened)
        End Using
    End Sub

    <Fact>
    Public Sub AboutCustomDbAndHelpRun()
        Using s As New TestSession()
            Dim about As New AboutBox1()
            about.Show()
            ' The label shows the assembly version of the program.
            Assert.Equal("Version " & GetType(AboutBox1).Assembly.GetName().Version.ToString(), about.LabelVersion.Text)
            about.OKButton.PerformClick()
            Assert.True(about.IsDisposed)

            ' Help shows the help file of the program folder (in a test, the test host's folder)
            ' with Mono's help viewer, MONO_HELP_VIEWER, here a script that writes the file down.
            Dim helpRecord As String = Path.Combine(s.Dir, "viewer.txt")
            ' The script writes its first argument to a .part file and then renames it. The record
            ' appears only when complete, so the wait never reads half a line.
            WriteScript(Path.Combine(s.Dir, "viewer.sh"), "echo ""$1"" > '" & helpRecord & ".part'; mv '" & helpRecord & ".part' '" & helpRecord & "'")
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Path.Combine(s.Dir, "viewer.sh"))
            Try
                ShowQuarodorFullHelpFile(Nothing)
                DialogAnswers.WaitFor(Function() File.Exists(helpRecord))
            Finally
                Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
            End Try
            ' The viewer received the help file's full path in the program folder, and that file
            ' exists.
            Assert.Equal(AddPathSep(Application.StartupPath) & "WeldaVio Quarodor Oracle help.chm", File.ReadAllText(helpRecord).Trim())
            Assert.True(File.Exists(GetFullAppStartupPath() & "WeldaVio Quarodor Oracle help.chm"))

            ' CustomDB runs FentaBex.exe (found from the current folder under Mono, the program
            ' folder when started as the README says) in the program folder, and waits for it.
            ' A script stands in for the database editor here.
            Dim record As String = Path.Combine(s.Dir, "fentabex.txt")
            ' The script waits a second before recording its working folder, so the record exists
            ' only if the caller waited for it.
            WriteScript(Path.Combine(s.Dir, "FentaBex.exe"), "sleep 1; pwd > '" & record & "'")
            Dim current As String = Environment.CurrentDirectory
            ' The current folder is switched so the script is found there. It is restored in
            ' Finally even if navigation fails.
            Environment.CurrentDirectory = s.Dir
            Try
                NavigateToForm("CustomDB")
            Finally
                Environment.CurrentDirectory = current
            End Try
            ' Both sides get a trailing separator, so the comparison ignores how pwd ends the
            ' folder path.
            Assert.Equal(AddPathSep(Application.StartupPath), AddPathSep(File.ReadAllText(record).Trim()))
        End Using
    End Sub

    <Fact>
    Public Sub DecksNeedATitleFileAndZipsATitle()
        Using s As New TestSession()
            Dim titled As String = TestSession.MakeDeck(s.Dir, "titled", "Moon Deck" & vbLf & "second line")
            ' Only the title file's first line is the title. An empty or missing title file makes
            ' the deck invalid, and importing it as a folder returns 0.
            Assert.Equal("Moon Deck", IsTarotDeckValid(titled))
            File.WriteAllText(Path.Combine(titled, "decktitle.txt"), "")
            Assert.Equal("", IsTarotDeckValid(titled))
            File.Delete(Path.Combine(titled, "decktitle.txt"))
            Assert.Equal("", IsTarotDeckValid(titled))
            Assert.Equal(0, ImportNewTarotDeckFolder(titled))

            ' A zip with no title, or with a title containing a slash, returns -2. A 300-character
            ' title returns -1.
            Assert.Equal(-2, ImportNewTarotDeckZipFile(ZipDeck(s, "untitled", Nothing)))
            Assert.Equal(-2, ImportNewTarotDeckZipFile(ZipDeck(s, "slashed", "Sun/Moon Deck")))
            Assert.Equal(-1, ImportNewTarotDeckZipFile(ZipDeck(s, "long", New String("x"c, 300))))
            ' No folder named after the failed zip remains in the temp folder, and nothing was
            ' added to the decks folder.
            Assert.False(Directory.Exists(Path.Combine(Path.GetTempPath(), "long.zip")))
            Assert.Empty(Directory.GetDirectories(DecksDir(s)))
            Assert.Equal(1, ImportNewTarotDeckZipFile(ZipDeck(s, "moon", "Moon Deck")))
            ' The imported deck's folder is named after its title.
            Assert.Equal({"Moon Deck"}, Directory.GetDirectories(DecksDir(s)).Select(Function(d) Path.GetFileName(d)))
            ' 84 files are the 82 cards, back.png and decktitle.txt.
            Assert.Equal(84, Directory.GetFiles(Path.Combine(DecksDir(s), "Moon Deck")).Length)

            Assert.Equal(1, DeleteTarotDeckFolder("Moon Deck"))
            Assert.Empty(Directory.GetDirectories(DecksDir(s)))
        End Using
    End Sub

    <Fact>
    Public Sub AChosenDeckThatIsGoneFallsBackToTheDefault()
        Using s As New TestSession()
            Dim title As String = "", folder As String = ""
            TestSession.MakeDeck(DecksDir(s), strDefaultTarotDeckFoldername, strDefaultTarotDeckTitle)
            Dim moon As String = TestSession.MakeDeck(DecksDir(s), "moon", "Moon Deck")
            SetTarotDeckOnApplication("Moon Deck", "moon")
            ' While the chosen deck exists it is used, with its folder path ending in a separator.
            Assert.Equal(1, UseAValidTarotDeck(title, folder))
            Assert.Equal({"Moon Deck", AddPathSep(moon)}, {title, folder})

            Directory.Delete(moon, True)
            ' Once the chosen deck's folder is gone, the default deck is used and the choice flag
            ' is cleared.
            Assert.Equal(1, UseAValidTarotDeck(title, folder))
            Assert.Equal({strDefaultTarotDeckTitle, AddPathSep(Path.Combine(DecksDir(s), strDefaultTarotDeckFoldername))}, {title, folder})
            Assert.False(isTarotDeckChosen)

            Directory.Delete(DecksDir(s), True)
            ' With no decks folder at all, the result is -1, yet a card image is still returned.
            Assert.Equal(-1, UseAValidTarotDeck(title, folder))
            Assert.NotNull(GetTarotDeckCardImageByCardNumber(7))
        End Using
    End Sub

    <Fact>
    Public Sub MorningReadingsAreReindexedBeforeOneIsDrawn()
        Using s As New TestSession()
            ' The Good readings have gaps in their indexes, 3, 7 and 9; the single Bad reading
            ' sits at index 5.
            For Each index As Integer In {3, 7, 9}
                s.Sql("INSERT INTO tblMorningReading VALUES ('Good', " & index & ", 'Good " & index & "')")
            Next
            s.Sql("INSERT INTO tblMorningReading VALUES ('Bad', 5, 'Bad 5')")
            Assert.Contains(GetRandomMorningReadingFromDB("Good"), {"Good 3", "Good 7", "Good 9"})
            ' Drawing a Good reading first renumbers the Good rows to 0, 1 and 2, leaving the Bad
            ' row's index 5 untouched.
            Assert.Equal("0,1,2", s.Sql("SELECT group_concat(DAYCONDITIONINDEX) FROM tblMorningReading WHERE DAYCONDITION = 'Good'"))
            Assert.Equal(5L, s.Sql("SELECT DAYCONDITIONINDEX FROM tblMorningReading WHERE DAYCONDITION = 'Bad'"))
            ' A condition with no rows returns this message instead of a reading.
            Assert.Equal("Zero records found for the Condition title [Lucky]. Aborted.", GetRandomMorningReadingFromDB("Lucky"))
        End Using
    End Sub

    <Fact>
    Public Sub HistoryKeepsTheLatest100RecordsOfEachUser()
        Using s As New TestSession()
            ' A recursive query inserts 100 records for the session user, numbered 1 to 100, with
            ' hashes h1 to h100.
            s.Sql("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 100) " &
                  "INSERT INTO tblTarotHistory (UserName, UserRecordNumber, UserHistoryData, HistoryDataMD5Hash) SELECT 'tester', i, '', 'h' || i FROM n")
            CreateNewTarotHistoryRecordInDB("other", "Other reading", 1, "10:00", "01-01-2026")
            ' The 101st record makes the pruning remove the oldest, h1, keeping 100, with the new
            ' record listed last at index 99. The other user's record is not touched.
            CreateNewTarotHistoryRecordInDB("tester", "Reading 101", 101, "10:00", "01-01-2026")
            Assert.Equal(100, CountUserTarotHistoryRecords("tester"))
            Assert.Equal(0L, s.Sql("SELECT COUNT(*) FROM tblTarotHistory WHERE HistoryDataMD5Hash = 'h1'"))
            Assert.Equal("Reading 101", FetchUserHistoryRecordFromDB("tester", FetchUserHistoryFieldRowsFromDB("tester", "HistoryDataMD5Hash")(99)))
            Assert.Equal(1, CountUserTarotHistoryRecords("other"))
            ' An unknown hash yields an empty string.
            Assert.Equal("", FetchUserHistoryRecordFromDB("tester", "no such hash"))

            ' A delete that fails (a locked table) ends the pruning with -1 instead of looping.
            s.Sql("CREATE TRIGGER locked BEFORE DELETE ON tblTarotHistory BEGIN SELECT RAISE(ABORT, 'locked'); END")
            ' Run on a task with a 10-second wait, so a pruning loop that never ends fails the
            ' test instead of hanging the run.
            Dim pruning As Task(Of Integer) = Task.Run(Function() DeleteOlderRecordsFromDB("tester"))
            Assert.True(pruning.Wait(10000))
            Assert.Equal(-1, pruning.Result)
        End Using
    End Sub

End Class
