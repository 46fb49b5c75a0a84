Imports System.Data.OleDb
Imports ADODB
Module UserAccountDB
	' create a new user account in the database (adds user account info into
	' the Simple_Tarot.accdb file)
	Public Function CreateUserAccountInDB( _
			  ByVal strUserName As String, _
			  ByVal strPassword As String _
			) As Integer ' returns -1 if error, 0 if UserAccount already exists; 1 if success

		' declare variables
		Dim strSQLInsertLoginInfo As String
		Dim strSQLRecordCount As String
		Dim iRetVal As Integer

		Dim objConnection As New ADODB.Connection
		Dim objCommand As New ADODB.Command
		' Create a recordset object.
		Dim objRecordsetLookup As New ADODB.Recordset

		objConnection.ConnectionString = Simple_Tarot_MDB.connectionstring


		Try
			objConnection.Open("", "", "", -1)

		Catch oState As Exception
			MsgBox( _
				  "A critical error occured while opening the database file: Simple_Tarot.accdb. " & _
				  "The file must be present in the same folder where this application exists.", _
				  MsgBoxStyle.Critical, _
				  "Database not found or is corrupt" _
				)

			' return error
			Return -1
		End Try

		' SQL statement to insert user account
		strSQLInsertLoginInfo = _
			 "INSERT INTO tblUsers (UserName, UserPasswd) " & _
			 " VALUES( ?, ? );"
		objCommand.ActiveConnection = objConnection

		' need to check for duplicate entries, if not an ID field type (primary key)
		strSQLRecordCount = "SELECT COUNT(*) as record_count FROM tblUsers WHERE UserName = ?;"
		Dim iCount As Integer
		iCount = 0

		Try
			' Execute the query.
			Dim objCommandLookup As New ADODB.Command
			objCommandLookup.ActiveConnection = objConnection
			objCommandLookup.CommandText = strSQLRecordCount
			objCommandLookup.Parameters.Append(CreateTextParameter(objCommandLookup, "UserName", strUserName))
			objRecordsetLookup = objCommandLookup.Execute()
			iCount = objRecordsetLookup.Fields("record_count").Value


		Catch oState As Exception
			objConnection.Close()
			Return -1
		End Try

		If iCount > 0 Then
			' uh oh, do NOT proceed with inserting the  record; 
			' instead, alert the user
			objRecordsetLookup.Close()

			' disconnect from the data source.
			objConnection.Close()

			iRetVal = 0
		Else
			' safe to proceed
			objCommand.CommandText = strSQLInsertLoginInfo
			objCommand.Parameters.Append(CreateTextParameter(objCommand, "UserName", strUserName))
			objCommand.Parameters.Append(CreateTextParameter(objCommand, "UserPasswd", strPassword))
			Try
				objCommand.Execute()
			Catch oState As Exception
				objConnection.Close()
				Return -1
			End Try
			objRecordsetLookup.Close()

			' disconnect from the data source.
			objConnection.Close()

			iRetVal = 1
		End If

		Return iRetVal

	End Function


	' find out if the User Account exists in the Database 
	Public Function isUserAccountExistsInDB(ByVal strUserName As String, _
   ByVal strPassword As String) As Integer ' Return 1 if UserAccount exists, 0 if not, -1 if error
		Dim strSQLStatement As String

		Dim objConnection As New ADODB.Connection

		' Create a recordset object.
		Dim objRecordsetLookup As New ADODB.Recordset


		objConnection.ConnectionString = Simple_Tarot_MDB.connectionstring

		Try
			objConnection.Open("", "", "", -1)

		Catch oState As Exception
			MsgBox( _
				  "A critical error occured while opening the database file: Simple_Tarot.accdb. " & _
				  "The file must be present in the same folder where this application exists.", _
				  MsgBoxStyle.Critical, _
				  "Database not found or is corrupt" _
				)

			' return error
			Return -1
		End Try

		strSQLStatement = "SELECT COUNT(*) as record_count FROM tblUsers WHERE UserName = ?" & _
								  " AND UserPasswd = ?;"

		Dim iCount As Integer
		iCount = 0

		Try
			' Execute the query.
			Dim objCommandLookup As New ADODB.Command
			objCommandLookup.ActiveConnection = objConnection
			objCommandLookup.CommandText = strSQLStatement
			objCommandLookup.Parameters.Append(CreateTextParameter(objCommandLookup, "UserName", strUserName))
			objCommandLookup.Parameters.Append(CreateTextParameter(objCommandLookup, "UserPasswd", strPassword))
			objRecordsetLookup = objCommandLookup.Execute()
			iCount = objRecordsetLookup.Fields("record_count").Value


		Catch oState As Exception
			objConnection.Close()
			Return -1
		End Try

		If iCount <= 0 Then
			objRecordsetLookup.Close()
			' disconnect from the data source.
			objConnection.Close()
			Return 0
		Else
			objRecordsetLookup.Close()
			' disconnect from the data source.
			objConnection.Close()
			Return 1
		End If

	End Function

	' builds a text input parameter for a parameterized query
	Private Function CreateTextParameter(ByVal objCommand As ADODB.Command, _
	  ByVal strName As String, ByVal strValue As String) As ADODB.Parameter
		Return objCommand.CreateParameter(strName, ADODB.DataTypeEnum.adVarWChar, _
		  ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(strValue)), strValue & "")
	End Function

End Module
