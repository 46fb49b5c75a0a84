''' <summary>
''' The editor's main window: makes a new database from the template or opens one, and opens the
''' two table editors on the active database.
''' </summary>
Public Class FrmDBMain

    ''' <summary>
    ''' Writes the template database to strFilePath and makes it the active database. Returns 1, or
    ''' 0 when the file cannot be written.
    ''' </summary>
    Public Function CreateNewDatabaseFile(ByVal strFilePath As String) As Integer
        If (SaveByteArrayToBinaryFile(strFilePath, My.Resources.QUARODOR_DATABASE) <> 1) Then Return 0
        SetActiveDatabase(strFilePath)
        Return 1
    End Function

    Public Sub SetActiveDatabase(ByVal strFilePath As String)
        strActiveDBFilePath = strFilePath
        LabelActiveDatabase.Text = "Active database: " & strActiveDBFilePath
    End Sub

    ' The editors open only on an active database.
    Private Function IsDatabaseActive() As Boolean
        If (strActiveDBFilePath.Length > 0) Then Return True
        MsgBox("Please create a new database or open an existing one first.", MsgBoxStyle.Exclamation, "No active database")
        Return False
    End Function

    Private Sub TSButtonNewDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSButtonNewDatabase.Click
        If (SaveFileDatabase.ShowDialog() <> Windows.Forms.DialogResult.OK) Then Exit Sub
        If (CreateNewDatabaseFile(SaveFileDatabase.FileName) <> 1) Then MsgBox("Error: the new database could not be written to this file.", MsgBoxStyle.Critical, "Error: New database not created")
    End Sub

    Private Sub TSButtonOpenDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSButtonOpenDatabase.Click
        If (OpenFileDatabase.ShowDialog() = Windows.Forms.DialogResult.OK) Then SetActiveDatabase(OpenFileDatabase.FileName)
    End Sub

    Private Sub TSButtonShuffleEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSButtonShuffleEditor.Click
        If IsDatabaseActive() And Not isDBShuffleRecordsEditorWindowOpened Then Call New FrmDBShuffleEditor().Show()
    End Sub

    Private Sub TSButtonOracleAnswersEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSButtonOracleAnswersEditor.Click
        If IsDatabaseActive() And Not isDBOracleAnswersEditorWindowOpened Then Call New FrmDBShuffleRecordsEditor().Show()
    End Sub
End Class
