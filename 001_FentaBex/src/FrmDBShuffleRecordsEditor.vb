' Edits a database table of oracle answers one record at a time through a form, and moves the
' whole table to and from an Xml file. The navigation methods share the position and count held in
' dbfunctions (intActiveAnswerIndex and intTotalAnswersFound). Each refreshes the count from the
' database, adjusts the position, and then calls NavigateToAnswerIndex to fill the index and text
' boxes. The save and delete handlers read the stored count without refreshing it, so they depend
' on an earlier navigation having set it. Import erases the table and rebuilds it record by record
' from the values read out of the file. Export reads each record by its 1-based index and writes
' them all as one Xml document.
Imports quarodor

Public Class FrmDBShuffleRecordsEditor

    ''' <summary>
    ''' Returns 0 when no database is open or when the file yields no values. Returns 1 when the
    ''' user declines the warning, cancels the file dialog, or the import completes.
    ''' </summary>
    Public Function ImportOracleAnswersTableFromXmlDocument() As Integer
        ImportOracleAnswersTableFromXmlDocument = 0
        Dim strTemp1 As String = ""
        Dim iTemp1 As Integer = 0
        Dim iTemp2 As Integer = 0
        Dim valueArray As ArrayList
        Dim counter As Integer = 1
        Dim strXmlBufferString As String = ""

        ' An empty path means no database is active, so nothing is imported and no dialog is
        ' shown.
        If Not (dbfunctions.strActiveDBFilePath.Length > 0) Then
            Return 0
        End If

        If (MessageBox.Show("Are you sure that you want to import stored data from an external Xml file source? The new data/information will always permanently overwrite the currently existing data/information in this active database! Please first make a backup of this active database before importing any new data from other sources! Do you want to continue importing data?", "Warning: Current data/information will be overwritten by the new data/information!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.Yes) Then
            Return 1
        End If

        OpenFileXml.InitialDirectory = GetFullAppStartupPath()

        If (OpenFileXml.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            'all ok
        Else
            'cancelled/aborted
            Return 1
        End If

        ' The form stays disabled while the file is read into memory and parsed, so the user
        ' cannot start other edits in the middle.
        Me.Enabled = False

        strXmlBufferString = cMyXmlFunctions.Xml_LoadXmlFileIntoBufferString(OpenFileXml.FileName)

        strTemp1 = ""

        ' The element names passed here match the ones export writes, so a file exported from this
        ' form can be imported again.
        valueArray = cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(strXmlBufferString, "ANSRECORD", "ORACLEANSWERDATA", 1)

        iTemp1 = 0
        iTemp2 = 0

        Me.Enabled = True

        ' The existing table is erased only after the file produced at least one value, so an
        ' empty or wrong file leaves the current data untouched.
        If (valueArray.Count <= 0) Then
            MsgBox("Error: Nothing was imported. It maybe that this input file was not a proper Quarodor Oracle Answers Xml file. Aborted.", MsgBoxStyle.Critical, "Error: Empty or invalid file given for import.")
        Else

            Call dbfunctions.EraseAllOracleAnswersFromDB()

            ProgressBar1.Minimum = 0
            ' Maximum equals the value count, and each pass steps once, so the bar is full when
            ' the loop ends.
            ProgressBar1.Maximum = valueArray.Count
            ProgressBar1.Step = 1

            Me.Enabled = False
            ' counter is the 1-based database index, while iTemp1 is the 0-based ArrayList
            ' position; both advance together. For example, the third pass reads item 2 and writes
            ' it as record 3. The table was just erased, so each record is created before it is
            ' written at index counter.
            For counter = 1 To valueArray.Count
                strTemp1 = CStr(valueArray.Item(iTemp1))
                iTemp1 += 1
                dbfunctions.CreateNewOracleAnswerIntoDB()
                ' The result of the write is kept in iTemp2 but not checked.
                iTemp2 = dbfunctions.SetOracleAnswerIntoDB(counter, strTemp1)
                ProgressBar1.PerformStep()
            Next counter
            Me.Enabled = True
            'display active answer record
            NavigateToFirstAnswer()

            MessageBox.Show("Data was successfully imported from the Xml file source! Old data was erased and overwritten.", "Successfully imported data from an xml file!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ProgressBar1.Value = 0

            Return 1

        End If

    End Function
    ''' <summary>
    ''' Returns 0 when no database is open, the table is empty, or nothing was collected, and -1
    ''' when building the Xml gives an empty string. It returns 1 otherwise, including when the user
    ''' cancels the save dialog.
    ''' </summary>
    Public Function ExportOracleAnswersTableToXmlDocument() As Integer
        ExportOracleAnswersTableToXmlDocument = 0
        Dim strXmlTempString As String = ""
        Dim valueArray As ArrayList
        Dim counter As Integer = 1

        If Not (dbfunctions.strActiveDBFilePath.Length > 0) Then
            Return 0
        End If
        'check if db is empty

        dbfunctions.intTotalAnswersFound = dbfunctions.GetTotalAnswersCountFromDB()

        If (dbfunctions.intTotalAnswersFound <= 0) Then
            MsgBox("Error: Nothing to export! You need to have Answer records to continue exporting those records to an external xml file!", MsgBoxStyle.Critical, "Error: Nothing to export!")
            Return 0
        End If
        ''end: check if db has data to export.

        'update indexes
        Call dbfunctions.ReindexOracleAnswerIndexesInDB()

        'Populates the progress bar
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = dbfunctions.intTotalAnswersFound
        ProgressBar1.Step = 1

        Dim strTempX As String = ""
        valueArray = New ArrayList()
        Me.Enabled = False
        ' Values are added in index order, so record 1 becomes the first element in the file. On
        ' import, elements are numbered 1, 2, 3 in that same order.
        For counter = 1 To dbfunctions.intTotalAnswersFound
            strTempX = ""
            dbfunctions.GetOracleAnswerTextFromDB(counter, strTempX)
            valueArray.Add(strTempX)
            ProgressBar1.PerformStep()
        Next counter
        Me.Enabled = True
        'construct array xml string
        If valueArray.Count <= 0 Then
            Return 0
        End If
        ' These are the same element names that import reads back.
        strXmlTempString = cMyXmlFunctions.Xml_BuildXmlDocFromCDataArrayList("ANSRECORD", "ORACLEANSWERDATA", valueArray, 1)
        If strXmlTempString.Length > 0 Then
            'exporting started

            SaveFileXml.InitialDirectory = GetFullAppStartupPath()

            ' If the dialog is cancelled, the built string is discarded and the method still
            ' returns 1.
            If SaveFileXml.ShowDialog() = DialogResult.OK Then
                cMyXmlFunctions.Xml_SaveStringDataToXmlFile(strXmlTempString, SaveFileXml.FileName)
                MsgBox("The entire Oracle Answers table was exported to an Xml file successfully!", MsgBoxStyle.Information, "Oracle Answers table exported to Xml file successfully!")
            Else
                'user aborted-cancelled
            End If
        Else
            Return -1
        End If

        ' Sets the bar back to its minimum of 1.
        ProgressBar1.Value = 1

        Return 1
    End Function
    'NOTE: Nothing to do for releasing controls, as .net 2 handles the releasing of memory.
    Sub ReleaseAllControls()
    End Sub

    ''' <summary>
    ''' Disposes the form only while the open flag is set. The flag is cleared afterwards in every
    ''' case, so a later call skips Dispose, for example FormClosing after the toolbar close button.
    ''' </summary>
    Sub CloseFrmDBOracleAnswersEditorWindow()

        If (isDBOracleAnswersEditorWindowOpened = True) Then

            'its time to release the controls and then unload itself, after given permission from the showform function
            Call ReleaseAllControls()
            Dispose()
            GC.Collect()
        Else
            'no need to call unload, lets permit the form to be opened again

        End If

        isDBOracleAnswersEditorWindowOpened = False
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Call CloseFrmDBOracleAnswersEditorWindow()
    End Sub

    ''' <summary>
    ''' Runs when the window is closed by its frame, sharing the same close path as the toolbar
    ''' button.
    ''' </summary>
    Private Sub FrmDBOracleAnswersEditor_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Call CloseFrmDBOracleAnswersEditorWindow()
    End Sub

    ''' <summary>
    ''' Shows the given index and the text read for it without changing the stored position. Callers
    ''' pass 0 when the table is empty. The text box shows whatever the lookup leaves in
    ''' strAnswerText, which starts empty.
    ''' </summary>
    Public Sub NavigateToAnswerIndex(ByVal iAnswerIndexNumber As Integer)
        Dim strAnswerText As String = ""

        TxtIndexNumber.Text = CStr(iAnswerIndexNumber)

        Call dbfunctions.GetOracleAnswerTextFromDB(iAnswerIndexNumber, strAnswerText)

        TxtDBAnswerText.Text = strAnswerText

    End Sub

    ''' <summary>
    ''' Always returns the position to 1 and refreshes the count. With an empty table it shows index
    ''' 0 instead, while the position stays at 1. The label is updated from the same refreshed
    ''' count.
    ''' </summary>
    Public Sub NavigateToFirstAnswer()
        dbfunctions.intActiveAnswerIndex = 1

        dbfunctions.intTotalAnswersFound = dbfunctions.GetTotalAnswersCountFromDB()

        If (dbfunctions.intTotalAnswersFound <= 0) Then
            NavigateToAnswerIndex(0)
        Else
            NavigateToAnswerIndex(dbfunctions.intActiveAnswerIndex)
        End If

        If dbfunctions.intTotalAnswersFound <= 0 Then
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & 0
        Else
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & dbfunctions.intTotalAnswersFound
        End If

    End Sub

    ''' <summary>
    ''' The position becomes the refreshed count, so with 7 records it moves to 7, and with none it
    ''' becomes 0.
    ''' </summary>
    Public Sub NavigateToLastAnswer()

        dbfunctions.intTotalAnswersFound = dbfunctions.GetTotalAnswersCountFromDB()
        dbfunctions.intActiveAnswerIndex = dbfunctions.intTotalAnswersFound

        If (dbfunctions.intTotalAnswersFound <= 0) Then
            NavigateToAnswerIndex(0)
        Else
            NavigateToAnswerIndex(dbfunctions.intActiveAnswerIndex)
        End If

        If dbfunctions.intTotalAnswersFound <= 0 Then
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & 0
        Else
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & dbfunctions.intTotalAnswersFound
        End If

    End Sub

    ''' <summary>
    ''' Leaves everything unchanged at index 1 or below, so this path never moves the position under
    ''' 1. For example, from 4 it moves to 3.
    ''' </summary>
    Public Sub NavigateAnswerPrevious()

        dbfunctions.intTotalAnswersFound = dbfunctions.GetTotalAnswersCountFromDB()

        ' The check uses the stored position, which the count refresh above does not change.
        If (dbfunctions.intActiveAnswerIndex <= 1) Then
            'already in the first answer do nothing.
            Exit Sub
        End If

        dbfunctions.intActiveAnswerIndex -= 1

        If (dbfunctions.intTotalAnswersFound <= 0) Then
            NavigateToAnswerIndex(0)
        Else
            NavigateToAnswerIndex(dbfunctions.intActiveAnswerIndex)
        End If

        If dbfunctions.intTotalAnswersFound <= 0 Then
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & 0
        Else
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & dbfunctions.intTotalAnswersFound
        End If

    End Sub

    ''' <summary>
    ''' Compares against the freshly read count. With 5 records at index 5 nothing happens. With an
    ''' empty table, position 1 also exits because 1 is at least 0.
    ''' </summary>
    Public Sub NavigateAnswerNext()

        dbfunctions.intTotalAnswersFound = dbfunctions.GetTotalAnswersCountFromDB()

        If (dbfunctions.intActiveAnswerIndex >= dbfunctions.intTotalAnswersFound) Then
            'already in the last answer do nothing.
            Exit Sub
        End If

        dbfunctions.intActiveAnswerIndex += 1

        If (dbfunctions.intTotalAnswersFound <= 0) Then
            NavigateToAnswerIndex(0)
        Else
            NavigateToAnswerIndex(dbfunctions.intActiveAnswerIndex)
        End If

        If dbfunctions.intTotalAnswersFound <= 0 Then
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & 0
        Else
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & dbfunctions.intTotalAnswersFound
        End If
    End Sub

    ''' <summary>
    ''' Reads the index the user typed into the index box. Text that is not an integer fails the
    ''' parse and is reported. A number outside 1 to the count is rejected without moving the
    ''' position. For example, with 5 records, 0 and 6 are refused and 3 moves to record 3.
    ''' </summary>
    Public Sub NavigateJumpToAnswerIndex()
        Dim iNewIndex As Integer = -1

        dbfunctions.intTotalAnswersFound = dbfunctions.GetTotalAnswersCountFromDB()

        Try

            iNewIndex = Integer.Parse(TxtIndexNumber.Text)

        Catch ex As Exception
            MsgBox("Error: Provide a proper number starting from 1 only. 1 is the first answer index. Index in the range starting from integer 1 to total number of answers found, would be a valid index.", MsgBoxStyle.Critical, "Error invalid characters specified!")
            Exit Sub
        End Try

        ' With an empty table every number fails this range check, so the position is never
        ' changed here.
        If (iNewIndex > dbfunctions.intTotalAnswersFound) Or (iNewIndex < 1) Then
            MsgBox("Error: Provide a number only between 1 to total number of Answers in the Database! 1 is the first answer index.", MsgBoxStyle.Critical, "Error invalid answer index number specified!")
            Exit Sub
        Else
            'user is moving to the index provided
            dbfunctions.intActiveAnswerIndex = iNewIndex
        End If


        If (dbfunctions.intTotalAnswersFound <= 0) Then
            NavigateToAnswerIndex(0)
        Else
            NavigateToAnswerIndex(dbfunctions.intActiveAnswerIndex)
        End If

        If dbfunctions.intTotalAnswersFound <= 0 Then
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & 0
        Else
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & dbfunctions.intTotalAnswersFound
        End If
    End Sub
    ''' <summary>
    ''' Marks the window as open so the close path will dispose it, then reindexes and shows the
    ''' first record.
    ''' </summary>
    Private Sub FrmDBOracleAnswersEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'main window launch
        isDBOracleAnswersEditorWindowOpened = True

        Call dbfunctions.ReindexOracleAnswerIndexesInDB()
        Call NavigateToFirstAnswer()
    End Sub

    Private Sub CmdPreviousIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPreviousIndex.Click
        Call NavigateAnswerPrevious()
    End Sub

    Private Sub CmdNextIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextIndex.Click
        Call NavigateAnswerNext()
    End Sub

    Private Sub CmdJumpToIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdJumpToIndex.Click
        Call NavigateJumpToAnswerIndex()
    End Sub

    Private Sub CmdFirstIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFirstIndex.Click
        Call NavigateToFirstAnswer()
    End Sub

    Private Sub CmdLastIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLastIndex.Click
        Call NavigateToLastAnswer()
    End Sub

    ''' <summary>
    ''' The new record is created at the end of the table. NavigateToLastAnswer then refreshes the
    ''' count and makes that record active, so Save writes into it.
    ''' </summary>
    Private Sub CmdAddNewAnswer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAddNewAnswer.Click
        dbfunctions.intTotalAnswersFound = dbfunctions.GetTotalAnswersCountFromDB()

        Call dbfunctions.CreateNewOracleAnswerIntoDB()
        Call NavigateToLastAnswer()

    End Sub

    ''' <summary>
    ''' Runs only after the user confirms. Navigating to the first record afterwards resets the
    ''' position and shows the zero count.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If (MessageBox.Show("Warning: Are you sure that you want to erase/delete all answer records from the database? You won't be able to find them if they are deleted! Proceed only if you have a backup/copy of all the content!", "Warning: Deletion/Erasure of all answers content!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes) Then
            'proceed to delete all records from the answers db
            Call dbfunctions.EraseAllOracleAnswersFromDB()
            Call Me.NavigateToFirstAnswer()
        Else
            'user aborted/cancelled
        End If
    End Sub

    ''' <summary>
    ''' Writes the text box into the record at the active position. Empty text is refused. The count
    ''' checked here is the one stored by the last navigation, not a fresh read, so an empty table
    ''' at that point blocks saving until a record is added.
    ''' </summary>
    Private Sub CmdSaveRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSaveRecord.Click
        Dim strAnswerText As String = TxtDBAnswerText.Text

        If (strAnswerText.Length <= 0) Then
            MsgBox("Error: You have not provided characters to store in this answer record! Answer record cannot be empty! Please type some characters and then retry.", MsgBoxStyle.Critical, "Error: Empty answer record field!")
            Exit Sub
        End If

        If (dbfunctions.intTotalAnswersFound <= 0) Then
            MsgBox("Error: There is no content in the Oracle Answers database table. Please click on Add new answer button to initialize the first Answer record. It is a rule that you cannot save without adding a new answer record!", MsgBoxStyle.Critical, "Error: No answer recorded initialized before clicking on save button!")
            Exit Sub
        End If

        'save current edited record into the database at current specified answer index number.
        Call dbfunctions.SetOracleAnswerIntoDB(dbfunctions.intActiveAnswerIndex, strAnswerText)


    End Sub

    ''' <summary>
    ''' Refuses when the last known count is zero. Otherwise it deletes the active record,
    ''' reindexes, refreshes the count and label, and moves back one position. For example, deleting
    ''' record 3 of 5 then shows index 2 of the remaining 4.
    ''' </summary>
    Private Sub CmdDeleteActiveAnswer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDeleteActiveAnswer.Click

        If (dbfunctions.intTotalAnswersFound <= 0) Then
            'already empty
            MsgBox("Error: Oracle Answers Database Table is already empty! Unable to delete the non-existent record.", MsgBoxStyle.Critical, "Error: Empty Database Table! Aborted.")
            Exit Sub
        End If
        'erase the record pointed by the current index. Reindex and navigate to the answer -1 index.
        Call dbfunctions.EraseSingleOracleAnswerRecordFromDBByIndex(dbfunctions.intActiveAnswerIndex)

        'reindexing
        Call dbfunctions.ReindexOracleAnswerIndexesInDB()

        'update total answers found info.
        dbfunctions.intTotalAnswersFound = dbfunctions.GetTotalAnswersCountFromDB()

        If dbfunctions.intTotalAnswersFound <= 0 Then
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & 0
        Else
            LabelTotalAnswersFound.Text = "Total answers found in Database: " & dbfunctions.intTotalAnswersFound
        End If

        ' When record 1 was deleted, the first-record path is used instead of stepping back. It
        ' also handles a table that is now empty by showing index 0.
        If (dbfunctions.intActiveAnswerIndex <= 1) Then
            Call Me.NavigateToFirstAnswer()
        Else
            'go backwards by one index and show the answer
            dbfunctions.intActiveAnswerIndex -= 1
            NavigateToAnswerIndex(dbfunctions.intActiveAnswerIndex)
        End If

    End Sub

    ''' <summary>
    ''' The toolbar button that exports the whole table to a user-chosen Xml file.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Call ExportOracleAnswersTableToXmlDocument()
    End Sub

    ''' <summary>
    ''' The toolbar button that replaces the whole table with the contents of a chosen Xml file,
    ''' after a warning prompt.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Call ImportOracleAnswersTableFromXmlDocument()
    End Sub

End Class
