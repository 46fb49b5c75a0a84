' Holds the tarot card bitmaps for the shuffle form in a list, loaded one by one from TarotDecks
' and served by card number. The setup call must run first: it stores the parent form, disposes
' any bitmaps already held, creates an empty list and fills it. Lookups return Nothing until a
' list is present.
Imports System.Windows.Forms.Form
Public Class ClassFormTarotShuffleStuff

    Private CardBitmapsArrayList As ArrayList
    Private isCardBitmapsArrayPresent As Boolean = False

    Function initializeNewCardBitmapsArray() As Integer
        ' This only drops the old list and does not dispose its bitmaps; the setup routine calls
        ' EraseAllBitmapsArray first for that.
        If Not (CardBitmapsArrayList Is Nothing) Then
            CardBitmapsArrayList.Clear()
            CardBitmapsArrayList = Nothing
            System.GC.Collect()
        End If

        CardBitmapsArrayList = New ArrayList()

        isCardBitmapsArrayPresent = True

    End Function

    Function EraseAllBitmapsArray() As Integer
        If (CardBitmapsArrayList Is Nothing) Then
            Return 1
        End If

        Dim tmpBitmapObject As Bitmap
        Dim iStepCounter As Integer = 0
        For iStepCounter = 0 To CardBitmapsArrayList.Count - 1
            If Not (CardBitmapsArrayList.Item(iStepCounter) Is Nothing) Then
                tmpBitmapObject = CType(CardBitmapsArrayList.Item(iStepCounter), Bitmap)
                tmpBitmapObject.Dispose()
                tmpBitmapObject = Nothing
            End If

        Next iStepCounter

        CardBitmapsArrayList.Clear()
        CardBitmapsArrayList = Nothing
        System.GC.Collect()
        isCardBitmapsArrayPresent = False
    End Function

    Function LoadAllCardImages() As Integer
        Dim iStepCounter As Integer = 0
        Dim imgCard As Bitmap = Nothing
        ' Loads card numbers 0 through iTarotCardsLimit inclusive; the first missing image returns
        ' -1 and leaves the cards already added in the list.
        For iStepCounter = 0 To iTarotCardsLimit Step 1
            imgCard = TarotDecks.GetTarotDeckCardImageByCardNumber(iStepCounter)
            If (imgCard Is Nothing) Then
                'error when attempting image file reads
                Return -1
            End If

            CardBitmapsArrayList.Add(imgCard)
        Next

        If CardBitmapsArrayList.Count > 0 Then
            isCardBitmapsArrayPresent = True
            Return 1
        Else
            Return 0

        End If
    End Function

    Public myparentForm As FrmTarotShuffle

    Function initializeTarotShuffleStuffClassInstance(ByVal inputparentForm As System.Windows.Forms.Form) As Integer
        If inputparentForm Is Nothing Then
            Return 0
        End If
        myparentForm = CType(inputparentForm, FrmTarotShuffle)

        EraseAllBitmapsArray()
        initializeNewCardBitmapsArray()
        LoadAllCardImages()
        Return 1


    End Function


    Function GetCardImageBitmapByCardNumber(ByVal iCardNumber As Integer) As Bitmap
        If isCardBitmapsArrayPresent = False Then Return Nothing
        If CardBitmapsArrayList Is Nothing Then Return Nothing
        If CardBitmapsArrayList.Count <= 0 Then Return Nothing
        ' A number equal to Count is clamped to the last card, so with 10 cards 10 returns slot 9
        ' and 11 returns Nothing. The bitmap returned is the one in the list, which
        ' EraseAllBitmapsArray disposes.
        If iCardNumber > CardBitmapsArrayList.Count Then Return Nothing

        Dim iArrayPosition As Integer = 0

        If iCardNumber = CardBitmapsArrayList.Count Then
            iArrayPosition = iCardNumber - 1
        Else
            iArrayPosition = iCardNumber
        End If


        Return CType(CardBitmapsArrayList.Item(iArrayPosition), Bitmap)

    End Function

End Class
