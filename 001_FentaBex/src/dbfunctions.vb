Imports ADODB

''' <summary>
''' Reads and writes the active database: the shuffle table (82 cards, CARDNAME "00" to "81") and
''' the oracle answers (IDs 1 to the count). Every call opens strActiveDBFilePath afresh.
''' </summary>
Module dbfunctions

    Public strActiveDBFilePath As String = ""
    Public GlobalMDBPasswd As String = "YOUR_MDB_PASSWORD"

    Public intTotalShuffleCards As Integer = 82
    Public intTotalCards As Integer = 82
    Public intActiveShuffleCardIndex As Integer = 0
    Public isDBShuffleRecordsEditorWindowOpened As Boolean = False

    Public intTotalAnswersFound As Integer = 0
    Public intActiveAnswerIndex As Integer = 0
    Public isDBOracleAnswersEditorWindowOpened As Boolean = False

    Private strShuffleFields() As String = {"CARDTITLE", "SHORTREADING1", "SHORTREADING2", "SHORTREADING3", "SHORTREADING4", "SHORTREADING5", "SHORTREADING6"}

    ''' <summary>
    ''' Runs one SQL statement with its '?' values on the active database. A query's rows come
    ''' back in rsResult. Returns False when the file cannot be opened or the SQL fails.
    ''' </summary>
    Private Function RunSQL(ByRef rsResult As ADODB.Recordset, ByVal strSQL As String, ByVal ParamArray values() As Object) As Boolean
        Dim cn As New ADODB.Connection
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" _
        & strActiveDBFilePath _
        & "';Persist Security Info=True;Jet OLEDB:Database Password=" & GlobalMDBPasswd
        Try
            cn.Open()
        Catch ex As Exception
            Return False
        End Try
        Try
            Dim objCommand As New ADODB.Command
            objCommand.ActiveConnection = cn
            objCommand.CommandText = strSQL
            For Each value As Object In values
                objCommand.Parameters.Append(objCommand.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, _
                  ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(CStr(value))), value))
            Next
            rsResult = objCommand.Execute()
        Catch ex As Exception
            cn.Close()
            Return False
        End Try
        cn.Close()
        Return True
    End Function

    ' NULL comes back as "".
    Private Function FieldText(ByVal rs As ADODB.Recordset, ByVal strField As String) As String
        If IsDBNull(rs.Fields(strField).Value) Then Return ""
        Return CStr(rs.Fields(strField).Value)
    End Function

#Region "Oracle answers"

    Public Function GetTotalAnswersCountFromDB() As Integer
        Dim rs As ADODB.Recordset = Nothing
        If Not RunSQL(rs, "SELECT COUNT(*) AS totalanswers FROM tblOracleAnswers;") Then Return 0
        Return CInt(rs.Fields("totalanswers").Value)
    End Function

    ' The new answer gets the next index, count + 1, and empty text.
    Public Sub CreateNewOracleAnswerIntoDB()
        Dim rs As ADODB.Recordset = Nothing
        RunSQL(rs, "INSERT INTO tblOracleAnswers (ID, OracleAnswer) VALUES (?, ?);", GetTotalAnswersCountFromDB() + 1, "")
    End Sub

    ' Returns 1 when written, -1 on an error.
    Public Function SetOracleAnswerIntoDB(ByVal iIndex As Integer, ByVal strAnswerText As String) As Integer
        Dim rs As ADODB.Recordset = Nothing
        If Not RunSQL(rs, "UPDATE tblOracleAnswers SET OracleAnswer = ? WHERE ID = ?;", strAnswerText, iIndex) Then Return -1
        Return 1
    End Function

    ' A missing answer gives "".
    Public Sub GetOracleAnswerTextFromDB(ByVal iIndex As Integer, ByRef strAnswerText As String)
        Dim rs As ADODB.Recordset = Nothing
        strAnswerText = ""
        If Not RunSQL(rs, "SELECT OracleAnswer FROM tblOracleAnswers WHERE ID = ?;", iIndex) Then Exit Sub
        If Not rs.EOF Then strAnswerText = FieldText(rs, "OracleAnswer")
    End Sub

    Public Sub EraseSingleOracleAnswerRecordFromDBByIndex(ByVal iIndex As Integer)
        Dim rs As ADODB.Recordset = Nothing
        RunSQL(rs, "DELETE FROM tblOracleAnswers WHERE ID = ?;", iIndex)
    End Sub

    Public Sub EraseAllOracleAnswersFromDB()
        Dim rs As ADODB.Recordset = Nothing
        RunSQL(rs, "DELETE FROM tblOracleAnswers;")
    End Sub

    ' Renumbers the answers 1 to the count in their ID order, closing the gaps deletions leave.
    Public Sub ReindexOracleAnswerIndexesInDB()
        Dim rs As ADODB.Recordset = Nothing
        Dim rsUpdate As ADODB.Recordset = Nothing
        Dim iNewIndex As Integer = 1
        If Not RunSQL(rs, "SELECT ID FROM tblOracleAnswers ORDER BY ID;") Then Exit Sub
        Do While Not rs.EOF
            RunSQL(rsUpdate, "UPDATE tblOracleAnswers SET ID = ? WHERE ID = ?;", iNewIndex, CInt(rs.Fields("ID").Value))
            iNewIndex += 1
            rs.MoveNext()
        Loop
    End Sub

