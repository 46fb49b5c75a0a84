Imports System.Diagnostics
Imports System.Drawing
Imports System.Net
Imports GalraRen
Imports P2PServer

''' <summary>
''' The P2P deck exchange: the session with the central server (the stand-in, started here on
''' 127.0.0.1), publishing and searching decks, a deck's demo card and its download between the
''' program's own file server and downloader, and the shared and downloaded deck folders.
''' </summary>
Public Class P2PTests

    ''' <summary>
    ''' A TestSession with the central server running on a free port of 127.0.0.1, the internet
    ''' check pinging this machine, a free port for the file server and fresh deck folders.
    ''' </summary>
    Private Class P2PSession
        Implements IDisposable

        Public ReadOnly Core As New TestSession()
        Public ReadOnly Url As String = "http://127.0.0.1:" & FreePort() & "/"
        Private ReadOnly server As New CentralServer(Url)

        Public Sub New()
            server.Start()
            Dim ini As New INIFile
            ini.LoadINI(Path.Combine(Core.Dir, strDefaultIniFilename))
            ini.AddSection(strP2PIniSection).AddKey(strInternetCheckHostIniKey).value = "127.0.0.1"
            ini.SaveINI(Path.Combine(Core.Dir, strDefaultIniFilename))
            myDefaultPort = FreePort()
            DeleteDeckFolders()
        End Sub

        Public Shared Function FreePort() As Integer
            Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            FreePort = CType(listener.LocalEndpoint, IPEndPoint).Port
            listener.Stop()
        End Function

        ''' <summary>A zipped deck: decktitle.txt (when a title is given), card 00 and padding bytes.</summary>
        Public Function MakeDeckZip(ByVal title As String, Optional ByVal padding As Integer = 0) As String
            Dim source As String = Path.Combine(Core.Dir, Path.GetRandomFileName())
            Directory.CreateDirectory(source)
            If title IsNot Nothing Then File.WriteAllText(Path.Combine(source, "decktitle.txt"), title & vbCrLf)
            Using card As New Bitmap(12, 20)
                card.Save(Path.Combine(source, "00.png"), Imaging.ImageFormat.Png)
            End Using
            Dim pad(padding - 1) As Byte
            Call New Random().NextBytes(pad)
            If padding > 0 Then File.WriteAllBytes(Path.Combine(source, "pad.bin"), pad)
            Dim zip As String = source & ".zip"
            Call New ICSharpCode.SharpZipLib.Zip.FastZip().CreateZip(zip, source, False, "")
            Return zip
        End Function

        ''' <summary>
        ''' A peer on a free port of 127.0.0.1 that writes each part 200 ms apart, having read what
        ''' was sent to it, and then closes or waits for the other side to close.
        ''' </summary>
        Public Shared Function FakePeer(ByVal closeAtEnd As Boolean, ByVal ParamArray parts() As String) As Integer
            Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            FakePeer = CType(listener.LocalEndpoint, IPEndPoint).Port
            Threading.Tasks.Task.Run(
                Sub()
                    Using client As Sockets.TcpClient = listener.AcceptTcpClient(), stream As Sockets.NetworkStream = client.GetStream()
                        listener.Stop()
                        For Each part As String In parts
                            Threading.Thread.Sleep(200)
                            If stream.DataAvailable Then stream.Read(New Byte(16385) {}, 0, 16386)
                            stream.Write(System.Text.Encoding.Default.GetBytes(part), 0, System.Text.Encoding.Default.GetByteCount(part))
                        Next
                        If Not closeAtEnd Then stream.Read(New Byte(0) {}, 0, 1)
                    End Using
                End Sub)
        End Function

        Public Shared Function Joined(ByVal chunks As ArrayList) As String
            Return String.Concat(chunks.Cast(Of Byte())().Select(Function(b) System.Text.Encoding.Default.GetString(b)))
        End Function

        ''' <summary>The exchange window opened as the navigation bar opens it, not connected.</summary>
        Public Function OpenExchangeWindow() As FrmP2PExchange
            TmpFrmP2PExchangeWindow = New FrmP2PExchange()
            TmpFrmP2PExchangeWindow.Show()
            Return TmpFrmP2PExchangeWindow
        End Function

        ''' <summary>Opens the window, points it at the server with "Set Server" and connects.</summary>
        Public Function ConnectExchangeWindow() As FrmP2PExchange
            Dim w As FrmP2PExchange = OpenExchangeWindow()
            Using dialogs As New DialogAnswers()
                w.CmbServerAddr.Text = Url
                w.CmdSetServerAddr.PerformClick()
            End Using
            w.CmdConnect.PerformClick()
            DialogAnswers.WaitFor(Function() w.CmdSearchDeck.Enabled AndAlso myFileServer IsNot Nothing)
            Return w
        End Function

        Private Sub DeleteDeckFolders()
            For Each folder As String In {StrGlobal_SharedFilesFolder, StrGlobal_DownloadsFolder, StrGlobal_DownloadingFolder}
                If Directory.Exists(GetFullAppStartupPath() & folder) Then Directory.Delete(GetFullAppStartupPath() & folder, True)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Core.Dispose()
            ' The file server stops within its 2-second poll once the window is closed.
            DialogAnswers.WaitFor(Function() myFileServer Is Nothing)
            server.Stop()
            myDefaultServerAddr = STRP2PROOTSERVERADDR
            myPeerGUID = ""
            boolIsConnectedToCentralServer = False
            iTotalSharedFileSizeLimit = "10485760"
            intSharedFilesNumbersLimit = 10
            DeleteDeckFolders()
        End Sub
    End Class

    <Fact>
    Public Sub ConnectRegistersHeartbeatsAndRemovesThePeer()
        Using p As New P2PSession()
            myDefaultServerAddr = p.Url
            Assert.True(P2P_ConnectToRootServer())
            Assert.Matches("^[0-9a-f]{32}$", myPeerGUID)
            Assert.Equal(1, UpdateThisPeerInCentralServerRecords())
            Dim strGuid As String = myPeerGUID
            Assert.Equal(1, RemoveThisPeerFromCentralServer())
            Assert.Equal("", myPeerGUID)
            ' The server no longer knows the peer, so its heartbeat asks for a new session.
            myPeerGUID = strGuid
            Assert.Equal(-3, UpdateThisPeerInCentralServerRecords())

            ' No session without a user, without the ping target or without the server.
            strActiveUserName = ""
            Assert.False(P2P_ConnectToRootServer())
            strActiveUserName = "tester"
            myDefaultServerAddr = "http://127.0.0.1:" & P2PSession.FreePort() & "/"
            Assert.False(P2P_ConnectToRootServer())
            myDefaultServerAddr = p.Url
            Dim ini As New INIFile
            ini.LoadINI(Path.Combine(p.Core.Dir, strDefaultIniFilename))
            ini.AddSection(strP2PIniSection).AddKey(strInternetCheckHostIniKey).value = "no-such-host.invalid"
            ini.SaveINI(Path.Combine(p.Core.Dir, strDefaultIniFilename))
            Assert.False(P2P_ConnectToRootServer())
        End Using
    End Sub

    <Fact>
    Public Sub SharedDecksArePublishedAndFoundByKeyword()
        Using p As New P2PSession()
            Directory.CreateDirectory(GetSharedFilesFolderPath())
            File.Copy(p.MakeDeckZip("Moon Deck"), GetSharedFilesFolderPath() & "moon-deck.zip")
            Dim w As FrmP2PExchange = p.ConnectExchangeWindow()
            ' Connecting published the deck: the counters show one peer and its one deck.
            DialogAnswers.WaitFor(Function() w.TSMySharedDecks.Text = "1")
            Assert.Equal({"1", "1"}, {w.TSUsersOnlineCount.Text, w.TSDecksSharedCount.Text})

            w.TxtSearchKeyword.Text = "MOON"
            w.CmdSearchDeck.PerformClick()
            DialogAnswers.WaitFor(Function() w.LVSearchResults.Items.Count > 0 AndAlso Not w.BGWorkerSearchKeywordInServer.IsBusy)
            Dim found As cRemotePeerSearchedFile = arraySearchedDecks.Cast(Of cRemotePeerSearchedFile)().Single()
            Assert.Equal({"moon-deck.zip", CStr(sharedfilesSizesArray(0)), CStr(sharedfilesGuidsArray(0)), myPeerGUID, "tester", myWANIPAddress, myLANIPAddress.ToString(), CStr(myDefaultPort)},
                         {found.Filename, found.FileBytesSize, found.FileGUID, found.PeerGUID, found.PeerUserName, found.PeerIPAddress, found.PeerLANIPAddress, found.PeerActivePort})
            Assert.Equal(found.FileGUID, w.LVSearchResults.Items(0).SubItems(1).Text)

            ' Keywords under four characters are not searched.
            w.TxtSearchKeyword.Text = "moo"
            w.CmdSearchDeck.PerformClick()
            Assert.Contains("minimum of four characters", w.RTB_Logs.Text)
            Assert.Equal(1, w.LVSearchResults.Items.Count)

            ' With nothing shared any more, publishing takes the peer's decks off the server.
            DeleteSharedFile("moon-deck.zip")
            w.PublishCurrentSharedFiles()
            w.TxtSearchKeyword.Text = "moon"
            w.CmdSearchDeck.PerformClick()
            DialogAnswers.WaitFor(Function() w.LVSearchResults.Items.Count = 0 AndAlso Not w.BGWorkerSearchKeywordInServer.IsBusy)
            Assert.Empty(arraySearchedDecks)
        End Using
    End Sub

    <Fact>
    Public Sub DemoCardAndDeckAreDownloadedFromThePeer()
        Using p As New P2PSession()
            Directory.CreateDirectory(GetSharedFilesFolderPath())
            Dim strShared As String = GetSharedFilesFolderPath() & "moon-deck.zip"
            File.Copy(p.MakeDeckZip("Moon Deck"), strShared)
            Dim w As FrmP2PExchange = p.ConnectExchangeWindow()
            ' The file server also answers at the LAN address the peer registered.
            Using New Sockets.TcpClient(myLANIPAddress.ToString(), myDefaultPort)
            End Using
            Dim deck As New cRemotePeerSearchedFile With {.Filename = "moon-deck.zip", .FileBytesSize = CStr(sharedfilesSizesArray(0)),
                .FileGUID = CStr(sharedfilesGuidsArray(0)), .PeerIPAddress = myWANIPAddress, .PeerLANIPAddress = "127.0.0.1", .PeerActivePort = CStr(myDefaultPort)}
            Dim dl As New FrmP2PDownloadDeck With {.cFileToDownload = deck}
            dl.Show(w)
            DialogAnswers.WaitFor(Function() dl.CmdBeginDownload.Enabled)
            Assert.Equal("Moon Deck", dl.TxtDeckTitle.Text)
            Assert.Equal(New Size(12, 20), dl.DemoTarotCard.Image.Size)

            Dim clock As Stopwatch = Stopwatch.StartNew()
            dl.CmdBeginDownload.PerformClick()
            DialogAnswers.WaitFor(Function() dl.CmdBeginDownload.Enabled AndAlso Not dl.BGWorkerDownloadTarotDeckFile.IsBusy)
            Dim strSaved As String = GetDownloadedFilesFolderPath() & "moon-deck.zip"
            Assert.Equal(File.ReadAllBytes(strShared), File.ReadAllBytes(strSaved))
            ' The completion marker ended the transfer; without it the downloader waits out its
            ' 10-second read timeout.
            Assert.True(clock.Elapsed < TimeSpan.FromSeconds(10))

            ' A deck the peer does not share is answered with "not found".
            deck.FileGUID = New String("0"c, 32)
            dl.CmdBeginDownload.PerformClick()
            DialogAnswers.WaitFor(Function() dl.TxtDeckTitle.Text.Contains("not found") AndAlso Not dl.BGWorkerDownloadTarotDeckFile.IsBusy)

            ' Data that does not match its MD5 is not saved.
            File.Delete(strSaved)
            Dim strBase64 As String = Convert.ToBase64String(File.ReadAllBytes(strShared))
            Dim strReply As String = P2P_BuildFreshNewXmlString().Replace("</PEERDATA>",
                "<" & STR_P2PMD5HASHOFBASE64ENCODEDFILEDATA & ">" & GetMD5HashDataFromCommonString(strBase64 & "x") & "</" & STR_P2PMD5HASHOFBASE64ENCODEDFILEDATA & ">" &
                "<" & STR_P2PREQUESTFILEDOWNLOAD & "><![CDATA[" & strBase64 & "]]></" & STR_P2PREQUESTFILEDOWNLOAD & "></PEERDATA>")
            deck.PeerActivePort = CStr(P2PSession.FakePeer(True, CStr(strReply.Length), strReply, STR_SENDCOMPLETIONMESSAGE))
            dl.CmdBeginDownload.PerformClick()
            DialogAnswers.WaitFor(Function() Not dl.BGWorkerDownloadTarotDeckFile.IsBusy)
            Assert.Contains("The downloaded file data was corrupt", dl.RTBStatus.Text)
            Assert.False(File.Exists(strSaved))

            ' A peer that closes the connection before the end fails the download too.
            dl.RTBStatus.Clear()
            deck.PeerActivePort = CStr(P2PSession.FakePeer(True, CStr(strReply.Length), strReply.Substring(0, 100)))
            dl.CmdBeginDownload.PerformClick()
            DialogAnswers.WaitFor(Function() Not dl.BGWorkerDownloadTarotDeckFile.IsBusy)
            Assert.Contains("The downloaded file data was corrupt", dl.RTBStatus.Text)

            ' The completion marker also ends the transfer when it arrives joined to the data.
            strReply = strReply.Replace(GetMD5HashDataFromCommonString(strBase64 & "x"), GetMD5HashDataFromCommonString(strBase64))
            deck.PeerActivePort = CStr(P2PSession.FakePeer(False, CStr(strReply.Length), strReply & STR_SENDCOMPLETIONMESSAGE))
            clock.Restart()
            dl.CmdBeginDownload.PerformClick()
            DialogAnswers.WaitFor(Function() Not dl.BGWorkerDownloadTarotDeckFile.IsBusy)
            Assert.Equal(File.ReadAllBytes(strShared), File.ReadAllBytes(strSaved))
            Assert.True(clock.Elapsed < TimeSpan.FromSeconds(10))

            ' A reply is kept to the bytes sent, also when the marker is joined to its last piece,
            ' and ends when the peer closes without the marker.
            Using client As New Sockets.TcpClient("127.0.0.1", P2PSession.FakePeer(False, "Moon ", "Deck" & STR_SENDCOMPLETIONMESSAGE))
                Assert.Equal("Moon Deck", P2PSession.Joined(TcpReceiveFileDataInChunks(client)))
            End Using
            Using client As New Sockets.TcpClient("127.0.0.1", P2PSession.FakePeer(True, "Moon"))
                Dim socket As Sockets.Socket = client.Client
                Dim receive As Threading.Tasks.Task(Of ArrayList) = Threading.Tasks.Task.Run(Function() ReceiveFileDataInChunks(socket))
                Assert.True(receive.Wait(5000))
                Assert.Equal("Moon", P2PSession.Joined(receive.Result))
            End Using

            ' A shared deck gone from the folder since indexing is answered with "not found", and
            ' the file server goes on serving.
            File.Delete(strShared)
            deck.PeerActivePort = CStr(myDefaultPort)
            deck.FileGUID = CStr(sharedfilesGuidsArray(0))
            dl.TxtDeckTitle.Clear()
            dl.CmdBeginDownload.PerformClick()
            DialogAnswers.WaitFor(Function() dl.TxtDeckTitle.Text.Contains("not found") AndAlso intActiveFileServeClientThreads = 0)
        End Using
    End Sub

    <Fact>
    Public Sub SharedDecksAreImportedReindexedAndDeleted()
        Using p As New P2PSession()
            Dim w As FrmP2PExchange = p.OpenExchangeWindow()
            w.CmdSharedDecks.PerformClick()
            Dim sd As FrmP2PSharedDecks = TmpFrmP2PSharedDecksWindow
            ' Only zipped decks with a title and within the size limit are imported.
            Dim strDeck As String = p.MakeDeckZip("Moon Deck")
            Dim strUntitled As String = p.MakeDeckZip(Nothing)
            Dim strLarge As String = p.MakeDeckZip("Large Deck", 4096)
            Dim strNotZip As String = Path.Combine(p.Core.Dir, "notzip.zip")
            File.WriteAllText(strNotZip, "not a zip")
            iTotalSharedFileSizeLimit = CStr(New FileInfo(strLarge).Length - 1)
            Using dialogs As New DialogAnswers(String.Join(" ", {strDeck, strUntitled, strLarge, strNotZip}.Select(Function(f) """" & f & """")))
                sd.CmdImportDecks.PerformClick()
                ' The progress window belongs to the UI thread.
                DialogAnswers.WaitFor(Function() isProgressWindowDisplayed)
                Assert.False(tmpFormProgressWindow.InvokeRequired)
                DialogAnswers.WaitFor(Function() Not sd.threadImportFilesObj.IsAlive)
            End Using
            Application.DoEvents()
            Assert.Equal({Path.GetFileName(strDeck)}, sharedfilesArray.Cast(Of String)())
            Assert.Equal(Path.GetFileName(strDeck), sd.LVSharedDecks.Items(0).Text)
            Dim strGuid As String = CStr(sharedfilesGuidsArray(0))

            ' A deck put into the folder by hand is listed on reindexing; the GUIDs stay the same.
            File.Copy(p.MakeDeckZip("Sun Deck"), GetSharedFilesFolderPath() & "sun.zip")
            sd.CmdReindex.PerformClick()
            Assert.Equal(2, sd.LVSharedDecks.Items.Count)
            Assert.Equal(strGuid, sharedfilesGuidsArray(sharedfilesArray.IndexOf(Path.GetFileName(strDeck))))

            sd.LVSharedDecks.Items("sun.zip").Checked = True
            sd.CmdDelete.PerformClick()
            Assert.False(File.Exists(GetSharedFilesFolderPath() & "sun.zip"))
            Assert.Equal({Path.GetFileName(strDeck)}, sharedfilesArray.Cast(Of String)())
            Assert.Equal({Path.GetFileName(strDeck)}, sd.LVSharedDecks.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))

            ' Decks already shared count against the limit: one shared and a limit of two take in
            ' one of two new decks.
            intSharedFilesNumbersLimit = 2
            Dim strNew() As String = {p.MakeDeckZip("Star Deck"), p.MakeDeckZip("Sun Deck")}
            Using dialogs As New DialogAnswers(String.Join(" ", strNew.Select(Function(f) """" & f & """")))
                sd.CmdImportDecks.PerformClick()
                DialogAnswers.WaitFor(Function() Not sd.threadImportFilesObj.IsAlive)
            End Using
            Assert.Equal(2, sharedfilesArray.Count)

            ' The window closed while an import runs on its thread (here a task, whose exceptions
            ' are kept) lets the import finish, with no exception escaping the thread.
            intSharedFilesNumbersLimit = 10
            Dim import As Threading.Tasks.Task = Threading.Tasks.Task.Run(AddressOf sd.ImportFiles)
            DialogAnswers.WaitFor(Function() isProgressWindowDisplayed)
            sd.CmdClose.PerformClick()
            DialogAnswers.WaitFor(Function() import.IsCompleted)
            Assert.Null(import.Exception)
            Assert.True(File.Exists(GetSharedFilesFolderPath() & Path.GetFileName(strNew(1))))
            Assert.Contains(Path.GetFileName(strNew(1)), sharedfilesArray.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub DownloadedDeckIsInstalledAsTarotDeck()
        Using p As New P2PSession()
            Dim w As FrmP2PExchange = p.OpenExchangeWindow()
            Dim strTitle As String = "Moon Deck " & Path.GetRandomFileName()
            File.Copy(p.MakeDeckZip(strTitle), GetDownloadedFilesFolderPath() & "moon.zip")
            File.Copy(p.MakeDeckZip(Nothing), GetDownloadedFilesFolderPath() & "untitled.zip")
            w.CmdDownloadedFiles.PerformClick()
            Dim df As FrmP2PDownloadedFiles = TmpFrmP2PDownloadedDecksWindow
            df.CmdCheckAll.PerformClick()
            Using dialogs As New DialogAnswers()
                df.CmdInstallCheckedDecks.PerformClick()
                Assert.Contains("Total < 1 >", dialogs.Seen.Single())
            End Using
            Assert.Equal(strTitle, IsTarotDeckValid(GetTarotDeckBaseFolder() & strTitle))

            df.LVDownloadedDecks.Items("untitled.zip").Checked = True
            df.CmdDelete.PerformClick()
            Assert.Equal({"moon.zip"}, downloadedfilesArray.Cast(Of String)())
            Assert.Equal(1, df.LVDownloadedDecks.Items.Count)
        End Using
    End Sub

End Class
