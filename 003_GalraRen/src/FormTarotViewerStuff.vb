' Builds and manages a deck of 82 picture-box cards for a viewer form: it creates them, gives them
' a size and a cover image, picks 4 or 7 of them, shows their faces, fans them into a collection
' area and hands the reading to a telling window. Cards live in cardsArray, where each index is
' the card number, so a number drawn at random, a card name such as card__07 and a list position
' all point to the same card. The chosen picks are kept in the shared slot fields
' OpenedCardNNumber/IsOpenedCardN, together with iSelectedCards and iTotalSelectableCards, which
' the layout, check and status-bar methods all read. A deck is built by initializeNewCardsArray,
' CreateNewCards, SetAllCardsProperties and SetCoverPictureOfAllCards, in that order, and
' ReleaseAllCardsAndImages tears it down. Picks come either all at once
' (CreateNewChosenCardsCollection, FlipOpenChosenCards, AutoShiftAllChosenCardsToCollectionSpace)
' or one click at a time through SelectCardIntoReadings.
Imports System.Text.RegularExpressions

Partial Public Class FormTarotViewerStuff

    ''' <summary>
    ''' Bounds every loop over the deck and every random draw; cards are numbered 0 to 81, and D2
    ''' formatting keeps each name two digits long.
    ''' </summary>
    Public iTarotCardsLimit As Integer = 82
    ''' <summary>
    ''' Double the base size, so cards are 180 x 270 pixels; SetAllCardsProperties applies it and
    ''' AddLinkLabelInCard places the Zoom label 20 pixels above the bottom edge.
    ''' </summary>
    Public iCardDefaultWidth As Integer = 90 * 2
    Public iCardDefaultHeight As Integer = 135 * 2 '= Back Image Cover Width and Height

    Public iCardsFirstRowTop As Integer = 35
    Public iTotalCardsInFirstRow As Integer = 42
    Public iGapBetweenFirstAndSecondRow As Integer = 20

    Public iGapBetweenPreviousAndNextCard As Integer = 10

    Public iCardsSecondRowTop As Integer = 0

    Public iCardsInitialLeft As Integer = 5

    ''' <summary>
    ''' Holds one TarotCard per index; CreateNewCards adds them in order, so item i is named card__i
    ''' (two digits), and GetCardNumberByCardName turns a name back into that index.
    ''' </summary>
    Public cardsArray As ArrayList
    ''' <summary>
    ''' Read by ArrangeCardsOnEachOther as a list of card numbers, one for each cardsArray position,
    ''' so it must hold at least as many entries as cardsArray.
    ''' </summary>
    Private placedCardsArray As ArrayList
    ''' <summary>
    ''' True from initializeNewCardsArray until ReleaseAllCardsAndImages; most methods return early
    ''' while it is False, and AutoSelectCardsAndDisplayReadings rebuilds the deck when it is False.
    ''' </summary>
    Public isCardsArrayPresent As Boolean = False

    ' Flipped Chosen Cards Parameters
    Public myparentForm As FrmTarotViewer

    ' Flipped Cards Test Parameters 2
    Public Const iFlippedCardInitialLeft As Integer = 590
    ''' <summary>
    ''' Windowed collection layout: card 1 sits at (590, 320), each later card is 40 pixels to the
    ''' right of the one before, and odd cards stay on this top.
    ''' </summary>
    Public Const iFlippedCardInitialTop As Integer = 320
    Public Const iFlippedCardGapInCards As Integer = 40
    ''' <summary>
    ''' Cards 2, 4 and 6 are raised 40, 45 and 50 pixels above the card before them, which gives the
    ''' zigzag fan.
    ''' </summary>
    Public Const iFlippedCardGap1InTops As Integer = 40
    Public Const iFlippedCardGap2InTops As Integer = 45
    Public Const iFlippedCardGap3InTops As Integer = 50
    Public Const iFlippedCardGap1InBottoms As Integer = 30
    Public Const iFlippedCardGap2InBottoms As Integer = 40
    Public Const iFlippedCardGap3InBottoms As Integer = 55

    ' Auto Fill Open Cards
    Public isFormTarotViewerFullScreen As Boolean = False

    ''' <summary>
    ''' Only drops the old lists and makes two new empty ones; unlike ReleaseAllCardsAndImages it
    ''' does not remove cards from the form or dispose them.
    ''' </summary>
    Public Sub initializeNewCardsArray()

        ' Release and dispose previous array if have any
        If Not (cardsArray Is Nothing) Then
            cardsArray.Clear()
            cardsArray = Nothing
            GC.Collect()
        End If
        If Not (placedCardsArray Is Nothing) Then
            placedCardsArray.Clear()
            placedCardsArray = Nothing
            GC.Collect()
        End If

        ' New Array //
        cardsArray = New ArrayList()
        placedCardsArray = New ArrayList()
        ' Setting the flag here lets CreateNewCards fill these lists directly instead of making
        ' them again.
        isCardsArrayPresent = True

    End Sub

    ''' <summary>
    ''' Tears the deck down one index at a time: it takes the card off the parent form, then
    ''' disposes the Zoom label, the image and the card itself. Each step has its own Try, so one
    ''' failure does not stop the rest.
    ''' </summary>
    Public Sub ReleaseAllCardsAndImages()

        Dim iCounter As Integer = 0
        Dim objTarotCard As TarotCard

        ' Release and dispose previous array if have any
        If Not (cardsArray Is Nothing) Then

            ' Purges all existing cards in the array
            For iCounter = 0 To iTarotCardsLimit - 1

                Try
                    ' Item throws when the index is past the list's count, so a short list just
                    ' skips the missing indexes instead of aborting the purge.
                    objTarotCard = CType(cardsArray.Item(iCounter), TarotCard)
                Catch msEx As Exception
                    Continue For
                End Try

                ' Cards are removed from the form only when
                ' initializeTarotViewerStuffClassInstance has recorded a parent.
                If Not (myparentForm Is Nothing) Then
                    Try
                        myparentForm.Controls.Remove(objTarotCard)
                    Catch msEx As Exception
                    End Try
                End If

                ' Remove all link labels
                Try
                    ' Disposing the label and setting it to Nothing releases it before the card;
                    ' later access to LinkLabelZoom on a released card would meet Nothing.
                    objTarotCard.LinkLabelZoom.Dispose()
                    objTarotCard.LinkLabelZoom = Nothing
                Catch msEx As Exception
                End Try

                If Not (objTarotCard.Image Is Nothing) Then
                    Try

                        objTarotCard.Image.Dispose()
                        objTarotCard.Image = Nothing
                    Catch msEx As Exception
                    End Try
                End If

                Try

                    objTarotCard.Dispose()
                    objTarotCard = Nothing

                Catch msEx As Exception
                End Try
            Next

            ' Clear and Remove all existing cards //
            cardsArray.Clear()
            ' placedCardsArray is cleared without its own Nothing check, so it must exist whenever
            ' cardsArray does; initializeNewCardsArray always creates the two together.
            cardsArray = Nothing

            placedCardsArray.Clear()
            placedCardsArray = Nothing

            GC.Collect()
            ' After this, CreateNewCards would rebuild the lists, and the selection methods treat
            ' the table as having no deck.
            isCardsArrayPresent = False

        End If

    End Sub

    ''' <summary>
    ''' Does nothing while the telling window is open. Otherwise it records the parent, then runs
    ''' the build steps in order: empty lists, 82 named cards, default size and state, cover image.
    ''' Each step needs the one before it to have filled cardsArray.
    ''' </summary>
    Public Sub initializeTarotViewerStuffClassInstance(ByVal inputparentForm As System.Windows.Forms.Form)

        ' If Form Tarot Telling window is opened already,
        ' Returns
        If CheckFormTarotTellingWindowOpened() = True Then Return

        myparentForm = inputparentForm

        initializeNewCardsArray()
        CreateNewCards()

        SetAllCardsProperties()
        SetCoverPictureOfAllCards()

    End Sub

    ' Tarot Card periodic shufflings methods

    Public Function CreateNewCards() As Integer
        Dim iCounter As Integer = 0

        ' CreateNewCards appends rather than replaces, so it relies on an empty list to keep index
        ' i named card__i; it returns -1 only if the list could not be made.
        If (isCardsArrayPresent = False) Then initializeNewCardsArray()
        If (cardsArray Is Nothing) Then Return -1

        Dim objTarotCard As TarotCard = Nothing

        For iCounter = 0 To iTarotCardsLimit - 1

            objTarotCard = Nothing
            objTarotCard = New TarotCard()

            ' D2 pads to two digits, e.g. 7 gives card__07 and 81 gives card__81.
            objTarotCard.Name = "card__" + iCounter.ToString("D2")

            cardsArray.Add(objTarotCard)

        Next iCounter

        Return 1

    End Function

    ''' <summary>
    ''' Puts every card back to a closed state with placement 0 at (5, 5), so all cards are stacked
    ''' at the top left until a layout routine moves them. It returns 0 with no deck, and it needs
    ''' at least 82 items, since Item throws past the count.
    ''' </summary>
    Public Function SetAllCardsProperties() As Integer
        Dim iCounter As Integer = 0

        If (isCardsArrayPresent = False) Then Return 0
        If (cardsArray Is Nothing) Then Return 0

        Dim objTarotCard As TarotCard

        ' Sets all of the Properties
        ' Width And Height
        ' Tops And lefts
        ' Placement Numbers
        For iCounter = 0 To iTarotCardsLimit - 1
            ' ArrayList returns Object; assigning it to a TarotCard variable relies on late-bound
            ' conversion.
            objTarotCard = cardsArray.Item(iCounter)

            With objTarotCard
                .Width = iCardDefaultWidth
                .Height = iCardDefaultHeight

                .Left = 5
                .Top = 5

                .isOpened = False

                .iCardPlacementNumber = 0

                .BorderStyle = BorderStyle.FixedSingle
            End With

        Next iCounter

        Return 1

    End Function

    ''' <summary>
    ''' Gives every card the deck's back image; StretchImage makes it fill the 180 x 270 card
    ''' whatever the image's own size.
    ''' </summary>
    Public Function SetCoverPictureOfAllCards() As Integer
        Dim iCounter As Integer = 0

        If (isCardsArrayPresent = False) Then Return 0
        If (cardsArray Is Nothing) Then Return 0

        Dim objTarotCard As TarotCard

        For iCounter = 0 To iTarotCardsLimit - 1

            ' Create a new reference/pointer to the current tarot card
            objTarotCard = cardsArray.Item(iCounter)

            ' Each card gets its own call to GetTarotDeckCover, and ReleaseAllCardsAndImages later
            ' disposes each card's Image.
            objTarotCard.Image = TarotDecks.GetTarotDeckCover()
            objTarotCard.SizeMode = PictureBoxSizeMode.StretchImage

        Next iCounter

        Return 1

    End Function

    ''' <summary>
    ''' ContainsKey looks for the name among the form's direct child controls only, so a card placed
    ''' inside a nested container is not counted. myparentForm must already be set.
    ''' </summary>
    Public Function CountTotalCardControlsOnWindow() As Integer
        Dim iCounter As Integer = 0
        Dim iFoundCount As Integer = 0

        For iCounter = 0 To iTarotCardsLimit - 1
            If myparentForm.Controls.ContainsKey("card__" + iCounter.ToString("D2")) Then
                iFoundCount += 1
            End If
        Next iCounter

        Return iFoundCount

    End Function

    ''' <summary>
    ''' Toggles the pick limit: 4 becomes 7, and any other value (7, or an unset 0) becomes 4.
    ''' parentForm goes to a method that takes FrmTarotViewer, so it must be one.
    ''' </summary>
    Public Function setCardSelectionLimit(ByVal parentForm As System.Windows.Forms.Form) As Integer
        Dim iTotalCards As Integer = 0

        If iTotalSelectableCards = 4 Then

            iTotalSelectableCards = 7
            iTotalCards = 7

        Else

            iTotalSelectableCards = 4
            iTotalCards = 4

        End If

        UpdateTarotViewerWindowStatusBar(parentForm)

        Return iTotalCards

    End Function

    ''' <summary>
    ''' Lists every absent name, e.g. if card__03 and card__10 are gone it returns "Cards missing:
    ''' card__03; card__10; ", otherwise it returns the all-present text.
    ''' </summary>
    Public Function FindMissingCardControlsOnWindow() As String
        Dim iCounter As Integer = 0

        Dim strMissingMessage As String = "Cards missing: "
        Dim iFoundMissing As Integer = 0
        Dim iFoundCount As Integer = 0

        For iCounter = 0 To iTarotCardsLimit - 1
            If myparentForm.Controls.ContainsKey("card__" + iCounter.ToString("D2")) = True Then
                iFoundCount += 1
            Else
                strMissingMessage += "card__" + iCounter.ToString("D2") + "; "
                iFoundMissing += 1
            End If
        Next iCounter

        If iFoundMissing <= 0 Then
            Return "<No missing cards found! All Cards are on Deck!>"
        Else
            Return strMissingMessage
        End If

    End Function

    ''' <summary>
    ''' Fills the slots in one go. Each draw passes the numbers already drawn to Random as values to
    ''' avoid, so the slots name different cards. iSelectedCards is set directly to 4 or 7 rather
    ''' than counted.
    ''' </summary>
    Public Function CreateNewChosenCardsCollection() As Integer

        ' Get Unique Pointer
        OpenedCard1Number = Random(0, iTarotCardsLimit)

        ' Get next pointer and check that it is not already chosen
        OpenedCard2Number = Random(0, iTarotCardsLimit, OpenedCard1Number)
        OpenedCard3Number = Random(0, iTarotCardsLimit, OpenedCard1Number, OpenedCard2Number)
        OpenedCard4Number = Random(0, iTarotCardsLimit, OpenedCard1Number, OpenedCard2Number, OpenedCard3Number)

        ' Then save each of the cards to their Respective Collections
        ' And Set their Open Status to True
        IsOpenedCard1 = True
        IsOpenedCard2 = True
        IsOpenedCard3 = True
        IsOpenedCard4 = True

        iSelectedCards = 4

        If iTotalSelectableCards = 7 Then

            ' Get other 3 cards, for a total of 7 chosen cards
            OpenedCard5Number = Random(0, iTarotCardsLimit, OpenedCard1Number, OpenedCard2Number, OpenedCard3Number, OpenedCard4Number)
            OpenedCard6Number = Random(0, iTarotCardsLimit, OpenedCard1Number, OpenedCard2Number, OpenedCard3Number, OpenedCard4Number, OpenedCard5Number)
            OpenedCard7Number = Random(0, iTarotCardsLimit, OpenedCard1Number, OpenedCard2Number, OpenedCard3Number, OpenedCard4Number, OpenedCard5Number, OpenedCard6Number)

            IsOpenedCard5 = True
            IsOpenedCard6 = True
            IsOpenedCard7 = True

            iSelectedCards = 7

        Else

            ' In 4-card mode, slots 5 to 7 get -1 and are closed, so isThisCardChosenInCollection
            ' and areAllCardsChosen ignore them.
            OpenedCard5Number = -1
            OpenedCard6Number = -1
            OpenedCard7Number = -1

            IsOpenedCard5 = False
            IsOpenedCard6 = False
            IsOpenedCard7 = False

        End If

        Return 1

    End Function

    ''' <summary>
    ''' For each open slot, it uses the slot's number as a cardsArray index, swaps the cover for
    ''' that number's face image and adds the Zoom label. CreateNewChosenCardsCollection must run
    ''' first, so that every slot it reads holds a valid index.
    ''' </summary>
    Public Function FlipOpenChosenCards(ByVal parentForm As System.Windows.Forms.Form) As Integer

        Dim objTarotCard As TarotCard

        With parentForm

            objTarotCard = cardsArray.Item(OpenedCard1Number)
            objTarotCard.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(OpenedCard1Number)
            AddLinkLabelInCard(parentForm, objTarotCard)

            objTarotCard = cardsArray.Item(OpenedCard2Number)
            objTarotCard.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(OpenedCard2Number)

            AddLinkLabelInCard(parentForm, objTarotCard)

            objTarotCard = cardsArray.Item(OpenedCard3Number)
            objTarotCard.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(OpenedCard3Number)
            AddLinkLabelInCard(parentForm, objTarotCard)

            objTarotCard = cardsArray.Item(OpenedCard4Number)
            objTarotCard.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(OpenedCard4Number)
            AddLinkLabelInCard(parentForm, objTarotCard)

            If iTotalSelectableCards = 7 Then

                objTarotCard = cardsArray.Item(OpenedCard5Number)
                objTarotCard.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(OpenedCard5Number)
                AddLinkLabelInCard(parentForm, objTarotCard)

                objTarotCard = cardsArray.Item(OpenedCard6Number)
                objTarotCard.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(OpenedCard6Number)
                AddLinkLabelInCard(parentForm, objTarotCard)

                objTarotCard = cardsArray.Item(OpenedCard7Number)
                objTarotCard.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(OpenedCard7Number)
                AddLinkLabelInCard(parentForm, objTarotCard)

            End If
        End With

        Return 1

    End Function

    ''' <summary>
    ''' Slots must be moved in order 1 to 7, because ShiftCardToCardCollectionSpace places each card
    ''' relative to the card in the slot before it.
    ''' </summary>
    Public Sub AutoShiftAllChosenCardsToCollectionSpace(ByVal parentForm As System.Windows.Forms.Form)

        ShiftCardToCardCollectionSpace(OpenedCard1Number, 1)
        ShiftCardToCardCollectionSpace(OpenedCard2Number, 2)
        ShiftCardToCardCollectionSpace(OpenedCard3Number, 3)
        ShiftCardToCardCollectionSpace(OpenedCard4Number, 4)

        If iTotalSelectableCards = 7 Then
            ShiftCardToCardCollectionSpace(OpenedCard5Number, 5)
            ShiftCardToCardCollectionSpace(OpenedCard6Number, 6)
            ShiftCardToCardCollectionSpace(OpenedCard7Number, 7)
        End If

    End Sub

    ''' <summary>
    ''' Returns True and warns the user when the telling window is already loaded; callers treat
    ''' True as a signal to stop before changing the deck.
    ''' </summary>
    Public Function CheckFormTarotTellingWindowOpened() As Boolean

        If IsFrmTarotTellLoaded = True Then

            MsgBox("Tarot Telling window is currently opened, " + _
                   "please close it first. After closing it, you can continue " + _
                   "to get readings in the Tarot Telling/Reading Window.", _
                   MsgBoxStyle.Critical, "WeldaVio Quarodor Oracle")

            ' Restrict everything.
            Return True

        Else

            'You can proceed with anything, and Create a new Tarot Telling Window.
            Return False

        End If

    End Function

    ''' <summary>
    ''' Makes a new telling window only when IsFrmTarotTellLoaded is False, otherwise it shows the
    ''' existing one again; this method itself never changes that flag.
    ''' </summary>
    Public Sub LoadFormTarotTellingWindow(ByVal parentForm As System.Windows.Forms.Form)

        If IsFrmTarotTellLoaded = False Then

            FrmTarotTellWindow = New FrmTarotTell()
            FrmTarotTellWindow.Show()
            FrmTarotTellWindow.Activate()
            FrmTarotTellWindow.BringToFront()

        Else

            FrmTarotTellWindow.Show()
            FrmTarotTellWindow.Activate()
            FrmTarotTellWindow.BringToFront()
        End If


    End Sub

    ''' <summary>
    ''' Returns 0 with no changes while the telling window is open. With a deck present and nothing
    ''' picked yet, the current deck is reused without reshuffling.
    ''' </summary>
    Public Function AutoSelectCardsAndDisplayReadings(ByVal parentForm As System.Windows.Forms.Form) As Integer

        If CheckFormTarotTellingWindowOpened() = True Then Return 0

        ' Any earlier pick, even a partial manual one, triggers a full rebuild, and so does a
        ' cleared table (PurgeEntireDeck leaves no deck).
        If iSelectedCards >= 1 Or isCardsArrayPresent = False Then
            ' Shuffle again, flip some more.
            ResetChosenCardsVariables()
            RecreateNewRandomTarotDeck(parentForm)

        End If

        ' Order matters: slots are filled, then faces shown, then cards laid out, and only then is
        ' a history entry written and the telling window opened for a complete set.
        CreateNewChosenCardsCollection()
        FlipOpenChosenCards(parentForm)
        AutoShiftAllChosenCardsToCollectionSpace(parentForm)
        ' Update Tarot History DB
        TarotHistoryFunctions.AddNewTarotHistoryInUserAccount(strActiveUserName)

        ' Show Status in Status Bar
        UpdateTarotViewerWindowStatusBar(parentForm)

        ' Load FrmTarotTell.Load Event.
        LoadFormTarotTellingWindow(parentForm)

        Return 1

    End Function

    ''' <summary>
    ''' If the telling window is already loaded, it is just brought forward. Otherwise the window
    ''' opens only once exactly the limit is picked; fewer picks give a prompt, and more give an
    ''' error text.
    ''' </summary>
    Public Sub ExplainMyCardsAgainInTarotTellingWindow(ByVal parentForm As System.Windows.Forms.Form)

        If IsFrmTarotTellLoaded = True Then

            FrmTarotTellWindow.Show()
            FrmTarotTellWindow.Activate()
            FrmTarotTellWindow.BringToFront()

        Else

            ' Get Selected Cards
            ' And passes it onto FrmTarotTellWindow.vb
            ' And then Loads it up and gets an instance of it.

            ' Something wrong happened, stop user from proceeding and Checking cards again.
            If iSelectedCards = iTotalSelectableCards Then

                UpdateTarotViewerWindowStatusBar(parentForm)

                ' pass selectedCards to FrmTarotTellWindow.vb 
                ' Load FrmTarotTell.Load Event.
                LoadFormTarotTellingWindow(parentForm)

            ElseIf iSelectedCards < iTotalSelectableCards Then

                MessageBox.Show("Please select <" + iTotalSelectableCards.ToString() + _
                                "> number of cards, then you will be able to read their predictions!", _
                                "WeldaVio Quarodor Oracle", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

                Return

            Else

                MessageBox.Show("Exception/Bug: <" + iSelectedCards.ToString() + _
                                "> number of cards exceeds the limit/cap of <" + _
                                iTotalSelectableCards.ToString() + _
                                ">, close and the reload this Window.", _
                                "WeldaVio Quarodor Oracle", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        End If

    End Sub

    ' Convert Form number strings to real number for programming purposes.
    Public Function GetCardNumberByCardName(ByVal strCardName As String) As Integer
        ' Splits on the literal "__", e.g. "card__07" gives {"card", "07"} and returns 7. A name
        ' with no "__" returns 0, which is also a real card number, and a non-numeric suffix makes
        ' Integer.Parse throw.
        Dim procList As String() = Regex.Split(strCardName, "__")

        If procList.Length <= 1 Then Return 0     ' Exit the sub if cannot find the length of the string

        ' Returns the number of the string in integer format
        Return Integer.Parse(procList(1))
    End Function

    ''' <summary>
    ''' Only open slots count, so after ResetChosenCardsVariables, with every number at 0 and every
    ''' flag False, card 0 is not reported as chosen.
    ''' </summary>
    Public Function isThisCardChosenInCollection(ByVal iCardNumber As Integer) As Boolean

        If IsOpenedCard1 = True Then
            If iCardNumber = OpenedCard1Number Then Return True
        End If

        If IsOpenedCard2 = True Then
            If iCardNumber = OpenedCard2Number Then Return True
        End If

        If IsOpenedCard3 = True Then
            If iCardNumber = OpenedCard3Number Then Return True
        End If

        If IsOpenedCard4 = True Then
            If iCardNumber = OpenedCard4Number Then Return True
        End If

        If IsOpenedCard5 = True Then
            If iCardNumber = OpenedCard5Number Then Return True
        End If

        If IsOpenedCard6 = True Then
            If iCardNumber = OpenedCard6Number Then Return True
        End If

        If IsOpenedCard7 = True Then
            If iCardNumber = OpenedCard7Number Then Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Marks the card opened and places it for a slot index from 1 to 7. Windowed, the tops run
    ''' 320, 280, 320, 275, 320, 270, 320 at lefts 590, 630, ... 830. Full screen, odd slots use
    ''' fixed tops 350, 360 and 375, e.g. slot 4 = 350 - 45 = 305. It returns -1 for any other
    ''' index, after isOpened is already set.
    ''' </summary>
    Public Function ShiftCardToCardCollectionSpace(ByVal inputCardNumber As Integer, ByVal iChosenCardIndex As Integer) As Integer

        Dim ObjTarotCard As TarotCard
        Dim LastObjTarotCard As TarotCard

        ' inputCardNumber is used directly as the list index, so it must be a card number from 0
        ' to 81.
        ObjTarotCard = cardsArray.Item(inputCardNumber)
        ObjTarotCard.isOpened = True

        If isFormTarotViewerFullScreen = True Then

            Select Case iChosenCardIndex - 1

                Case 0
                    ' Card #1
                    ObjTarotCard.Left = iFlippedCardInitialLeft
                    ObjTarotCard.Top = iFlippedCardInitialTop

                Case 1
                    ' Card #2
                    LastObjTarotCard = cardsArray.Item(OpenedCard1Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = LastObjTarotCard.Top - iFlippedCardGap1InTops

                Case 2
                    ' Card #3
                    LastObjTarotCard = cardsArray.Item(OpenedCard2Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = 350

                Case 3
                    ' Card #4
                    LastObjTarotCard = cardsArray.Item(OpenedCard3Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = LastObjTarotCard.Top - iFlippedCardGap2InTops

                Case 4
                    ' Card #5
                    LastObjTarotCard = cardsArray.Item(OpenedCard4Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = 360

                Case 5
                    ' Card #6
                    LastObjTarotCard = cardsArray.Item(OpenedCard5Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = LastObjTarotCard.Top - iFlippedCardGap3InTops

                Case 6
                    ' Card #7
                    LastObjTarotCard = cardsArray.Item(OpenedCard6Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = 375

                Case Else

                    Return -1

            End Select

        Else
            Select Case iChosenCardIndex - 1

                Case 0
                    ' Card #1
                    ObjTarotCard.Left = iFlippedCardInitialLeft
                    ObjTarotCard.Top = iFlippedCardInitialTop

                Case 1
                    ' Card #2
                    LastObjTarotCard = cardsArray.Item(OpenedCard1Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = LastObjTarotCard.Top - iFlippedCardGap1InTops

                Case 2
                    ' Card #3
                    LastObjTarotCard = cardsArray.Item(OpenedCard2Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = iFlippedCardInitialTop

                Case 3
                    ' Card #4
                    LastObjTarotCard = cardsArray.Item(OpenedCard3Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = LastObjTarotCard.Top - iFlippedCardGap2InTops

                Case 4
                    ' Card #5
                    LastObjTarotCard = cardsArray.Item(OpenedCard4Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = iFlippedCardInitialTop

                Case 5
                    ' Card #6
                    LastObjTarotCard = cardsArray.Item(OpenedCard5Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = LastObjTarotCard.Top - iFlippedCardGap3InTops

                Case 6
                    ' Card #7
                    LastObjTarotCard = cardsArray.Item(OpenedCard6Number)
                    ObjTarotCard.Left = LastObjTarotCard.Left + iFlippedCardGapInCards
                    ObjTarotCard.Top = iFlippedCardInitialTop

                Case Else

                    Return -1

            End Select
        End If

        ' Bringing each new card to the front makes later slots overlap earlier ones in the fan.
        ObjTarotCard.BringToFront()
        PlayWavSound("OpenCard1.wav")

        Return 1

    End Function

    ' Selects cards into the reading engine area.
    Public Function SelectCardIntoReadings(ByVal inputCardNumber As Integer, _
                                           ByVal parentForm As System.Windows.Forms.Form) As Integer

        ' Initialize and create new tarot card
        Dim ObjTarotCard As TarotCard
        Dim newImage As Bitmap

        ' The check reads the slot flags, not iSelectedCards, so it stops clicks once every slot
        ' for the current limit (4 or 7) is open.
        If areAllCardsChosen() = True Then
            MessageBox.Show("You cannot select more than " + iTotalSelectableCards.ToString() + _
                            " number of cards! Otherwise the tarot may not give you the correct harbingers, " + _
                            "prophecy, and prediction of your future or of any current or past circumstances. " + _
                            "Please start new tarot from the application menu to create a new deck to pick new cards.", _
                            "WeldaVio Quarodor Oracle", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return 0
        End If

        ' Initiate a new card reference
        ObjTarotCard = cardsArray.Item(inputCardNumber)

        ' Increment iSelectedCards by +1
        ' And set up variables for game, new card is true.
        iSelectedCards += 1

        ' Then save each of the cards to their Respective Collections
        Select Case iSelectedCards - 1

            Case 0

                IsOpenedCard1 = True
                OpenedCard1Number = inputCardNumber

            Case 1

                IsOpenedCard2 = True
                OpenedCard2Number = inputCardNumber

            Case 2

                IsOpenedCard3 = True
                OpenedCard3Number = inputCardNumber

            Case 3

                IsOpenedCard4 = True
                OpenedCard4Number = inputCardNumber

            Case 4

                IsOpenedCard5 = True
                OpenedCard5Number = inputCardNumber

            Case 5

                IsOpenedCard6 = True
                OpenedCard6Number = inputCardNumber

            Case 6

                IsOpenedCard7 = True
                OpenedCard7Number = inputCardNumber

            Case Else

                Return -1

        End Select

        ' The face image is looked up by the card's name, which matches its index because of how
        ' CreateNewCards named it.
        newImage = TarotDecks.GetTarotDeckCardImageByCardName(ObjTarotCard.Name)

        ObjTarotCard.Image = Nothing
        ObjTarotCard.Image = newImage

        ' Place and Shift the card into the collection space
        ShiftCardToCardCollectionSpace(inputCardNumber, iSelectedCards)

        ' Place/Position the LinkLabel into the card.
        AddLinkLabelInCard(parentForm, ObjTarotCard)

        ' After Adjusting the Card Number
        ' and CardPlacementNumber,
        ' Check to ensure when we reach last card/
        If iSelectedCards = iTotalSelectableCards Then

            ' Automatically adds a new Tarot History Entry into DB
            TarotHistoryFunctions.AddNewTarotHistoryInUserAccount(strActiveUserName)

            ExplainMyCardsAgainInTarotTellingWindow(parentForm)

        End If

        Return 1

    End Function

    ' Specific Function
    ' Must Provide a parentForm
    ' Must provide an instance of the ChosenCardObj,
    ' It adds a Zoom link label into the card
    Public Sub AddLinkLabelInCard(ByVal parentForm As System.Windows.Forms.Form, ByVal cardobj As TarotCard)

        ' The early return when the card already contains its label keeps repeated flips from
        ' adding a second label or a second click handler.
        If cardobj Is Nothing Then Return

        Dim parentFormTV As FrmTarotViewer

        If cardobj.Contains(cardobj.LinkLabelZoom) = True Then Return

        ' CType throws if parentForm is not a FrmTarotViewer, since its AllLinkLabelsLinkClicked
        ' handler is needed below.
        parentFormTV = CType(parentForm, FrmTarotViewer)

        With cardobj

            ' The number is an Integer, not padded, so card__07 gives LinkLabel__7; the click
            ' handler can read the card number back from this name.
            .LinkLabelZoom.Name = "LinkLabel__" & GetCardNumberByCardName(cardobj.Name)  ' Number the Zoom link labels exactly the same

            .Controls.Add(.LinkLabelZoom)
            .LinkLabelZoom.Text = "Zoom"
            ' 20 pixels above the bottom edge, e.g. 270 - 20 = 250 for a default-size card.
            .LinkLabelZoom.Top = cardobj.Height - 20
            .LinkLabelZoom.Left = 0
            .LinkLabelZoom.AutoSize = True
            .LinkLabelZoom.BackColor = Color.Transparent
            .LinkLabelZoom.LinkColor = Color.DarkOrange
            .LinkLabelZoom.Font = New Font("Verdana", 11, FontStyle.Bold)
            .LinkLabelZoom.Show()
            .LinkLabelZoom.Visible = True
            .LinkLabelZoom.ActiveLinkColor = Color.DarkOrange

            AddHandler .LinkLabelZoom.LinkClicked, AddressOf parentFormTV.AllLinkLabelsLinkClicked

        End With

    End Sub

    ' Resets chosen variables.
    Public Sub ResetChosenCardsVariables()

        ' Reset Chosen Cards Altogether
        IsOpenedCard1 = False
        IsOpenedCard2 = False
        IsOpenedCard3 = False
        IsOpenedCard4 = False
        IsOpenedCard5 = False
        IsOpenedCard6 = False
        IsOpenedCard7 = False

        OpenedCard1Number = 0
        OpenedCard2Number = 0
        OpenedCard3Number = 0
        OpenedCard4Number = 0
        OpenedCard5Number = 0
        OpenedCard6Number = 0
        OpenedCard7Number = 0


        iSelectedCards = 0

    End Sub

    ''' <summary>
    ''' The deck is rebuilt in a fixed order: the old cards are released, the slots cleared, 82 new
    ''' covered cards built, and then the named layout routine runs. The telling-window check runs
    ''' here and again inside initializeTarotViewerStuffClassInstance.
    ''' </summary>
    Public Sub RecreateNewSequentialTarotDeck(ByVal parentForm As System.Windows.Forms.Form)

        ' If Form Tarot Telling window is opened already,
        ' Returns
        If CheckFormTarotTellingWindowOpened() = True Then Return

        DisplayFormPleaseWaitWindow()

        ' Release and dispose previous array if have any
        ReleaseAllCardsAndImages()
        ResetChosenCardsVariables()

        initializeTarotViewerStuffClassInstance(parentForm)
        initializeSequentialTarotDeck(parentForm)

        UpdateTarotViewerWindowStatusBar(parentForm)

        DisposeFormPleaseWaitWindow()

    End Sub

    ''' <summary>
    ''' Same rebuild order as the sequential version; only the final layout call differs, and the
    ''' status bar then shows zero picks.
    ''' </summary>
    Public Sub RecreateNewRandomTarotDeck(ByVal parentForm As System.Windows.Forms.Form)

        ' If Form Tarot Telling window is opened already,
        ' Returns
        If CheckFormTarotTellingWindowOpened() = True Then Return

        DisplayFormPleaseWaitWindow()

        ' Release and dispose previous array if have any
        ReleaseAllCardsAndImages()
        ResetChosenCardsVariables()

        initializeTarotViewerStuffClassInstance(parentForm)
        initializeRandomTarotDeck(parentForm)

        UpdateTarotViewerWindowStatusBar(parentForm)

        DisposeFormPleaseWaitWindow()

    End Sub

    ' This function verifies whether the condition all cards are chosen
    Public Function areAllCardsChosen() As Boolean

        Dim iCounter As Integer = 0

        ' Add up all the number of cards are selected, if they are equal to TotalSet Selected Cards,
        ' then return a true.

        ' Otherwise, return a False.

        If iTotalSelectableCards = 4 Then

            If (IsOpenedCard1 = True) And _
                                   (IsOpenedCard2 = True) And _
                                   (IsOpenedCard3 = True) And _
                                   (IsOpenedCard4 = True) Then

                Return True

            End If

        Else

            If (IsOpenedCard1 = True) And _
                                   (IsOpenedCard2 = True) And _
                                   (IsOpenedCard3 = True) And _
                                   (IsOpenedCard4 = True) And _
                                   (IsOpenedCard5 = True) And _
                                   (IsOpenedCard6 = True) And _
                                   (IsOpenedCard7 = True) Then

                Return True

            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' Sends every unchosen card back to its stored xPos/yPos and brings it to the front in list
    ''' order, so the last entry in placedCardsArray ends on top. Chosen cards stay in the
    ''' collection area. It returns 0 without a deck.
    ''' </summary>
    Public Function ArrangeCardsOnEachOther(ByVal parentForm As System.Windows.Forms.Form) As Integer
        Dim ObjTarotCard As TarotCard
        Dim iCounter As Integer = 0
        Dim iCounter1 As Integer = 0

        If isCardsArrayPresent = False Then Return 0
        If cardsArray Is Nothing Then Return 0
        If cardsArray.Count <= 0 Then Return 0

        iCounter = 0
        iCounter1 = 0

        ' Only if the count of cards > 0
        ' otherwise unnecessary running and waste of resources

        DisplayFormPleaseWaitWindow()

        PlayWavSound("CardShuffle3.wav")

        For iCounter = 0 To cardsArray.Count - 1

            ' Each list entry is a card number and is used as the cardsArray index, so every entry
            ' must be from 0 to 81.
            ObjTarotCard = cardsArray.Item(placedCardsArray.Item(iCounter))

            ' Pin the enumerated cards back to their places
            ' Dont enumerate & shift chosen cards back to their places.
            If isThisCardChosenInCollection(placedCardsArray.Item(iCounter)) = False Then
                ObjTarotCard.Left = ObjTarotCard.xPos
                ObjTarotCard.Top = ObjTarotCard.yPos

                ObjTarotCard.BringToFront()
            End If

        Next iCounter

        DisposeFormPleaseWaitWindow()

        Return 1

    End Function

    ''' <summary>
    ''' Frees every card and clears the slots, leaving isCardsArrayPresent False, which makes
    ''' AutoSelectCardsAndDisplayReadings rebuild the deck next time. It returns 0 if there is
    ''' already no deck.
    ''' </summary>
    Public Function PurgeEntireDeck() As Integer

        If isCardsArrayPresent = False Then Return 0
        If cardsArray Is Nothing Then Return 0
        If cardsArray.Count <= 0 Then Return 0

        DisplayFormPleaseWaitWindow()

        ReleaseAllCardsAndImages()
        ResetChosenCardsVariables()


        DisposeFormPleaseWaitWindow()

        Return 1

    End Function

    ''' <summary>
    ''' Draws one random card number and loads its description and title from the database into the
    ''' shared reading fields. It also stores the card's face image and sets IsDailyAdviceTarotCard
    ''' so the full-card window shows it. That window runs modally and is disposed once it closes.
    ''' </summary>
    Public Function RingDailyCardBell(ByVal parentForm As System.Windows.Forms.Form) As Integer
        Dim randomNumber As Integer = Random(0, iTarotCardsLimit)
        Dim strDescription As String = ""
        Dim strTitle As String = ""

        Simple_Tarot_MDB.GetTarotCardInfoFromDB(randomNumber, strDescription, strTitle, Nothing)

        ' Initialize Tarot Reading and State Management of Cards and DB Access Variables
        ' for Tarot Reading
        iCurrentCardToReadNumber = randomNumber
        strCurrentCardToReadText = strDescription
        strTarotCardToReadTitle = strTitle

        ' Button Control Content 
        DailyTarotCardBitmap = TarotDecks.GetTarotDeckCardImageByCardNumber(randomNumber)


        ' Play Ringing Bell Sound
        IsDailyAdviceTarotCard = True
        PlayWavSound("Worcest0.WAV")

        Dim MyForm As New FrmCardFullWindow()
        MyForm.ShowDialog()
        MyForm.Dispose()

        ' Out of modalDialog, Should bring Main Window In Front.
        BringNavWindowInFront()

    End Function

    ' Tarot Viewer Status Bar
    ' iRemainingSelectableCards is always decrementing from the limit to 0
    Public Function UpdateTarotViewerWindowStatusBar(ByVal parentForm As FrmTarotViewer) As Integer

        Dim iRemainingSelectableCards As Integer = 0

        ' The remaining count is clamped at 0, e.g. 7 selectable with 4 picked shows 3, and 8
        ' picked against 7 shows 0 instead of -1.
        If parentForm Is Nothing Then Return 0

        iRemainingSelectableCards = iTotalSelectableCards - iSelectedCards

        If iRemainingSelectableCards < 0 Then iRemainingSelectableCards = 0

        parentForm.ToolStripStatusLabel1.Text = "Total Cards Opened: " + iSelectedCards.ToString
        parentForm.ToolStripStatusLabel2.Text = "Cards remaining: " + iRemainingSelectableCards.ToString
        parentForm.ToolStripStatusLabel3.Text = "Total Selectable Cards: " + iTotalSelectableCards.ToString

        Return 1

    End Function

End Class
