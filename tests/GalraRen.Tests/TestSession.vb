Imports GalraRen

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test's GalraRen: a folder of its own holding configuration.ini and a copy of the template
''' database chosen in it, a logged-on user, and the windows closed again afterwards.
''' </summary>
Public Class TestSession
    Implements IDisposable

    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly DbPath As String

    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' There is no sound card here, and Mono's player keeps a thread spinning on a missing device.
        canPlaySounds = False
        ' Mono's file dialogs fall back to the Desktop folder and refuse every name while it is missing.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        DbPath = Path.Combine(Dir, "tarot.mdb")
        File.Copy(GetFullAppStartupPath() & GlobalMDBFileName, DbPath)
        TarotDecks.myAppPath = Dir
        WriteTarotDBSettingToIniFile(DbPath)
        Assert.Equal(1, InitializeMDBConnectionString())
        strActiveUserName = "tester"
        strActiveUserPasswd = "pw"
    End Sub

    ''' <summary>Runs SQL on the session's database directly, for setting up rows and checking them.</summary>
    Public Function Sql(ByVal strSQL As String) As Object
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DbPath)
            cn.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(strSQL, cn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        NavigateToForm("Dispose All")
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Application.DoEvents()
        TarotDecks.myAppPath = Environment.CurrentDirectory
        Try
            Directory.Delete(Dir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
