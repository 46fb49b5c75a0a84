''' <summary>
''' Lists the files in the downloaded-files folder in a checkable list view and lets the user act on
''' the checked rows: run one, export copies, delete, move them into the shared folder, or install
''' them as deck packages. RefreshDownloadedFiles is the central step: it reindexes the folder into
''' downloadedfilesArray and rebuilds the list from it. Deleting and sharing call it afterwards so
''' the rows match the disk. The batch methods share one loop pattern that always works on the first
''' checked row and then removes or unchecks it. IsP2PDownloadedDecksWindowOpened is set on Load and
''' cleared on close, so teardown runs once per opening.
''' </summary>
Public Class FrmP2PDownloadedFiles
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Disposes every control on the form and then forces a collection, so the window's resources
    ''' are released ahead of the form itself.
    ''' </summary>
    Sub ReleaseAllControls()
        DisposeAllFormControls(Me)
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Shared by the Close button and FormClosing. The flag set in Load means the controls and form
    ''' are disposed only on the first call, while later calls just leave the flag False.
    ''' </summary>
    Sub CloseP2PDownloadedDecksWindow()
        If IsP2PDownloadedDecksWindowOpened = True Then
            ReleaseAllControls()
            Dispose()
        End If
        IsP2PDownloadedDecksWindowOpened = False
    End Sub

    Private Sub CmdOpenDownloadedfilesFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdOpenDownloadedfilesFolder.Click
        System.Diagnostics.Process.Start("explorer.exe", GetDownloadedFilesFolderPath())
    End Sub

    Private Sub CmdDownloadedFileExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdDownloadedFileExecute.Click
        Dim filePath As String

        ' With an empty list the click does nothing. Otherwise exactly one checked row is
        ' required: zero gives an information box and two or more a critical one.
        If LVDownloadedDecks.Items.Count > 0 Then
            If LVDownloadedDecks.CheckedItems.Count <= 0 Then
                MsgBox("Please checkmark one file to run it.", vbInformation, "Checkmark one file and then click here.")
            Else
                If LVDownloadedDecks.CheckedItems.Count > 1 Then
                    MsgBox("Please checkmark only one file in the sharedfiles list. Cannot execute multiple items!", vbCritical, "Error:- Multiple files checkmarked! Only one file is allowed.")
                    Exit Sub
                End If

                ' The folder path and the row's first-column text are joined by plain
                ' concatenation with no separator added, and the full path goes to Process.Start.
                filePath = GetDownloadedFilesFolderPath() & LVDownloadedDecks.CheckedItems(0).SubItems(0).Text
                System.Diagnostics.Process.Start(filePath)
            End If
        End If
    End Sub

    Private Sub CmdUncheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdUncheckAll.Click
        UncheckAllListViewFiles(LVDownloadedDecks)
    End Sub

    Private Sub CmdCheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdCheckAll.Click
        CheckAllListViewFiles(LVDownloadedDecks)
    End Sub

    ''' <summary>
    ''' Shows the number of names in downloadedfilesArray, or "0" when the array has not been
    ''' created.
    ''' </summary>
    Sub UpdateStatusCountDisplay()
        If downloadedfilesArray IsNot Nothing Then
            TSOfflineDecksCount.Text = downloadedfilesArray.Count
        Else
            TSOfflineDecksCount.Text = "0"
        End If
    End Sub

    Public Sub RefreshDownloadedFiles()
        TSMaxDeckFileSize.Text = SetBytes(Double.Parse(iTotalSharedFileSizeLimit))
        ' Reindexing first means the count and the list both reflect the folder as it is now.
        ReindexFilesInDownloadedFolder()
        UpdateStatusCountDisplay()

        If isdownloadedfilesArrayPresent = True Then
            ' An empty index clears the list and stops, so deleted files do not linger as rows.
            If downloadedfilesArray.Count <= 0 Then
                LVDownloadedDecks.Items.Clear()
                Exit Sub
            End If
            If LVDownloadedDecks.Items.Count > 0 Then
                LVDownloadedDecks.Items.Clear()
            End If

            Dim i As Integer = 0
            Dim iMax As Integer = downloadedfilesArray.Count
            Dim filesize As String = ""

            ' The loop runs 0 To iMax but leaves at iMax, so it visits indexes 0 through Count -
            ' 1.
            For i = 0 To iMax
                If i = iMax Then
                    Exit For
                End If
                ' A Nothing entry ends the whole fill, leaving only the rows added before it.
                If downloadedfilesArray.Item(i) Is Nothing Then
                    Exit Sub
                End If
                filesize = GetFileSize(GetDownloadedFilesFolderPath() & downloadedfilesArray.Item(i))
                ' Bytes are divided by 1024 and rounded with Math.Round's default to-even rule.
                ' For example, 1536 bytes gives 1.5, which rounds to 2 KB, and 2560 bytes gives
                ' 2.5, which also rounds to 2 KB.
                Dim kb As Double = Math.Round(CDbl(filesize) / 1024)
                filesize = kb.ToString()
                filesize &= " KB"
                AddListViewFileItem(LVDownloadedDecks, downloadedfilesArray.Item(i), filesize, Nothing)
            Next i
        End If
    End Sub

    Private Sub FrmP2PDownloadedFiles_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseP2PDownloadedDecksWindow()
    End Sub

    Private Sub FrmP2PDownloadedFiles_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The flag is set before the list is filled so a later close knows to release the form.
        IsP2PDownloadedDecksWindowOpened = True
        RefreshDownloadedFiles()
        TSMaxDecks.Text = intSharedFilesNumbersLimit
    End Sub

    Private Sub CmdReindex_Click(sender As Object, e As EventArgs) Handles CmdReindex.Click
        RefreshDownloadedFiles()
    End Sub
    Private Sub CmdDelete_Click(sender As Object, e As EventArgs) Handles CmdDelete.Click
        DeleteCheckedDownloadedFilesFromPath()

    End Sub
    ''' <summary>
    ''' Checks every row so the checked-delete path removes every listed file.
    ''' </summary>
    Sub DeleteAllDownloadedFiles()
        CheckAllListViewFiles(LVDownloadedDecks)
        DeleteCheckedDownloadedFilesFromPath()
    End Sub

    Sub DeleteCheckedDownloadedFilesFromPath()
        If LVDownloadedDecks.Items.Count <= 0 Then
            Exit Sub
        End If

        Dim i As Integer = 0
        Dim iMax As Integer = LVDownloadedDecks.CheckedItems.Count
        Dim filename As String

        If iMax <= 0 Then
            Exit Sub
        End If

        ' Not is a bitwise complement here and is zero only when iMax is -1. With 3 checked rows,
        ' iMax reaches 0 after three passes and Not 0 is -1, so the CheckedItems.Count test is
        ' what ends the loop. Index i stays 0 because removing the first checked row makes the
        ' next one first.
        While (Not iMax) <> 0
            If LVDownloadedDecks.CheckedItems.Count = 0 Then
                Exit While
            End If
            filename = LVDownloadedDecks.CheckedItems(i).SubItems(0).Text
            DeleteDownloadedFile(filename)
            LVDownloadedDecks.CheckedItems(i).Remove()
            iMax -= 1
        End While
        ' Rebuilds the list from the folder so the rows match what is left on disk.
        RefreshDownloadedFiles()
    End Sub


    Private Sub CmdDeleteAll_Click(sender As Object, e As EventArgs) Handles CmdDeleteAll.Click
        DeleteAllDownloadedFiles()
        ' DeleteAllDownloadedFiles has already refreshed through the delete path; this rebuilds
        ' the list once more.
        RefreshDownloadedFiles()

    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        CloseP2PDownloadedDecksWindow()
    End Sub
    Sub ExportCheckedFiles()
        If LVDownloadedDecks.CheckedItems.Count <= 0 Then
            Exit Sub
        End If
        ' Cancelling the folder dialog, or an empty selected path, ends the export with nothing
        ' copied.
        If FolderBrowserDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If FolderBrowserDialog1.SelectedPath.Length <= 0 Then
            Exit Sub
        End If


        Dim i As Integer = 0
        Dim iMax As Integer = LVDownloadedDecks.CheckedItems.Count
        Dim filename As String
        If iMax <= 0 Then
            Exit Sub
        End If
        DisplayFormProgressWindow()
        ' The bar's maximum equals the checked count, and each copied file adds one step.
        tmpFormProgressWindow.ProgressBar1.Minimum = 0
        tmpFormProgressWindow.ProgressBar1.Maximum = LVDownloadedDecks.CheckedItems.Count
        While (Not iMax) <> 0
            If LVDownloadedDecks.CheckedItems.Count = 0 Then
                Exit While
            End If
            filename = LVDownloadedDecks.CheckedItems(i).SubItems(0).Text
            Dim filepathFrom As String = GetDownloadedFilesFolderPath() & filename
            CopyFileToFolder(filepathFrom, FolderBrowserDialog1.SelectedPath)
            iMax -= 1
            tmpFormProgressWindow.ProgressBar1.Increment(1)
            ' Unchecking keeps the row, since export copies and the file stays in the folder. It
            ' also moves the next checked row to index 0.
            LVDownloadedDecks.CheckedItems(i).Checked = False
        End While
        DisposeProgressWindow()
    End Sub

    Private Sub CmdFilesExport_Click(sender As Object, e As EventArgs) Handles CmdFilesExport.Click
        ExportCheckedFiles()
    End Sub

    Sub ShareFiles()
        If LVDownloadedDecks.Items.Count > 0 Then
            If LVDownloadedDecks.CheckedItems.Count <= 0 Then
                Exit Sub
            End If
            Dim i As Integer = 0
            Dim iMax As Integer = LVDownloadedDecks.CheckedItems.Count
            Dim filename As String
            If iMax <= 0 Then
                Exit Sub
            End If
            ' The whole batch is refused before anything moves if it would push the shared total
            ' over the limit; for example, 8 shared plus 3 checked is 11, over a limit of 10.
            Dim checkSharedFolderDeckLimit As Integer = sharedfilesArray.Count + iMax
            If checkSharedFolderDeckLimit > intSharedFilesNumbersLimit Then
                MsgBox("Error: Cannot share this number of decks! The shared decks numbers + <" & iMax & "> number of decks would exceed the total shared decks limit of: <" & intSharedFilesNumbersLimit & ">. Please retry with a fewer shared decks, lower than this maximum limit. Aborted.", vbCritical, "Error: To add these decks to shared decks folder will exceed the factory limit.")
                Exit Sub
            End If

            While (Not iMax) <> 0
                If LVDownloadedDecks.CheckedItems.Count = 0 Then
                    Exit While
                End If
                filename = LVDownloadedDecks.CheckedItems(i).SubItems(0).Text
                Dim filepathFrom As String = GetDownloadedFilesFolderPath() & filename
                ' Files are moved, not copied, so they leave the downloaded folder, and the
                ' refresh after the loop drops their rows.
                MoveFileToFolder(filepathFrom, GetSharedFilesFolderPath)
                LVDownloadedDecks.CheckedItems(i).Checked = False
                iMax -= 1

            End While
            RefreshDownloadedFiles()
        End If

    End Sub

    Private Sub CmdShareCheckedFiles_Click(sender As Object, e As EventArgs) Handles CmdShareCheckedFiles.Click
        ShareFiles()
    End Sub

    Private Sub CmdMySharedDecks_Click(sender As Object, e As EventArgs) Handles CmdMySharedDecks.Click
        DisplaySharedDecksWindow()
    End Sub

    Sub InstallCheckedDecks()
        If LVDownloadedDecks.CheckedItems.Count <= 0 Then
            Exit Sub
        End If
        Dim i As Integer = 0
        Dim iMax As Integer = LVDownloadedDecks.CheckedItems.Count
        Dim filename As String

        If iMax <= 0 Then
            Exit Sub
        End If

        Dim iInstalled As Integer = 0

        ' The form stays disabled for the whole install, so the user cannot alter the checked rows
        ' while the loop walks them.
        Enabled = False

        DisplayFormProgressWindow()
        tmpFormProgressWindow.ProgressBar1.Minimum = 0
        tmpFormProgressWindow.ProgressBar1.Maximum = LVDownloadedDecks.CheckedItems.Count

        While (Not iMax) <> 0
            If LVDownloadedDecks.CheckedItems.Count = 0 Then
                Exit While
            End If
            filename = LVDownloadedDecks.CheckedItems(i).SubItems(0).Text
            ' Only an import result of 1 counts toward the total shown in the closing message.
            If ImportNewTarotDeckZipFile(GetDownloadedFilesFolderPath() & filename) = 1 Then
                iInstalled += 1
            End If

            iMax -= 1
            tmpFormProgressWindow.ProgressBar1.Increment(1)
            LVDownloadedDecks.CheckedItems(i).Checked = False
        End While
        DisposeProgressWindow()
        MessageBox.Show("Installation of checked Tarot Decks has been completed. You can use the newly installed Decks through Quarodor->Settings Window. Total < " & iInstalled & " > .zip packaged Tarot Decks were processed. Only valid Quarodor compatible Tarot Decks have been installed.", "Installation of Tarot Decks completed.", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Re-enabled only after the user dismisses the modal summary box.
        Enabled = True
    End Sub


    Private Sub CmdInstallCheckedDecks_Click(sender As Object, e As EventArgs) Handles CmdInstallCheckedDecks.Click
        InstallCheckedDecks()
    End Sub

    Private Sub CmdOpenSharedFilesFolder_Click(sender As Object, e As EventArgs) Handles CmdOpenSharedFilesFolder.Click
        System.Diagnostics.Process.Start("explorer.exe", GetSharedFilesFolderPath())
    End Sub
End Class
