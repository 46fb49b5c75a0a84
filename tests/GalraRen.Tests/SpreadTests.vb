Imports System.Reflection
Imports GalraRen

''' <summary>
''' The Spread window's jobs: dealing, choosing cards by hand or automatically, the reading window,
''' the history record, the daily card, arranging and clearing the table; then the rules they rest on.
''' Each test makes a deck of placeholder images whose widths tell the cards apart: the back is 5
''' pixels wide and card n is 10 + n.
''' </summary>
Public Class SpreadTests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts from a four-card spread with no reading window marked loaded, because these
    ''' are shared module globals and earlier tests may have changed them.
    ''' </summary>
    Public Sub New()
        iTotalSelectableCards = 4
        IsFrmTarotTellLoaded = False
    End Sub

    ''' <summary>
    ''' Restores the four-card spread, so a test that raised the spread size through the menu does
    ''' not pass it on to the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        iTotalSelectableCards = 4
    End Sub

    ''' <summary>
    ''' Builds the default deck in the session's tarotdecks folder. It then rewrites every reading
    ''' and hidden advice to name its own card, so a text can be traced back to its card: card 7
    ''' reads "Reading of 07" and advises "Advice of 07". It opens the viewer last.
    ''' </summary>
    Private Shared Function OpenViewer(ByVal s As TestSession) As FrmTarotViewer
        TestSession.MakeDeck(Path.Combine(s.Dir, "tarotdecks"), strDefaultTarotDeckFoldername, "Test deck")
        ' The || operator is SQLite string concatenation, so each card's CARDNAME value, the
        ' two-digit number the tests compare against, is appended to the fixed prefix.
        s.Sql("UPDATE tblSimpleTarot SET CARDREADING = 'Reading of ' || CARDNAME, HIDDENADVICE = 'Advice of ' || CARDNAME")

        ' The viewer is kept in the shared TmpFrmTarotViewer field as well as returned, the same
        ' field other tests read the viewer from.
        TmpFrmTarotViewer = New FrmTarotViewer
        TmpFrmTarotViewer.Show()
        Return TmpFrmTarotViewer
    End Function

    ''' <summary>
    ''' Sorts by name rather than keeping the Controls order, which is the z-order. Names carry a
    ''' two-digit number, so text order is card order: "card__07" sorts before "card__42".
    ''' </summary>
    Private Shared Function TableCards(ByVal viewer As FrmTarotViewer) As List(Of TarotCard)
        Return viewer.Controls.OfType(Of TarotCard)().OrderBy(Function(c) c.Name).ToList()
    End Function

    Private Shared Function Card(ByVal viewer As FrmTarotViewer, ByVal n As Integer) As TarotCard
        ' Looks the card up by key, for example n = 7 gives "card__07". A missing key gives
        ' Nothing rather than an error.
        Return CType(viewer.Controls("card__" & n.ToString("D2")), TarotCard)
    End Function

    ''' <summary>Clicks a card the way the mouse does, through its Click event.</summary>
    Private Shared Sub ClickCard(ByVal c As TarotCard)
        ' OnClick is protected, so it is reached by reflection on Control. Invoking it on the card
        ' raises Click with that card as sender, running the same handlers a mouse click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The places of the two rows, in laying order.</summary>
    Private Shared Function Places() As List(Of System.Drawing.Point)
        ' Index i = 0 to 41 gives the upper row at y 35 and x = 5 + 10i. Index 42 to 81 gives the
        ' lower row at y 325, restarting at x 5. For example, i = 10 gives (105, 35) and i = 81
        ' gives (395, 325).
        Return Enumerable.Range(0, 82).Select(Function(i) If(i < 42, New System.Drawing.Point(5 + 10 * i, 35), New System.Drawing.Point(5 + 10 * (i - 42), 325))).ToList()
    End Function

    Private Shared Function HistoryCount(ByVal s As TestSession) As Long
        ' SQLite returns COUNT(*) as a 64-bit integer, hence CLng. Only the session user's rows
        ' are counted.
        Return CLng(s.Sql("SELECT COUNT(*) FROM tblTarotHistory WHERE UserName = 'tester'"))
    End Function

    <Fact>
    Public Sub DealsRandomAndSequentialDecks()
        Using s As New TestSession()
            Dim viewer As FrmTarotViewer = OpenViewer(s)
            Assert.True(IsFormTarotViewerOpened)
            Dim cards As List(Of TarotCard) = TableCards(viewer)
            Assert.Equal(82, cards.Count)
            Assert.All(cards, Sub(c) Assert.Equal(5, c.Image.Width))
            Dim dealt As List(Of System.Drawing.Point) = cards.Select(Function(c) c.Location).ToList()
            ' The key Y * 1000 + X orders by row, then by column. X never exceeds 415 (5 + 10 ×
            ' 41), so the keys are unique and the two sorted lists match only if the random deal
            ' used every place exactly once.
            Assert.Equal(Places().OrderBy(Function(p) p.Y * 1000 + p.X), dealt.OrderBy(Function(p) p.Y * 1000 + p.X))
            ' In laying order, the random deal must differ from the sequential one; an identical
            ' shuffle of 82 cards is practically impossible.
            Assert.NotEqual(Places(), dealt)
            ' The card's own xPos and yPos must agree with where the control actually sits.
            Assert.All(cards, Sub(c) Assert.Equal(c.Location, New System.Drawing.Point(c.xPos, c.yPos)))

            ' Every card takes a click and opens.
            For Each c As TarotCard In cards
                ClickCard(c)
                Assert.True(c.isOpened, c.Name)
                ' The chosen-cards state is cleared after every click, so the count never reaches
                ' the four-card limit and no click after the fourth is refused.
                viewer.clsFormTarotViewerStuff.ResetChosenCardsVariables()
            Next

            ' A new sequential deck disposes every card of the old deal before laying 82 fresh
            ' ones in Places order.
            viewer.NewSequentialDeckToolStripMenuItem.PerformClick()
            Assert.All(cards, Sub(c) Assert.True(c.IsDisposed))
            cards = TableCards(viewer)
            Assert.Equal(Places(), cards.Select(Function(c) c.Location).ToList())
            ' The first control is the top of the z-order, so the last card laid, 81, lies on top.
            Assert.Equal("card__81", viewer.Controls.OfType(Of TarotCard)().First().Name)
            Assert.Equal("Total Cards Opened: 0", viewer.ToolStripStatusLabel1.Text)

            ' Closing the window releases the cards and their images.
            viewer.CloseTarotViewerWindow()
            Assert.False(IsFormTarotViewerOpened)
            Assert.All(cards, Sub(c) Assert.True(c.IsDisposed AndAlso c.Image Is Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub PicksFourCardsByHandAndGetsTheReadingAndAHistoryRecord()
        Using s As New TestSession()
            Dim viewer As FrmTarotViewer = OpenViewer(s)
            Dim picks() As Integer = {7, 0, 81, 42}
            For Each n As Integer In picks
                ClickCard(Card(viewer, n))
            Next
            ' Chosen cards move to x 590, 630, 670 and 710, 40 pixels apart, in the order they
            ' were picked: card 7 first and card 42 last, whatever their numbers.
            Assert.Equal({590, 630, 670, 710}, picks.Select(Function(n) Card(viewer, n).Left))
            ' A width of 10 + n shows that the face image replaced the 5-pixel back.
            Assert.All(picks, Sub(n) Assert.Equal(10 + n, Card(viewer, n).Image.Width))
            Assert.Equal("Cards remaining: 0", viewer.ToolStripStatusLabel2.Text)

            ' The fourth pick completes the spread and opens the reading window with no menu
            ' command.
            Assert.True(IsFrmTarotTellLoaded)
            Dim tell As FrmTarotTell = FrmTarotTellWindow
            For i As Integer = 0 To 3
                ' Cards are numbered by pick order. For example, i = 2 expects "Card 3:", the
                ' title of card 81, and "Reading of 81".
                Assert.Contains("Card " & (i + 1) & ": " & GetTarotCardTitleFromDB(picks(i)) & vbCrLf & vbCrLf & "Reading: Reading of " & picks(i).ToString("D2"), tell.RichTextBox1.Text)
            Next
            tell.ButtonAdvice.PerformClick()
            Assert.Contains("Card 3: " & GetTarotCardTitleFromDB(81) & vbCrLf & vbCrLf & "Hidden advice: Advice of 81", tell.RichTextBox2.Text)

            ' The reading is in the user's history.
            Assert.Equal(1L, HistoryCount(s))
            ' A history record is fetched by its hash field, so the first hash listed for the user
            ' picks out the single record.
            Dim hash As String = FetchUserHistoryFieldRowsFromDB("tester", "HistoryDataMD5Hash")(0)
            Assert.Contains("Reading: Reading of 42", FetchUserHistoryRecordFromDB("tester", hash))

            Dim saved As String = Path.Combine(s.Dir, "reading.rtf")
            ' The answers are given in turn to the dialogs that Save and Copy raise: the file name
            ' first, then OK.
            Using dialogs As New DialogAnswers(saved, "OK")
                tell.ButtonSave.PerformClick()
                tell.ButtonCopy.PerformClick()
            End Using
            Assert.Contains("Reading of 81", File.ReadAllText(saved))
            ' Copy fills the shared information storage with exactly the reading box's text.
            Assert.True(IsTarotInformationStorageFilled)
            Assert.Equal(tell.RichTextBox1.Text, strTarotInformationStorage)

            tell.ButtonClose.PerformClick()
            ' Closing the reading window clears its shared loaded flag.
            Assert.False(IsFrmTarotTellLoaded)
        End Using
    End Sub

    <Fact>
    Public Sub AutoSelectsASevenCardSpread()
        Using s As New TestSession()
            Dim viewer As FrmTarotViewer = OpenViewer(s)
            ' A card picked by hand before is dealt away with its deck.
            Dim handPicked As TarotCard = Card(viewer, 5)
            ClickCard(handPicked)
            ' Here one press takes the spread from its default of 4 to 7, as the status bar
            ' confirms.
            viewer.SpreadSizeToolStripMenuItem.PerformClick()
            Assert.Equal("Total Selectable Cards: 7", viewer.ToolStripStatusLabel3.Text)

            viewer.AutoSelectToolStripMenuItem.PerformClick()
            ' Auto select deals a new deck, so the card opened by hand is disposed rather than
            ' counted in the spread.
            Assert.True(handPicked.IsDisposed)
            Dim opened As List(Of TarotCard) = TableCards(viewer).Where(Function(c) c.isOpened).OrderBy(Function(c) c.Left).ToList()
            ' Seven opened cards continue the same 40-pixel steps from x 590 to 830.
            Assert.Equal({590, 630, 670, 710, 750, 790, 830}, opened.Select(Function(c) c.Left))
            ' Substring(6) drops "card__" and leaves the two-digit number, so "card__12" expects
            ' width 22.
            Assert.All(opened, Sub(c) Assert.Equal(10 + Integer.Parse(c.Name.Substring(6)), c.Image.Width))
            Assert.Equal("Total Cards Opened: 7", viewer.ToolStripStatusLabel1.Text)
            ' Only the completed seven-card reading is written to history, not the earlier single
            ' pick.
            Assert.Equal(1L, HistoryCount(s))

            Dim tell As FrmTarotTell = FrmTarotTellWindow
            ' OpenedCard7Number holds the number of the seventh card opened, which the reading
            ' lists as "Card 7".
            Assert.Contains("Card 7: " & GetTarotCardTitleFromDB(OpenedCard7Number) & vbCrLf & vbCrLf & "Reading: Reading of " & OpenedCard7Number.ToString("D2"), tell.RichTextBox1.Text)
            tell.ButtonClose.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ShowsTheDailyCard()
        Using s As New TestSession()
            Dim viewer As FrmTarotViewer = OpenViewer(s)
            Dim title As String = "", text As String = "", width As Integer = 0
            ' Runs when the daily card window appears. It records the window's title, text and
            ' image width, then closes the window through Button1 so the menu click can return.
            Dim look As Action(Of Form) =
                Sub(f)
                    Dim daily As FrmCardFullWindow = CType(f, FrmCardFullWindow)
                    title = daily.Label1.Text
                    text = daily.RichTextBox1.Text
                    width = daily.PictureBox1.Image.Width
                    daily.Button1.PerformClick()
                End Sub
            Using dialogs As New DialogAnswers(look)
                viewer.DailyCardToolStripMenuItem.PerformClick()
            End Using
            ' The daily card's number is read from the shared iCurrentCardToReadNumber. The title
            ' format has no space: card 7 gives "Card7: " followed by the title.
            Dim n As Integer = iCurrentCardToReadNumber
            Assert.Equal("Card" & n & ": " & GetTarotCardTitleFromDB(n), title)
            Assert.Equal("Reading of " & n.ToString("D2"), text)
            Assert.Equal(10 + n, width)
            ' The daily-advice flag is clear again once the window has closed.
            Assert.False(IsDailyAdviceTarotCard)
        End Using
    End Sub

    <Fact>
    Public Sub ArrangesAndClearsTheTable()
        Using s As New TestSession()
            Dim viewer As FrmTarotViewer = OpenViewer(s)
            viewer.NewSequentialDeckToolStripMenuItem.PerformClick()
            ClickCard(Card(viewer, 81))
            Dim moved As TarotCard = Card(viewer, 10)
            ' Card 10 is dragged off its place and raised above the others, so Arrange has both a
            ' position and a z-order to undo.
            moved.Location = New System.Drawing.Point(900, 400)
            moved.BringToFront()

            viewer.ArrangeCardsToolStripMenuItem.PerformClick()
            ' Arrange returns card 10 to its laying place, 5 + 10 × 10 = 105 on the upper row.
            Assert.Equal(New System.Drawing.Point(105, 35), moved.Location)
            Assert.Equal(New System.Drawing.Point(590, 320), Card(viewer, 81).Location)
            ' The chosen card stays where it is; of the others, the last laid lies on top.
            Assert.Equal("card__80", viewer.Controls.OfType(Of TarotCard)().First().Name)

            viewer.ClearTableToolStripMenuItem.PerformClick()
            ' Clearing removes every card control, not just the closed ones.
            Assert.Empty(TableCards(viewer))
            Assert.Equal("Total Cards Opened: 0", viewer.ToolStripStatusLabel1.Text)
            ' Even so short a job closes its please-wait window and gives the table back, each time.
            Dim tableBack As Func(Of Boolean) = Function() Not IsFormPleaseWaitWindowOpened AndAlso viewer.Enabled
            ' Polls until the please-wait window has gone and the viewer is enabled again.
            DialogAnswers.WaitFor(tableBack)
            For i As Integer = 1 To 2
                viewer.NewSequentialDeckToolStripMenuItem.PerformClick()
                viewer.ClearTableToolStripMenuItem.PerformClick()
                DialogAnswers.WaitFor(tableBack)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AutoSelectsOnAClearedTable()
        Using s As New TestSession()
            Dim viewer As FrmTarotViewer = OpenViewer(s)
            ' Auto select must work even with no cards on the table.
            viewer.ClearTableToolStripMenuItem.PerformClick()
            viewer.AutoSelectToolStripMenuItem.PerformClick()
            Assert.True(IsFrmTarotTellLoaded)
            ' With the default spread of 4, exactly four cards are opened.
            Assert.Equal(4, TableCards(viewer).Where(Function(c) c.isOpened).Count())
            FrmTarotTellWindow.ButtonClose.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub LimitsTheChosenCards()
        Using s As New TestSession()
            Dim viewer As FrmTarotViewer = OpenViewer(s)
            ClickCard(Card(viewer, 1))
            ClickCard(Card(viewer, 2))
            ' A chosen card is not chosen twice, and the reading waits for the whole spread.
            ClickCard(Card(viewer, 2))
            ' Clicking card 2 again leaves the count at 2.
            Assert.Equal(2, iSelectedCards)
            Using dialogs As New DialogAnswers()
                viewer.ShowReadingToolStripMenuItem.PerformClick()
                ' The message names the size of the spread the reading needs.
                Assert.Contains("Please select <4> number of cards", dialogs.Seen.Single())
            End Using
            Assert.False(IsFrmTarotTellLoaded)

            ClickCard(Card(viewer, 3))
            ClickCard(Card(viewer, 4))
            ' The fourth card completes the spread and opens the reading window automatically,
            ' which is closed before the refused click.
            FrmTarotTellWindow.ButtonClose.PerformClick()
            Using dialogs As New DialogAnswers()
                ClickCard(Card(viewer, 5))
                Assert.Contains("You cannot select more than 4 number of cards", dialogs.Seen.Single())
            End Using
            ' The refused fifth card stays closed and the count stays at 4, so only one history
            ' record exists.
            Assert.False(Card(viewer, 5).isOpened)
            Assert.Equal(4, iSelectedCards)
            Assert.Equal(1L, HistoryCount(s))

            ' Once the spread is full, the reading can be reopened from the menu.
            viewer.ShowReadingToolStripMenuItem.PerformClick()
            Assert.True(IsFrmTarotTellLoaded)
            FrmTarotTellWindow.ButtonClose.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub DealsNoNewDeckWhileTheReadingWindowIsOpen()
        Using s As New TestSession()
            Dim viewer As FrmTarotViewer = OpenViewer(s)
            viewer.AutoSelectToolStripMenuItem.PerformClick()
            Dim cards As List(Of TarotCard) = TableCards(viewer)
            Using dialogs As New DialogAnswers()
                viewer.NewRandomDeckToolStripMenuItem.PerformClick()
                ' A new deck is refused while the reading window is open.
                Assert.Contains("Tarot Telling window is currently opened", dialogs.Seen.Single())
            End Using
            ' List equality here compares the same card objects, so nothing was redealt.
            Assert.Equal(cards, TableCards(viewer))
            Assert.Equal(4, cards.Where(Function(c) c.isOpened).Count())

            FrmTarotTellWindow.ButtonClose.PerformClick()
            viewer.NewRandomDeckToolStripMenuItem.PerformClick()
            ' After the reading window closes, the same command disposes the old cards and resets
            ' the selection count to 0.
            Assert.True(cards(0).IsDisposed)
            Assert.Equal(0, iSelectedCards)
        End Using
    End Sub
End Class
