''' <summary>
''' Shows the active user's tarot history as a checkable list, and lets the user reload, reindex,
''' delete checked or all records, or pick one record for the caller. Load marks the window as open
''' and fills the list from four parallel database columns. The column order set in AddListViewItem
''' is what the delete and open routines read back by subitem index. Open selected stores the chosen
''' user name and hash in public fields and closes the dialog, so the caller can read them
''' afterwards. Closing runs through FormClosing into CloseFrmTarotHistoryWindow, which releases the
''' controls, disposes the form and clears the shared open flag.
''' </summary>
Public Class FrmTarotHistory
    ''' <summary>
    ''' Activated sets this flag and Deactivate clears it, so BringNavWindowInFront runs only on the
    ''' first Activated after each Deactivate.
    ''' </summary>
    Public isNavWindowInFront As Boolean = False
    ' The record "Open selected" chose (empty when none).
    Public strCheckedUserName As String = ""
    Public strCheckedMD5Hash As String = ""
    ''' <summary>
    ''' Disposes the list, the buttons and the background image before DisposeAllFormControls
    ''' handles the rest of the form. BackgroundImage must be set here, because it is disposed
    ''' without a check.
    ''' </summary>
    Public Sub ReleaseAllControls()
        ListView1.Dispose()
        ListView1 = Nothing
        Button1.Dispose()
        Button2.Dispose()
        Button3.Dispose()
        Button4.Dispose()
        Button5.Dispose()
        Button7.Dispose()
        Button1 = Nothing
        Button2 = Nothing
        Button3 = Nothing
        Button4 = Nothing
        Button5 = Nothing
        Button7 = Nothing
        Me.BackgroundImage.Dispose()
        Me.BackgroundImage = Nothing
        DisposeAllFormControls(Me)
    End Sub

    Public Sub CloseFrmTarotHistoryWindow()
        ' Load sets the shared flag, so controls are released only for a window that finished
        ' loading. The flag is cleared after Dispose so that other code treats the window as gone.
        If IsTarotHistoryWindowOpened Then
            ReleaseAllControls()
        End If
        Me.Dispose()
        IsTarotHistoryWindowOpened = False
        Call BringNavWindowInFront()
    End Sub

    Private Sub FrmTarotHistory_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Activated
        If Not isNavWindowInFront Then
            BringNavWindowInFront()
            isNavWindowInFront = True
        End If
    End Sub

    Private Sub FrmTarotHistory_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Deactivate
        isNavWindowInFront = False
    End Sub

    Private Sub FrmTarotHistory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing
        CloseFrmTarotHistoryWindow()
    End Sub

    ''' <summary>
    ''' Returns the array it is given, unchanged.
    ''' </summary>
    Function GetUserRecNum(ByVal strRecNumArray() As String) As String()
        Return strRecNumArray
    End Function

    ''' <summary>
    ''' Builds one row whose columns are, in order, user name, record number, hash, time and date.
    ''' SubItems(0) is the user name and SubItems(2) is the hash, and the delete and open routines
    ''' read those back. The row uses image index 0 and ends unchecked.
    ''' </summary>
    Function AddListViewItem(ByVal strUserName As String, ByVal strRecordNumber As String, _
                              ByVal strMD5Hash As String, ByVal strTime As String, _
                              ByVal strDate As String) As Boolean
        Dim TarotHistLVItem As Windows.Forms.ListViewItem = New Windows.Forms.ListViewItem(strUserName, 0)
        TarotHistLVItem.Checked = True
        TarotHistLVItem.SubItems.Add(strRecordNumber)
        TarotHistLVItem.SubItems.Add(strMD5Hash)
        TarotHistLVItem.SubItems.Add(strTime)
        TarotHistLVItem.SubItems.Add(strDate)
        TarotHistLVItem.Checked = False
        ListView1.Items.Add(TarotHistLVItem)
    End Function

    Function FillListViewWithUserHistoryRecords(ByVal strUserName As String) As Boolean
        Dim i As Integer
        Dim intHistoryLenBound As Integer
        ' Record numbers are fetched first. If they come back Nothing, the list is left as it was
        ' and False is returned.
        Dim arrTarotHistoryRecNumb() As String = TarotHistoryFunctions.FetchUserHistoryFieldRowsFromDB(strActiveUserName, "UserRecordNumber")
        If arrTarotHistoryRecNumb Is Nothing Then
            Return False
        End If
        ' The four results are treated as parallel arrays, so index i in each belongs to the same
        ' record. They must share the same order and be at least as long as the record-number
        ' array.
        Dim arrTarotHistoryMD5Hash() As String = TarotHistoryFunctions.FetchUserHistoryFieldRowsFromDB(strActiveUserName, "HistoryDataMD5Hash")
        Dim arrTarotHistoryTime() As String = TarotHistoryFunctions.FetchUserHistoryFieldRowsFromDB(strActiveUserName, "TarotHistoryTime")
        Dim arrTarotHistoryDate() As String = TarotHistoryFunctions.FetchUserHistoryFieldRowsFromDB(strActiveUserName, "TarotHistoryDate")

        ListView1.Items.Clear()
        i = 0
        intHistoryLenBound = arrTarotHistoryRecNumb.Length
        ' The upper bound is the length minus one; for example, three records give a bound of 2
        ' and indexes 0, 1 and 2.
        intHistoryLenBound -= 1

        For i = 0 To intHistoryLenBound
            ' The first empty record number ends the fill, and no later entry is shown.
            If arrTarotHistoryRecNumb(i) = Nothing Then
                Exit For
            End If
            Call AddListViewItem(strUserName, arrTarotHistoryRecNumb(i), arrTarotHistoryMD5Hash(i), _
                                   arrTarotHistoryTime(i), arrTarotHistoryDate(i))
        Next
        Return True
    End Function
    Private Sub FrmTarotHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsTarotHistoryWindowOpened = True
        FillListViewWithUserHistoryRecords(strActiveUserName)
        Call BringNavWindowInFront()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Button7.Click
        ' Close, not a bare Dispose, ends the modal dialog so that Mono enables the other windows
        ' again; FormClosing then runs CloseFrmTarotHistoryWindow.
        Close()
    End Sub

    Private Sub VirtualObjectListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Rebuilds the list from the database, which drops any checks the user had set.
        FillListViewWithUserHistoryRecords(strActiveUserName)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Removes every record of the active user from the database, then empties the list without
        ' reloading it.
        TarotHistoryFunctions.DeleteAllRecordsWithUserName(strActiveUserName)
        ListView1.Items.Clear()
    End Sub

    Public Sub DeleteCheckedRecordsFromDB()
        Dim i As Integer
        Dim strActiveMD5Hash As String
        ' This local hides the shared active user name, so each deletion uses the user name from
        ' that row's first column.
        Dim strActiveUserName As String
        If ListView1.Items.Count <= 0 Then
            Exit Sub
        End If
        i = 0
        ' Each pass deletes and removes the first checked row, so i stays 0 while the list
        ' shrinks. The inner check exits once no row is checked.
        Do While (Not ListView1.CheckedItems.Count) <> 0
            If ListView1.CheckedItems.Count = 0 Then
                Exit Sub
            End If
            strActiveMD5Hash = ListView1.CheckedItems(i).SubItems(2).Text
            strActiveUserName = ListView1.CheckedItems(i).SubItems(0).Text
            Call TarotHistoryFunctions.DeleteRecordWithUserNameAndMD5Hash(strActiveUserName, strActiveMD5Hash)
            ListView1.CheckedItems(i).Remove()
        Loop
    End Sub

    Public Sub OpenSingleCheckedRecordFromDB()
        Dim strActiveMD5Hash As String = ""
        Dim strActiveUserName As String = ""
        ' Only exactly one checked row is accepted. With none or several checked, an error is
        ' shown, the dialog stays open and the public fields keep their values.
        If ListView1.Items.Count <= 0 Then
            Exit Sub
        ElseIf ListView1.CheckedItems.Count <= 0 Then
            MessageBox.Show("Error:- Please check/select one record in the list! Please note that only one record can be extracted and displayed in the Tarot File Reader Window! retry after checking any of the single Tarot history records.", "Tarot History Window", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf ListView1.CheckedItems.Count > 1 Then
            MessageBox.Show("Error:- Please check/select only one record in the list! Only one record can be extracted and displayed in the Tarot File Reader Window! retry.", "Tarot History Window", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            strActiveMD5Hash = ListView1.CheckedItems(0).SubItems(2).Text
            strActiveUserName = ListView1.CheckedItems(0).SubItems(0).Text
            Close()
            ' The caller of ShowDialog opens the record in the Reader once the dialog has ended.
            strCheckedUserName = strActiveUserName
            strCheckedMD5Hash = strActiveMD5Hash
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        DeleteCheckedRecordsFromDB()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenSingleCheckedRecordFromDB()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Reindexes the active user's records in the database, then reloads so the list shows the
        ' new record numbers.
        TarotHistoryFunctions.ReindexUserAccountRecordsInDB(strActiveUserName)
        FillListViewWithUserHistoryRecords(strActiveUserName)
    End Sub
End Class
