' Lists the decks held in the shared-files folder and lets the user import zip decks into it,
' delete, move, export or run the checked ones, and publish them. The list is filled from shared
' arrays kept outside the form: sharedfilesArray holds the names and sharedfilesGuidsArray holds
' the matching GUIDs, and intSharedFilesNumbersLimit caps how many decks can be shared.
' RefreshSharedFiles turns those arrays into list rows, and import, delete-all and unshare call it
' with True so the folder is reindexed first. Import runs on a worker thread and goes back to the
' UI thread through Invoke for the progress bar and the final refresh. Closing the window releases
' its controls, disposes the form and clears IsP2PSharedDecksWindowOpened.
Imports System.Threading

Public Class FrmP2PSharedDecks

    ''' <summary>
    ''' Holds the last import thread so a later click on import can see that an import is still
    ''' running.
    ''' </summary>
    Public threadImportFilesObj As Thread
    ''' <summary>
    ''' Has the same signature as RefreshSharedFiles, so the worker thread can pass it to Invoke
    ''' with a single Boolean argument.
    ''' </summary>
    Public Delegate Sub RefreshSharedFilesSafe(ByVal isReindexRequired As Boolean)

    Public Sub ReleaseAllControls()
        Try
            ' A failure while disposing controls is swallowed, so GC.Collect still runs
            ' afterwards.
            DisposeAllFormControls(Me)
        Catch ex As Exception

        End Try
        GC.Collect()
    End Sub

    ''' <summary>
    ''' FormClosing and the Close button both come here; the open flag stops controls being released
    ''' and the form disposed a second time, and the flag is cleared whichever way the call goes.
    ''' </summary>
    Public Sub CloseP2PSharedDecksWindow()
        If IsP2PSharedDecksWindowOpened Then
            ReleaseAllControls()

            Me.Dispose()
        End If
        IsP2PSharedDecksWindowOpened = False
    End Sub

    Private Sub FrmP2PSharedDecks_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseP2PSharedDecksWindow()
    End Sub

    Private Sub FrmP2PSharedDecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set before anything else so that CloseP2PSharedDecksWindow will dispose the form later.
        IsP2PSharedDecksWindowOpened = True

        ' False shows the current array contents without a reindex; if the array has not been
        ' filled yet, only the status labels are updated.
        RefreshSharedFiles(False)

        ' The Integer limit is converted to text implicitly for the status label.
        TSMaxDecksToShare.Text = intSharedFilesNumbersLimit

    End Sub

    Private Sub CmdOpenSharedfilesFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdOpenSharedfilesFolder.Click
        System.Diagnostics.Process.Start("explorer.exe", GetSharedFilesFolderPath())
    End Sub

    Private Sub CmdImportDecks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdImportDecks.Click
        ' The running import still reads the dialog's file list and drives the progress window.
        If threadImportFilesObj IsNot Nothing AndAlso threadImportFilesObj.IsAlive Then Exit Sub
        ' Clears the previous selection; ImportFiles later reads FileNames from this same dialog.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then


            ' Aborts when the share is already full: with a limit of 10 and 10 decks shared, the
            ' message is shown and nothing is imported.
            If sharedfilesArray.Count() >= intSharedFilesNumbersLimit Then
                Dim strMessage As String = "Error:- Only < " & intSharedFilesNumbersLimit & " > numbers of decks can be shared due to Database overpopulation issues. Cannot import new deck file. Please delete one or multiple shared deck files to make space for your new file, then retry."
                MsgBox(strMessage, MsgBoxStyle.Critical, "Only " & intSharedFilesNumbersLimit & " numbers of decks can be shared.")
                Exit Sub
            End If

            ' This only warns and does not abort. ImportFiles itself stops at the limit, so with
            ' a limit of 10, 2 decks shared and 12 files selected, only the first 8 are examined.
            If OpenFileDialog1.FileNames.Length + sharedfilesArray.Count() > intSharedFilesNumbersLimit Then
                Dim strMessage As String = "Only < " & intSharedFilesNumbersLimit & " > numbers of files can be shared due to Database overpopulation issues. Files exceeding this limit shall be simply discarded."
                MsgBox(strMessage, MsgBoxStyle.Exclamation, "Only " & intSharedFilesNumbersLimit & " numbers of files can be shared.")
            End If

            Try
                ' As a background thread it will not keep the process alive once the UI exits; any
                ' exception while creating or starting it is dropped without a message.
                threadImportFilesObj = New Thread(AddressOf ImportFiles)
                threadImportFilesObj.IsBackground = True
                threadImportFilesObj.Start()
            Catch ex As Exception
            End Try

        End If

    End Sub

    Public Sub ImportFiles()
        Dim i As Integer = 0

        Dim tmpRefreshSharedFilesSafe As New RefreshSharedFilesSafe(AddressOf RefreshSharedFiles)
        Dim iSuccessfullIterations As Integer = 0
        If OpenFileDialog1.FileNames.Length > 0 Then

            ' The progress window is made and driven on the UI thread, through Invoke.
            Me.Invoke(New MethodInvoker(AddressOf DisplayFormProgressWindow))
            Dim iTotalSelected As Integer = 0
            iTotalSelected = OpenFileDialog1.FileNames.Length
            ' Read once before the loop, so files imported during the loop do not change it.
            Dim iAlreadyShared As Integer = sharedfilesArray.Count()
            ' The progress maximum is the smaller of the selection size and the limit, matching
            ' how many files the loop can visit when no deck is shared yet.
            If iTotalSelected < intSharedFilesNumbersLimit Then
                tmpFormProgressWindow.Invoke(New MethodInvoker(Sub() tmpFormProgressWindow.ProgressBar1.Maximum = iTotalSelected))
            Else
                tmpFormProgressWindow.Invoke(New MethodInvoker(Sub() tmpFormProgressWindow.ProgressBar1.Maximum = intSharedFilesNumbersLimit))
            End If
            tmpFormProgressWindow.Invoke(New MethodInvoker(Sub() tmpFormProgressWindow.ProgressBar1.Minimum = 0))

            ' The loop runs up to iTotalSelected inclusive, and the two guards leave at that
            ' index, so every selected index is visited once: 3 files give i = 0, 1, 2 and the
            ' loop exits at 3.
            For i = 0 To iTotalSelected Step 1
                If iTotalSelected = 1 And i = 1 Then
                    Exit For
                ElseIf iTotalSelected > 1 And i = iTotalSelected Then
                    Exit For
                End If

                ' This counts every file visited, including invalid ones, on top of the decks
                ' already shared. The limit therefore caps files examined, not files imported.
                If iAlreadyShared + iSuccessfullIterations >= intSharedFilesNumbersLimit Then
                    Exit For
                End If

                ' A file is copied only if it is a valid zip and a non-empty deck title comes out
                ' of it; a rejected file still advances the progress bar and the counter.
                If IsValidZipFile(OpenFileDialog1.FileNames(i)) = True Then
                    Dim deckTitlestr As String = UnzipDeckTitleFileFromZipArchive(OpenFileDialog1.FileNames(i))
                    If deckTitlestr.Length > 0 Then
                        ImportFileIntoSharedFolder(OpenFileDialog1.FileNames(i))
                    End If
                End If

                Try
                    ' A failed increment, such as one on a progress window that is already gone,
                    ' does not stop the loop.
                    tmpFormProgressWindow.Invoke(New MethodInvoker(Sub() tmpFormProgressWindow.ProgressBar1.Increment(1)))
                Catch ex As Exception
                End Try
                iSuccessfullIterations += 1

                ' Waits 100 ms after each file, so 8 files take at least 0.8 s.
                Thread.Sleep(100)

            Next

            DisposeProgressWindow()
        End If

        ' Reindexes after the import so the new files appear in the list and in the count. Once
        ' the window is closed, and so disposed, Invoke throws and only the index is rebuilt.
        Try
            Me.Invoke(tmpRefreshSharedFilesSafe, True)
        Catch ex As Exception
            ReindexFilesInSharedFolder()
        End Try

    End Sub

    Public Sub UpdateStatusCountDisplay()
        If sharedfilesArray IsNot Nothing Then
            ' The count goes to the label through an implicit conversion; a Nothing array shows as
            ' 0.
            TSSharedDecksCount.Text = sharedfilesArray.Count()
        Else
            TSSharedDecksCount.Text = "0"
        End If
    End Sub

    Public Sub RefreshSharedFiles(ByVal isReindexRequired As Boolean)

        ' The size limit label is rebuilt from iTotalSharedFileSizeLimit on every call, whether or
        ' not a reindex happens.
        TSMaxDeckFileSize.Text = SetBytes(Double.Parse(iTotalSharedFileSizeLimit))

        If isReindexRequired = True Then
            ' The reindex rebuilds the shared arrays from the folder, so the count and the rows
            ' below reflect what is on disk.
            ReindexFilesInSharedFolder()
        End If

        UpdateStatusCountDisplay()

        'check if the sharedfilesArray variable has been populated already?
        If issharedfilesArrayPresent = False Then
            'no need to repopulate the LVSharedDecks list view control
            Exit Sub
        End If

        'the sharedfilesArray myArray has been populated. 
        'reset listview and re-add already existing or new files
        If sharedfilesArray.Count() <= 0 Then
            LVSharedDecks.Items.Clear()
            Exit Sub
        End If

        'clean up Listview to repopulate it with fresh data then
        If LVSharedDecks.Items.Count > 0 Then
            LVSharedDecks.Items.Clear()
        End If

        'repopulate LVSharedDecks list view control with the already existing sharedfilesArray data
        Dim i As Integer = 0
        Dim icount As Integer = sharedfilesArray.Count()

        Dim strfileSize As String = ""
        Dim strfileGuid As String = ""
        ' Runs up to icount inclusive and exits at icount; it also stops at the first Nothing
        ' entry, so no entries after that one are listed.
        For i = 0 To icount

            If i = icount Then
                Exit Sub
            End If
            If sharedfilesArray(i) Is Nothing Then
                Exit Sub
            End If

            ' The name is joined directly onto the folder path, so that path must end with a
            ' separator.
            strfileSize = GetFileSize(GetSharedFilesFolderPath() & sharedfilesArray(i))

            'format the strfileSize variable to be expressed in KB!
            Dim dblfileSize As Double = Math.Round((CDbl(strfileSize)) / 1024)
            strfileSize = dblfileSize.ToString()
            strfileSize += " KB"

            ' The GUID is taken from the same index as the name, so the two arrays must stay in
            ' the same order.
            strfileGuid = sharedfilesGuidsArray(i)

            AddListViewFileItem(LVSharedDecks, sharedfilesArray(i), strfileSize, strfileGuid)
        Next

    End Sub

    Private Sub CmdReindex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdReindex.Click
        RefreshSharedFiles(True)
    End Sub

    Public Sub DeleteCheckedSharedFilesFromPath()

        If LVSharedDecks.Items.Count <= 0 Then
            Exit Sub
        End If

        Dim i As Integer = 0
        Dim icount As Integer = LVSharedDecks.CheckedItems.Count()
        Dim strFname As String

        If icount <= 0 Then
            Exit Sub
        End If

        ' i stays at 0 because each pass removes the first checked row and the next one moves to
        ' index 0; with 2 checked rows it deletes twice and then exits on the count check, before
        ' icount reaches -1.
        Do While icount <> -1

            If LVSharedDecks.CheckedItems.Count() = 0 Then
                Exit Sub
            End If

            ' The first column holds the file name that is used to delete the file.
            strFname = LVSharedDecks.CheckedItems(i).SubItems(0).Text
            DeleteSharedFile(strFname)
            LVSharedDecks.CheckedItems(i).Remove()

            icount -= 1
        Loop

    End Sub

    Private Sub CmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdDelete.Click
        ' Rows are removed inside the loop, but the arrays and the status count are rebuilt only
        ' on a later refresh.
        DeleteCheckedSharedFilesFromPath()
    End Sub

    Public Sub DeleteAllSharedFiles()

        ' Checking every row makes the delete loop take all of them.
        CheckAllListViewFiles(Me.LVSharedDecks)
        DeleteCheckedSharedFilesFromPath()
    End Sub

    Private Sub CmdDeleteAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdDeleteAll.Click
        DeleteAllSharedFiles()
        ' Reindexes so the arrays and the count match the now empty folder.
        RefreshSharedFiles(True)
    End Sub

    Private Sub CmdCheckAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdCheckAll.Click
        CheckAllListViewFiles(Me.LVSharedDecks)
    End Sub

    Private Sub CmdUncheckAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdUncheckAll.Click
        UncheckAllListViewFiles(Me.LVSharedDecks)
    End Sub

    Private Sub CmdSharedFileExecute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdSharedFileExecute.Click
        If LVSharedDecks.Items.Count <= 0 Then
            Exit Sub
        End If

        If LVSharedDecks.CheckedItems.Count <= 0 Then
            MsgBox("Please checkmark one file to run it.", MsgBoxStyle.Information, "Checkmark one file and then click here.")
            Exit Sub
        End If

        If LVSharedDecks.CheckedItems.Count > 1 Then
            MsgBox("Please checkmark only one file in the sharedfiles list. Cannot execute multiple items!", MsgBoxStyle.Critical, "Error:- Multiple files checkmarked! Only one file is allowed.")
            Exit Sub
        End If

        ' Exactly one checked file is opened through Process.Start with its full path in the
        ' shared folder.
        Dim runProgramstr As String = GetSharedFilesFolderPath() + LVSharedDecks.CheckedItems(0).SubItems(0).Text

        System.Diagnostics.Process.Start(runProgramstr)
    End Sub

    Private Sub CmdOpenDownloadsFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdOpenDownloadsFolder.Click
        System.Diagnostics.Process.Start("explorer.exe", GetDownloadedFilesFolderPath())
    End Sub

    Private Sub CmdMyDownloads_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdMyDownloads.Click
        DisplayDownloadedDecksWindow()
    End Sub

    Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdClose.Click
        CloseP2PSharedDecksWindow()
    End Sub

    Public Sub UnshareFiles()

        If LVSharedDecks.Items.Count <= 0 Then
            Exit Sub
        End If


        If LVSharedDecks.CheckedItems.Count <= 0 Then
            Exit Sub
        End If

        Dim i As Integer = 0
        Dim icount As Integer = LVSharedDecks.CheckedItems.Count()
        Dim strFname As String

        If icount <= 0 Then
            Exit Sub
        End If

        ' The downloaded-decks count plus the checked count is checked against the shared limit:
        ' with a limit of 10, 7 downloaded and 4 checked, 11 > 10 aborts the move.
        If (downloadedfilesArray.Count() + icount) > intSharedFilesNumbersLimit Then
            MsgBox("Error: Cannot shift this number of decks to offline files folder! The downloaded decks numbers + <" & icount & "> number of decks would exceed the total shared offline files limit of: <" & intSharedFilesNumbersLimit & ">. Please retry with a fewer decks, lower than this maximum limit. Aborted.", MsgBoxStyle.Critical, "Error: To shift these decks to downloaded decks folder will exceed the factory limit.")
        Else
            'cleared for operating
            'move files from the shared folder to the downloaded folder!
            Do While icount <> -1

                If LVSharedDecks.CheckedItems.Count() = 0 Then
                    Exit Do
                End If

                strFname = LVSharedDecks.CheckedItems(i).SubItems(0).Text
                MoveFileToFolder(GetSharedFilesFolderPath() + strFname, GetDownloadedFilesFolderPath())
                ' Moved rows are unchecked rather than removed, so the next checked row becomes
                ' CheckedItems(0); the loop ends once none are checked.
                LVSharedDecks.CheckedItems(i).Checked = False

                icount -= 1
            Loop

            ' Rebuilds the list so that moved files no longer appear as shared.
            RefreshSharedFiles(True)

        End If
    End Sub

    Private Sub CmdUnshareFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdUnshareFiles.Click
        UnshareFiles()
    End Sub

    Public Sub ExportCheckedFiles()
        If LVSharedDecks.CheckedItems.Count <= 0 Then
            Exit Sub
        End If

        If FolderBrowserDialog1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        If FolderBrowserDialog1.SelectedPath.Length <= 0 Then
            Exit Sub
        End If

        Dim i As Integer = 0
        Dim icount As Integer = LVSharedDecks.CheckedItems.Count()
        Dim strFname As String

        If icount <= 0 Then
            Exit Sub
        End If

        ' This runs on the UI thread from the click, so the progress window is set up directly,
        ' without Invoke.
        DisplayFormProgressWindow()
        tmpFormProgressWindow.ProgressBar1.Minimum = 0
        ' One progress step per checked file.
        tmpFormProgressWindow.ProgressBar1.Maximum = LVSharedDecks.CheckedItems.Count

        Do While icount <> -1
            If LVSharedDecks.CheckedItems.Count() = 0 Then
                Exit Do
            End If

            strFname = LVSharedDecks.CheckedItems(i).SubItems(0).Text

            'copies the file to assigned folder
            CopyFileToFolder(GetSharedFilesFolderPath() + strFname, FolderBrowserDialog1.SelectedPath)

            icount -= 1
            tmpFormProgressWindow.ProgressBar1.Increment(1)

            ' Unchecking makes the next checked row index 0 for the following pass.
            LVSharedDecks.CheckedItems(i).Checked = False

        Loop

        DisposeProgressWindow()
    End Sub


    Private Sub CmdFilesExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFilesExport.Click
        ExportCheckedFiles()
    End Sub

    Private Sub CmdPublishMyDecks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPublishMyDecks.Click
        PublishFilesNow()
    End Sub

    Public Sub PublishFilesNow()
        ' Publishing happens only when connected to the central server and the exchange window is
        ' open; otherwise the click does nothing and shows no message.
        If boolIsConnectedToCentralServer = True Then
            If IsP2PExchangeWindowOpened = True Then
                TmpFrmP2PExchangeWindow.RunPublishCurrentSharedFilesThread()
            End If

        End If
    End Sub

End Class
