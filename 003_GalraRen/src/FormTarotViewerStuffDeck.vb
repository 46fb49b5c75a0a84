Partial Public Class FormTarotViewerStuff

    ''' <summary>
    ''' Lays the created cards on the table in a random order.
    ''' </summary>
    Public Sub initializeRandomTarotDeck(ByVal parentForm As System.Windows.Forms.Form)
        Dim iCounter As Integer = 0
        Dim iPick As Integer = 0
        Dim remainingCards As New ArrayList()

        If (isCardsArrayPresent = False) Then Return
        If (cardsArray Is Nothing) Then Return

        For iCounter = 0 To iTarotCardsLimit - 1
            remainingCards.Add(iCounter)
        Next iCounter

        ' Each place takes one of the cards not placed yet.
        For iCounter = 0 To iTarotCardsLimit - 1
            iPick = Random(0, remainingCards.Count)
            placedCardsArray.Add(remainingCards.Item(iPick))
            remainingCards.RemoveAt(iPick)
        Next iCounter

        PlaceAllCardsOnTable(parentForm)

    End Sub

    ''' <summary>
    ''' Lays the created cards on the table in card order, card__00 first.
    ''' </summary>
    Public Sub initializeSequentialTarotDeck(ByVal parentForm As System.Windows.Forms.Form)
        Dim iCounter As Integer = 0

        If (isCardsArrayPresent = False) Then Return
        If (cardsArray Is Nothing) Then Return

        For iCounter = 0 To iTarotCardsLimit - 1
            placedCardsArray.Add(iCounter)
        Next iCounter

        PlaceAllCardsOnTable(parentForm)

    End Sub

    ''' <summary>
    ''' Puts the cards on the form in placedCardsArray order: the first iTotalCardsInFirstRow in a
    ''' row from (iCardsInitialLeft, iCardsFirstRowTop), the rest in a second row below it, each
    ''' card iGapBetweenPreviousAndNextCard to the right of the one before and on top of it. The
    ''' place is kept in xPos and yPos for ArrangeCardsOnEachOther.
    ''' </summary>
    Private Sub PlaceAllCardsOnTable(ByVal parentForm As System.Windows.Forms.Form)
        Dim iCounter As Integer = 0
        Dim objTarotCard As TarotCard
        Dim parentFormTV As FrmTarotViewer

        ' parentForm must be a FrmTarotViewer; its AllCardsClicks takes the card clicks.
        parentFormTV = CType(parentForm, FrmTarotViewer)

        iCardsSecondRowTop = iCardsFirstRowTop + iCardDefaultHeight + iGapBetweenFirstAndSecondRow

        For iCounter = 0 To placedCardsArray.Count - 1

            objTarotCard = cardsArray.Item(placedCardsArray.Item(iCounter))

            If iCounter < iTotalCardsInFirstRow Then
                objTarotCard.Left = iCardsInitialLeft + iCounter * iGapBetweenPreviousAndNextCard
                objTarotCard.Top = iCardsFirstRowTop
            Else
                objTarotCard.Left = iCardsInitialLeft + (iCounter - iTotalCardsInFirstRow) * iGapBetweenPreviousAndNextCard
                objTarotCard.Top = iCardsSecondRowTop
            End If

            objTarotCard.xPos = objTarotCard.Left
            objTarotCard.yPos = objTarotCard.Top
            objTarotCard.iCardPlacementNumber = iCounter
            objTarotCard.Cursor = Cursors.Hand

            parentForm.Controls.Add(objTarotCard)
            objTarotCard.BringToFront()

            AddHandler objTarotCard.Click, AddressOf parentFormTV.AllCardsClicks

        Next iCounter

    End Sub

End Class
