Public Class FrmSettings

    ''''''''''''
    'Windows form destructors, window closing and cleanup codes
    ''''''''''''
    Public Sub ReleaseAllControls()

        ''release the backgrounds of the tabpages
        TabPage1.BackgroundImage.Dispose()
        ' Each background image is disposed before its reference is cleared. Setting a field to
        ' Nothing alone does not release the bitmap.
        TabPage2.BackgroundImage.Dispose()
        TabPage3.BackgroundImage.Dispose()
        TabPage1.BackgroundImage = Nothing
        TabPage2.BackgroundImage = Nothing
        TabPage3.BackgroundImage = Nothing

        ''release the tabpages
        TabPage1.Dispose()
        ' Tab pages go before TabControl1. Every control disposed here has its field set to
        ' Nothing, so any later use fails at once instead of working on a disposed control.
        TabPage2.Dispose()
        TabPage3.Dispose()
        TabPage1 = Nothing
        TabPage2 = Nothing
        TabPage3 = Nothing

        ''release the tabcontrol1
        TabControl1.Dispose()
        TabControl1 = Nothing

        ''release form settings background
        Me.BackgroundImage.Dispose()
        Me.BackgroundImage = Nothing

        ''release controls

        'ADD A MANUAL RELEASE OF EACH CONTROLS PARTICIPATING HERE
        'WHEN MODIFYING/ADDING CONTROL OBJECTS

        'buttons
        Button1.Dispose()
        Button1 = Nothing
        Button2.Dispose()
        Button2 = Nothing
        Button3.Dispose()
        Button3 = Nothing
        Button4.Dispose()
        Button4 = Nothing
        Button5.Dispose()
        Button5 = Nothing
        Button6.Dispose()
        Button6 = Nothing
        Button7.Dispose()
        Button7 = Nothing
        CmdResetToDefaultDB.Dispose()
        CmdResetToDefaultDB = Nothing
        CmdChangeTarotDB.Dispose()
        CmdChangeTarotDB = Nothing

        'progress bars
        ProgressBar1.Dispose()

        'listview
        ListView1.Dispose()
        ListView1 = Nothing

        'ok button
        OK.Dispose()
        OK = Nothing


        'LABELS
        Label1.Dispose()
        Label1 = Nothing
        Label2.Dispose()
        Label2 = Nothing


        'GLOBAL CALL: Dispose all leftover controls from the Form itself
        Call DisposeAllFormControls(Me)
    End Sub

    Public Sub CloseSettingsWindow()
        ' Guards ReleaseAllControls. The flag is cleared below, so a second call skips the release
        ' instead of calling Dispose on fields that are already Nothing.
        If IsFormSettingsOpened = True Then
            ReleaseAllControls()
        End If
        Dispose()
        GC.Collect()
        ' Cleared only after Dispose, so Load must run again before controls are released a second
        ' time.
        IsFormSettingsOpened = False

        ''''' ''bring the main navigation window in front
        Call BringNavWindowInFront()
    End Sub

    Public isNavWindowInFront As Boolean = False
    ''' <summary>
    ''' Only the first Activated after a Deactivate brings the navigation window forward. The flag
    ''' stops repeat calls while this window stays active.
    ''' </summary>
    Private Sub FrmSettings_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If isNavWindowInFront = False Then
            ''''''bring the main navigation window in front
            BringNavWindowInFront()
            isNavWindowInFront = True
        End If
    End Sub

    Private Sub FrmSettings_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Re-arms the one-time bring-to-front for the next activation.
        isNavWindowInFront = False
    End Sub

    Private Sub FrmSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseSettingsWindow()
    End Sub
    ''''''''''''
    'end of: Windows form destructors, window closing and cleanup codes
    ''''''''''''

    Function AddListViewItem(ByVal strTarotDeckTitle As String, ByVal strTarotDeckFolder As String) As Integer
        'Creating new listview row to contain the information about tarot decks
        Dim lstview As New ListViewItem(strTarotDeckTitle, 0) ' Item 0 Icon
        'Filling in the other columns and the appropriate information
        lstview.SubItems.Add(strTarotDeckFolder) ' Sub Item 1 : Tarot Deck Deck Folder
        ' Name holds the folder so CheckmarkChosenOrDefaultDeck can find the row with Items.Find.
        ' Tag keeps the same folder for other lookups.
        lstview.Tag = strTarotDeckFolder      ''ASSIGN Folder For each tag
        lstview.Name = strTarotDeckFolder     ''ASSIGN Folder for searching
        lstview.Checked = False
        'Adding to the Listview
        ListView1.Items.Add(lstview)

        ' Always returns 1; callers do not check it.
        Return 1
    End Function


    Public Sub FillListView1WithTarotDecks()
        'Filling the List View with Tarot Deck Listing and fill a single row on the listview
        Dim intTotalCount As Integer, intMaxCount As Integer
        Dim intReturnValueRedim As Integer
        ' RefillTarotDecksArray returns the deck count. On zero or less, the list and Label1 keep
        ' their previous contents.
        intReturnValueRedim = RefillTarotDecksArray()
        If intReturnValueRedim <= 0 Then
        Else
            ''''''''''''''''''
            'do the filling here
            ''''''''''''''''''

            ListView1.Items.Clear() 'first, clear contents before filling in with list data again

            intTotalCount = 0
            intMaxCount = intReturnValueRedim
            ' Reads indices 0 to count-1 and stops at the first title that is Nothing. For
            ' example, a count of 3 adds rows from indices 0, 1 and 2.
            For intTotalCount = 0 To intMaxCount
                If intTotalCount <> intMaxCount Then
                    If Not mytarotdecktitlesArray(intTotalCount) Is Nothing Then
                        Call AddListViewItem(CStr(mytarotdecktitlesArray(intTotalCount)), CStr(mytarotdeckfoldersArray(intTotalCount)))
                    Else
                        Exit For
                    End If
                Else
                    Exit For
                End If
            Next intTotalCount

            ''''''''''''''
            ' CHECKMARK THE CHOSEN/OR DEFAULT DECK IN PLACE
            ''''''''''''''
            Call CheckmarkChosenOrDefaultDeck()

            ''''''''''''''
            ' PUT CAPTION IN LABEL #1 HERE, THE NUMBER OF DECKS FOUND
            ''''''''''''''
            Label1.Text = "Total Decks found in <tarotdecks> folder: " & CStr(intReturnValueRedim)
        End If

    End Sub


    Function CheckmarkChosenOrDefaultDeck() As Integer
        Dim tmpstrTarotDeckTitle As String = ""
        Dim tmpstrFoldername As String = ""

        ' The chosen deck is used only when the flag is set and both title and folder are
        ' non-empty. Otherwise the default deck is marked.
        If isTarotDeckChosen = True Then
            If strChosenTarotDeckTitle.Length > 0 And strChosenTarotDeckFolderName.Length > 0 Then
                tmpstrTarotDeckTitle = strChosenTarotDeckTitle
                tmpstrFoldername = strChosenTarotDeckFolderName
            End If
        End If

        If tmpstrTarotDeckTitle.Length <= 0 Or tmpstrFoldername.Length <= 0 Then
            tmpstrTarotDeckTitle = strDefaultTarotDeckTitle
            tmpstrFoldername = strDefaultTarotDeckFoldername
        End If

        ''''''try to mark this list item to the listview which matches the tmpstrFoldername

        Dim listItems As ListViewItem()
        ' Finds rows whose Name equals the folder, as set in AddListViewItem.
        listItems = ListView1.Items.Find(tmpstrFoldername, True)
        If listItems.Length <= 0 Then
            Return 0
        End If
        ' No match or a duplicate folder name returns 0 and leaves nothing checked.
        If listItems.Length > 1 Then
            Return 0
        End If
        ''otherwise, manage to check-mark it, focus and select it with the bar

        listItems(0).Checked = True
        listItems(0).Focused = True
        listItems(0).Selected = True
        ' Moves focus to the list so the selection bar of the checked row is visible.
        ListView1.Select()

        Return 1

    End Function

    ''' <summary>
    ''' Runs when the form opens. The flag is set first so that CloseSettingsWindow will later
    ''' release the controls. The deck list is filled before the database and sound settings are
    ''' shown.
    ''' </summary>
    Private Sub FrmSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        IsFormSettingsOpened = True
        Call FillListView1WithTarotDecks()
        Call InitializeMDBConnectionString()

        ' An empty UserSelectedMDBFileName means the default database is in use, so the text box
        ' names GlobalMDBFileName instead.
        If UserSelectedMDBFileName.Length > 0 Then
            TxtSelectedTarotDB.Text = UserSelectedMDBFileName
        Else
            TxtSelectedTarotDB.Text = "Default Database < " & GlobalMDBFileName & " > is now/currently selected. You can change the configuration."
        End If

        ' The check boxes only mirror the current flags here. Changes are stored only when Apply
        ' (Button8) is pressed, so closing without Apply keeps the old values.
        If canPlaySounds = True Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        If canPlayMusic = True Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        ''''''bring the main navigation window in front
        Call BringNavWindowInFront()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'button for reindexing
        Call FillListView1WithTarotDecks()
    End Sub

    ''' <summary>
    ''' Removes every checked row. Folders are deleted from disk only for non-default decks, and for
    ''' the active deck only after a second confirmation.
    ''' </summary>
    Public Sub DeleteCheckedTarotDecksFromPath()
        'this sub is for deleting checked tarot deck folders which has <checkmarked> items in the settings window

        If ListView1.Items.Count <= 0 Then
            Exit Sub
        End If

        Dim intIterator As Integer = 0, intBoundsCheck As Integer = 0
        Dim strTarotDeckTitle As String, strTarotDeckFolder As String

        intBoundsCheck = ListView1.CheckedItems.Count
        If intBoundsCheck <= 0 Then
            Exit Sub
        End If

        ''''only continue if the program found items in the list to be deleted.

        If MessageBox.Show("Warning: Are you sure that you want to delete the single or the multiple checkmarked Tarot Deck(s)? The Tarot Deck, their folders and contents will be deleted permanently from the Application's path and folder!", "Warning, you are trying to delete single or the multiple Tarot Decks permanently!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Exit Sub
        End If

        ' intIterator stays 0. Every branch below removes the first checked row, so the next
        ' checked row moves to index 0. The loop ends when CheckedItems is empty.
        Do While Not intBoundsCheck
            If ListView1.CheckedItems.Count = 0 Then
                Exit Sub
            Else
                ' SubItems(0) is the title and SubItems(1) the folder, as built in
                ' AddListViewItem.
                strTarotDeckTitle = ListView1.CheckedItems.Item(intIterator).SubItems(0).Text
                strTarotDeckFolder = ListView1.CheckedItems.Item(intIterator).SubItems(1).Text

                ''''''''''''''''''''
                'PREVENTIVE DELETION(remove tarot decks which are defaulting already. The process is that it doesn't make sense to remove/delete

                If Regex_CheckForPatternString(strTarotDeckFolder, "(default)") Then
                    ''''this is a default tarot deck folder
                    ''''
                    ''''''it's ok, just remove the listview item and don't bother.

                    ListView1.CheckedItems.Item(intIterator).Remove()

                    ''''''''''''''''''''''''''''''''''''''''
                Else
                    '''This Singly Chosen/Checked Tarot Deck is not a default tarot deck
                    '''''not a default tarot deck folder

                    ''''can we actually make a deletion of the chosen tarot deck? check if the handle to it is fried, and then close the windows no matter what to prevent simultaneous processing of the settings window

                    If strTarotDeckTitle = strChosenTarotDeckTitle Then
                        ''' '''''''''''''''''''''''''''''''''''''''''''
                        ''' 'Cannot delete active folder unless you prompt the user
                        ''' 'First, close all windows or all controls related to the tarot deck
                        ''' 'Then release all memory handles to active resources
                        ''   FOR DELETION

                        ''confirm deletion then
                        If MessageBox.Show("You are trying to delete the Tarot Deck [" & strTarotDeckTitle & "] which might be active, therefore might being used at this moment. To delete this tarot deck, Quarodor must close all Windows related with the active Tarot Deck, and then release all resources so that the handles to the image files must all be closed. Do you want to continue deleting this Tarot Deck?", "Active Tarot Deck chosen for deletion.", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                            ''''''close the tarot viewer
                            If IsFormTarotViewerOpened = True Then
                                ' The viewer and shuffle windows are closed and card images
                                ' released before the folder is deleted. This is so no image file
                                ' is still held open, as the prompt tells the user.
                                TmpFrmTarotViewer.CloseTarotViewerWindow()
                            End If
                            ''''''''release all images
                            Call GlobalReleaseAllCardImages()
                            If IsTarotShuffleWindowOpened = True Then
                                Module2.FrmTarotShuffleWindow.CloseShuffleWindow()
                            End If

                            DeleteTarotDeckFolder(strTarotDeckFolder)
                            ListView1.CheckedItems.Item(intIterator).Remove()
                            ' Clearing the chosen deck makes CheckmarkChosenOrDefaultDeck fall
                            ' back to the default deck on the next refill.
                            strChosenTarotDeckTitle = ""
                            strChosenTarotDeckFolderName = ""
                            isTarotDeckChosen = False
                        Else
                            ' Declined: the row leaves the list but the folder stays on disk.
                            ListView1.CheckedItems.Item(intIterator).Remove()
                        End If

                    Else

                        DeleteTarotDeckFolder(strTarotDeckFolder)
                        ListView1.CheckedItems.Item(intIterator).Remove()

                    End If

                End If


            End If

            intBoundsCheck = intBoundsCheck - 1

        Loop


    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'button for deleting tarot decks that are <checked>
        Call DeleteCheckedTarotDecksFromPath()
        ' Refilling from disk brings back rows that were removed without deleting their folder,
        ' such as default decks or declined ones.
        Call FillListView1WithTarotDecks()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ''importing the other Tarot Deck folders
        Dim myFolderPath As String
        If FolderBrowserDialog1.ShowDialog(Me) = DialogResult.OK Then
            myFolderPath = FolderBrowserDialog1.SelectedPath
            ' Only a return of 1 shows the message and refreshes the list. Any other value returns
            ' silently.
            If ImportNewTarotDeckFolder(myFolderPath) = 1 Then
                MessageBox.Show("Selected source folder was imported into the Quarodor's application default: tarotdecks folder, you can use it now", "Successfully imported the source tarot deck folder!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call FillListView1WithTarotDecks()
            End If
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ''importing newly acquired tarot decks, mimic the existing zip file method in quarodor web navigator
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            If OpenFileDialog1.FileNames.Length > 1 Then
                Dim strvar As String
                ' One progress step per selected file. For example, 3 zip files give Maximum 3 and
                ' three Increment(1) calls.
                ProgressBar1.Maximum = OpenFileDialog1.FileNames.Length
                ProgressBar1.Value = 0
                ProgressBar1.Visible = True
                ' The form is disabled during the import so no other button can change the deck
                ' list meanwhile.
                Me.Enabled = False

                Dim iFailed As Integer = 0
                For Each strvar In OpenFileDialog1.FileNames
                    If ImportNewTarotDeckZipFile(strvar) <> 1 Then iFailed += 1
                    Me.ProgressBar1.Increment(1)
                Next strvar

                If iFailed = 0 Then
                    MessageBox.Show("Selected source Tarot Deck Zip file(s) was/were imported into the Quarodor's application default: tarotdecks folder, you can use it/them now", "Successfully imported the source tarot deck zip file(s)!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("There was an error while processing the zip file(s)! It might be that the zip file(s) was/were not imported successfully!", "Error encountered!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Call FillListView1WithTarotDecks()
                ProgressBar1.Value = 0
                ProgressBar1.Visible = False
                Me.Enabled = True
            Else
                'if the length is only one zip file
                Dim ReturnValue As Integer = 0
                ReturnValue = ImportNewTarotDeckZipFile(OpenFileDialog1.FileName)

                ' 1 means imported, -2 means the zip holds no valid deck, and any other value is
                ' reported as a general failure.
                If ReturnValue = 1 Then
                    MessageBox.Show("Selected source Tarot Deck Zip file(s) was/were imported into the Quarodor's application default: tarotdecks folder, you can use it/them now", "Successfully imported the source tarot deck zip file(s)!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call FillListView1WithTarotDecks()
                ElseIf ReturnValue = -2 Then
                    MessageBox.Show("This zip file does not contain a valid Tarot Deck for importing into the Quarodor Oracle! Please check the help on specifications for the proper format of a Tarot Deck zipped package file. Aborting import...", "Error encountered!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("There was an error while processing the zip file(s)! It might be that the zip file(s) was/were not imported successfully!", "Error encountered!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If
        End If
    End Sub

    Public Sub SetSingleCheckedTarotDeckOnApplication()
        'the purpose of this function is to set single checked decks only, so don't allow multiple selection
        Dim strTarotDeckTitle As String = "", strFoldername As String = ""

        If ListView1.Items.Count <= 0 Then
            Exit Sub
        End If

        If ListView1.CheckedItems.Count <= 0 Then
            MessageBox.Show("Error:- Please check/select at least one Tarot Deck in the list! Please note that only one Tarot Deck can be selected for use in the Quarodor Application! retry after checking any of the single Tarot Deck(s).", "Selecting Tarot Deck", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf ListView1.CheckedItems.Count > 1 Then
            MessageBox.Show("Error:- Please check/select only one Tarot Deck in the list! Please note that only one Tarot Deck can be selected for use in the Quarodor Application! retry after checking any of the one Tarot Decks, multiple Tarot Decks cannot be set!", "Selecting Tarot Deck", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ''''some of the processes is ok for rebinding, we need to close everything first'
        If MessageBox.Show("You are trying to change the active Tarot Deck. This will close all tools such as Tarot Shuffle, Tarot Viewer, etc. Do you want to continue?", "This will close all handles to the currently active Tarot Deck", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ''''close the windows
            If IsFormTarotViewerOpened = True Then
                ' Everything that uses the current deck is closed and its images released before
                ' the new deck is set.
                TmpFrmTarotViewer.CloseTarotViewerWindow()
            End If

            Call GlobalReleaseAllCardImages()

            If IsTarotShuffleWindowOpened = True Then
                Module2.FrmTarotShuffleWindow.CloseShuffleWindow()
            End If
        Else
            ''''no, we will now terminate this processing
            Exit Sub
        End If

        ''''implement the selection in here since one element has been selected and checked already

        strTarotDeckTitle = ListView1.CheckedItems.Item(0).SubItems(0).Text
        strFoldername = ListView1.CheckedItems.Item(0).SubItems(1).Text

        ' A success message is shown only when the call returns 1; any other result shows nothing.
        If TarotDecks.SetTarotDeckOnApplication(strTarotDeckTitle, strFoldername) = 1 Then 'success in setting the tarot deck by user selection
            MessageBox.Show("Your chosen Tarot Deck was applied successfully to the Quarodor Oracle!", "Selection successful.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ''''select a single item to set it for the application
        'SELECT ITEM FROM THE LISTVIEW WHICH HAS A CHECKMARK
        Call SetSingleCheckedTarotDeckOnApplication()
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' Close, not a bare Dispose, ends the modal dialog so that Mono enables the other windows
        ' again; FormClosing then runs CloseSettingsWindow.
        Close()
    End Sub

    Public Sub UncheckAllDecks()

        If ListView1.Items.Count <= 0 Then
            Exit Sub
        End If

        Dim intIterator As Integer = 0, intBoundsCheck As Integer = 0
        intBoundsCheck = ListView1.CheckedItems.Count
        If intBoundsCheck <= 0 Then
            Exit Sub
        End If

        Do While Not intBoundsCheck
            If ListView1.CheckedItems.Count = 0 Then
                Exit Sub
            Else
                ' Unchecking drops the row from CheckedItems, so index 0 always points at the next
                ' checked row until the count reaches 0.
                ListView1.CheckedItems.Item(intIterator).Checked = False
            End If
        Loop

    End Sub

    Public Sub CheckmarkAllDecks()
        ''CHECK ALL DECKS
        Dim intIterator As Integer = 0, intBoundsCheck As Integer = 0, intMaxCount As Integer = 0

        If ListView1.Items.Count <= 0 Then
            Exit Sub
        End If


        intBoundsCheck = ListView1.Items.Count
        If intBoundsCheck <= 0 Then
            Exit Sub
        End If

        intMaxCount = ListView1.Items.Count - 1

        ' Indices 0 to Count-1; for 4 rows, 0 to 3.
        For intIterator = 0 To intMaxCount
            ListView1.Items(intIterator).Checked = True
        Next intIterator

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        'uncheck all decks, 
        Call UncheckAllDecks()
    End Sub

    Private Sub CmdChangeTarotDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdChangeTarotDB.Click
        If ofnChangeTarotDB.ShowDialog() = DialogResult.OK Then
            ' CheckValidTarotDB reports a valid file with the exact string "SUCCESS"; anything
            ' else is rejected.
            If CheckValidTarotDB(ofnChangeTarotDB.FileName) = "SUCCESS" Then
                ' The file name is written to the ini file before InitializeMDBConnectionString
                ' runs. The text box then shows UserSelectedMDBFileName as it stands after that
                ' call.
                Call WriteTarotDBSettingToIniFile(ofnChangeTarotDB.FileName)
                Call InitializeMDBConnectionString()
                TxtSelectedTarotDB.Text = UserSelectedMDBFileName
                MsgBox("Successfuly changed Tarot Database configuration!", MsgBoxStyle.Information, "Valid Tarot Database, selected.")
            Else
                MsgBox("The tarot database you selected is not a valid Quarodor Tarot Database! Please select a valid Quarodor Tarot Database only!", MsgBoxStyle.Critical, "Error:- Invalid database selected! aborting.")
            End If
        End If
    End Sub


    Private Sub CmdResetToDefaultDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdResetToDefaultDB.Click
        ' An empty name stands for the default database, both in memory and in the ini file.
        UserSelectedMDBFileName = ""
        Call WriteTarotDBSettingToIniFile("")
        Call InitializeMDBConnectionString()
        TxtSelectedTarotDB.Text = "Default Database < " & GlobalMDBFileName & " > is now/currently selected. You can change the configuration."
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call CheckmarkAllDecks()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Each setting is written to the ini file as the string "True" or "False", and the
        ' in-memory flag is set at the same time.
        If CheckBox1.Checked = True Then
            Call WriteSoundsEnabledConfigToIniFile("True")
            canPlaySounds = True
        Else
            Call WriteSoundsEnabledConfigToIniFile("False")
            canPlaySounds = False
        End If

        If CheckBox2.Checked = True Then
            Call WriteMusicEnabledConfigToIniFile("True")
            canPlayMusic = True
        Else
            Call WriteMusicEnabledConfigToIniFile("False")
            canPlayMusic = False
        End If

    End Sub

End Class
