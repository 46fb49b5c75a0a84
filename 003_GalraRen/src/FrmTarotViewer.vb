''' <summary>
''' The Spread window: the deck laid out on the table and the chosen cards in the collection space
''' at the right. The jobs themselves are in FormTarotViewerStuff; this form holds their commands,
''' the status bar, the card clicks and the Zoom links.
''' </summary>
Public Class FrmTarotViewer

    Public clsFormTarotViewerStuff As FormTarotViewerStuff

    ''' <summary>
    ''' Close this window, releasing the cards and their images, and bring navigation window to front
    ''' </summary>
    Public Sub CloseTarotViewerWindow()
        If IsFormTarotViewerOpened = True Then
            clsFormTarotViewerStuff.ReleaseAllCardsAndImages()
            Me.Dispose()
            GC.Collect()
            IsFormTarotViewerOpened = False
        End If
        BringNavWindowInFront()
    End Sub

    Private Sub FrmTarotViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsFormTarotViewerOpened = True
        TmpFrmTarotViewer = Me

        clsFormTarotViewerStuff = New FormTarotViewerStuff
        clsFormTarotViewerStuff.RecreateNewRandomTarotDeck(Me)
    End Sub

    Private Sub FrmTarotViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseTarotViewerWindow()
    End Sub

    ''' <summary>
    ''' Click handler of every card on the table; a card already chosen into the reading is not
    ''' chosen again.
    ''' </summary>
    Public Sub AllCardsClicks(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim clickedCard As TarotCard = CType(sender, TarotCard)
        Dim iClickedCardNum As Integer = clsFormTarotViewerStuff.GetCardNumberByCardName(clickedCard.Name)

        If clsFormTarotViewerStuff.isThisCardChosenInCollection(iClickedCardNum) = True Then Exit Sub

        clsFormTarotViewerStuff.SelectCardIntoReadings(iClickedCardNum, Me)
        clsFormTarotViewerStuff.UpdateTarotViewerWindowStatusBar(Me)
    End Sub

    Public Sub AllLinkLabelsLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim clickedLinkLabel As LinkLabel = CType(sender, System.Windows.Forms.LinkLabel)
        ShowCardImageInLargeViewForm(clsFormTarotViewerStuff.GetCardNumberByCardName(clickedLinkLabel.Name))
    End Sub

    Private Sub NewRandomDeckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewRandomDeckToolStripMenuItem.Click
        clsFormTarotViewerStuff.RecreateNewRandomTarotDeck(Me)
    End Sub

    Private Sub NewSequentialDeckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewSequentialDeckToolStripMenuItem.Click
        clsFormTarotViewerStuff.RecreateNewSequentialTarotDeck(Me)
    End Sub

    Private Sub ArrangeCardsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangeCardsToolStripMenuItem.Click
        clsFormTarotViewerStuff.ArrangeCardsOnEachOther(Me)
    End Sub

    Private Sub ClearTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearTableToolStripMenuItem.Click
        clsFormTarotViewerStuff.PurgeEntireDeck()
        clsFormTarotViewerStuff.UpdateTarotViewerWindowStatusBar(Me)
    End Sub

    Private Sub SpreadSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpreadSizeToolStripMenuItem.Click
        clsFormTarotViewerStuff.setCardSelectionLimit(Me)
    End Sub

    Private Sub AutoSelectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSelectToolStripMenuItem.Click
        clsFormTarotViewerStuff.AutoSelectCardsAndDisplayReadings(Me)
    End Sub

    Private Sub ShowReadingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowReadingToolStripMenuItem.Click
        clsFormTarotViewerStuff.ExplainMyCardsAgainInTarotTellingWindow(Me)
    End Sub

    Private Sub DailyCardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DailyCardToolStripMenuItem.Click
        clsFormTarotViewerStuff.RingDailyCardBell(Me)
    End Sub

End Class
