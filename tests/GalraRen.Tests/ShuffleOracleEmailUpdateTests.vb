Imports System.Drawing
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading.Tasks
Imports GalraRen

''' <summary>
''' The Shuffle, Oracle, Email and Update windows, each created and shown as NavigateToForm does it.
''' </summary>
Public Class ShuffleOracleEmailUpdateTests

    <Fact>
    Public Sub ShuffleDrawsACardWithAnyOfItsSixReadings()
        Using s As New TestSession()
            ' Each of the six short readings becomes "rN " plus the card name. This lets the
            ' pattern tell which reading was drawn and check that it belongs to the drawn card.
            s.Sql("UPDATE tblTarotShuffle SET SHORTREADING1='r1 '||CARDNAME, SHORTREADING2='r2 '||CARDNAME, SHORTREADING3='r3 '||CARDNAME, SHORTREADING4='r4 '||CARDNAME, SHORTREADING5='r5 '||CARDNAME, SHORTREADING6='r6 '||CARDNAME")
            Dim shuffle As New FrmTarotShuffle()
            shuffle.Show()
            Dim readings As New HashSet(Of String)
            ' The loop stops as soon as all six readings have been seen, and the bound of 200
            ' keeps it finite.
            For i As Integer = 1 To 200
                shuffle.Button1.PerformClick()
                ' Group 1 is the number in the header line and group 2 the reading's index. Group
                ' 3 is the two-digit card name that follows the blank line.
                Dim m As Match = Regex.Match(shuffle.RichTextBox1.Text, "^Card(\d+): \S.*\r?\n\r?\nr([1-6]) (\d\d)\r?\n")
                ' On failure the shown text becomes the assert message.
                Assert.True(m.Success, shuffle.RichTextBox1.Text)
                ' Both sides are compared as numbers, so a header "Card5" matches the name "05".
                Assert.Equal(CInt(m.Groups(1).Value), CInt(m.Groups(3).Value))
                readings.Add(m.Groups(2).Value)
                If readings.Count = 6 Then Exit For
            Next
            Assert.Equal(6, readings.Count)

            ' Closed as Settings closes it before deleting a deck: the card images are released.
            Dim card As Bitmap = CType(shuffle.PictureBox1.Image, Bitmap)
            shuffle.CloseShuffleWindow()
            Assert.False(IsTarotShuffleWindowOpened)
            ' Reading Width from a disposed Bitmap throws ArgumentException, which shows the image
            ' was released.
            Assert.Throws(Of ArgumentException)(Function() card.Width.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub OracleGivesAnyOfTheStoredAnswers()
        Using s As New TestSession()
            s.Sql("INSERT INTO tblOracleAnswers (ID, OracleAnswer) VALUES (1, 'Yes'), (2, 'No'), (3, 'Ask again later')")
            Dim oracle As New FrmOracleAnswers()
            oracle.Show()
            ' Before the question is typed, the box holds the default text.
            Assert.Equal(STRORACLEANS_DEFAULTTEXT, oracle.TextBox1.Text)
            oracle.TextBox1.Text = "Will it rain tomorrow?"
            Dim answers As New HashSet(Of String)
            For i As Integer = 1 To 100
                oracle.Button1.PerformClick()
                answers.Add(oracle.RichTextBox1.Text)
                If answers.Count = 3 Then Exit For
            Next
            ' A HashSet has no order, so the answers are sorted before comparing.
            Assert.Equal({"Ask again later", "No", "Yes"}, answers.OrderBy(Function(a) a))
        End Using
    End Sub

    ''' <summary>A minimal SMTP server for one connection: it accepts every command and keeps all it is sent.</summary>
    Private Shared Function ReceiveMail(ByVal listener As TcpListener) As Task(Of String)
        ' The server runs on a pool thread, so the test thread stays free to drive the windows
        ' that send the mail.
        Return Task.Run(Function()
                            Using client As TcpClient = listener.AcceptTcpClient()
                                Dim reader As New StreamReader(client.GetStream())
                                ' AutoFlush sends each reply at once, and lines end in CR LF as
                                ' SMTP requires.
                                Dim writer As New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                                Dim received As New System.Text.StringBuilder()
                                ' The client waits for the 220 greeting before sending its first
                                ' command.
                                writer.WriteLine("220 localhost")
                                Dim line As String = reader.ReadLine()
                                ' Every command up to QUIT is recorded and answered with 250. A
                                ' null line means the client closed the connection.
                                Do Until line Is Nothing OrElse line = "QUIT"
                                    received.AppendLine(line)
                                    ' After DATA, lines are read until a lone "." and recorded.
                                    ' The 250 that follows acknowledges the whole message.
                                    If line = "DATA" Then
                                        writer.WriteLine("354 go on")
                                        Do Until line = "."
                                            line = reader.ReadLine()
                                            received.AppendLine(line)
                                        Loop
                                    End If
                                    writer.WriteLine("250 ok")
                                    line = reader.ReadLine()
                                Loop
                                ' The 221 reply goes only to a client that sent QUIT, not to one
                                ' that closed the connection.
                                If line IsNot Nothing Then writer.WriteLine("221 bye")
                                Return received.ToString()
                            End Using
                        End Function)
    End Function

    <Fact>
    Public Sub EmailReachesTheConfiguredServer()
        Using s As New TestSession()
            ' Port 0 lets the system pick a free port, which is then written into the settings.
            Dim listener As New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            Dim ini As New INIFile()
            ' The SMTP server and port go into the "Email Configuration" section of the settings
            ' file in the program's folder.
            Dim iniFile As String = AddPathSep(TarotDecks.myAppPath) & strDefaultIniFilename
            ini.LoadINI(iniFile)
            ini.AddSection("Email Configuration").AddKey("SmtpServer").value = "127.0.0.1"
            ini.AddSection("Email Configuration").AddKey("SmtpPort").value = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString()
            ini.SaveINI(iniFile)

            ' The server is waiting before anything is sent, so the connection is accepted.
            Dim mail As Task(Of String) = ReceiveMail(listener)
            ' Written in the dialog the Reader's "Email me" opens; sending closes it and gives the Reader back.
            FrmTarotFileReaderWindow = New FrmTarotFileReader()
            Dim reader As FrmTarotFileReader = FrmTarotFileReaderWindow
            reader.Show()
            IsFormTarotFileReaderOpened = False ' closed with the session's forms: the bar that closes it is not started here
            Dim email As FrmEmailMe = Nothing
            ' This fills in the e-mail window and presses send. DialogAnswers hands the window in
            ' when it opens.
            Dim write As Action(Of Form) = Sub(f)
                                               email = CType(f, FrmEmailMe)
                                               email.TextBox1.Text = "reader@mail.example"
                                               email.TextBox2.Text = "A question"
                                               email.TextBox3.Text = "Is the Tower a bad card?"
                                               email.Button1.PerformClick()
                                           End Sub
            Using dialogs As New DialogAnswers(write)
                reader.ToolStripButton9.PerformClick()
                ' The result is the second message seen during the click.
                Assert.Equal("E-mail sent: Your e-mail was sent. Thank you for writing!", dialogs.Seen(1))
            End Using
            ' The server is given up to ten seconds to finish the conversation.
            Assert.True(mail.Wait(10000))
            ' The recipient is the program's support address, not the one typed into TextBox1.
            Assert.Contains("RCPT TO:<support@mail.example>", mail.Result)
            Assert.Contains("Subject: A question", mail.Result)
            Assert.Contains("Is the Tower a bad card?", mail.Result)
            Assert.True(email.IsDisposed)
            Assert.True(reader.Enabled)

            ' With no server listening the mail is not sent, and the window stays open.
            listener.Stop()
            ' This window is shown directly and sends while nothing listens on the configured
            ' port.
            email = New FrmEmailMe()
            email.Show()
            email.TextBox1.Text = "reader@mail.example"
            Using dialogs As New DialogAnswers()
                email.Button1.PerformClick()
                Assert.Equal("Your e-mail was not sent: " & ERROR_NOINTERNETCONNECTION, dialogs.Seen.Single())
            End Using
            ' After the failure the window's opened flag is still set.
            Assert.True(IsFrmEmailMeOpened)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateWindowShowsTheProgramAndDatabaseVersions()
        Using s As New TestSession()
            ' The database version is read from tblDBVersion. The program version comes from the
            ' assembly that holds FrmUpdateQuarodor.
            s.Sql("UPDATE tblDBVersion SET THISDBVERSION='2.5'")
            Dim update As New FrmUpdateQuarodor()
            update.Show()
            Assert.Equal("Active database: version 2.5", update.Label2.Text)
            Assert.Equal("This program: version " & GetType(FrmUpdateQuarodor).Assembly.GetName().Version.ToString(), update.Label1.Text)
        End Using
    End Sub
End Class
