Imports System.Drawing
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

    ''' <summary>
    ''' Makes a deck folder: decktitle.txt (when a title is given), back.png (5 pixels wide) and the 82
    ''' cards, card n being 10 + n pixels wide so that it can be told apart.
    ''' </summary>
    Public Shared Function MakeDeck(ByVal parent As String, ByVal folder As String, ByVal title As String) As String
        Dim deck As String = Path.Combine(parent, folder)
        Directory.CreateDirectory(deck)
        If title IsNot Nothing Then File.WriteAllText(Path.Combine(deck, "decktitle.txt"), title & vbLf)
        Using back As New Bitmap(5, 10)
            back.Save(Path.Combine(deck, "back.png"))
        End Using
        For n As Integer = 0 To 81
            Using card As New Bitmap(10 + n, 10)
                card.Save(Path.Combine(deck, n.ToString("D2") & ".png"))
            End Using
        Next
        Return deck
    End Function

    ''' <summary>Shows the navigation bar as the program starts it, creating and logging on the account bob.</summary>
    Public Function ShowNavigation() As FrmNavigate
        Dim fillLogin As Action(Of Form) =
            Sub(f)
                Dim login As FrmUserLogin = CType(f, FrmUserLogin)
                login.TextBoxUserName.Text = "bob"
                login.TextBoxPassword.Text = "pw"
                login.ButtonCreateAccount.PerformClick()
            End Sub
        Using dialogs As New DialogAnswers(fillLogin)
            GalraRen.My.MyProject.Forms.FrmNavigate.Show()
            Application.DoEvents()
        End Using
        Return GalraRen.My.MyProject.Forms.FrmNavigate
    End Function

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
