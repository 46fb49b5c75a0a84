Public Class FrmShowAllCards

#Region "Class-level variables"
    Public CardsArray As ArrayList
    Public isCardsArrayPresent As Boolean = False

    'Variables and constants controlling positioning of card as tarot deck is drawn:
    Public iCardDefaultWidth As Integer = 180
    Public iCardDefaultHeight As Integer = 270
    Public iTextBoxTitleDefaultHeight As Integer = 100 'default height of title (text above each card)
    Public iGapBetweenCardRows As Integer = 20 'default gap between rows of cards when positioning cards within form panel
    Public iGapBetweenCardAndTextBox As Integer = 20 'default gap between bottom of card's top-title text box and top of card when positioning cards within form panel
    Public iGapBetweenPreviousAndNextCard As Integer = 20 'default gap between bottom of previous card and top of next card when positioning cards within form panel
    Public iCardsInitialLeft As Integer = 10
    Public iCardsInitialTop As Integer = 40

    'variables used when printing text lines that may span more than one page:
    Private m_nFirstCharOnPage As Integer
#End Region

    ''' <summary>
    ''' Release all cards, images and controls of this form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReleaseAllControls()
        ReleaseAllCardsAndImages()
        Panel1.Dispose()
        Panel1 = Nothing
        ' BackgroundImage comes from the designer's resource. It is set to Nothing after Dispose
        ' so the form does not paint a disposed image.
        BackgroundImage.Dispose()
        BackgroundImage = Nothing
        Label1.Dispose()
        Label1 = Nothing
        RichTextBox1.Dispose()
        RichTextBox1 = Nothing
        Button4.Image.Dispose()
        Button4.Image = Nothing
        Button4.Dispose()
        Button4 = Nothing
        DisposeAllFormControls(Me)
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Close this window, releasing its resources, and bring navigation window to front
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseFrmShowAllCardsWindow()
        DisplayFormPleaseWaitWindow()
        System.Threading.Thread.Sleep(500)
        ' The flag makes a second call skip the release and Dispose. The wait window and
        ' navigation steps still run.
        If IsShowAllCardsWindowOpened Then
            ReleaseAllControls()
            Dispose()
            GC.Collect()
        End If
        DisposeFormPleaseWaitWindow()
        BringNavWindowInFront()
        ' The flag is cleared only after disposal, so a re-entrant call during release still sees
        ' the window as open.
        IsShowAllCardsWindowOpened = False
    End Sub

    ''' <summary>
    ''' Initialize new arraylist object if not already done
    ''' </summary>
    ''' <returns>Returns 0 if successful</returns>
    ''' <remarks></remarks>
    Public Function initializeNewCardsArray() As Integer
        If Not (CardsArray Is Nothing) Then
            CardsArray.Clear()
            CardsArray = Nothing
            GC.Collect()
        End If
        CardsArray = New ArrayList
        isCardsArrayPresent = True
        ' Return Nothing in an Integer function returns 0, which is the "success" value documented
        ' above.
        Return Nothing
    End Function

    ''' <summary>
    ''' Populate arraylist object with specified number of instances of TarotCard array object
    ''' containing each one card in deck
    ''' </summary>
    ''' <returns>Returns 1 if successful, -1 or null upon error</returns>
    ''' <remarks></remarks>
    Public Function CreateNewCards() As Integer
        Dim iCardIndex As Integer = 0
        If Not isCardsArrayPresent Then initializeNewCardsArray()
        ' This is reached only if initializeNewCardsArray left the list unset. The caller gets -1.
        If (CardsArray Is Nothing) Then Return -1

        Dim thisCard As TarotCard
        For iCardIndex = 0 To (iTarotCardsLimit - 1)
            thisCard = Nothing
            thisCard = New TarotCard()
            ' The "__" separator and the numeric suffix are what GetCardNumberByCardName parses
            ' back into a card number. PadLeft only zero-pads the index to two digits, e.g. index
            ' 7 gives "card__07".
            thisCard.Name = "card__" + (CStr(iCardIndex)).PadLeft(2, "0"c)
            CardsArray.Add(thisCard)
        Next iCardIndex

        Return 1
    End Function

    ''' <summary>
    ''' Set properties for Card object.
    ''' </summary>
    ''' <returns>Returns 1 if successful, null or 0 upon failure</returns>
    ''' <remarks></remarks>
    Public Function SetAllCardsProperties() As Integer
        If Not isCardsArrayPresent Then
            Return Nothing
        End If
        If (CardsArray Is Nothing) Then
            Return Nothing
        End If

        Dim i As Integer = 0

        Dim ThisPic As TarotCard
        For i = 0 To (iTarotCardsLimit - 1)
            ' Assumes CreateNewCards has added iTarotCardsLimit cards. A shorter list throws
            ' ArgumentOutOfRangeException.
            ThisPic = CardsArray(i)
            ThisPic.Width = iCardDefaultWidth
            ThisPic.Height = iCardDefaultHeight
            ThisPic.Left = 5
            ThisPic.Top = 5
            ThisPic.isOpened = False
            ThisPic.iCardPlacementNumber = Nothing
            ThisPic.BorderStyle = BorderStyle.FixedSingle
        Next i
        Return 1
    End Function

    ''' <summary>
    ''' Set pictures for all cards in deck
    ''' </summary>
    ''' <returns>Returns 1 if successful or null or 0 upon failure</returns>
    ''' <remarks></remarks>
    Public Function SetPicturesOfAllCards() As Integer

        If Not isCardsArrayPresent Then
            Return Nothing
        End If
        If (CardsArray Is Nothing) Then
            Return Nothing
        End If

        Dim iCardNum As Integer = 0 'for getting specific picture
        Dim thisPic As Bitmap 'card image
        Dim ThisCard As TarotCard 'Card object
        For iCardNum = 0 To iTarotCardsLimit - 1
            thisPic = TarotDecks.GetTarotDeckCardImageByCardNumber(iCardNum)
            ThisCard = CardsArray(iCardNum)
            ThisCard.Image = thisPic
            ThisCard.SizeMode = PictureBoxSizeMode.StretchImage
        Next iCardNum
        Return 1
    End Function

    ''' <summary>
    ''' Add form panel holding the cards to this form
    ''' </summary>
    ''' <returns>Returns null or 0</returns>
    ''' <remarks></remarks>
    Public Function PutAllCardsInFormPanel() As Integer
        If Not isCardsArrayPresent Then
            Return Nothing
        End If
        If (CardsArray Is Nothing) Then
            Return Nothing
        End If

        Dim i As Integer = 0 'for adding each card in array to this form object
        Dim ThisCard As TarotCard
        ' There is no Return, so this function always returns 0.
        Controls.AddRange(New Control() {Panel1})
    End Function

    ''' <summary>
    ''' If template cards array has been populated, release all arrays and thus all images therein from arraylist and release/dispose area in memory
    ''' </summary>
    ''' <remarks>Sets isCardsArrayPresent boolean value to false</remarks>
    Public Sub ReleaseAllCardsAndImages()
        Dim itarotcardcounter As Integer = 0
        If Not (CardsArray Is Nothing) Then

            Dim thisCard As TarotCard
            Dim ex As Exception
            ' Assumes the list still holds iTarotCardsLimit cards and that every card still has
            ' its LinkLabelZoom.
            For itarotcardcounter = 0 To (iTarotCardsLimit - 1)
                thisCard = CardsArray(itarotcardcounter)
                ' The image is disposed before the reference is dropped, so its bitmap handle is
                ' freed now rather than left for the finalizer.
                If Not (thisCard.Image Is Nothing) Then
                    thisCard.Image.Dispose()
                    Try
                        thisCard.Image = Nothing
                    Catch ex
                    End Try

                End If
                thisCard.LinkLabelZoom.Dispose()
                thisCard.LinkLabelZoom = Nothing
                thisCard.Dispose()
                thisCard = Nothing
            Next itarotcardcounter

            CardsArray.Clear()
            CardsArray = Nothing

            For Each thiscontrol As Control In New ArrayList(Panel1.Controls)
                thiscontrol.Dispose()
                Panel1.Controls.Remove(thiscontrol)
                thiscontrol = Nothing
            Next thiscontrol

            GC.Collect()
            isCardsArrayPresent = False
        End If

    End Sub
    Public Sub AllLinkLabelsLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim clickedLinkLabel As LinkLabel
        clickedLinkLabel = CType(sender, System.Windows.Forms.LinkLabel)
        Dim iCardNum As Integer = 0
        iCardNum = GetCardNumberByCardName(clickedLinkLabel.Name)
        ' Guards against a negative number parsed from the name. A name without "__" yields 0, so
        ' it opens card 0.
        If (iCardNum < 0) Then Exit Sub
        ShowCardImageInLargeViewForm(iCardNum)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Adds a LinkLabel label to specified card to allow visitor to click on this link and bring up larger view of card
    ''' </summary>
    ''' <param name="cardobj">Card in question</param>
    ''' <remarks></remarks>
    Public Sub AddLinkLabelInCard(ByVal parentForm As Form, ByVal cardobj As TarotCard)
        If cardobj Is Nothing Then
        Else
            ' Once the link is inside the card, a repeat call exits before AddHandler, so the
            ' LinkClicked handler is attached at most once per card.
            If cardobj.Contains(cardobj.LinkLabelZoom) Then Exit Sub
            Dim formobj As FrmShowAllCards
            ' Implicit narrowing conversion; a parentForm that is not a FrmShowAllCards throws
            ' InvalidCastException here.
            formobj = parentForm
            ' Initialize the LinkLabel control and add Zoom link to each card.
            cardobj.LinkLabelZoom.Name = "LinkLabel__" & GetCardNumberByCardName(cardobj.Name)
            cardobj.Controls.Add(cardobj.LinkLabelZoom)
            ' Set the link's text to Zoom. The text is located 20 pixels
            ' above the bottom of the card.
            cardobj.LinkLabelZoom.Text = "Zoom"
            ' Depends on Height already being set (270 by SetAllCardsProperties), which puts the
            ' link at 250.
            cardobj.LinkLabelZoom.Top = cardobj.Height - 20
            cardobj.LinkLabelZoom.Left = 0
            'make the link automatically display only the actual length of the displayed linkname
            cardobj.LinkLabelZoom.AutoSize = True
            cardobj.LinkLabelZoom.BackColor = Color.Transparent
            'make sure the link's text is visible (set color for contrast)
            cardobj.LinkLabelZoom.LinkColor = Color.DarkOrange
            cardobj.LinkLabelZoom.Font = New Font("Verdana", 11, FontStyle.Bold)
            cardobj.LinkLabelZoom.Show()
            cardobj.LinkLabelZoom.Visible = True
            ' Set the label's LinkClicked event handler.

            AddHandler cardobj.LinkLabelZoom.LinkClicked, AddressOf formobj.AllLinkLabelsLinkClicked
        End If
    End Sub

    ''' <summary>
    ''' Displays Tarot deck sequentially in form panel
    ''' </summary>
    ''' <param name="parentform"></param>
    ''' <returns>Returns 1 if successful, null or 0 otherwise</returns>
    ''' <remarks></remarks>
    Public Function initializeSequentialTarotDeck(ByVal parentform As Form) As Integer
        If Not isCardsArrayPresent Then
            Return Nothing
        End If
        If (CardsArray Is Nothing) Then
            Return Nothing
        End If

        Dim icardcounter As Integer = 0
        Dim thisTextBox As TextBox
        Dim ThisCard As TarotCard
        Dim iCurrentCardSide As Integer = 1
        Dim iCurrentCardTopPosition As Integer = iCardsInitialTop

        For icardcounter = 0 To (iTarotCardsLimit - 1)
            thisTextBox = New TextBox
            ' The title index equals the card's position in CardsArray, so the grid runs in
            ' card-number order.
            thisTextBox.Text = "Card" & CStr(icardcounter) & ": " & Simple_Tarot_MDB.GetTarotCardTitleFromDB(icardcounter)
            ThisCard = CardsArray(icardcounter)
            Panel1.Controls.Add(ThisCard)
            Panel1.Controls.Add(thisTextBox)
            ' Top is set before the Select, so the third card of a row still uses the current
            ' row's top. The advance in case 3 applies only to the next card.
            ThisCard.Top = iCurrentCardTopPosition
            ' The title box sits below the card. With defaults, a card at top 40 gets its title
            ' box at 40+270+20 = 330.
            thisTextBox.Top = iCurrentCardTopPosition + ThisCard.Height + iGapBetweenCardAndTextBox
            thisTextBox.Width = ThisCard.Width
            thisTextBox.Multiline = True
            thisTextBox.ScrollBars = ScrollBars.Vertical
            thisTextBox.Height = iTextBoxTitleDefaultHeight
            thisTextBox.Visible = True
            thisTextBox.Font = New Font("Verdana", 12)

            'alternate Cards positional left value on form panel so that Cards are sequentially positioned in left top to right bottom
            Select Case iCurrentCardSide
                Case 1
                    ThisCard.Left = iCardsInitialLeft
                    iCurrentCardSide = 2
                    'no reason for changing thisCard.Top here
                Case 2
                    ThisCard.Left = (iCardsInitialLeft + iCardDefaultWidth + iGapBetweenPreviousAndNextCard)
                    iCurrentCardSide = 3
                Case 3
                    ThisCard.Left = (iCardsInitialLeft + iCardDefaultWidth + iGapBetweenPreviousAndNextCard + iCardDefaultWidth + iGapBetweenPreviousAndNextCard)
                    iCurrentCardSide = 1
                    ' With defaults, the row step is 270+20+100+20+20 = 430, so rows start at 40,
                    ' 470, 900 and so on. iGapBetweenCardAndTextBox is counted twice in this sum.
                    iCurrentCardTopPosition = iCurrentCardTopPosition + ThisCard.Height + iGapBetweenCardAndTextBox + iTextBoxTitleDefaultHeight + iGapBetweenCardAndTextBox + iGapBetweenCardRows
            End Select

            ThisCard.Cursor = Cursors.Hand
            ThisCard.iCardPlacementNumber = icardcounter
            ThisCard.Visible = True
            ' Records the laid-out position after Left and Top are final.
            ThisCard.xPos = ThisCard.Left
            ThisCard.yPos = ThisCard.Top
            ' Copied only after the Select has chosen the card's Left, so each title stays under
            ' its card.
            thisTextBox.Left = ThisCard.Left
            ' Cards are new objects on every rebuild, so this handler is not stacked on the same
            ' card.
            AddHandler ThisCard.Click, AddressOf AllCardsClicks
            ' Multiline title boxes would otherwise take the wheel themselves. Routing it here
            ' makes the wheel over a title scroll the whole grid.
            AddHandler thisTextBox.MouseWheel, AddressOf FrmShowAllCards_MouseWheel

            'adjust panel VerticalScroll maximum value as cards are "laid down" in panel
            Panel1.VerticalScroll.Maximum = iCurrentCardTopPosition + 200
            AddLinkLabelInCard(parentform, ThisCard)
        Next icardcounter
        Return 1
    End Function

    ''' <summary>
    ''' extract 2-digit card number from card name
    ''' </summary>
    ''' <param name="strCardName">Card name in question</param>
    ''' <returns>Card number extracted from control</returns>
    Public Function GetCardNumberByCardName(ByVal strCardName As String) As Integer
        ' Splits on the literal "__" (no regex metacharacters) and parses only the second piece,
        ' so "card__07" gives 7 and "LinkLabel__7" gives 7. A name without "__" returns Nothing,
        ' which is 0 as an Integer, the same as card 0. A non-numeric second piece makes
        ' Integer.Parse throw.
        Dim full_name_regexp() As String = System.Text.RegularExpressions.Regex.Split(strCardName, "__")
        If full_name_regexp.Length <= 1 Then
            Return Nothing
        End If
        Return (Integer.Parse(full_name_regexp(1)))
    End Function

    ''' <summary>
    ''' All Cards click event handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>do not enable single click on card to move card to deck "home" position</remarks>
    Public Sub AllCardsClicks(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim clickedCard As TarotCard = CType(sender, TarotCard)
        If (clickedCard Is Nothing) Then Exit Sub
        PlayWavSound("cardDrop2.wav")
        Dim iClickedCardNum As Integer = GetCardNumberByCardName(clickedCard.Name)
        ' The card number comes from the card's name, not its position, so the title and meanings
        ' match the image even if cards are reordered.
        RichTextBox1.Text = "Card" & iClickedCardNum & ": " & Simple_Tarot_MDB.GetTarotCardTitleFromDB(iClickedCardNum) & vbCrLf & vbCrLf & Simple_Tarot_MDB.GetTarotCardShortMeaningsFromDB(iClickedCardNum) & vbCrLf & vbCrLf & "***Completed***"

    End Sub

    ''' <summary>
    ''' Recreates Tarot deck and positions cards according to card's numerical order and top-left to bottom-right order
    ''' </summary>
    ''' <param name="parentForm"></param>
    ''' <remarks></remarks>
    Public Sub RecreateNewTarotDeck(ByVal parentForm As Form)
        DisplayFormPleaseWaitWindow()

        ' The order matters: the array is cleared, then filled, then sized, then given images, and
        ' only then laid out. Each later step indexes CardsArray up to iTarotCardsLimit - 1.
        ReleaseAllCardsAndImages()
        initializeNewCardsArray()
        CreateNewCards()
        SetAllCardsProperties()
        SetPicturesOfAllCards()
        PutAllCardsInFormPanel()
        initializeSequentialTarotDeck(parentForm)
        DisposeFormPleaseWaitWindow()

    End Sub

    Private Sub FrmShowAllCards_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseFrmShowAllCardsWindow()
    End Sub
    Private Sub FrmShowAllCards_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim keypress As Keys = e.KeyCode
        Dim ivertscrollbarnewposition As Integer = 0
        Select Case keypress
            Case Keys.PageUp
                Panel1.Select()
                Panel1.Focus()
                ' A result of 0 or below snaps to Minimum, so the scroll value never goes
                ' negative.
                ivertscrollbarnewposition = Panel1.VerticalScroll.Value - 150
                If (ivertscrollbarnewposition > 0) Then
                    Panel1.VerticalScroll.Value = ivertscrollbarnewposition
                Else
                    Panel1.VerticalScroll.Value = Panel1.VerticalScroll.Minimum
                End If
            Case Keys.PageDown
                Panel1.Select()
                Panel1.Focus()
                ivertscrollbarnewposition = Panel1.VerticalScroll.Value + 150
                ' A result at or past Maximum snaps to Maximum, keeping the value inside the
                ' scroll range.
                If (ivertscrollbarnewposition < Panel1.VerticalScroll.Maximum) Then
                    Panel1.VerticalScroll.Value = ivertscrollbarnewposition
                Else
                    Panel1.VerticalScroll.Value = Panel1.VerticalScroll.Maximum
                End If

            Case Else
        End Select
        ' Only the paging keys are marked handled, so the focused control keeps all other keys.
        e.Handled = (keypress = Keys.PageUp OrElse keypress = Keys.PageDown)
    End Sub

    ' Not wired to KeyUp: KeyDown already scrolls once for each key press.
    Private Sub FrmShowAllCards_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim keypress As Keys = e.KeyCode
        Dim ivertscrollbarnewposition As Integer = 0
        Select Case keypress
            Case Keys.PageUp
                Panel1.Select()
                Panel1.Focus()
                ivertscrollbarnewposition = Panel1.VerticalScroll.Value - 150
                If (ivertscrollbarnewposition > 0) Then
                    Panel1.VerticalScroll.Value = ivertscrollbarnewposition
                Else
                    Panel1.VerticalScroll.Value = Panel1.VerticalScroll.Minimum
                End If
            Case Keys.PageDown
                Panel1.Select()
                Panel1.Focus()
                ivertscrollbarnewposition = Panel1.VerticalScroll.Value + 150
                If (ivertscrollbarnewposition < Panel1.VerticalScroll.Maximum) Then
                    Panel1.VerticalScroll.Value = ivertscrollbarnewposition
                Else
                    Panel1.VerticalScroll.Value = Panel1.VerticalScroll.Maximum
                End If

            Case Else
        End Select
        e.Handled = True
    End Sub
    Private Sub FrmShowAllCards_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Passes this form as parentForm, which satisfies the cast in AddLinkLabelInCard.
        RecreateNewTarotDeck(Me)

        IsShowAllCardsWindowOpened = True
        ' Without KeyPreview, the form's KeyDown and KeyUp would not fire while a child control
        ' has focus, so PageUp and PageDown would not reach the panel.
        KeyPreview = True
        AddHandler Me.MouseWheel, AddressOf FrmShowAllCards_MouseWheel
        AddHandler Panel1.MouseWheel, AddressOf FrmShowAllCards_MouseWheel
        AddHandler RichTextBox1.MouseWheel, AddressOf FrmShowAllCards_MouseWheel
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        CloseFrmShowAllCardsWindow()
    End Sub

    Private Sub FrmShowAllCards_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ivertscrollbarnewposition As Integer = 0
        ' A positive Delta means the wheel moved away from the user, so the view scrolls up by 100
        ' pixels, clamped like the key paging.
        If (e.Delta > 0) Then
            Panel1.Select()
            Panel1.Focus()
            ivertscrollbarnewposition = Panel1.VerticalScroll.Value - 100
            If (ivertscrollbarnewposition > 0) Then

                Panel1.VerticalScroll.Value = ivertscrollbarnewposition
            Else
                Panel1.VerticalScroll.Value = Panel1.VerticalScroll.Minimum
            End If
        Else
            Panel1.Select()
            Panel1.Focus()
            ivertscrollbarnewposition = Panel1.VerticalScroll.Value + 100
            If (ivertscrollbarnewposition < Panel1.VerticalScroll.Maximum) Then
                Panel1.VerticalScroll.Value = ivertscrollbarnewposition
            Else
                Panel1.VerticalScroll.Value = Panel1.VerticalScroll.Maximum
            End If

        End If

    End Sub

    Private Sub CmdPrintAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrintAll.Click
        TarotCards.PrintTarotCardsAndShortMeanings(Me)
    End Sub

End Class
