' Stand-in for the ADO COM library (ADODB) and the Jet/Access engine behind it, neither of
' which can be had here. It keeps the small part of ADO that the program calls and hands the
' work to SQLite (Mono.Data.Sqlite): the file named by Data Source= in the Jet connection
' string is opened as a SQLite database file. The types land in namespace ADODB through the
' project's RootNamespace.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

' Only the enum members the program uses, with ADO's numeric values.
Public Enum CursorTypeEnum
    adOpenStatic = 3
End Enum

Public Enum LockTypeEnum
    adLockOptimistic = 3
End Enum

Public Enum DataTypeEnum
    adVarWChar = 202
End Enum

Public Enum ParameterDirectionEnum
    adParamInput = 1
End Enum

Public Class Connection
    Private m_ConnectionString As String = ""
    Private m_Db As SqliteConnection

    Public Property ConnectionString() As String
        Get
            Return m_ConnectionString
        End Get
        Set(ByVal value As String)
            m_ConnectionString = value
        End Set
    End Property

    ' An empty ConnectionString argument means "use the ConnectionString property", as in
    ' Open("", "", "", -1). User, password and options are ignored (so is the Jet password).
    ' A missing file throws FileNotFoundException and is never created.
    Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", _
                    Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
        If ConnectionString <> "" Then m_ConnectionString = ConnectionString
        If m_Db IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")

        Dim strPath As String = DataSourceOf(m_ConnectionString)
        If strPath = "" Then Throw New ArgumentException("The connection string names no Data Source.")
        If Not File.Exists(strPath) Then Throw New FileNotFoundException("Could not find file '" & strPath & "'.", strPath)

        Dim csb As New SqliteConnectionStringBuilder()
        csb.DataSource = strPath
        csb.FailIfMissing = True
        Dim db As New SqliteConnection(csb.ToString())
        db.Open()
        Try
            ' Like Jet, refuse a file that is not a database at Open rather than at the first query.
            Using cmd As New SqliteCommand("SELECT COUNT(*) FROM sqlite_master;", db)
                cmd.ExecuteScalar()
            End Using
        Catch
            db.Dispose()
            Throw
        End Try
        m_Db = db
    End Sub

    Public Function Execute(ByVal CommandText As String) As Recordset
        Return Run(CommandText, Nothing)
    End Function

    ' Closing a closed connection does nothing.
    Public Sub Close()
        If m_Db IsNot Nothing Then
            m_Db.Dispose()
            m_Db = Nothing
        End If
    End Sub

    ' Runs one SQL text with positional '?' parameters and returns a Recordset holding every row
    ' read at once, or a closed Recordset when the statement returns no columns.
    Friend Function Run(ByVal strSQL As String, ByVal params As List(Of Parameter)) As Recordset
        Dim rs As New Recordset()
        rs.Load(Me, Query(strSQL, params))
        Return rs
    End Function

    Friend Function Query(ByVal strSQL As String, ByVal params As List(Of Parameter)) As RowSet
        If m_Db Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        Using cmd As New SqliteCommand(ToSqlite(strSQL), m_Db)
            If params IsNot Nothing Then
                For Each p As Parameter In params
                    ' No name: SQLite binds the '?' marks in the order the parameters were added.
                    Dim sp As New SqliteParameter()
                    sp.Value = If(p.Value Is Nothing, DBNull.Value, p.Value)
                    cmd.Parameters.Add(sp)
                Next
            End If
            Dim result As New RowSet()
            Using rdr As SqliteDataReader = cmd.ExecuteReader()
                If rdr.FieldCount = 0 Then Return Nothing ' INSERT, UPDATE, DELETE: no rows
                ReDim result.Names(rdr.FieldCount - 1)
                For i As Integer = 0 To rdr.FieldCount - 1
                    result.Names(i) = rdr.GetName(i)
                Next
                While rdr.Read()
                    Dim values(rdr.FieldCount - 1) As Object
                    rdr.GetValues(values)
                    result.Rows.Add(values)
                End While
            End Using
            Return result
        End Using
    End Function

    ' Access SQL that SQLite reads differently: "DELETE * FROM" becomes "DELETE FROM".
    Private Shared Function ToSqlite(ByVal strSQL As String) As String
        Return Regex.Replace(strSQL, "^\s*DELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
    End Function

    ' The file after Data Source=, with or without quotes.
    Private Shared Function DataSourceOf(ByVal strConn As String) As String
        Dim m As Match = Regex.Match(strConn & "", "(?:^|;)\s*Data Source\s*=\s*(?:'([^']*)'|""([^""]*)""|([^;]*))", RegexOptions.IgnoreCase)
        If Not m.Success Then Return ""
        Return (m.Groups(1).Value & m.Groups(2).Value & m.Groups(3).Value).Trim()
    End Function
End Class

' Rows read from one query; column 0 is the rowid when RowIdFirst is set.
Friend Class RowSet
    Public Names() As String
    Public Rows As New List(Of Object())
    Public RowIdFirst As Boolean
End Class

Public Class Parameter
    Public Name As String
    Public Type As DataTypeEnum
    Public Direction As ParameterDirectionEnum
    Public Size As Integer
    Public Value As Object
End Class

Public Class Parameters
    Friend Items As New List(Of Parameter)

    Public Sub Append(ByVal Item As Parameter)
        Items.Add(Item)
    End Sub
End Class

Public Class Command
    Private m_Parameters As New Parameters()
    Public ActiveConnection As Connection
    Public CommandText As String = ""

    Public ReadOnly Property Parameters() As Parameters
        Get
            Return m_Parameters
        End Get
    End Property

    Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, _
                                    ByVal Size As Integer, ByVal Value As Object) As Parameter
        Dim p As New Parameter()
        p.Name = Name
        p.Type = Type
        p.Direction = Direction
        p.Size = Size
        p.Value = Value
        Return p
    End Function

    ' Runs CommandText with the appended parameters bound in order to its '?' marks.
    Public Function Execute() As Recordset
        If ActiveConnection Is Nothing Then Throw New InvalidOperationException("The command has no ActiveConnection.")
        Return ActiveConnection.Run(CommandText, m_Parameters.Items)
    End Function
