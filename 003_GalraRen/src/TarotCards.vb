' Builds tarot-card output in three forms: a printed deck with every card's picture and short
' meanings, plain-text listings of all cards, and a report of the cards opened in the current
' spread, which is saved as RTF or returned as a string. Card titles, meanings and images are
' looked up by index from 0 to iTarotCardsLimit - 1 through Simple_Tarot_MDB and
' GetTarotDeckCardImageByCardNumber. For printing, texts and pictures are added in matching order
' to a TarotCardsPrint document, which lays out the pages; after printing, all of its images are
' disposed. The spread report reads shared selection state (iSelectedCards, iTotalSelectableCards
' and the IsOpenedCardN / OpenedCardNNumber pairs) and is produced only once every selectable card
' is chosen. CombineOpenedTarotCardsData calls the report in string-only mode. File output goes
' through a RichTextBox, so the text is stored as RTF in 11-pixel Verdana.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Module TarotCards

    ''' <summary>
    ''' Closes the all-cards window before disposing the shared bitmaps, then clears each field to
    ''' Nothing so that a second call skips it. If Dispose throws, the error is ignored and that
    ''' field keeps its reference.
    ''' </summary>
    Public Sub GlobalReleaseAllCardImages()

        If IsShowAllCardsWindowOpened = True Then
            TmpFrmShowAllCardsWindow.CloseFrmShowAllCardsWindow()
            TmpFrmShowAllCardsWindow = Nothing
        End If

        If Not CommonTarotCardBitmap Is Nothing Then
            Try
                CommonTarotCardBitmap.Dispose()
                CommonTarotCardBitmap = Nothing
            Catch ex As Exception

            End Try
        End If

        If Not DailyTarotCardBitmap Is Nothing Then
            Try
                DailyTarotCardBitmap.Dispose()
                DailyTarotCardBitmap = Nothing
            Catch ex As Exception

            End Try
        End If

    End Sub

    Public Sub PrintTarotCardsAndShortMeanings(ByRef parentForm As Form)

        ' Answering No returns without opening a printer dialog or changing any state.
        If MessageBox.Show("This will print the pictures of Tarot Cards and their short meanings. It will take at least 83 Sheets to print, even more sheets are required as each Tarot Card and it's meaning is printed on dedicated sheets of paper.", "At least 83 empty sheets of paper required, even more if text proceeds into new pages!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            Dim dlgPrint As New PrintDialog

            If (dlgPrint.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' A dialog that returns OK with an empty printer name also aborts, so printing
                ' only starts with a named printer.
                If dlgPrint.PrinterSettings.PrinterName.Length <= 0 Then
                    Exit Sub
                End If

            Else
                Exit Sub
            End If

            DisplayFormPleaseWaitWindow()
            ' The parent stays disabled while the document is built and Print runs; the Finally
            ' block below enables it again even if Print throws.
            parentForm.Enabled = False

            ' Text and picture for one card are added back to back, so index i in both lists
            ' refers to card i; the print document pairs them by position.
            Dim printCardsMeanings As New TarotCardsPrint()
            printCardsMeanings.Font = New Font("Verdana", 11)
            printCardsMeanings.PrinterSettings.PrinterName = dlgPrint.PrinterSettings.PrinterName
            ' The document prints this introduction first, on its own page or pages, before the
            ' first card.
            printCardsMeanings.SetInitialPageText(STRPRODUCTINFO1 & vbCrLf & vbCrLf + "Dated: " & GetFullTimeDateString() + vbCrLf & vbCrLf + "Total " + CStr(iTarotCardsLimit) + " Tarot Cards exist in this Version of Quarodor at present. Tarot Cards and their short meanings are being printed page-by-page.")
            Dim strShortMeanings, strCardTitle, strCardText As String
            Dim imgTmpCardImage As Image
            Dim i As Integer
            ' Each card starts on a new page with its picture centred at the top and its text
            ' below. A text that does not fit continues on further full pages, so long meanings
            ' raise the sheet count above the card count.
            For i = 0 To iTarotCardsLimit - 1
                strCardTitle = Simple_Tarot_MDB.GetTarotCardTitleFromDB(i)
                strShortMeanings = Simple_Tarot_MDB.GetTarotCardShortMeaningsFromDB(i)
                ' A Nothing image is still added to keep the positions aligned; the print document
                ' then skips the picture and gives the whole page to the text.
                imgTmpCardImage = GetTarotDeckCardImageByCardNumber(i)

                strCardText = "Tarot Card Number: " & CStr(i) + "; Tarot Card Title: " + strCardTitle + vbCrLf & vbCrLf & vbCrLf & vbCrLf + "Short meanings:" & vbCrLf & strShortMeanings
                printCardsMeanings.AddNewCardText(strCardText)
                printCardsMeanings.AddNewCardPicture(imgTmpCardImage)

            Next i

            Try
                printCardsMeanings.Print()
            Finally
                ' This disposes every picture added in the loop, so none of those images may be used
                ' after printing. It runs also when printing fails, so the parent is enabled again.
                printCardsMeanings.DisposeAllArrayResources()
                printCardsMeanings.Dispose()
                printCardsMeanings = Nothing

                DisposeFormPleaseWaitWindow()
                parentForm.Enabled = True
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns -1 when saving is requested with an empty path or when SaveFile throws, 0 when the
    ''' spread is incomplete, and 1 otherwise. The path is only checked when canSaveFile is True, so
    ''' string-only callers may pass Nothing. When returnOutput is True, the report is placed in the
    ''' ByRef output.
    ''' </summary>
    Public Function SaveChosenCardSelectionDataToWriteFileOrReturnString(ByVal strPathFilename As String, ByVal canSaveFile As Boolean, ByVal returnOutput As Boolean, Optional ByRef output As String = Nothing) As Integer

        If canSaveFile Then
            If strPathFilename.Length <= 0 Then
                SaveChosenCardSelectionDataToWriteFileOrReturnString = -1
                Exit Function
            End If
        End If

        Dim rtbFileWriter As New RichTextBoxEx
        Dim strTotalOutput As String = ""

        ' Only a complete spread is reported; for example, 3 of 7 cards chosen returns 0 and
        ' leaves output unchanged.
        If Not (iSelectedCards = iTotalSelectableCards) Then
            SaveChosenCardSelectionDataToWriteFileOrReturnString = 0
            rtbFileWriter.Dispose()
            Exit Function
        End If

        Dim strCard1Reading As String = ""
        Dim strCard2Reading As String = ""
        Dim strCard3Reading As String = ""
        Dim strCard4Reading As String = ""
        Dim strCard5Reading As String = ""
        Dim strCard6Reading As String = ""
        Dim strCard7Reading As String = ""

        Dim strCard1Title As String = ""
        Dim strCard2Title As String = ""
        Dim strCard3Title As String = ""
        Dim strCard4Title As String = ""
        Dim strCard5Title As String = ""
        Dim strCard6Title As String = ""
        Dim strCard7Title As String = ""

        ' A card that is not opened keeps an empty title and reading, so its section is still
        ' written, with blank values.
        If IsOpenedCard1 = True Then
            Simple_Tarot_MDB.GetTarotCardInfoFromDB(OpenedCard1Number, strCard1Reading, strCard1Title)
        End If

        If IsOpenedCard2 = True Then
            Simple_Tarot_MDB.GetTarotCardInfoFromDB(OpenedCard2Number, strCard2Reading, strCard2Title)
        End If

        If IsOpenedCard3 = True Then
            Simple_Tarot_MDB.GetTarotCardInfoFromDB(OpenedCard3Number, strCard3Reading, strCard3Title)
        End If

        If IsOpenedCard4 = True Then
            Simple_Tarot_MDB.GetTarotCardInfoFromDB(OpenedCard4Number, strCard4Reading, strCard4Title)
        End If

        If IsOpenedCard5 = True Then
            Simple_Tarot_MDB.GetTarotCardInfoFromDB(OpenedCard5Number, strCard5Reading, strCard5Title)
        End If

        If IsOpenedCard6 = True Then
            Simple_Tarot_MDB.GetTarotCardInfoFromDB(OpenedCard6Number, strCard6Reading, strCard6Title)
        End If

        If IsOpenedCard7 = True Then
            Simple_Tarot_MDB.GetTarotCardInfoFromDB(OpenedCard7Number, strCard7Reading, strCard7Title)
        End If

        ' The report is the product header, the generation time, then one title block and one
        ' reading block per card, each followed by a blank line.
        strTotalOutput = STRPRODUCTINFO1
        strTotalOutput += "Report Generated at: " + GenerateTimeDateString() & vbCrLf & vbCrLf

        strTotalOutput += "Card 1: " & strCard1Title & vbCrLf & vbCrLf & _
                          "Reading: " & strCard1Reading & vbCrLf & vbCrLf

        strTotalOutput += "Card 2: " & strCard2Title & vbCrLf & vbCrLf & _
                          "Reading: " & strCard2Reading & vbCrLf & vbCrLf

        strTotalOutput += "Card 3: " & strCard3Title & vbCrLf & vbCrLf & _
                          "Reading: " & strCard3Reading & vbCrLf & vbCrLf

        strTotalOutput += "Card 4: " & strCard4Title & vbCrLf & vbCrLf & _
                          "Reading: " & strCard4Reading & vbCrLf & vbCrLf

        ' Cards 1 to 4 are always written; cards 5 to 7 are added only for a seven-card spread, so
        ' any other total writes exactly four cards.
        If iTotalSelectableCards = 7 Then
            strTotalOutput += "Card 5: " & strCard5Title & vbCrLf & vbCrLf & _
                          "Reading: " & strCard5Reading & vbCrLf & vbCrLf

            strTotalOutput += "Card 6: " & strCard6Title & vbCrLf & vbCrLf & _
                          "Reading: " & strCard6Reading & vbCrLf & vbCrLf

            strTotalOutput += "Card 7: " & strCard7Title & vbCrLf & vbCrLf & _
                          "Reading: " & strCard7Reading & vbCrLf & vbCrLf
        End If

        strTotalOutput += "***Finished***" + vbCrLf + vbCrLf

        ' The text is handed back before any save is attempted, so the caller receives it even
        ' when the save fails and -1 is returned.
        If returnOutput = True Then
            output = strTotalOutput
        End If

        If canSaveFile Then
            rtbFileWriter.Text = strTotalOutput
            rtbFileWriter.SelectAll()
            ' The font is applied to the whole selection so that the saved RTF uses one font
            ' throughout; the unit is pixels, not points.
            rtbFileWriter.SelectionFont = New Font(New FontFamily("Verdana"), 11, FontStyle.Regular, GraphicsUnit.Pixel)

            Try
                rtbFileWriter.SaveFile(strPathFilename, RichTextBoxStreamType.RichText)
            Catch ex As Exception
                rtbFileWriter.Dispose()
                rtbFileWriter = Nothing
                SaveChosenCardSelectionDataToWriteFileOrReturnString = -1
                Exit Function
            End Try

        End If

        rtbFileWriter.Dispose()
        rtbFileWriter = Nothing

        SaveChosenCardSelectionDataToWriteFileOrReturnString = 1
    End Function

    ''' <summary>
    ''' Lists every card number, padded to two digits, with its title (for example, index 5 gives
    ''' "Card05:"), then appends fixed instructions for assembling a compatible deck folder.
    ''' </summary>
    Public Function GetQuarodorCompatibleTarotCardListing() As String
        Dim temp As String = ""
        temp = STRPRODUCTINFO1_VBCRLF
        temp += "Total (" + CStr(iTarotCardsLimit) + ") Tarot Cards sequentially, number-wise exist in this current software." & vbCrLf & vbCrLf

        Dim i As Integer
        For i = 0 To iTarotCardsLimit - 1
            temp += "Card" + i.ToString("D2") & ":    " & Simple_Tarot_MDB.GetTarotCardTitleFromDB(i) & vbCrLf
        Next i

        temp += vbCrLf & "Quarodor compatible cards listing completed***" & vbCrLf & vbCrLf


        temp += "Important note: If you want to manually create an Quarodor compatible Tarot Deck, you should obtain total 78 verified Tarot Card pictures, rename them number-wise from 00 (first card) to 78 (last Tarot Card). Rename the Cards according to the Quarodor compatible Card list given above. According to the title depicted in the Card's picture, rename the Card picture accordingly with regards to the Card listing given above. If any Card is misplaced, your Tarot Deck will be invalid and wrong. Then you have to put 4 additional Quarodor Tarot Card pictures, renaming them from file number-79 to file number-81. Take these four Cards from the default Tarot Deck which is supplied with this Software. Never forget to put extensions to the pictures such as: 00.jpg, 01.jpg, 75.jpg, 80.gif, 81.png, etc. And to make your newly created Tarot Deck as Quarodor compatible, you should put a text file [decktitle.txt] file in the same Tarot Deck folder. In this file, you must write a single-line title of your newly created Tarot Deck, nothing more, nothing less. There is one more Card picture which is also exclusive. A default Tarot Deck Cover [back.jpg], or [back.png], or [back.gif]. This picture file is the primary deck cover which will be put on all the unopened cards displayed on the Deck Window. That means that there have to be total 84 files in a Tarot Deck. Also title the Deck's folder with the title of your newly created Deck. If you zip the Deck into a .zip file, do not zip the files along with the folder/directory, instead only zip the entire content existing within the Deck folder/directory. If any of these rules are not followed, you can see defects, or you will never be able to import the Tarot Deck whether it is the folder or is the zipped Tarot Deck file. It is important to follow all the rules and double check before publishing your Tarot Deck. Thanks."

        Return temp
    End Function

    ''' <summary>
    ''' Runs the report with saving off and output requested. If the spread is incomplete, the
    ''' report exits before assigning output, so this returns an empty string.
    ''' </summary>
    Public Function CombineOpenedTarotCardsData() As String
        Dim temp As String = ""
        SaveChosenCardSelectionDataToWriteFileOrReturnString(Nothing, False, True, temp)
        Return temp
    End Function

    ''' <summary>
    ''' Puts every card's title and short meanings, in index order, under a header stating the card
    ''' total, all built by repeated concatenation into one string.
    ''' </summary>
    Public Function GetAllTarotCardsShortMeanings() As String
        Dim temp As String = ""

        temp = STRPRODUCTINFO1
        temp += "Total " + CStr(iTarotCardsLimit) + " Tarot Cards exist in this version of Quarodor at present." & vbCrLf & vbCrLf & vbCrLf & vbCrLf

        Dim i As Integer
        Dim strShortMeanings, strTitle As String
        For i = 0 To iTarotCardsLimit - 1
            strTitle = ""
            strShortMeanings = ""

            strTitle = Simple_Tarot_MDB.GetTarotCardTitleFromDB(i)
            strShortMeanings = Simple_Tarot_MDB.GetTarotCardShortMeaningsFromDB(i)
            temp += vbCrLf & vbCrLf & "Tarot Card Number: " & CStr(i) & "; Tarot Card Title: " & strTitle + vbCrLf & vbCrLf & "Tarot Card Short Meanings are:" & vbCrLf & strShortMeanings & vbCrLf & vbCrLf
        Next i

        Return temp
    End Function

    ''' <summary>
    ''' Writes plain text as an RTF file in 11-pixel Verdana. Returns 0 for empty text or an empty
    ''' path without creating a file, -1 when SaveFile throws, and 1 otherwise.
    ''' </summary>
    Public Function WriteRichTextFileToPath(ByVal strFilePath As String, ByVal strTextData As String) As Integer
        Dim rtbStream As System.Windows.Forms.RichTextBox

        rtbStream = New System.Windows.Forms.RichTextBox()

        If strTextData.Length <= 0 Then
            WriteRichTextFileToPath = 0
            rtbStream.Dispose()
            Exit Function
        End If

        If strFilePath.Length <= 0 Then
            WriteRichTextFileToPath = 0
            rtbStream.Dispose()
            Exit Function
        End If

        ' Assigning Text replaces the box's whole content, so the next select-all and font change
        ' cover exactly this data.
        rtbStream.Text = strTextData
        If rtbStream.TextLength > 0 Then 'if any text exists then select all and reset font attributes and then document save
            rtbStream.SelectAll()
            rtbStream.SelectionFont = New Font(New FontFamily("Verdana"), 11, FontStyle.Regular, GraphicsUnit.Pixel)

            If strFilePath.Length > 0 Then
                'path specified so save the file
                Try
                    rtbStream.SaveFile(strFilePath, System.Windows.Forms.RichTextBoxStreamType.RichText)
                Catch ex As Exception
                    rtbStream.Dispose()
                    rtbStream = Nothing

                    WriteRichTextFileToPath = -1

                    Exit Function

                End Try
            End If
        End If

        ' The normal path disposes the box here; the failure path disposes it inside the Catch
        ' before returning -1.
        rtbStream.Dispose()
        WriteRichTextFileToPath = 1

    End Function

End Module
