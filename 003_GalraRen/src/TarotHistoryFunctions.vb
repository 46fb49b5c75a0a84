Imports ADODB
Imports System.IO
Imports System.Data.OleDb
Imports quarodor
Imports System.Web.HttpUtility
Imports Microsoft.VisualBasic.FileSystem


''' <summary>
''' Each public function opens its own connection from the global connectionstring and closes it
''' before returning. All history rows are kept per UserName in tblTarotHistory.
''' </summary>
Module TarotHistoryFunctions

    'I have tried to isolate the most common procedures required by the application.....
    'So, the procedures listed below may be called by other classes directly.....
    'The usage/programming instructions of these common procedures are friendly for the developer.......
    'The developer can now use these procedures directly without getting into the actual details of their working.......
    '-------------------------------------------------------------------------------------------

    '------------------------------------------SOME IMPORTANT GLOBALS-------------------------------
    Public iUserMaxHistoryRecords As Integer = 100
    Public isTarotReaderHistoryView As Boolean = False '-----Used to know whether tarot reader window is in history view or not during save
    ''' <summary>
    ''' Holds the decoded text of the last reading loaded by LoadTarotHistoryIntoTextReader. It is
    ''' empty when nothing was found.
    ''' </summary>
    Public strTarotHistoryData As String = ""

    
    '---------------------------i M P O R T A N T---------------------------------------------
    '---------------------------I M P O R T A N T---------------------------------------------
    '---------------------------I M P O R T A N T-------------------------------------------
    'NOTE:----All records retrieved from the user's account are decoded automatically by the
    'LoadTarotHistoryIntoTextReader() function. This function is the main function to use to
    'load a record from the user's account. Never try to decode the data by yourself because
    'all the database records are already encoded/encrypted
    '
    'SIMILARLY,,,,,ALWAYS ENCODE DATA BEFORE STORING INTO THE DATABASE using the 
    '
    'CreateNewTarotHistoryRecordInDB() function.............
    '----------------------------------------i M P O R T A N T------------------------------------------
    '---------------------------i M P O R T A N T---------------------------------------------
    '---------------------------I M P O R T A N T---------------------------------------------

    '----------------------------------------------------------------------------
    'function:................SqlText
    'Description:.............Doubles the single quotes of a value so that it can be
    '                         placed safely between quotes inside an SQL statement
    '---------------------------------------------------------------------------
    Private Function SqlText(ByVal strValue As String) As String
        ' Doubling each single quote keeps the value inside its SQL quotes. For example, it's
        ' becomes it''s.
        Return Strings.Replace(strValue, "'", "''")
    End Function

    ' The history text is stored inside an SQL text literal, so it goes in as Base64 of its UTF-8
    ' bytes; Decode gives the original text back.
    Public Function Encode(ByVal strData As String) As String
        Return EncodeToBase64StringMSDN(Text.Encoding.UTF8.GetBytes(strData))
    End Function

    Public Function Decode(ByVal strData As String) As String
        Return Text.Encoding.UTF8.GetString(DecodeBase64StringMSDN(strData))
    End Function

    '----------------------------------------------------------------------------
    'function:................LoadTarotHistoryIntoTextReader
    'Description:.............This function is used to open the fortune teller
    '                         in history view mode to show the fortune or qa history from the DB
    'usage procedure:.........If isTarotReaderHistoryView = True Then......Tarot reader is in hist mode
    'Returns:.................-1 Error, the username or the md5hash is empty
    '                          0 Otherwise, if data was found the tarot reader window is in hist mode
    '---------------------------------------------------------------------------
    Public Function LoadTarotHistoryIntoTextReader(ByVal strUserName As String, ByVal strMD5Hash As String) As Integer

        ' Either empty value returns -1 before the database is opened. Every other path falls
        ' through to the end of the function, which returns the Integer default of 0.
        If strUserName.Length <= 0 Or strMD5Hash.Length <= 0 Then Return -1
        
        '-------------used for returning the data or storing the details--------------------
        strTarotHistoryData = ""
        ' The decoded reading is kept in the module-wide variable so it stays available after this
        ' function returns.
        strTarotHistoryData = FetchUserHistoryRecordFromDB(strUserName, strMD5Hash)
        If strTarotHistoryData.Length > 0 Then
            ' The flag is set before the window is opened, so it is already True when
            ' OpenFileReaderWindowForHistoryDisplay runs.
            isTarotReaderHistoryView = True '---need in history mode to display the decoded data
            ' When the navigation window is closed, the data and the flag are still set, but no
            ' window is shown.
            If IsNavigationWindowOpened = True Then 'NEEDED TO SHOW TH FILE
                FrmNavigationWindow.OpenFileReaderWindowForHistoryDisplay()
            End If
        End If

    End Function
    '----------------------------------------------------------------------------
    'function:................FetchUserHistoryRecordFromDB
    'Description:.............This is the main routine to use in order to retrieve
    '                         one record from the user's tarot history. Usually the 
    '                         md5 hash is calculated and kept as a reference to the
    '                         record in the database/table. This function uses that
    '                         hash value to find the correct record and retrieve it fully
    'Returns:.................empty string if the user has no records
    '                         Nothing if the database file could not be opened
    '                         a string with properly extracted data on success
    '---------------------------------------------------------------------------
    Public Function FetchUserHistoryRecordFromDB(ByVal strUserName As String, ByVal strMD5Hash As String) As String

        ' This message is returned in place of data, so a caller checking only for a non-empty
        ' result treats it as a reading.
        If VerifyConnectionString().Length <= 0 Then
            Return "CRITICAL EXCEPTION:-DEFAULT QUARODOR DATABASE NOT FOUND! PLEASE FIX THE PROBLEM, OR REINSTALL THE APPLICATION."
        End If

        Dim oConn As Connection = New ADODB.Connection()
        Dim rs As Recordset = New Recordset

        oConn.ConnectionString = connectionstring

        Try 'to open the connection
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return Nothing
        End Try

        '-----------------SQL statement--------------------------
        Dim strSQLSTATEMENT As String = "SELECT COUNT(*) as record_count FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"

        '---------------use the connection for sql execution---------------
        Dim iRecordCount As Integer = 0
        Try
            rs = oConn.Execute(strSQLSTATEMENT)
            ' If the count query fails, iRecordCount stays 0 and the function returns an empty
            ' string, the same result as no history.
            iRecordCount = rs.Fields.Item("record_count").Value
        Catch ex As Exception

        End Try

        ' The count covers all of the user's rows, not only the rows with this hash. A user with
        ' no history gets an empty string without running the second query.
        If iRecordCount <= 0 Then
            rs.Close()
            oConn.Close()
            Return ""
        End If

        '--------------------------the actual sql statement------------------------------
        strSQLSTATEMENT = "SELECT * FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "' AND HistoryDataMD5Hash = '" & SqlText(strMD5Hash) & "';"

        '---------------use the connection for sql execution---------------
        Try
            rs = oConn.Execute(strSQLSTATEMENT)
        Catch ex As Exception

        End Try

        ' None of the user's rows has this hash (a deleted record, say): no data.
        If rs.EOF Then
            rs.Close()
            oConn.Close()
            Return ""
        End If
        rs.MoveFirst()
        rs.Move(0)

        Dim strTarotHistoryData As String = ""
        ' The stored text is the Encode output written by CreateNewTarotHistoryRecordInDB, so it
        ' must pass through Decode before use.
        strTarotHistoryData = rs.Fields.Item("UserHistoryData").Value
        '----------------decode and give us original data--------------------
        strTarotHistoryData = Decode(strTarotHistoryData)
        '------------------------------------------------------
        rs.Close()
        oConn.Close()
        Return strTarotHistoryData

    End Function


    '----------------------------------------------------------------------------
    'function:................FetchUserHistoryFieldRowsFromDB
    'Description:.............This function gives you the list of the selected fields
    '                         in string array. The position in the array represents 
    '                         row number to which the record belongs.
    'Returns:.................Nothing if the database was not found or no records were found
    '                         otherwise a string array with the values of the field
    '
    'NOTE:...........THIS FUNCTION RUNS VERY FAST FOR FIELD RETRIEVAL. HOWEVER, IT HAS A LIMITATION ON THE NUMBER OF ROWS
    '                IT CAN INDEX. THE MAX ROWS THAT WE CAN INDEX IS DEFINED BY iUserMaxHistoryRecords
    '
    '------------------------------------------------------------------------------------

    Public Function FetchUserHistoryFieldRowsFromDB(ByVal strUserName As String, ByVal strField As String) As String()

        If VerifyConnectionString().Length <= 0 Then
            Return Nothing
        End If

        Dim oConn As Connection = New ADODB.Connection()
        Dim rs As Recordset = New Recordset
        oConn.ConnectionString = connectionstring

        Try 'to open the connection
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return Nothing
        End Try

        '-----------------SQL statement--------------------------
        Dim strSQLSTATEMENT As String = "SELECT COUNT(*) as record_count FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"

        '---------------use the connection for sql execution---------------
        Dim iRecordCount As Integer = 0
        Try
            rs = oConn.Execute(strSQLSTATEMENT)
            iRecordCount = rs.Fields.Item("record_count").Value
        Catch ex As Exception

        End Try

        If iRecordCount <= 0 Then
            rs.Close()
            oConn.Close()
            Return Nothing
        End If

        '--------------------------the actual sql statement------------------------------
        strSQLSTATEMENT = "SELECT " & strField & " FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"

        '---------------use the connection for sql execution---------------
        Try
            rs = oConn.Execute(strSQLSTATEMENT)
        Catch ex As Exception

        End Try

        Dim strHistoryFieldData() As String
        ' ReDim takes the upper bound, not the length, so a maximum of 100 gives 101 slots,
        ' numbered 0 to 100. Slots past the last row read stay Nothing.
        ReDim strHistoryFieldData(iUserMaxHistoryRecords)

        '----------------------extract the important data from the recordset------------------------
        Dim cnt As Integer = 0
        ' The query has no ORDER BY, so the position of a value in the array follows whatever row
        ' order the provider returns.
        rs.MoveFirst()
        rs.Move(0)
        While (Not (rs.EOF))
            ' The check runs before the write, so cnt never goes past the upper bound set by the
            ' ReDim. With a maximum of 100, rows 0 to 100 are stored and any later rows are left
            ' out.
            If cnt > iUserMaxHistoryRecords Then Exit While
            strHistoryFieldData(cnt) = ""
            strHistoryFieldData(cnt) = rs.Fields.Item(strField).Value
            cnt = cnt + 1
            rs.MoveNext()
        End While
        '------------------------------------------------------------------------------------

        rs.Close()
        oConn.Close()
        Return strHistoryFieldData

    End Function
    '----------------------------------------------------------------------------
    'function:................ReindexUserAccountRecordsInDB
    'Description:.............This procedure is significant because it is used while deleting records as
    '                         well as adding record to maintain the number sequence. It must be used
    '                         once after deleting a record or after adding a record.
    '                         This procedure maintains the UserRecordNumber sequence in order.
    '                         It is slow, however, on local network it is still acceptable because it
    '                         is significant.
    'usage procedure:.........ReindexUserAccountRecordsInDB(MDI1.TXT_USERNAME.Text)
    'Returns:.................INTEGER. 1= Update process ok, 0=No records, reindexing not required,
    '                         -1= DB not found, bad format, recordset could not be opened
    '------------------------------------------------------------------------------------
    Public Function ReindexUserAccountRecordsInDB(ByVal strUserName As String) As Integer

        If VerifyConnectionString().Length <= 0 Then
            Return -1
        End If

        Dim oConn As ADODB.Connection = New Connection()
        Dim oComm As ADODB.Command = New Command()
        Dim rs As ADODB.Recordset = New Recordset
        Dim intLargestIdnum As Integer = 0 'it contains the largest J value inside the table

        oConn.ConnectionString = connectionstring 'the global DB string

        Try 'open connection with the string
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try

        '-----------------SQL statement--------------------------
        Dim sqlstring As String = "SELECT COUNT(*) as record_count FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"
        Dim record_count As Integer = 0

        record_count = 0
        Try
            'execute the SQL statement
            rs = oConn.Execute(sqlstring)
            record_count = rs.Fields.Item("record_count").Value
        Catch ex As Exception

        End Try

        ' When there are no rows, 0 is returned and no recordset is opened for updating.
        If record_count <= 0 Then
            rs.Close()
            oConn.Close()
            Return 0 'OK, but reindexing not required
        Else 'if >0 then the reindexing needs to be done
            rs.Close()
        End If

        'ALRIGHT, since it is here then the record count > 0
        sqlstring = "SELECT * FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"
        Dim Rs1 As New ADODB.Recordset

        Try 'to open the recordset
            ' A static cursor with optimistic locking is opened so the rows can be updated while
            ' the cursor walks through them.
            Rs1.Open(sqlstring, oConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Catch ex As Exception
            Rs1.Close()
            oConn.Close()
            Return -1
        End Try

        ' Numbering starts at 1, matching GetLargestUserRecordNumber, which returns 0 when there
        ' are no numbered rows.
        Dim cnt As Integer = 1 'counter, counting from 1 to n

        Rs1.MoveFirst()
        Rs1.Move(0)


        While Not Rs1.EOF
            ' Rows past the maximum keep their old UserRecordNumber.
            If cnt > iUserMaxHistoryRecords Then Exit While
            ' Update with a field name and a value writes that one field of the current row
            ' straight away, before the cursor moves on.
            Rs1.Update("UserRecordNumber", cnt) 'update the table with the counter number
            cnt = cnt + 1
            Rs1.MoveNext()
        End While

        Rs1.Close()
        oConn.Close() 'close connection

        Return 1
    End Function '---end of function

    '----------------------------------------------------------------------------
    'function:................DeleteOlderRecordsFromDB
    'Description:.............Function deletes the oldest records from the DB while the
    '                         record count is at or above the maximum number of history
    '                         records. Otherwise, the user's tarot history may become
    '                         infinitely large.
    'usage procedure:.........DeleteOlderRecordsFromDB(MDI1.TXT_USERNAME.Text)
    'Returns:.................INTEGER. 1=Done, -1=DB not found, bad format
    '---------------------------------------------------------------------------
    Public Function DeleteOlderRecordsFromDB(ByVal strUserName As String) As Integer

        If VerifyConnectionString().Length <= 0 Then
            Return -1
        End If

        Dim oConn As ADODB.Connection = New Connection()
        Dim oComm As ADODB.Command = New Command()
        Dim rs As ADODB.Recordset = New Recordset

        oConn.ConnectionString = connectionstring 'the global DB string
        Try 'open connection with the string
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try
        oComm.ActiveConnection = oConn

        '-----------------SQL statement--------------------------
        'DELETE a row from the table
        Dim sqlstring As String = ""
        Dim smallest_idnum As Integer = 0
        Dim record_count As Integer = 0


        ' Each pass deletes one row and counts again. The loop stops once the count is below the
        ' maximum. With a maximum of 100 and 102 rows, three rows are deleted and 99 are left, so
        ' the insert that follows brings the user back to 100.
        While (True) 'run this command in a loop until the number of records is less than the maximum

            sqlstring = "SELECT COUNT(*) as record_count FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"
            record_count = 0
            Try 'to execute the SQL statement
                rs = oConn.Execute(sqlstring)
                record_count = rs.Fields.Item("record_count").Value
            Catch ex As Exception

            End Try

            'set value of this variable if it is the first time after installation
            If iUserMaxHistoryRecords <= 1 Then
                iUserMaxHistoryRecords = 100
            End If

            ' If the count query fails, record_count stays 0 and the loop ends here, so nothing is
            ' deleted.
            If record_count < iUserMaxHistoryRecords Then Exit While 'good return now

            'find the least smallest idnum from the table EVERYTIME., THIS IS GOING TO MAKE IT SLOW....
            sqlstring = "SELECT MIN(ID) as smallest_idnum FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"

            Try 'to execute the SQL statement
                rs = oConn.Execute(sqlstring)
                smallest_idnum = rs.Fields.Item("smallest_idnum").Value
            Catch ex As Exception
                oConn.Close()
                Return -1
            End Try

            'WE NEED TO DELETE THE RECORD WITH THE SMALLEST UNIQUE ID NUMBER
            sqlstring = "DELETE FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "' AND ID = " & smallest_idnum & ";"

            Try 'to execute the SQL statement
                oComm.CommandText = sqlstring
                oComm.Execute()
            Catch ex As Exception
                oConn.Close()
                Return -1
            End Try

        End While


        rs.Close()
        oConn.Close() 'close connection

        Return 1
    End Function '---end of function


    '----------------------------------------------------------------------------
    'function:................CreateNewTarotHistoryRecordInDB
    'Description:.............Function adds/creates a new record in the DB.
    '                         It is a silent function.
    '                         If a record with the same data already exists, nothing is added
    '                         If the maximum number of records is reached, the oldest records
    '                         are deleted first
    '
    'Usage:.................procedure is::::  CreateNewTarotHistoryRecordInDB(MDI1.TXT_USERNAME.Text, strTarotData, iNewUserRecordNumber, strTime, strDate)
    'Returns:.................INTEGER. 1=Record added, 0=Record already exists, -1=DB not found
    '
    '---------------------------------------------------------------------------
    Public Function CreateNewTarotHistoryRecordInDB(ByVal strUserName As String, ByVal strHistoryData As String, ByVal UserRecordNumber As Integer, ByVal strTarotHistoryTime As String, ByVal strTarotHistoryDate As String) As Integer

        If VerifyConnectionString().Length <= 0 Then
            Return -1
        End If

        '-----------------------NOTE: THE HISTORY DATA IS ENCODED HERE BEFORE STORING IT -------------------
        Dim strEncodedHistoryData As String = Encode(strHistoryData)

        Dim oConn As Connection = New ADODB.Connection()
        Dim oCommand As Command = New Command() 'necessary to add a record
        Dim rs As Recordset = New Recordset

        oConn.ConnectionString = connectionstring

        Try 'to open the connection
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try

        'THE MD5HASH IS NEEDED TO SEARCH FOR THE REQUIRED FIELD AND VERIFY UNIQUENESS
        Dim strMD5Hash As String = GetMD5HashDataFromCommonString(strHistoryData)

        '--------------------------SQL STATEMENT------------------
        Dim sqlstring As String = "INSERT INTO tblTarotHistory (UserName, UserRecordNumber, TarotHistoryTime, TarotHistoryDate, UserHistoryData, HistoryDataMD5Hash) " & _
        " VALUES( " & _
        " '" & SqlText(strUserName) & "', '" & UserRecordNumber & "', '" & SqlText(strTarotHistoryTime) & "', '" & SqlText(strTarotHistoryDate) & "', '" & SqlText(strEncodedHistoryData) & "', '" & SqlText(strMD5Hash) & "' );"
        '-----------------------------------------------

        oCommand.ActiveConnection = oConn 'bind the command with the Connection object

        '-----------------SQL statement--------------------------
        Dim strSQLSTATEMENT As String = "SELECT COUNT(*) as record_count FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "' AND HistoryDataMD5Hash = '" & SqlText(strMD5Hash) & "';"
        Dim iRecordCount As Integer = 0

        Try
            rs = oConn.Execute(strSQLSTATEMENT)
            iRecordCount = rs.Fields.Item("record_count").Value
        Catch ex As Exception

        End Try

        '------------------------------
        If iRecordCount > 0 Then
            rs.Close()
            oConn.Close()
            Return 0
        Else
            'do nothing, everything is gud
        End If


        '-----------------SQL statement--------------------------
        strSQLSTATEMENT = "SELECT COUNT(*) as record_count FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"

        '---------------use the connection for sql execution---------------
        iRecordCount = 0
        Try
            rs = oConn.Execute(strSQLSTATEMENT)
            iRecordCount = rs.Fields.Item("record_count").Value
        Catch ex As Exception

        End Try

        Dim iDeleteSuccess As Integer = 0
        'set value of this variable if it is the first time after installation
        If iUserMaxHistoryRecords <= 1 Then
            iUserMaxHistoryRecords = 100
        End If
        ' Trimming happens before the insert, so the user's row count does not go above the
        ' maximum after the new row is added.
        If iRecordCount >= iUserMaxHistoryRecords Then
            DeleteOlderRecordsFromDB(strUserName)
        End If

        ' The insert is not wrapped in a Try, so a failure here raises to the caller instead of
        ' returning -1.
        oCommand.CommandText = sqlstring
        oCommand.Execute()

        rs.Close()
        oConn.Close() 'close connection

        Return 1
    End Function
    '----------------------------------------------------------------------------
    'function:................CountUserTarotHistoryRecords
    'Description:.............Counts the records in the user's tarot history
    'Returns:.................INTEGER. (-1)Connection not opened to DB, (0) Not existent
    '                         (>0) number of it, record count
    '---------------------------------------------------------------------------
    Public Function CountUserTarotHistoryRecords(ByVal strUserName As String) As Integer

        If VerifyConnectionString().Length <= 0 Then
            Return -1
        End If

        Dim oConn As ADODB.Connection = New Connection()
        Dim rs As ADODB.Recordset = New Recordset

        oConn.ConnectionString = connectionstring 'the global DB string
        Try 'open connection with the string
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try

        '-----------------SQL statement--------------------------
        Dim sqlstring As String = "SELECT COUNT(*) as record_count FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"
        Dim record_count As Integer = 0

        Try
            'execute the SQL statement
            rs = oConn.Execute(sqlstring)
            record_count = rs.Fields.Item("record_count").Value
        Catch ex As Exception

        End Try

        ' A failed count query leaves record_count at 0, so it is reported as 0 and not as -1.
        If record_count <= 0 Then
            rs.Close()
            oConn.Close()
            Return 0
        Else
            rs.Close()
            oConn.Close()
            Return record_count
        End If

    End Function

    '----------------------------------------------------------------------------
    'function:................DeleteAllRecordsWithUserName
    'Description:.............This function just deletes all records in db for the user
    '                         This happens at the startup if the user is not a registered
    '                         user and is browsing the app. In this case, the default account
    '                         history record of the user if any existed from before is deleted.
    '                         No need to reset the ID numbers. Since the IDs are auto-generated
    '                         So, there should be no mention to the IDs etc.
    'usage procedure:.........
    '                        
    'Returns:.................INTEGER. 1=Records have been deleted, 
    '                         -1=Database not found,bad format
    '------------------------------------------------------------------------------------

    Public Function DeleteAllRecordsWithUserName(ByVal strUserName As String) As Integer

        Dim intLargestIdnum As Integer = 0 'it contains the largest J value inside the table

        If VerifyConnectionString().Length <= 0 Then
            Return -1
        End If

        Dim oConn As ADODB.Connection = New Connection()
        Dim oComm As ADODB.Command = New Command()

        oConn.ConnectionString = connectionstring 'the global DB string

        Try 'open connection with the string
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try

        '-----------------SQL statement--------------------------
        'DELETE the rows from the table
        Dim sqlstring As String = "DELETE * FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"

        oComm.ActiveConnection = oConn
        oComm.CommandText = sqlstring
        oComm.Execute()

        oConn.Close() 'close connection

        Return 1

    End Function '---end of function

    '----------------------------------------------------------------------------
    'function:................DeleteRecordWithUserNameAndMD5Hash
    'Description:.............This function deletes the record of the user whose
    '                         history data has the given md5 hash
    'usage procedure:.........
    '                        
    'Returns:.................INTEGER. 1=Record has been deleted, 
    '                         -1=Database not found,bad format
    '------------------------------------------------------------------------------------

    Public Function DeleteRecordWithUserNameAndMD5Hash(ByVal strUserName As String, ByVal strMD5Hash As String) As Integer

        Dim intLargestIdnum As Integer = 0 'it contains the largest J value inside the table

        If VerifyConnectionString().Length <= 0 Then
            Return -1
        End If

        Dim oConn As ADODB.Connection = New Connection()
        Dim oComm As ADODB.Command = New Command()

        oConn.ConnectionString = connectionstring 'the global DB string

        Try 'open connection with the string
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try

        '-----------------SQL statement--------------------------
        'DELETE a row from the table
        Dim sqlstring As String = "DELETE * FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "' AND HistoryDataMD5Hash = '" & SqlText(strMD5Hash) & "';"

        oComm.ActiveConnection = oConn
        oComm.CommandText = sqlstring
        oComm.Execute()

        oConn.Close() 'close connection

        Return 1

    End Function '---end of function


    '----------------------------------------------------------------------------
    'function:................GetLargestUserRecordNumber
    'Description:.............Gets the largest record number of the user from the table.
    '                         This function is required because every row in the
    '                         db table must be unique.
    'Returns:.................INTEGER. (-1) errors such as db does not exist etc, db in use
    '                          (0) no record number in the table 1,2,3... starts from 1
    '                          (>0) The largest record number available
    '---------------------------------------------------------------------------
    Public Function GetLargestUserRecordNumber(ByVal strUserName As String) As Integer

        Dim intLargestIdnum As Integer = 0 'it contains the largest J value inside the table

        If VerifyConnectionString().Length <= 0 Then
            Return -1
        End If

        Dim oConn As ADODB.Connection = New Connection()
        Dim rs As ADODB.Recordset = New Recordset

        oConn.ConnectionString = connectionstring 'the global DB string

        Try 'open connection with the string
            oConn.Open()
        Catch ex As Exception 'that means DB not found
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try

        '-----------------SQL statement--------------------------
        Dim strSQLSTATEMENT As String = "SELECT MAX(UserRecordNumber) as largest_value FROM tblTarotHistory WHERE UserName = '" & SqlText(strUserName) & "';"

        '---------------use the connection for sql execution---------------
        Try
            rs = oConn.Execute(strSQLSTATEMENT)
            ' MAX over no rows gives a Null, and converting Null to Integer throws. The Catch then
            ' leaves intLargestIdnum at 0, which the caller reads as no records.
            intLargestIdnum = rs.Fields.Item("largest_value").Value
        Catch ex As Exception

        End Try

        '-------------------------------------------
        If intLargestIdnum <= 0 Then
            oConn.Close()
            Return 0
        End If

        rs.Close()
        oConn.Close() 'close connection

        Return intLargestIdnum

    End Function
    '----------------------------------------------------------------------------
    'function:................AddNewTarotHistoryInUserAccount
    'Description:.............This function saves the data of the opened tarot cards
    '                         into the user database account
    'usage procedure:.........
    'Returns:.................INTEGER. (-1)Record data not saved due to some reason
    '                                    such as the database not being found
    '                         (1) Record data saved in the db, (0) the same record exists
    '------------------------------------------------------------------------------------
    Public Function AddNewTarotHistoryInUserAccount(ByVal strUserName As String) As Integer

        If VerifyConnectionString().Length <= 0 Then
            Return -1
        End If

        Dim strTarotData As String = ""
        strTarotData += TarotCards.CombineOpenedTarotCardsData()
        Dim iTarotHistoryNumber As Integer = 0
        iTarotHistoryNumber = CountUserTarotHistoryRecords(strUserName)
        If iTarotHistoryNumber >= iUserMaxHistoryRecords Then
        End If

        ' The next record number is the largest one plus one. A largest of 7 gives 8, and a user
        ' with no rows gets 1. A -1 from the lookup stops the save before anything is written.
        Dim iNewUserRecordNumber As Integer = GetLargestUserRecordNumber(strUserName)
        If iNewUserRecordNumber >= 0 Then
            iNewUserRecordNumber = iNewUserRecordNumber + 1
        Else
            Return -1
        End If

        '------------------------now get the time and date in a string and use in the record insertion sql---------------------
        Dim myTarotHistoryDate As String = DateString
        Dim myTarotHistoryTime As String = TimeString()

        iTarotHistoryNumber = 0
        ' The result of CreateNewTarotHistoryRecordInDB is returned: 0 for a duplicate, -1 on error.
        iTarotHistoryNumber = CreateNewTarotHistoryRecordInDB(strUserName, strTarotData, iNewUserRecordNumber, myTarotHistoryTime, myTarotHistoryDate)

        Return iTarotHistoryNumber

    End Function
End Module
