Module Simple_Tarot_MDB

    ''' <summary>
    ''' Empty means no usable database was found. Only InitializeMDBConnectionString sets it.
    ''' </summary>
    Public connectionstring As String = "" ' Holds the connection to the MS-Access DB first default.
    ''' <summary>
    ''' The same password is appended to both the probe connection and the real connection.
    ''' </summary>
    Public GlobalMDBPasswd As String = "YOUR_MDB_PASSWORD" ' Holds the MS-Access read-only password.
    Public GlobalMDBFileName As String = "QUARODOR_DATABASE.mdb"
    ''' <summary>
    ''' Emptied at the start of each initialisation and then refilled from the ini file.
    ''' </summary>
    Public UserSelectedMDBFileName As String = "" ' Assigned from ScanSupportedFiles function from modSimpleTarot.vb


    ''' <summary>
    ''' Returns 1 when connectionstring was set, -1 when the default file is missing, and -2 when
    ''' the default file fails CheckValidTarotDB. A failing case leaves connectionstring empty,
    ''' which VerifyConnectionString reports as failure.
    ''' </summary>
    Public Function InitializeMDBConnectionString() As Integer
        Dim strThisAppPath As String = GalraRen.Module3.GetFullAppStartupPath()

        ' IF WE CANNOT GET ANY SETTINGS THEN GO FOR THE DEFAULT MDB FILE PRESENT IN THE APP PATH
        UserSelectedMDBFileName = ""
        GalraRen.ReadSelectedTarotDBFilenameFromIniFile(UserSelectedMDBFileName)


        If UserSelectedMDBFileName.Length > 0 Then


            ' First, check if the user-selected db file is OK to use or not:

            If CheckValidTarotDB(UserSelectedMDBFileName) = "SUCCESS" Then
                connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" _
                & UserSelectedMDBFileName _
                & "';Persist Security Info=True;Jet OLEDB:Database Password=" & GlobalMDBPasswd

            Else

                ' The user's choice is cleared from the ini file here, so later calls go straight
                ' to the default database.
                GalraRen.WriteTarotDBSettingToIniFile("")
                UserSelectedMDBFileName = ""

                ' Use default MDB file, if present:
                If Not FileExists(strThisAppPath & GlobalMDBFileName) Then
                    connectionstring = ""

                    Return -1
                End If

                ' 2. Now, if the default file is present, check if the default file is a little corrupt in that case also>
                If CheckValidTarotDB(strThisAppPath & GlobalMDBFileName) <> "SUCCESS" Then
                    connectionstring = ""
                    Return -2
                End If


                connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" _
                & strThisAppPath _
                & GlobalMDBFileName _
                & "';Persist Security Info=True;Jet OLEDB:Database Password=" & GlobalMDBPasswd

            End If

        Else

            ' Use default MDB file, if present:
            If Not FileExists(strThisAppPath & GlobalMDBFileName) Then
                connectionstring = ""

                Return -1
            End If

            ' 2. Now, if the default file is present, check if the default file is a little corrupt in that case also>
            If CheckValidTarotDB(strThisAppPath & GlobalMDBFileName) <> "SUCCESS" Then
                connectionstring = ""
                Return -2
            End If


            connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" _
            & strThisAppPath _
            & GlobalMDBFileName _
            & "';Persist Security Info=True;Jet OLEDB:Database Password=" & GlobalMDBPasswd

        End If

        Return 1

    End Function


    Public Function VerifyConnectionString() As String
        ' Every call re-reads the ini setting and probes the database again. So each data function
        ' below opens the file twice: once in CheckValidTarotDB and once for its own query.
        InitializeMDBConnectionString()
        If connectionstring.Length <= 0 Then
            Return ""
        Else

            Return "SUCCESS" ' Successfully initialized.

        End If

    End Function


    ''' <summary>
    ''' Readings and error messages both come back as plain text, so callers can tell them apart
    ''' only by content.
    ''' </summary>
    Public Function GetShuffledCardReadingFromDatabase(ByVal iCardNumber As Integer) As String
        Dim CardNumber As Integer = 0

        If VerifyConnectionString().Length <= 0 Then
            Return "CRITICAL EXCEPTION:-DEFAULT QUARODOR DATABASE NOT FOUND! PLEASE FIX THE PROBLEM, OR REINSTALL THE APPLICATION."
            ' No connectionstring, return with error code or message.
        End If

        Dim cn As New ADODB.Connection
        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return "A critical error occured while opening this application's database file!"
        End Try


        Dim rstMstRecordset As ADODB.Recordset

        Try
            ' D2 pads the number to two digits to match the text keys in CARDNAME. For example, 5
            ' becomes '05'.
            rstMstRecordset = cn.Execute("SELECT * FROM tblTarotShuffle WHERE CARDNAME='" & iCardNumber.ToString("D2") & "';")
        Catch ex As Exception
            GetShuffledCardReadingFromDatabase = "Error encountered while reading strings in the database"
            cn.Close()
            Exit Function
        End Try


        CardNumber = CInt(Random(1, 7))

        Dim strCardReading As String = ""
        Try

            ' The column name is built from the number. For example, a CardNumber of 3 reads the
            ' SHORTREADING3 column.
            strCardReading = rstMstRecordset.Fields("SHORTREADING" & CardNumber).Value

        Catch ex As Exception
            strCardReading = "An error occured while getting values from Quarodor's database! It looks that the fetching from the database didn't worked. If this becomes a serious error, please reinstall the application or contact Mr. Pelvivia at: support@tarot-help.example"
        End Try


        Try
            rstMstRecordset.Close()
        Catch ex As Exception
        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try

        If strCardReading.Length > 0 Then

            ' The footer is appended to any non-empty text, including the error message set in the
            ' Catch above.
            strCardReading += ControlChars.NewLine & ControlChars.NewLine & "WeldaVio Quarodor Oracle and Tarot - Copyright(c) 2010-2011, Oracle Pelvivia." & ControlChars.NewLine

            Return strCardReading
        End If

        ' The literal text "NULL" is returned, not Nothing, so callers must compare against that
        ' string.
        Return "NULL"

    End Function

    ''' <summary>
    ''' Returns -1 when there is no database or it cannot be opened, and -2 when the count query or
    ''' the parse fails. Otherwise it returns the row count, which may be 0.
    ''' </summary>
    Public Function GetTotalAnswersForOracleFromDB() As Integer
        Dim iTotalAnswers As Integer = 0

        If VerifyConnectionString().Length <= 0 Then

            Return -1
            ' No connectionstring, return with error code or message.
        End If

        Dim cn As New ADODB.Connection
        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try

        Dim rstMstRecordset As ADODB.Recordset

        Try
            rstMstRecordset = cn.Execute("SELECT COUNT(*) AS totalanswers FROM tblOracleAnswers;")
        Catch ex As Exception
            cn.Close()
            Return -2
        End Try


        Try
            ' The count arrives as a field value and is parsed to Integer. Any parse failure is
            ' reported as -2.
            iTotalAnswers = Integer.Parse(rstMstRecordset.Fields("totalanswers").Value)
        Catch ex As Exception
            cn.Close()
            Return -2
        End Try


        Try
            rstMstRecordset.Close()
        Catch ex As Exception

        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try

        Return iTotalAnswers

    End Function


    Public Function GetOracleAnswerFromDB(ByVal iIndexNum As Integer) As String
        Dim CardNumber As Integer = 0

        If VerifyConnectionString().Length <= 0 Then
            Return "CRITICAL EXCEPTION:-DEFAULT QUARODOR DATABASE NOT FOUND OR IS INVALID! PLEASE FIX THE PROBLEM, OR REINSTALL THE APPLICATION."
            ' No connectionstring, return with error code or message.
        End If

        Dim cn As New ADODB.Connection
        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return "A critical error occured while opening this application's database file!"
        End Try

        Dim rstMstRecordset As ADODB.Recordset

        Try
            ' ID is compared as a number, so the value is not quoted, unlike the CARDNAME lookups.
            rstMstRecordset = cn.Execute("SELECT * FROM tblOracleAnswers WHERE ID=" & iIndexNum)
        Catch ex As Exception
            cn.Close()

            GetOracleAnswerFromDB = "Error encountered while reading strings in the database"
            Exit Function
        End Try

        Dim strOracleAnswer As String = ""
        Try

            strOracleAnswer = rstMstRecordset.Fields("OracleAnswer").Value

        Catch ex As Exception
            strOracleAnswer = "An error occured while getting values from fetched fields. It looks that the fetching from the database didn't worked. If this becomes a serious error, please reinstall the application or contact Mr. Pelvivia at: support@tarot-help.example"
        End Try

        Try
            rstMstRecordset.Close()
        Catch ex As Exception
        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try

        If strOracleAnswer.Length > 0 Then
            Return strOracleAnswer
        Else

            Return "NULL"

        End If

    End Function

    ''' <summary>
    ''' Returns -1 when the database is unusable or the query fails. Otherwise it returns 1, even
    ''' when some fields fell back to the generic error text.
    ''' </summary>
    Public Function GetTarotCardInfoFromDB(ByVal iCardNum As Integer, ByRef outCardReading As String, Optional ByRef outCardTitle As String = Nothing, Optional ByRef outCardHiddenAdvice As String = Nothing) As Integer
        Dim strCardTitle As String = ""
        Dim strCardReading As String = ""
        Dim strCardAdvice As String = ""

        If VerifyConnectionString().Length <= 0 Then
            Const strMSG As String = "Database not found or database invalid, or is empty. Please correct the configuration, or reinstall Quarodor Oracle and Tarot Software."

            ' All three outputs get the message here. If the caller omitted the optional
            ' arguments, only the local defaults receive it.
            outCardHiddenAdvice = strMSG
            outCardReading = strMSG
            outCardTitle = strMSG
            ' No connectionstring, return with error code or message.
            Return -1
        End If

        Dim cn As New ADODB.Connection
        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")
            Return -1
        End Try

        Dim rstMstRecordset As ADODB.Recordset

        Try
            rstMstRecordset = cn.Execute("SELECT * FROM tblSimpleTarot WHERE CARDNAME='" & iCardNum.ToString("D2") & "';")
        Catch ex As Exception
            cn.Close()
            Return -1
        End Try


        Dim strGenericError As String = "An error occured while getting values from fetched fields. It looks that the fetching from the database didn't worked. If this becomes a serious error, please reinstall the application or contact Mr. Pelvivia at: support@tarot-help.example"
        Try
            strCardTitle = rstMstRecordset.Fields("CARDTITLE").Value
        Catch ex As Exception
            strCardTitle = strGenericError
        End Try

        Try
            strCardReading = rstMstRecordset.Fields("CARDREADING").Value
        Catch ex As Exception
            strCardReading = strGenericError
        End Try
        Try
            strCardAdvice = rstMstRecordset.Fields("HIDDENADVICE").Value
        Catch ex As Exception
            strCardAdvice = strGenericError
        End Try


        Try
            rstMstRecordset.Close()
        Catch ex As Exception
        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try


        If strCardTitle.Length > 0 Then
            ' The title is written only when the caller passed a non-Nothing string. Callers must
            ' pass an initialised string such as "" to receive it.
            If Not outCardTitle Is Nothing Then
                outCardTitle = strCardTitle
            End If
        End If

        If strCardAdvice.Length > 0 Then
            ' The same rule as for the title applies: an omitted or Nothing argument is left
            ' untouched.
            If Not outCardHiddenAdvice Is Nothing Then
                outCardHiddenAdvice = strCardAdvice
            End If
        End If

        ' When the reading is empty, outCardReading keeps whatever value the caller passed in.
        If strCardReading.Length > 0 Then
            outCardReading = strCardReading
        End If

        Return 1

    End Function

    Public Function GetTarotCardTitleFromDB(ByVal iCardNum As Integer) As String
        Dim strCardTitle As String = ""

        If VerifyConnectionString().Length <= 0 Then
            Return "CRITICAL EXCEPTION:-DEFAULT QUARODOR DATABASE NOT FOUND OR IS INVALID! PLEASE FIX THE PROBLEM, OR REINSTALL THE APPLICATION."
        End If
        ' No connectionstring, return with error code or message.

        Dim cn As New ADODB.Connection
        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")

            Return "A critical error occured while opening this application's database file!"

        End Try

        Dim rstMstRecordset As ADODB.Recordset

        Try
            rstMstRecordset = cn.Execute("SELECT CARDTITLE FROM tblSimpleTarot WHERE CARDNAME='" & iCardNum.ToString("D2") & "';")
        Catch ex As Exception
            cn.Close()

            Return "Error encountered while reading strings in the database"

        End Try

        Dim strGenericError As String = "An error occured while getting values from fetched fields. It looks that the fetching from the database didn't worked. If this becomes a serious error, please reinstall the application or contact Mr. Pelvivia at: support@tarot-help.example"
        Try
            strCardTitle = rstMstRecordset.Fields("CARDTITLE").Value
        Catch ex As Exception
            strCardTitle = strGenericError
        End Try


        Try
            rstMstRecordset.Close()
        Catch ex As Exception

        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try

        ' An empty title comes back as "". Error conditions come back as message text instead.
        If strCardTitle.Length <= 0 Then
            Return ""
        End If


        Return strCardTitle

    End Function

    Public Function GetDatabaseVersionFromDB() As String
        Dim strDBVersion As String = ""

        If VerifyConnectionString().Length <= 0 Then
            Return "CRITICAL EXCEPTION:-DEFAULT QUARODOR DATABASE NOT FOUND OR IS INVALID! PLEASE FIX THE PROBLEM, OR REINSTALL THE APPLICATION."
        End If
        ' No connectionstring, return with error code or message.

        Dim cn As New ADODB.Connection
        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("A critical error occured while opening the database file: QUARODOR_DATABASE.mdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")

            Return "A critical error occured while opening this application's database file!"

        End Try

        Dim rstMstRecordset As ADODB.Recordset

        Try
            ' Only the first row of tblDBVersion is read. Further rows are not looked at.
            rstMstRecordset = cn.Execute("SELECT THISDBVERSION FROM tblDBVersion;")
        Catch ex As Exception
            cn.Close()

            Return "Error encountered while reading strings in the database"

        End Try

        Dim strGenericError As String = "An error occured while getting values from fetched fields. It looks that the fetching from the database didn't worked. If this becomes a serious error, please reinstall the application or contact Mr. Pelvivia at: support@tarot-help.example"
        Try
            strDBVersion = rstMstRecordset.Fields("THISDBVERSION").Value
        Catch ex As Exception
            strDBVersion = strGenericError
        End Try


        Try
            rstMstRecordset.Close()
        Catch ex As Exception

        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try

        ' An empty version field returns "". Failures return message text instead.
        If strDBVersion.Length <= 0 Then
            Return ""
        End If


        Return strDBVersion

    End Function


    Public Function GetTarotCardShortMeaningsFromDB(ByVal iCardNum As Integer) As String
        Dim strCardMeaning As String = ""

        If VerifyConnectionString().Length <= 0 Then
            Return "CRITICAL EXCEPTION:-DEFAULT QUARODOR DATABASE NOT FOUND OR IS INVALID! PLEASE FIX THE PROBLEM, OR REINSTALL THE APPLICATION."
        End If
        ' No connectionstring, return with error code or message.

        Dim cn As New ADODB.Connection
        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("A critical error occured while opening the database file: Simple_Tarot.accdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")

            Return "A critical error occured while opening this application's database file!"

        End Try

        Dim rstMstRecordset As ADODB.Recordset

        Try
            rstMstRecordset = cn.Execute("SELECT SHORTMEANINGS FROM tblTarotCardShortMeanings WHERE CARDNAME='" & iCardNum.ToString("D2") & "';")
        Catch ex As Exception
            cn.Close()

            Return "Error encountered while reading strings in the database"

        End Try

        Dim strGenericError As String = "An error occured while getting values from fetched fields. It looks that the fetching from the database didn't worked. If this becomes a serious error, please reinstall the application or contact Mr. Pelvivia at: support@tarot-help.example"
        Try
            strCardMeaning = rstMstRecordset.Fields("SHORTMEANINGS").Value
        Catch ex As Exception
            strCardMeaning = strGenericError
        End Try


        Try
            rstMstRecordset.Close()
        Catch ex As Exception

        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try

        ' An empty meaning returns "". Failures return message text instead.
        If strCardMeaning.Length <= 0 Then
            Return ""
        End If


        Return strCardMeaning

    End Function


    Public Function CheckValidTarotDB(ByVal strTarotDBFilename As String) As String

        Dim strGEtCardTitleTestConnection As String = ""

        Dim cn As New ADODB.Connection
        ' This local variable hides the module-level connectionstring, so probing a candidate file
        ' never replaces the connection in use.
        Dim connectionstring As String

        ' CHECK FOR THE EXISTENCE OF A FILE:

        If Not FileExists(strTarotDBFilename) Then Return ""

        connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" _
        & strTarotDBFilename _
        & "';Persist Security Info=True;Jet OLEDB:Database Password=" & GlobalMDBPasswd

        cn.ConnectionString = connectionstring

        Try
            cn.Open()
        Catch ex As Exception
            ' The open error is shown to the user before "" is returned. Because this probe runs
            ' on every VerifyConnectionString call, a file that keeps failing shows the message on
            ' each call.
            MsgBox(ex.Message)

            Return ""
        End Try

        Dim rstMstRecordset As ADODB.Recordset
        Try
            ' Only the query has to run for the file to count as valid. A tblSimpleTarot with no
            ' '00' row still passes.
            rstMstRecordset = cn.Execute("SELECT CARDTITLE FROM tblSimpleTarot WHERE CARDNAME='00';")
        Catch ex As Exception
            cn.Close()
            Return ""
        End Try

        Try
            rstMstRecordset.Close()
        Catch ex As Exception
        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try

        Return "SUCCESS"

    End Function

    ''' <summary>
    ''' Returns -1 when there is no usable database or it cannot be opened, 0 when no rows match
    ''' strDayCondition, and 1 after renumbering.
    ''' </summary>
    Public Function ReindexMorningReadingRecordsInDB(ByVal strDayCondition As String) As Integer

        ' THIS FUNCTION RE-INDEXES THE MORNING READING RECORDS IN THE DATABASE AND UPDATES THEM ORDERLY.
        ' THIS IS NECESSARY BECAUSE AFTER PREVIOUS READING THERE IS A GAP IN THE DAYCONDITIONINDEX SO THEY MUST BE UPDATED.
        ' EXAMPLE - if there are three entries like 1, 2, 3 in the dayconditionindex, and the record number 2 is deleted, then
        ' we are left with 1, 3 only. so while opening the morning reading, there will be a fault with the input box prompt.
        ' if we update and reindex it to 1, 2 automatically after every previous reading click, it becomes convinient.
        ' So this function runs after every previous reading click to simultaneously re-index and update the day condition entries.
        ' first of all, if day condition is not found in tblMorningReading Database, then don't worry and return with 0.

        ' NOW we already know from previous function whether dayCondition is valid or not. We don't have to check that here.
        ' SO first check if there are zero number of records with that dayCondition. In that case, return 0 because there is no record
        ' with that dayCondition so no re-indexing is needed at all.
        '
        If VerifyConnectionString().Length <= 0 Then

            Return -1
            ' No connectionstring, return with error code or message.
        End If

        Dim cn As New ADODB.Connection
        Dim cm As New ADODB.Command
        Dim rst2 As New ADODB.Recordset

        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            Return -1
        End Try


        Dim strSQL1 As String
        ' Single quotes are doubled so a condition containing an apostrophe stays inside the SQL
        ' literal. For example, Don't becomes 'Don''t'.
        strSQL1 = "SELECT COUNT(*) as record_count FROM tblMorningReading WHERE DAYCONDITION = '" & Strings.Replace(strDayCondition, "'", "''") & "';"

        Dim iNumRecords As Integer = 0
        Try

            rst2 = cn.Execute(strSQL1)

            iNumRecords = CInt(rst2.Fields("record_count").Value)


        Catch ex As Exception
            cn.Close()
            Return -1
        End Try


        If iNumRecords <= 0 Then

            rst2.Close()

            ' AND THEN CLOSE THE DATABASE AND RETURN.
            cn.Close()

            Return 0
        End If


        ' NOW WE ARE CLEAR THAT THERE ARE WELL MORE THAN 0 RECORDS WITH THAT DAYCONDITION.

        rst2.Close()

        strSQL1 = "SELECT * FROM tblMorningReading WHERE DAYCONDITION = '" & Strings.Replace(strDayCondition, "'", "''") & "';"
        Dim rst As New ADODB.Recordset

        Try
            ' A static cursor with optimistic locking is opened so rows can be updated through the
            ' recordset. A recordset returned by Execute is forward-only and read-only.
            rst.Open(strSQL1, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Catch ex As Exception

            ' AND THEN CLOSE THE DATABASE AND RETURN.
            rst.Close()
            cn.Close()
            Return -1
        End Try


        ' NOW LETTS MOVE THROUGH EACH RECORD AND RE-INDEX THEM.
        Dim iIndex As Integer
        iIndex = 0

        ' This is reached only when the count was above zero, so the recordset has a first row to
        ' move to.
        rst.MoveFirst()
        rst.Move(0)

        While Not rst.EOF
            ' DAYCONDITIONINDEX is renumbered from 0 in the order the recordset returns the rows,
            ' and the query sets no sort. For example, rows indexed 0, 2, 5 become 0, 1, 2.
            rst.Update("DAYCONDITIONINDEX", iIndex)
            iIndex += 1

            rst.MoveNext()
        End While

        rst.Close()

        ' AND THEN CLOSE THE DATABASE AND RETURN.
        cn.Close()

        Return 1

    End Function


    Public Function GetRandomMorningReadingFromDB(ByVal strDayCondition As String) As String

        Dim strNewMorningReading As String = ""
        Dim iNumRecords As Integer = 0

        If VerifyConnectionString().Length <= 0 Then
            Return "CRITICAL EXCEPTION:-DEFAULT QUARODOR DATABASE NOT FOUND OR IS INVALID! PLEASE FIX THE PROBLEM, OR REINSTALL THE APPLICATION."
        End If
        ' No connectionstring, return with error code or message.

        ' FIRST RE-INDEX ALL RECORDS TO REMOVE ANY DISCREPANCIES - THIS FUNCTION ALSO CHECKS FOR RECORD VALIDITY ETC> SO RUN THIS.
        ReindexMorningReadingRecordsInDB(strDayCondition)


        Dim cn As New ADODB.Connection
        cn.ConnectionString = connectionstring ' This global variable needs to be set before the first call to this function of loading the database.

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("A critical error occured while opening the database file: QUARODOR_DATABASE.mdb. The file must be present in the same folder where this application exists.", MsgBoxStyle.Critical, "Database not found or is corrupt")

            Return "A critical error occured while opening this application's database file!"

        End Try

        Dim rstMstRecordset As ADODB.Recordset

        ' NOW LETS GET THE NUMBER OF RECORDS AVAILABLE IN THE DATABASE WITH THAT DAYCONDITION

        Try
            rstMstRecordset = cn.Execute("SELECT COUNT(*) as totalrecords FROM tblMorningReading WHERE DAYCONDITION='" & Strings.Replace(strDayCondition, "'", "''") & "';")
        Catch ex As Exception
            cn.Close()

            Return "Error encountered while reading strings in the database"

        End Try

        ' GET THE VALUE RETURNED BY THE QUERY FIRST, AND TRY TO PARSE IT INTO AN INT AND RETURN
        Try
            ' Any parse failure here is reported to the caller as no records found.
            iNumRecords = Integer.Parse(rstMstRecordset.Fields("totalrecords").Value)
        Catch
            cn.Close()

            Return "No records found for the Condition title [" & strDayCondition & "]. Aborted."
        End Try

        ' CLOSE IMMIDIATELY ANY OPEN RECORDSET TO FREE UP THE STATEMENT.
        Try
            rstMstRecordset.Close()
            ' Reset so the same variable can hold the recordset of the second query.
            rstMstRecordset = Nothing
        Catch

        End Try

        ' IF THERE ARE ZERO RECORDS, THEN CLOSE THE DATABASE AND RETURN.
        If iNumRecords <= 0 Then

            ' AND THEN CLOSE THE DATABASE AND RETURN.
            cn.Close()

            ' The condition text is echoed back in the message so the caller can see which
            ' condition had no rows.
            Return "Zero records found for the Condition title [" & strDayCondition & "]. Aborted."
        End If


        ' HERE WE REACH ONLY IF THERE ARE VALID NON-ZERO RECORDS...
        Dim iRand As Integer = Random(0, iNumRecords)


        Try

            rstMstRecordset = cn.Execute("SELECT * FROM tblMorningReading WHERE DAYCONDITION='" & Strings.Replace(strDayCondition, "'", "''") & "' AND DAYCONDITIONINDEX=" & iRand & ";")

        Catch ex As Exception
            cn.Close()

            Return "Error encountered while getting one record from the database! please retry."

        End Try

        Dim strGenericError As String = "An error occured while getting values from fetched fields. It looks that the fetching from the database didn't worked. If this becomes a serious error, please reinstall the application or contact Mr. Pelvivia at: support@tarot-help.example"
        Try
            strNewMorningReading = rstMstRecordset.Fields("READING").Value

        Catch ex As Exception
            strNewMorningReading = strGenericError
        End Try


        Try
            rstMstRecordset.Close()
        Catch ex As Exception

        End Try
        Try
            cn.Close()
        Catch ex As Exception
        End Try

        ' An empty READING field returns "". A missing row or field returns the generic error text
        ' instead.
        If strNewMorningReading.Length <= 0 Then
            Return ""
        End If


        Return strNewMorningReading

    End Function

End Module