#End Region

#Region "Shuffle table"

    ''' <summary>
    ''' Fills the title and the six readings of card iCardIndex. Returns the rows found: 0 for no
    ''' such card or an error.
    ''' </summary>
    Public Function GetShuffleCardRecordFromDB(ByVal iCardIndex As Integer, ByRef strCardTitle As String, ByRef strReading1 As String, ByRef strReading2 As String, ByRef strReading3 As String, ByRef strReading4 As String, ByRef strReading5 As String, ByRef strReading6 As String) As Integer
        Dim rs As ADODB.Recordset = Nothing
        If Not RunSQL(rs, "SELECT * FROM tblTarotShuffle WHERE CARDNAME = ?;", iCardIndex.ToString("D2")) Then Return 0
        If rs.EOF Then Return 0
        strCardTitle = FieldText(rs, "CARDTITLE")
        strReading1 = FieldText(rs, "SHORTREADING1")
        strReading2 = FieldText(rs, "SHORTREADING2")
        strReading3 = FieldText(rs, "SHORTREADING3")
        strReading4 = FieldText(rs, "SHORTREADING4")
        strReading5 = FieldText(rs, "SHORTREADING5")
        strReading6 = FieldText(rs, "SHORTREADING6")
        Return 1
    End Function

    ''' <summary>
    ''' Writes the title and readings of card iCardIndex. A "" leaves its column unchanged; all
    ''' seven "" blank the whole record. Returns 1 when written, -1 on an error.
    ''' </summary>
    Public Function SetShuffleCardRecordIntoDB(ByVal iCardIndex As Integer, ByVal strCardTitle As String, ByVal strReading1 As String, ByVal strReading2 As String, ByVal strReading3 As String, ByVal strReading4 As String, ByVal strReading5 As String, ByVal strReading6 As String) As Integer
        Dim rs As ADODB.Recordset = Nothing
        Dim strValues() As String = {strCardTitle, strReading1, strReading2, strReading3, strReading4, strReading5, strReading6}
        Dim strSetList As String = ""
        Dim values As New ArrayList
        Dim isEraseRecord As Boolean = (String.Join("", strValues).Length <= 0)
        For i As Integer = 0 To strValues.Length - 1
            If isEraseRecord Or strValues(i).Length > 0 Then
                If strSetList.Length > 0 Then strSetList &= ", "
                strSetList &= strShuffleFields(i) & " = ?"
                values.Add(strValues(i))
            End If
        Next
        values.Add(iCardIndex.ToString("D2"))
        If Not RunSQL(rs, "UPDATE tblTarotShuffle SET " & strSetList & " WHERE CARDNAME = ?;", values.ToArray()) Then Return -1
        Return 1
    End Function

    ' Blanks the texts of every card; the 82 rows stay.
    Public Sub EraseAllShuffleTableContentFromDB()
        Dim rs As ADODB.Recordset = Nothing
        RunSQL(rs, "UPDATE tblTarotShuffle SET CARDTITLE = '', SHORTREADING1 = '', SHORTREADING2 = '', SHORTREADING3 = '', SHORTREADING4 = '', SHORTREADING5 = '', SHORTREADING6 = '';")
    End Sub

#End Region

End Module
