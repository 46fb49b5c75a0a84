' Edits a table of card records, each holding a title and six short readings, addressed by a
' zero-based index from 0 to intTotalShuffleCards - 1. The navigation methods set the shared
' intActiveShuffleCardIndex and then call NavigateToCard, which shows the card image and copies
' the stored record into the text boxes through GetShuffleCardRecordFromDB. Saving, clearing, bulk
' filling and importing all write through SetShuffleCardRecordIntoDB, keyed by that index. Export
' and import move the whole table to and from an XML string built and parsed by
' quarodor.cMyXmlFunctions. The flag isDBShuffleRecordsEditorWindowOpened is set on load and
' cleared on close, and every bulk loop disables the form while it drives ProgressBar1.
Imports System
Imports System.Environment
Imports System.Drawing
Imports System.IO
Imports System.Data.OleDb
Imports ADODB
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Resources
Imports System.Text.RegularExpressions

Public Class FrmDBShuffleEditor

    Public Sub ReleaseAllControls()

    End Sub

    ''' <summary>
    ''' Both the toolbar close button and FormClosing call this. The form is disposed and collected
    ''' only while the flag is set. The flag is cleared in every case, so other code sees the editor
    ''' as closed even when disposal was skipped.
    ''' </summary>
    Public Sub CloseDBShuffleRecordsEditorWindow()
        If (isDBShuffleRecordsEditorWindowOpened = True) Then
            ReleaseAllControls()
            Me.Dispose()
            System.GC.Collect()
        End If
        isDBShuffleRecordsEditorWindowOpened = False
    End Sub

    ''' <summary>
    ''' Returns 0 when no database path is active or the built XML string is empty, and 1 otherwise.
    ''' It still returns 1 when the user cancels the save dialog, so 1 does not mean that a file was
    ''' written.
    ''' </summary>
    Public Function ExportShuffleTableToXmlDocument()
        Dim i As Integer = 0
        Dim strSingleTempShuffleCardRecord As String = ""
        Dim strSingleTempCardTitleRecord As String = ""
        Dim strSingleTempShortReadingRecord1 As String = ""
        Dim strSingleTempShortReadingRecord2 As String = ""
        Dim strSingleTempShortReadingRecord3 As String = ""
        Dim strSingleTempShortReadingRecord4 As String = ""
        Dim strSingleTempShortReadingRecord5 As String = ""
        Dim strSingleTempShortReadingRecord6 As String = ""
        If (strActiveDBFilePath.Length <= 0) Then Return (0)
        ' This bar runs from 1 to the card count and is put back to 1 at the end, while import and
        ' the fill methods use a minimum of 0.
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = intTotalShuffleCards
        ProgressBar1.Step = 1

        ' Each library call below returns a new string, so the buffer is reassigned after every
        ' insertion and grows card by card.
        Dim strDBXMLBuffer As String = quarodor.cMyXmlFunctions.Xml_BuildFreshNewXmlString()
        Me.Enabled = False
        For i = 0 To (intTotalShuffleCards - 1)
            ' The element name carries the index padded to two digits, so card 7 becomes
            ' "CARD__07" and card 81 becomes "CARD__81".
            strSingleTempShuffleCardRecord = "CARD__" & i.ToString("D2")
            ' The fields are reset before each read so a card for which nothing is returned is
            ' exported with empty values instead of the previous card's text.
            strSingleTempCardTitleRecord = ""
            strSingleTempShortReadingRecord1 = ""
            strSingleTempShortReadingRecord2 = ""
            strSingleTempShortReadingRecord3 = ""
            strSingleTempShortReadingRecord4 = ""
            strSingleTempShortReadingRecord5 = ""
            strSingleTempShortReadingRecord6 = ""
            GetShuffleCardRecordFromDB(i, strSingleTempCardTitleRecord, strSingleTempShortReadingRecord1, strSingleTempShortReadingRecord2, strSingleTempShortReadingRecord3, strSingleTempShortReadingRecord4, strSingleTempShortReadingRecord5, strSingleTempShortReadingRecord6)

            ' The card's primary element is inserted first, and then its seven CDATA children are
            ' added in a fixed order. The child tag names CARDTITLE and SHORTREADING1 to
            ' SHORTREADING6 are the same names that import looks up.
            strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_InsertPrimaryElementToXmlString(strDBXMLBuffer, strSingleTempShuffleCardRecord, "")
            strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(strDBXMLBuffer, strSingleTempShuffleCardRecord, "CARDTITLE", strSingleTempCardTitleRecord)
            strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(strDBXMLBuffer, strSingleTempShuffleCardRecord, "SHORTREADING1", strSingleTempShortReadingRecord1)
            strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(strDBXMLBuffer, strSingleTempShuffleCardRecord, "SHORTREADING2", strSingleTempShortReadingRecord2)
            strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(strDBXMLBuffer, strSingleTempShuffleCardRecord, "SHORTREADING3", strSingleTempShortReadingRecord3)
            strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(strDBXMLBuffer, strSingleTempShuffleCardRecord, "SHORTREADING4", strSingleTempShortReadingRecord4)
            strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(strDBXMLBuffer, strSingleTempShuffleCardRecord, "SHORTREADING5", strSingleTempShortReadingRecord5)
            strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(strDBXMLBuffer, strSingleTempShuffleCardRecord, "SHORTREADING6", strSingleTempShortReadingRecord6)
            ProgressBar1.PerformStep()
        Next
        Me.Enabled = True
        ' An empty buffer resets the bar and returns 0 before any file dialog is shown.
        If (strDBXMLBuffer.Length <= 0) Then ProgressBar1.Value = 1 : Return (0)
        ' The save dialog opens in the application's startup folder, and the string is written
        ' only on OK.
        SaveFileXml.InitialDirectory = GetFullAppStartupPath()
        If (SaveFileXml.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            quarodor.cMyXmlFunctions.Xml_SaveStringDataToXmlFile(strDBXMLBuffer, SaveFileXml.FileName())
            MsgBox("The entire Tarot Shuffle table was exported to an Xml file successfully!", MsgBoxStyle.Information, "Shuffle Tarot table exported to Xml file successfully!")
        End If

        ProgressBar1.Value = 1
        Return (1)
    End Function

    ''' <summary>
    ''' Asks for confirmation, lets the user pick a file, loads it, and pulls seven parallel lists
    ''' of CDATA values out of it. The database is erased only after every list is long enough, and
    ''' then each card is rewritten. It returns 0 when no database path is active. It returns 1 on
    ''' either cancel and on success. When the count check fails, it reaches the end without a
    ''' Return, which gives the Integer default of 0.
    ''' </summary>
    Public Function ImportShuffleTableFromXmlDocument() As Integer
        Dim i As Integer = 0, k As Integer
        Dim strSingleTempCardTitleRecord As String = ""
        Dim strSingleTempShortReadingRecord1 As String = ""
        Dim strSingleTempShortReadingRecord2 As String = ""
        Dim strSingleTempShortReadingRecord3 As String = ""
        Dim strSingleTempShortReadingRecord4 As String = ""
        Dim strSingleTempShortReadingRecord5 As String = ""
        Dim strSingleTempShortReadingRecord6 As String = ""
        If (strActiveDBFilePath.Length <= 0) Then Return (0)
        Dim strDBXMLBuffer As String = ""
        If (System.Windows.Forms.MessageBox.Show("Are you sure that you want to import stored data from an external Xml file source? The new data/information will always permanently overwrite the currently existing data/information in this active database! Please first make a backup of this active database before importing any new data from other sources! Do you want to continue importing data?", "Warning: Current data/information will be overwritten by the new data/information!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)) = DialogResult.Yes Then
            OpenFileXml.InitialDirectory = GetFullAppStartupPath()
            If (OpenFileXml.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Me.Enabled = False
                strDBXMLBuffer = quarodor.cMyXmlFunctions.Xml_LoadXmlFileIntoBufferString(OpenFileXml.FileName())

                strSingleTempCardTitleRecord = ""
                strSingleTempShortReadingRecord1 = ""
                strSingleTempShortReadingRecord2 = ""
                strSingleTempShortReadingRecord3 = ""
                strSingleTempShortReadingRecord4 = ""
                strSingleTempShortReadingRecord5 = ""
                strSingleTempShortReadingRecord6 = ""

                ' Item i of each list is later written to card index i, so the order of the card
                ' elements in the file decides which card receives which text.
                Dim strCardTitleDBArray As ArrayList = quarodor.cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(strDBXMLBuffer, "CARD", "CARDTITLE", 0)
                Dim strShortReadingDB1Array As ArrayList = quarodor.cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(strDBXMLBuffer, "CARD", "SHORTREADING1", 0)
                Dim strShortReadingDB2Array As ArrayList = quarodor.cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(strDBXMLBuffer, "CARD", "SHORTREADING2", 0)
                Dim strShortReadingDB3Array As ArrayList = quarodor.cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(strDBXMLBuffer, "CARD", "SHORTREADING3", 0)
                Dim strShortReadingDB4Array As ArrayList = quarodor.cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(strDBXMLBuffer, "CARD", "SHORTREADING4", 0)
                Dim strShortReadingDB5Array As ArrayList = quarodor.cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(strDBXMLBuffer, "CARD", "SHORTREADING5", 0)
                Dim strShortReadingDB6Array As ArrayList = quarodor.cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(strDBXMLBuffer, "CARD", "SHORTREADING6", 0)
                ' The form is re-enabled before the check so the error box, or the next stage, is
                ' not left on a disabled window.
                Me.Enabled = True
                Dim iK As Integer = 0
                Dim iJ As Integer = 0
                ' The loop below reads intTotalShuffleCards items from each of the seven lists, so a
                ' file short of a card or a field is refused before anything is erased.
                If (strCardTitleDBArray.Count < intTotalShuffleCards Or strShortReadingDB1Array.Count < intTotalShuffleCards Or strShortReadingDB2Array.Count < intTotalShuffleCards Or strShortReadingDB3Array.Count < intTotalShuffleCards Or strShortReadingDB4Array.Count < intTotalShuffleCards Or strShortReadingDB5Array.Count < intTotalShuffleCards Or strShortReadingDB6Array.Count < intTotalShuffleCards) Then
                    MsgBox("Error: Nothing was imported. It maybe that this input file was not a proper Quarodor Tarot Shuffle Cards Xml file. Aborted.", MsgBoxStyle.Critical, "Error: Empty or invalid file given for import.")
                Else
                    ' From this point the old table is gone, so a write that fails inside the loop
                    ' leaves that card without its previous content.
                    Call EraseAllShuffleTableContentFromDB()
                    ProgressBar1.Minimum = 0
                    ProgressBar1.Maximum = intTotalShuffleCards
                    ProgressBar1.Step = 1
                    Me.Enabled = False
                    For i = 0 To (intTotalShuffleCards - 1)
                        strSingleTempShortReadingRecord1 = ""
                        ' Each list item is converted with CStr before its length is checked
                        ' below.
                        strSingleTempShortReadingRecord1 = CStr(strShortReadingDB1Array(i))
                        strSingleTempShortReadingRecord2 = ""
                        strSingleTempShortReadingRecord2 = CStr(strShortReadingDB2Array(i))
                        strSingleTempShortReadingRecord3 = ""
                        strSingleTempShortReadingRecord3 = CStr(strShortReadingDB3Array(i))
                        strSingleTempShortReadingRecord4 = ""
                        strSingleTempShortReadingRecord4 = CStr(strShortReadingDB4Array(i))
                        strSingleTempShortReadingRecord5 = ""
                        strSingleTempShortReadingRecord5 = CStr(strShortReadingDB5Array(i))
                        strSingleTempShortReadingRecord6 = ""
                        strSingleTempShortReadingRecord6 = CStr(strShortReadingDB6Array(i))
                        strSingleTempCardTitleRecord = ""
                        strSingleTempCardTitleRecord = CStr(strCardTitleDBArray(i))
                        ' An empty field from the file is replaced by a fixed placeholder, so no
                        ' record is stored with an empty title or reading after an import.
                        If (strSingleTempCardTitleRecord.Length <= 0) Then strSingleTempCardTitleRecord = "UNEDITED FIELD. PLEASE ADD INFORMATION IN THIS RECORD FIELD."
                        If (strSingleTempShortReadingRecord1.Length <= 0) Then strSingleTempShortReadingRecord1 = "UNEDITED FIELD. PLEASE ADD INFORMATION IN THIS RECORD FIELD."
                        If (strSingleTempShortReadingRecord2.Length <= 0) Then strSingleTempShortReadingRecord2 = "UNEDITED FIELD. PLEASE ADD INFORMATION IN THIS RECORD FIELD."
                        If (strSingleTempShortReadingRecord3.Length <= 0) Then strSingleTempShortReadingRecord3 = "UNEDITED FIELD. PLEASE ADD INFORMATION IN THIS RECORD FIELD."
                        If (strSingleTempShortReadingRecord4.Length <= 0) Then strSingleTempShortReadingRecord4 = "UNEDITED FIELD. PLEASE ADD INFORMATION IN THIS RECORD FIELD."
                        If (strSingleTempShortReadingRecord5.Length <= 0) Then strSingleTempShortReadingRecord5 = "UNEDITED FIELD. PLEASE ADD INFORMATION IN THIS RECORD FIELD."
                        If (strSingleTempShortReadingRecord6.Length <= 0) Then strSingleTempShortReadingRecord6 = "UNEDITED FIELD. PLEASE ADD INFORMATION IN THIS RECORD FIELD."
                        k = SetShuffleCardRecordIntoDB(i, strSingleTempCardTitleRecord, strSingleTempShortReadingRecord1, strSingleTempShortReadingRecord2, strSingleTempShortReadingRecord3, strSingleTempShortReadingRecord4, strSingleTempShortReadingRecord5, strSingleTempShortReadingRecord6)

                        ProgressBar1.PerformStep()
                    Next
                    Me.Enabled = True
                    ' Reloads card 0 so the text boxes show the imported data rather than text
                    ' left over from before the import.
                    NavigateToFirstCard()
                    System.Windows.Forms.MessageBox.Show("Data was successfully imported from the Xml file source! Old data was erased and overwritten.", "Successfully imported data from an xml file!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ProgressBar1.Value = 0
                    Return (1)
                End If
            Else
                Return (1)
            End If
        Else
            Return (1)
        End If
    End Function

    Private Sub CardImage_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CardImage.Click
        PlayWavSound("cardDrop2.wav")
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        CloseDBShuffleRecordsEditorWindow()
    End Sub

    Private Sub FrmDBShuffleEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseDBShuffleRecordsEditorWindow()
    End Sub

    ''' <summary>
    ''' The index is reset and the flag is raised before the first card is shown, so close logic
    ''' will dispose this window later.
    ''' </summary>
    Private Sub FrmDBShuffleEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intActiveShuffleCardIndex = 0
        isDBShuffleRecordsEditorWindowOpened = True
        NavigateToFirstCard()
    End Sub

    ''' <summary>
    ''' Disposes the current picture before replacing it, which requires CardImage to already hold
    ''' an image, because calling Dispose on Nothing throws. The text boxes change only when at
    ''' least one row is returned. Otherwise they keep the previous card's text while the image and
    ''' index box show the new card.
    ''' </summary>
    Public Sub NavigateToCard(ByVal iRecordIndexNumber As Integer)
        CardImage.Image.Dispose()
        CardImage.Image = Nothing
        CardImage.Image = GetTarotDeckCardImageByCardNumber(iRecordIndexNumber)
        ' The Integer is converted to text implicitly for the index box, which NavigateJumpToCard
        ' later parses back.
        TxtIndexNumber.Text = iRecordIndexNumber
        Dim intTotalRowsReturned As Integer
        Dim strCardTitleRecord As String = ""
        Dim strShortReadingRecord1 As String = ""
        Dim strShortReadingRecord2 As String = ""
        Dim strShortReadingRecord3 As String = ""
        Dim strShortReadingRecord4 As String = ""
        Dim strShortReadingRecord5 As String = ""
        Dim strShortReadingRecord6 As String = ""
        intTotalRowsReturned = GetShuffleCardRecordFromDB(iRecordIndexNumber, strCardTitleRecord, strShortReadingRecord1, strShortReadingRecord2, strShortReadingRecord3, strShortReadingRecord4, strShortReadingRecord5, strShortReadingRecord6)

        If (intTotalRowsReturned > 0) Then
            TxtDBCardTitle.Text = strCardTitleRecord
            TxtDBReading1.Text = strShortReadingRecord1
            TxtDBReading2.Text = strShortReadingRecord2
            TxtDBReading3.Text = strShortReadingRecord3
            TxtDBReading4.Text = strShortReadingRecord4
            TxtDBReading5.Text = strShortReadingRecord5
            TxtDBReading6.Text = strShortReadingRecord6
        End If
    End Sub

    ''' <summary>
    ''' Every jump helper below stores the new index in intActiveShuffleCardIndex before loading, so
    ''' Save and Delete act on the card being shown.
    ''' </summary>
    Public Sub NavigateToFirstCard()
        intActiveShuffleCardIndex = 0
        NavigateToCard(intActiveShuffleCardIndex)
    End Sub
    Public Sub NavigateToLastCard()
        intActiveShuffleCardIndex = (intTotalShuffleCards - 1)
        NavigateToCard(intActiveShuffleCardIndex)
    End Sub
    ''' <summary>
    ''' The index stops at 0, and a click on the first card does nothing.
    ''' </summary>
    Public Sub NavigateCardPrevious()
        If (intActiveShuffleCardIndex <= 0) Then Exit Sub
        intActiveShuffleCardIndex -= 1
        NavigateToCard(intActiveShuffleCardIndex)
    End Sub
    ''' <summary>
    ''' Integer.Parse throws on input such as "abc", "12.5" or a number too large for Integer, and
    ''' that exception is reported as invalid characters.
    ''' </summary>
    Public Sub NavigateJumpToCard()
        Dim iRecordIndexNumber As Integer = -1
        Try
            iRecordIndexNumber = Integer.Parse(TxtIndexNumber.Text)
        Catch ex As Exception
            MsgBox("Error: Provide a proper number from 0 to 81 only! 0 is the first card, and 81 is the last card. There are total 82 cards on Tarot Deck.", MsgBoxStyle.Critical, "Error invalid characters specified!")
            Exit Sub
        End Try
        ' The range check follows intTotalShuffleCards. With 82 cards, 81 is accepted, and both 82
        ' and -1 are rejected. The message texts state the range 0 to 81 as fixed wording.
        If (iRecordIndexNumber > intTotalShuffleCards - 1 Or iRecordIndexNumber < 0) Then
            MsgBox("Error: Provide a number only between 0 to 81! 0 is the first card, and 81 is the last card. There are total 82 cards on Tarot Deck.", MsgBoxStyle.Critical, "Error invalid card index number specified!")
            Exit Sub
        End If
        intActiveShuffleCardIndex = iRecordIndexNumber
        NavigateToCard(intActiveShuffleCardIndex)
    End Sub
    ''' <summary>
    ''' The index stops at intTotalShuffleCards - 1, and a click on the last card does nothing.
    ''' </summary>
    Public Sub NavigateCardNext()
        If (intActiveShuffleCardIndex >= intTotalShuffleCards - 1) Then Exit Sub
        intActiveShuffleCardIndex += 1
        NavigateToCard(intActiveShuffleCardIndex)
    End Sub

    Private Sub CmdNextIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextIndex.Click
        NavigateCardNext()
    End Sub

    Private Sub CmdPreviousIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPreviousIndex.Click
        NavigateCardPrevious()
    End Sub

    Private Sub CmdFirstIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFirstIndex.Click
        NavigateToFirstCard()
    End Sub

    Private Sub CmdLastIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLastIndex.Click
        NavigateToLastCard()
    End Sub

    Private Sub CmdJumpToIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdJumpToIndex.Click
        NavigateJumpToCard()
    End Sub

    ''' <summary>
    ''' Writes the seven text boxes to the active index only when a database path is active, every
    ''' field is non-empty, and every field passes regexfunctions.IsValidAsciiTextString. Edits are
    ''' not kept anywhere else, so navigating away before saving overwrites the boxes with the
    ''' stored record.
    ''' </summary>
    Private Sub CmdSaveRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSaveRecord.Click
        Dim strCardTitle As String = TxtDBCardTitle.Text
        Dim strShortReading1 As String = TxtDBReading1.Text
        Dim strShortReading2 As String = TxtDBReading2.Text
        Dim strShortReading3 As String = TxtDBReading3.Text
        Dim strShortReading4 As String = TxtDBReading4.Text
        Dim strShortReading5 As String = TxtDBReading5.Text
        Dim strShortReading6 As String = TxtDBReading6.Text
        If (strActiveDBFilePath.Length <= 0) Then Exit Sub
        If (strCardTitle.Length <= 0 Or strShortReading1.Length <= 0 Or strShortReading2.Length <= 0 Or strShortReading3.Length <= 0 Or strShortReading4.Length <= 0 Or strShortReading5.Length <= 0 Or strShortReading6.Length <= 0) Then MsgBox("You have left any one or multiple fields empty! Cannot save empty fields! Please fill proper alphabet and number characters in the field(s) such as common typed paragraphs. Then click on this button to save your typed data into the database.", MsgBoxStyle.Critical, "Error: Any one or multiple fields are empty.") : Exit Sub
        If ((regexfunctions.IsValidAsciiTextString(strCardTitle) = False)) Then MsgBox("You have entered invalid characters in Card's Title/Label field! Only alphabets and numbers are allowed! Aborted, please try again after correcting your data. Do not click on navigation buttons till you have saved your data successfully! or else your typed data will expire.", MsgBoxStyle.Critical, "Error: Invalid characters in field, aborted.") : Exit Sub
        If ((regexfunctions.IsValidAsciiTextString(strShortReading1) = False) Or (regexfunctions.IsValidAsciiTextString(strShortReading2) = False) Or (regexfunctions.IsValidAsciiTextString(strShortReading3) = False) Or (regexfunctions.IsValidAsciiTextString(strShortReading4) = False) Or (regexfunctions.IsValidAsciiTextString(strShortReading5) = False) Or (regexfunctions.IsValidAsciiTextString(strShortReading6) = False)) Then MsgBox("You have entered invalid characters in Card's Reading field! Only alphabets and numbers are allowed! Aborted, please try again after correcting your data. Do not click on navigation buttons till you have saved your data successfully! or else your typed data will expire.", MsgBoxStyle.Critical, "Error: Invalid characters in field, aborted.") : Exit Sub
        SetShuffleCardRecordIntoDB(intActiveShuffleCardIndex, strCardTitle, strShortReading1, strShortReading2, strShortReading3, strShortReading4, strShortReading5, strShortReading6)
    End Sub

    ''' <summary>
    ''' Clears the boxes and passes an empty string for all seven fields of the active index,
    ''' without asking for confirmation.
    ''' </summary>
    Private Sub CmdDeleteActiveRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDeleteActiveRecord.Click
        TxtDBCardTitle.Text = ""
        TxtDBReading1.Text = ""
        TxtDBReading2.Text = ""
        TxtDBReading3.Text = ""
        TxtDBReading4.Text = ""
        TxtDBReading5.Text = ""
        TxtDBReading6.Text = ""
        SetShuffleCardRecordIntoDB(intActiveShuffleCardIndex, "", "", "", "", "", "", "")
    End Sub


    ''' <summary>
    ''' After the whole table is erased, the first card is reloaded so the boxes reflect the erased
    ''' state.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        If (System.Windows.Forms.MessageBox.Show("Warning: Are you sure that you want to delete all contents of the database? The data will be deleted permanently and cannot be recovered!", "Warning: Deletion of all your typed data from database", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)) = DialogResult.Yes Then
            EraseAllShuffleTableContentFromDB()
            NavigateToFirstCard()
        End If

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Call ExportShuffleTableToXmlDocument()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Call ImportShuffleTableFromXmlDocument()
    End Sub

    ''' <summary>
    ''' Prompts for one phrase and writes it into the six readings of every card, never the title,
    ''' which is always passed as an empty string. With boolFillOnlyEmpty set, only readings that
    ''' read back as empty are written. A cancelled or empty prompt does nothing.
    ''' </summary>
    Public Sub FillSinglePhraseInAllRecordsInThisTable(Optional ByVal boolFillOnlyEmpty As Boolean = False)
        Dim strFillThisPhrase As String = ""
        Dim i As Integer = 0
        Dim strSingleCardReading1 As String = ""
        Dim strSingleCardReading2 As String = ""
        Dim strSingleCardReading3 As String = ""
        Dim strSingleCardReading4 As String = ""
        Dim strSingleCardReading5 As String = ""
        Dim strSingleCardReading6 As String = ""
        strFillThisPhrase = InputBox("Please enter a valid alphabetic phrase without any non alphabetic characters. Maximum of 255 valid characters are supported to be filled in the table in the database. It will be filled in all the records by replacing the old content.", "Enter valid alphabetic phrase to fill the entire table")
        If (strFillThisPhrase.Length <= 0) Then Exit Sub
        ' The 255-character limit is checked before punctuation is stripped, so a 260-character
        ' entry containing 10 stripped characters is still rejected.
        If (strFillThisPhrase.Length > 255) Then MsgBox("Error: Unable to fill the records with your phrase, you must give a phrase with a maximum number of 255 alphabetic characters only. Please retry with a shorter sentence/notice.", MsgBoxStyle.Critical, "Error: More than 255 characters entered, cannot continue.") : Exit Sub
        ' Removes each character in the class, including ? : / * quote marks, brackets, braces, ^
        ' ; ` ~ ! @ # $ \ % & + - < > and |. Letters, digits, spaces, commas and periods are kept,
        ' so "Hello! (new)" becomes "Hello new". An entry made only of such characters becomes
        ' empty and is still written.
        strFillThisPhrase = Regex.Replace(strFillThisPhrase, "[?:\/*""'()\[\]\^\{\};`~!\@\#\$\\%\&\*\+\-\<\>\|]", "")
        Me.Enabled = False
        ' No Step is set here, and Increment(1) advances the bar once per card.
        ProgressBar1.Maximum = intTotalShuffleCards
        ProgressBar1.Minimum = 0
        For i = 0 To (intTotalShuffleCards - 1)
            If (boolFillOnlyEmpty = True) Then
                strSingleCardReading1 = ""
                strSingleCardReading2 = ""
                strSingleCardReading3 = ""
                strSingleCardReading4 = ""
                strSingleCardReading5 = ""
                strSingleCardReading6 = ""
                ' The title argument is vbNullString because only the six readings are tested
                ' here.
                GetShuffleCardRecordFromDB(i, vbNullString, strSingleCardReading1, strSingleCardReading2, strSingleCardReading3, strSingleCardReading4, strSingleCardReading5, strSingleCardReading6)

                ' Each empty reading gets its own write, with the phrase in that one slot and
                ' empty strings in the others. For example, a card whose readings 2 and 5 are
                ' empty receives two calls.
                If (strSingleCardReading1.Length <= 0) Then SetShuffleCardRecordIntoDB(i, "", strFillThisPhrase, "", "", "", "", "")
                If (strSingleCardReading2.Length <= 0) Then SetShuffleCardRecordIntoDB(i, "", "", strFillThisPhrase, "", "", "", "")
                If (strSingleCardReading3.Length <= 0) Then SetShuffleCardRecordIntoDB(i, "", "", "", strFillThisPhrase, "", "", "")
                If (strSingleCardReading4.Length <= 0) Then SetShuffleCardRecordIntoDB(i, "", "", "", "", strFillThisPhrase, "", "")
                If (strSingleCardReading5.Length <= 0) Then SetShuffleCardRecordIntoDB(i, "", "", "", "", "", strFillThisPhrase, "")
                If (strSingleCardReading6.Length <= 0) Then SetShuffleCardRecordIntoDB(i, "", "", "", "", "", "", strFillThisPhrase)
            Else
                SetShuffleCardRecordIntoDB(i, "", strFillThisPhrase, strFillThisPhrase, strFillThisPhrase, strFillThisPhrase, strFillThisPhrase, strFillThisPhrase)
            End If
            ProgressBar1.Increment(1)
        Next
        ' The bar is reset and the form re-enabled before reloading card 0, so the shown boxes
        ' reflect the filled table.
        ProgressBar1.Value = 0
        Me.Enabled = True
        NavigateToFirstCard()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Call FillSinglePhraseInAllRecordsInThisTable(False)
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Call FillSinglePhraseInAllRecordsInThisTable(True)
    End Sub

    ''' <summary>
    ''' After confirmation, writes the default title from quarodor.CTarotCards for each card number
    ''' and passes empty readings. This loop is bounded by intTotalCards rather than
    ''' intTotalShuffleCards, and the progress bar uses the same bound.
    ''' </summary>
    Public Sub FillDefaultTarotCardTitlesIntoAllRecords()
        Dim strFillThisTitle As String = ""
        Dim i As Integer
        If (System.Windows.Forms.MessageBox.Show("This will fill default factory card titles into all title records and will erase past title records. Do you want to continue?", "Warning: Current Card titles will be replaced with original Card titles.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)) <> DialogResult.Yes Then Exit Sub
        Me.Enabled = False
        ProgressBar1.Maximum = intTotalCards
        ProgressBar1.Minimum = 0
        For i = 0 To (intTotalCards - 1)
            strFillThisTitle = quarodor.CTarotCards.GetDefaultTarotCardTitleByCardNumber(i)
            SetShuffleCardRecordIntoDB(i, strFillThisTitle, "", "", "", "", "", "")
            ProgressBar1.Increment(1)
        Next
        ProgressBar1.Value = 0
        Me.Enabled = True
        NavigateToFirstCard()
    End Sub
    Private Sub TSButtonFillDefaultTitles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSButtonFillDefaultTitles.Click
        Call FillDefaultTarotCardTitlesIntoAllRecords()
    End Sub
End Class