End Class

Public Class Recordset
    Private m_Conn As Connection
    Private m_Data As RowSet
    Private m_Pos As Integer
    Private m_Table As String
    Private m_Fields As Fields

    ' Only "SELECT * FROM <table> ..." is opened updatable: the rowid is read in front of the
    ' columns so Update can find the row again.
    Public Sub Open(ByVal Source As String, ByVal ActiveConnection As Connection, _
                    ByVal CursorType As CursorTypeEnum, ByVal LockType As LockTypeEnum)
        Dim m As Match = Regex.Match(Source, "^\s*SELECT\s+\*\s+FROM\s+(\[[^\]]+\]|\w+)", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim strSQL As String = Regex.Replace(Source, "^\s*SELECT\s+\*", "SELECT rowid AS __rowid, *", RegexOptions.IgnoreCase)
            Dim data As RowSet = ActiveConnection.Query(strSQL, Nothing)
            data.RowIdFirst = True
            Load(ActiveConnection, data)
            m_Table = m.Groups(1).Value
        Else
            Load(ActiveConnection, ActiveConnection.Query(Source, Nothing))
        End If
    End Sub

    Friend Sub Load(ByVal conn As Connection, ByVal data As RowSet)
        m_Conn = conn
        m_Data = data
        m_Pos = 0
        m_Table = Nothing
        m_Fields = If(data Is Nothing, Nothing, New Fields(Me))
    End Sub

    ' Closing a recordset that is closed or was never opened does nothing.
    Public Sub Close()
        m_Data = Nothing
        m_Fields = Nothing
        m_Conn = Nothing
    End Sub

    Public ReadOnly Property EOF() As Boolean
        Get
            Return m_Pos >= Data.Rows.Count
        End Get
    End Property

    Public ReadOnly Property Fields() As Fields
        Get
            If m_Fields Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Return m_Fields
        End Get
    End Property

    ' On an empty recordset the first position is EOF.
    Public Sub MoveFirst()
        m_Pos = Math.Min(0, Data.Rows.Count)
    End Sub

    ' Moves relative to the current row; past the last row is EOF.
    Public Sub Move(ByVal NumRecords As Integer)
        m_Pos = Math.Max(0, Math.Min(m_Pos + NumRecords, Data.Rows.Count))
    End Sub

    Public Sub MoveNext()
        Move(1)
    End Sub

    ' Update(field, value) writes that field of the current row to the database straight away.
    Public Sub Update(ByVal FieldName As Object, ByVal Value As Object)
        If m_Table Is Nothing Then Throw New NotSupportedException("Update needs a recordset opened with SELECT * FROM <table>.")
        Dim row() As Object = CurrentRow()
        Dim i As Integer = Fields.Item(FieldName).Ordinal
        Dim p As New Parameter()
        p.Value = Value
        Dim params As New List(Of Parameter)
        params.Add(p)
        m_Conn.Query("UPDATE " & m_Table & " SET """ & m_Data.Names(i).Replace("""", """""") & """ = ? WHERE rowid = " & CLng(row(0)) & ";", params)
        row(i) = If(Value Is Nothing, DBNull.Value, Value)
    End Sub

    Private ReadOnly Property Data() As RowSet
        Get
            If m_Data Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Return m_Data
        End Get
    End Property

    Friend ReadOnly Property Names() As String()
        Get
            Return Data.Names
        End Get
    End Property

    Friend ReadOnly Property FirstField() As Integer
        Get
            Return If(Data.RowIdFirst, 1, 0)
        End Get
    End Property

    Friend Function CurrentRow() As Object()
        If m_Data Is Nothing OrElse m_Pos >= m_Data.Rows.Count Then
            Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        End If
        Return m_Data.Rows(m_Pos)
    End Function
End Class

Public Class Fields
    Private m_Rs As Recordset

    Friend Sub New(ByVal rs As Recordset)
        m_Rs = rs
    End Sub

    ' Fields("name"); names are matched case-insensitively (the rowid column is not a field).
    Default Public ReadOnly Property Item(ByVal Index As Object) As Field
        Get
            Dim names() As String = m_Rs.Names
            For i As Integer = m_Rs.FirstField To names.Length - 1
                If String.Equals(names(i), CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return New Field(m_Rs, i)
            Next
            Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
        End Get
    End Property
End Class

Public Class Field
    Private m_Rs As Recordset
    Friend Ordinal As Integer

    Friend Sub New(ByVal rs As Recordset, ByVal i As Integer)
        m_Rs = rs
        Ordinal = i
    End Sub

    ' The value of the current row; NULL is DBNull.Value, and there is no value at EOF.
    Public ReadOnly Property Value() As Object
        Get
            Return m_Rs.CurrentRow()(Ordinal)
        End Get
    End Property
End Class
