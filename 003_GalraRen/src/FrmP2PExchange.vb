''' <summary>
''' Runs a peer-to-peer exchange of tarot deck zip files: it connects to a central server, publishes
''' the local shared decks, searches the server's records and pages the results, and serves decks to
''' other peers over its own TCP listener. Network work runs on BackgroundWorkers and on one thread
''' per accepted client, and every control change from those threads goes through Me.Invoke with the
''' delegate types declared at the end. A successful connect starts the heartbeat, status and
''' file-server workers together; they share module-level state such as
''' boolIsConnectedToCentralServer, boolAbortFileServer and myFileServer. Closing the form runs
''' ReleaseAllControls, which flags, cancels and disposes the workers and ends the session.
''' </summary>
Public Class FrmP2PExchange

    ''' <summary>
    ''' The six workers are started with RunWorkerAsync from the UI thread. Each DoWork body polls
    ''' CancellationPending or a module flag, so CancelAsync only takes effect at the worker's next
    ''' check.
    ''' </summary>
    Friend WithEvents BGWorkerConnectToCentralServer As New System.ComponentModel.BackgroundWorker
    Friend WithEvents BGWorkerUpdateCentralServer As New System.ComponentModel.BackgroundWorker
    Friend WithEvents BGWorkerPublishMySharedFiles As New System.ComponentModel.BackgroundWorker
    Friend WithEvents BGWorkerGetFreshUpdateFromServer As New System.ComponentModel.BackgroundWorker
    Friend WithEvents BGWorkerSearchKeywordInServer As New System.ComponentModel.BackgroundWorker
    Friend WithEvents BGWorkerP2PFileServer As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Shared, so serving threads started by any instance of this form contend for the same lock
    ''' around the active-client count.
    ''' </summary>
    Private Shared ReadOnly objServeClientThreadsLock As New Object

    'For the files group/section.
    Public intFilesLimitInGroup As Integer = 10 '10 files in a group.
    ''' <summary>
    ''' The group shown right after a search. ResetSearchGroupsAndSets sets it to 0 before the
    ''' search worker passes it to DisplayFilesByGroupNumber.
    ''' </summary>
    Public intCurrentFilesGroup As Integer = 0 '0, 1, 2, ...
    ''' <summary>
    ''' The zero-based set whose groups the CmdSearch buttons currently stand for. CmdPrevSet and
    ''' CmdNextSet keep it between 0 and intTotalSetsMade.
    ''' </summary>
    Public intCurrentGroupsSet As Integer = 0
    Public intGroupsLimitInSet As Integer = 10 '10 groups in a set.
    Public intFilesLimitInSet As Integer = 100 '100 files in a set.
    ''' <summary>
    ''' The highest zero-based group index over the whole result list, not a count. CountTotalGroups
    ''' gives 2 for 25 results (groups 0, 1 and 2).
    ''' </summary>
    Public intTotalGroupsMade As Integer = 0
    ''' <summary>
    ''' The highest zero-based set index, also set by CountTotalGroups: 100 results give 0 and 101
    ''' give 1.
    ''' </summary>
    Public intTotalSetsMade As Integer = 0
    ''' <summary>
    ''' The lowest set at which ConfigureGroupsButtons still disables the Previous button.
    ''' </summary>
    Public intInitialGroupAndSet As Integer = 0 '0,1,2, ...
    ''' <summary>
    ''' The icon state last drawn by SetNetworkStatusImage. Because it starts False, a first call
    ''' with False changes nothing and the icon set in the designer stays.
    ''' </summary>
    Public boolIsOnline As Boolean = False

    ''' <summary>
    ''' Runs once per ConnectToServer call. It disables the connection settings, checks the local
    ''' port and connects. On success it publishes the shared decks and starts the other three
    ''' workers through the UI thread. boolAborting records any failed Invoke or publish; when it is
    ''' set, or when the window was disposed meanwhile, the session is closed again at the end
    ''' instead of re-enabling the buttons.
    ''' </summary>
    Private Sub BGWorkerConnectToCentralServer_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerConnectToCentralServer.DoWork
        Dim LogLineSafe As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim RTB_LogTextSafe As New AddLogLineSafe(AddressOf addLogLine)
        Dim DisableConnectButtonSafe As EnableConnectButtonSafe
        Dim EnableSearchButtonSafe As New EnableSearchControlsSafe(AddressOf EnableSearchControls)
        DisableConnectButtonSafe = New EnableConnectButtonSafe(AddressOf EnableConnectButton)
        Dim boolAborting As Boolean = False
        Dim RunP2PBackgroundThreadsSafeG1 As New ToggleP2PBackgroundWorkersGroup1Safe(AddressOf ToggleP2PBackgroundWorkersGroup1)

        'If the Exchange window is closed/disposed already, quit now to the next line.
        If (TmpFrmP2PExchangeWindow.IsDisposed) Then
            Exit Sub
        End If
        ' A CancelAsync issued before the worker got here ends it without touching any control.
        If Me.BGWorkerConnectToCentralServer.CancellationPending Then Exit Sub
        Try
            ' The matching re-enable further down only runs when the port check passed and
            ' boolAborting stayed False.
            Me.Invoke(DisableConnectButtonSafe, New Object() {False})
        Catch ex As Exception
        End Try

        'Check if the Port is open locally.
        If (isThisLocalPortOpen(myDefaultPort) = False) Then
            'Port was unavailable/closed.
            Try
                Me.Invoke(LogLineSafe, New Object() {"Error: Local Port was closed, please specify another Port Number and retry. Aborted.", Color.Red})
            Catch ex As Exception
            End Try
        Else
            ' A False result is the only failure signal used here. The flag is cleared and search
            ' is disabled, so CmdSearchDeck and the search worker refuse to run.
            If (P2P_ConnectToRootServer() = False) Then
                Try
                    Me.Invoke(LogLineSafe, New Object() {"Error connecting to remote Central Server. Aborted.", Color.Red})
                Catch ex As Exception
                    boolAborting = True
                End Try
                boolIsConnectedToCentralServer = False
                Try
                    Me.Invoke(EnableSearchButtonSafe, New Object() {False})
                Catch ex As Exception
                    boolAborting = True
                End Try
            Else 'Success.
                Try
                    Me.Invoke(LogLineSafe, New Object() {"Successfully connected to remote Central Server.", Color.Green})
                Catch ex As Exception
                    boolAborting = True
                End Try
                ' Set before the background workers start. The heartbeat worker treats a False
                ' flag as a lost session and starts reconnecting, and the chunk sender aborts
                ' uploads while it is False.
                boolIsConnectedToCentralServer = True
                Try
                    ' Runs synchronously on this worker thread, so search and the other workers
                    ' are enabled only after publishing returns.
                    PublishCurrentSharedFiles()
                Catch ex As Exception
                    boolAborting = True
                End Try
                Try
                    Me.Invoke(EnableSearchButtonSafe, New Object() {True})
                    ' ToggleP2PBackgroundWorkersGroup1(True) throws if one of its three workers is
                    ' still busy from an earlier session. The exception comes back through Invoke
                    ' into this Catch, which makes the run abort and disconnect.
                    Me.Invoke(RunP2PBackgroundThreadsSafeG1, New Object() {True})
                Catch ex As Exception
                    boolAborting = True
                End Try
            End If

            ' Checked after the attempt because the window may be closed while connecting. A
            ' session opened for a closed window is ended here.
            If TmpFrmP2PExchangeWindow.IsDisposed Then
                DisconnectFromCentralServer()
                boolIsConnectedToCentralServer = False
            Else
                ' Any failure recorded in boolAborting drops the session. Otherwise the settings
                ' buttons disabled at the start are enabled again, after both a failed and a
                ' successful connect.
                If boolAborting Then
                    DisconnectFromCentralServer()
                    boolIsConnectedToCentralServer = False
                Else
                    Try
                        Me.Invoke(DisableConnectButtonSafe, New Object() {True})
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Status poller. Every 20 seconds, while the session flag is set, it asks the server for the
    ''' number of online peers, the total shared decks and this peer's decks, and shows them on the
    ''' status strip. It stops on CancelAsync or on boolAbortGetServerValues, which
    ''' ReleaseAllControls sets. Both are read only once per pass, so stopping can lag by up to 20
    ''' seconds.
    ''' </summary>
    Private Sub BGWorkerGetFreshUpdateFromServer_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerGetFreshUpdateFromServer.DoWork
        Dim SetFreshValuesSafe As New SetServerFreshUpdateValuesOnFormSafe(AddressOf SetServerFreshUpdateValuesOnForm)
        Dim ToggleNetworksIconsSafe As New SetNetworkStatusImageSafe(AddressOf SetNetworkStatusImage)
        Dim strTotalP2POnlinePeers As String
        Dim strTotalGlobalFiles As String
        Dim strTotalPeerFiles As String
        strTotalP2POnlinePeers = ""
        strTotalGlobalFiles = ""
        strTotalPeerFiles = ""
        ' Reset at the start of each run, so an abort left from an earlier release does not end
        ' this new loop at once.
        boolAbortGetServerValues = False

        Do Until Me.BGWorkerGetFreshUpdateFromServer.CancellationPending = True

            If boolAbortGetServerValues = True Then Exit Sub

            ' While disconnected the loop only sleeps. The heartbeat worker reconnects, and this
            ' loop picks the session up again on a later pass.
            If boolIsConnectedToCentralServer = True Then
                ' The three strings are cleared before each call and read after it, so
                ' GetFreshP2PUpdateFromServer is expected to fill them. A result other than 1
                ' leaves the status strip unchanged.
                strTotalGlobalFiles = ""
                strTotalP2POnlinePeers = ""
                strTotalPeerFiles = ""

                'Connected to the central Online Database.
                If GetFreshP2PUpdateFromServer(strTotalP2POnlinePeers, strTotalGlobalFiles, strTotalPeerFiles) = 1 Then
                    Try
                        Me.Invoke(SetFreshValuesSafe, New Object() {"Online", True, strTotalP2POnlinePeers, strTotalGlobalFiles, strTotalPeerFiles})
                        Me.Invoke(ToggleNetworksIconsSafe, New Object() {True})
                    Catch ex As Exception
                    End Try
                End If
            End If
            System.Threading.Thread.Sleep(20000) 'Sleep for 20 secs.
        Loop

    End Sub 'Runtime thread.

    ''' <summary>
    ''' File server. It binds a TcpListener on myDefaultPort, then polls for pending connections
    ''' every 2 seconds and hands each accepted client to its own thread. The loop ends on
    ''' CancelAsync, on boolAbortFileServer, or when myFileServer has become Nothing. Afterwards the
    ''' listener is stopped and set to Nothing.
    ''' </summary>
    Private Sub BGWorkerP2PFileServer_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerP2PFileServer.DoWork
        Dim AddLogLineSafeMethod As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim AddLogLineSafeMethodAlone As New AddLogLineSafe(AddressOf addLogLine)
        Dim boolDisconnectAndExit As Boolean = False
        Dim myTcpClient As System.Net.Sockets.TcpClient
        Dim myIPEndPoint As System.Net.IPEndPoint
        Dim myIPAddress As System.Net.IPAddress
        ' Each run starts the serving count from 0, discarding any count left by an earlier run.
        intActiveFileServeClientThreads = 0
        ' Cleared so that a flag set by an earlier ReleaseAllControls does not end this run
        ' immediately.
        boolAbortFileServer = False

        Try
            ' Binds the listener to IPAddress.Any, every address of this machine, on myDefaultPort
            ' (resolving "0.0.0.0" gives 127.0.0.1 under Mono, which other peers cannot reach).
            ' A failure here usually means the port is taken.
            myIPAddress = System.Net.IPAddress.Any
            myIPEndPoint = New System.Net.IPEndPoint(myIPAddress, myDefaultPort)
            ' myFileServer is module-level. ProcessTCPClientCommands and the chunk sender check it
            ' and stop once it is Nothing.
            myFileServer = New System.Net.Sockets.TcpListener(myIPEndPoint)
            myFileServer.Start()
        Catch ex As Exception
            Try
                Me.Invoke(AddLogLineSafeMethod, New Object() {"Critical error: Unable to Initialize a new File Server, please retry with another configuration. Also check/change Port Number. Aborted.", Color.Red})
            Catch ex2 As Exception
                ' The central session is ended at the label below only when even the error line
                ' could not be shown. Otherwise only the listener start is given up.
                boolDisconnectAndExit = True
            End Try
            GoTo DisconnectExchange
        End Try
        'Else no errors initializing the file server.
        Me.Invoke(AddLogLineSafeMethod, New Object() {"Initialized File Server..", Color.Green})
        'Now accept connections from remote peers for file transfers.
        Dim boolIsTcpListenerAlive As Boolean = False

        ' boolIsTcpListenerAlive stays False, so the loop ends only through the Exit Do checks at
        ' its top.
        Do Until (boolIsTcpListenerAlive = True)

            If BGWorkerP2PFileServer.CancellationPending Then Exit Do
            If boolAbortFileServer Then Exit Do
            If myFileServer Is Nothing Then Exit Do
            ' Pending does not block, so the stop checks are seen at least every 2 seconds. Each
            ' pass accepts at most one client, so five waiting peers take about 10 seconds to all
            ' be accepted.
            If myFileServer.Pending Then
                'Incoming File request of a Remote Peer.
                Try
                    myTcpClient = myFileServer.AcceptTcpClient()
                    ' NoDelay turns off Nagle's algorithm, so the small length header and each
                    ' chunk go out without waiting to be combined.
                    myTcpClient.NoDelay = True

                    Try
                        Me.Invoke(AddLogLineSafeMethod, New Object() {"Incoming Client-Peer Connection. Starting to serve the Client-Peer...", Color.Navy})
                    Catch ex As Exception
                    End Try

                    'Manage the incoming Tcp Client connections.
                    AcceptTCPClientConnections(myTcpClient)
                Catch ex As Exception
                End Try
            End If

            'sleep for 2 seconds.
            System.Threading.Thread.Sleep(2000)
        Loop

        If Not (myFileServer Is Nothing) Then
            Try
                myFileServer.Stop() 'Stop() will dispose all the PendingTCP client connections.
                ' Setting it to Nothing also tells running serve loops and chunk senders that the
                ' server is gone.
                myFileServer = Nothing
            Catch ex As Exception
            End Try
        End If
        Try
            Me.Invoke(AddLogLineSafeMethod, New Object() {"File Server shutdown was successful.", Color.Green})
        Catch ex As Exception
        End Try
        Exit Sub
DisconnectExchange:
        ' Reached only from the initialization failure. The central session is ended only when
        ' logging that failure also failed.
        If boolDisconnectAndExit Then DisconnectFromCentralServer() : boolIsConnectedToCentralServer = False : Exit Sub
    End Sub 'Runtime thread.

    ''' <summary>
    ''' Starts one thread per accepted client. A new Thread defaults to IsBackground False, so it
    ''' can keep the process alive until it finishes. The limit on concurrent clients is enforced
    ''' inside ThreadServeOneP2PClientTask, not here.
    ''' </summary>
    Public Sub AcceptTCPClientConnections(ByRef objTcpClient As System.Net.Sockets.TcpClient)
        Dim myProcessTCPClientRequestThread As New Threading.Thread(AddressOf ThreadServeOneP2PClientTask)
        myProcessTCPClientRequestThread.Start(objTcpClient)
    End Sub

    ''' <summary>
    ''' Request loop for one peer connection. It waits 1 second, reads once, takes the command
    ''' element from the XML, answers a demo-card or full-download request, and then reads the next
    ''' request on the same stream. The loop ends when a Read returns 0 or fails, the client
    ''' disconnects, the server or session goes away, or a message has no command text. After the
    ''' connected check, every exit closes the client except the one where a handler already set it
    ''' to Nothing.
    ''' </summary>
    Public Sub ProcessTCPClientCommands(ByRef objTcpClient As System.Net.Sockets.TcpClient)
        'Receive the incoming XML.
        If (objTcpClient Is Nothing) Then Exit Sub
        If (objTcpClient.Connected = False) Then Exit Sub
        'Else, it is connected, process the File request.
        Dim intBytesReceived As Integer = 0
        ' VB array bounds are inclusive, so the buffer is 16386 bytes. A request longer than that
        ' is split across two reads and parsed as two messages.
        Dim dataEnc(16385) As Byte
        Dim strDataReceived As String = ""
        Dim stream As System.Net.Sockets.NetworkStream = Nothing

        Try
            stream = objTcpClient.GetStream()
        Catch ex As Exception
            DisposeTcpClientConnection(objTcpClient)
            Exit Sub
        End Try

        'Sleep and wait for some data from the client-socket.
        System.Threading.Thread.Sleep(1000)

        'Try reading the data.
        Try
            intBytesReceived = stream.Read(dataEnc, 0, dataEnc.Length)
            strDataReceived = System.Text.Encoding.Default.GetString(dataEnc)
        Catch ex As Exception
            DisposeTcpClientConnection(objTcpClient)
            Exit Sub
        End Try

        'Else, data is read: Process it.
        Do While (intBytesReceived <> 0)
            If BGWorkerP2PFileServer.CancellationPending Then
                Exit Do
            End If
            ' Serving stops as soon as the central session is marked lost, so peers are answered
            ' only while the session flag is set.
            If boolIsConnectedToCentralServer = False Then Exit Do
            If myFileServer Is Nothing Then Exit Do
            'Else, continue the event-loop.
            'Process the incoming Xml.
            Dim strCommand As String = P2P_GetSingleFirstPrimaryElementInnerText(strDataReceived, STR_COMMANDTAG)
            ' A message without command text ends the connection at once, and no error reply is
            ' sent.
            If strCommand.Length <= 0 Then
                DisposeTcpClientConnection(objTcpClient) : Exit Sub
            End If
            'Else, process the command accordingly:
            If InStringIsMatch(strCommand, STR_P2PREQUESTDEMOINFO) = True Then
                'Send the demo card of the deck.
                Dim strFileGuid As String = P2P_GetChildElementInnerTextFromPrimaryElement(strDataReceived, STR_COMMANDTAG, STR_P2PFILEGUIDTAGNAME)
                SendDemoCard(objTcpClient, strFileGuid)
            ElseIf InStringIsMatch(strCommand, STR_P2PREQUESTFILEDOWNLOAD) = True Then
                'Send the command for file download.
                Dim strFileGuid As String = P2P_GetChildElementInnerTextFromPrimaryElement(strDataReceived, STR_COMMANDTAG, STR_P2PFILEGUIDTAGNAME)
                SendTarotDeckFile(strDataReceived, objTcpClient, strFileGuid)
            End If

            ' SendDemoCard and SendTarotDeckFile receive the client ByRef and can close it through
            ' DisposeTcpClientConnection, which sets this variable to Nothing.
            If (objTcpClient Is Nothing) Then Exit Sub
            If (objTcpClient.Connected = False) Then Exit Do

            Try
                intBytesReceived = stream.Read(dataEnc, 0, dataEnc.Length)
                ' Only the received bytes are decoded here. A 0-byte read yields an empty string
                ' and ends the loop.
                strDataReceived = System.Text.Encoding.Default.GetString(dataEnc, 0, intBytesReceived)
            Catch ex As Exception
                intBytesReceived = 0
            End Try
        Loop

        DisposeTcpClientConnection(objTcpClient)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through LVUploadingUpdateUploadFilePercentageSafe. Items.Find throws
    ''' when no row has the key, and the Catch absorbs it, so updates for a row already removed are
    ''' dropped. The percent goes into subitem 1 through implicit Integer-to-String conversion.
    ''' </summary>
    Public Sub LVUploadingUpdateUploadFilePercentage(ByVal UploadGUID As String, ByVal percent As Integer)
        If UploadGUID.Length <= 0 Then Exit Sub
        If LVUploading.Items.Count <= 0 Then Exit Sub
        'Else, search the UploadGUID in the controls list and update it.
        Dim objListViewItem As ListViewItem

        Try
            objListViewItem = LVUploading.Items.Find(UploadGUID, True)(0)
            If objListViewItem Is Nothing Then Exit Sub
            'Else, set the property
            LVUploading.Items(UploadGUID).SubItems(1).Text = percent
        Catch ex As Exception
        End Try
    End Sub 'Safe.

    ''' <summary>
    ''' Row layout is file name, then the percent starting at "0", then the upload id. Name and Tag
    ''' hold the upload id so Find and Items(key) can locate the row later. FileGUID is not stored
    ''' in the row.
    ''' </summary>
    Public Sub LVUploadingAddNewUploadFileItem(ByVal strFileName As String, ByVal FileGUID As String, ByVal UploadGUID As String)
        'File Server.
        Dim LitemTmp As New ListViewItem(strFileName, 0)
        LitemTmp.SubItems.Add("0")
        LitemTmp.SubItems.Add(UploadGUID)
        LitemTmp.Tag = UploadGUID
        LitemTmp.Name = UploadGUID

        Try
            LVUploading.Items.Add(LitemTmp)
        Catch ex As Exception
        End Try
    End Sub 'Safe.

    ''' <summary>
    ''' Removes the row found by its key. A missing row makes Find throw, and the Catch ignores it.
    ''' </summary>
    Public Sub LVUploadingRemoveUploadFileItem(ByVal UploadGUID As String)
        If UploadGUID.Length <= 0 Then Exit Sub
        If LVUploading.Items.Count <= 0 Then Exit Sub
        'Else, search the UploadGUID in the controls list and remove it.
        Dim objListViewItem As ListViewItem

        Try
            objListViewItem = LVUploading.Items.Find(UploadGUID, True)(0)
            If objListViewItem Is Nothing Then Exit Sub
            'Else, remove the uploading item from the ListView.
            LVUploading.Items.Remove(objListViewItem)
        Catch ex As Exception
        End Try
    End Sub 'Safe.

    ''' <summary>
    ''' Called at the start of every serving thread, before that thread raises the count. Rows left
    ''' by finished or failed uploads are therefore cleared only when no other client is being
    ''' served. The count is read here without objServeClientThreadsLock.
    ''' </summary>
    Public Sub LVUploadingClearLeftoverFileItems()
        If intActiveFileServeClientThreads > 0 Then Exit Sub

        'Clear all past items if this file server is currently not serving anything.
        If LVUploading.Items.Count <= 0 Then Exit Sub

        LVUploading.Items.Clear()
    End Sub

    ''' <summary>
    ''' Answers a full-download request. The deck's zip file is read whole and Base64-encoded, and
    ''' MD5 is computed over the Base64 text; both are wrapped in XML, the hash as an element and
    ''' the data as a CDATA element. The peer first gets the message length, then the message in
    ''' chunks while an upload row shows progress, and finally the row is removed. A deck that
    ''' cannot be resolved or read gets STR_RESULTFILENOTFOUND through the module's plain chunk
    ''' sender, with no upload row.
    ''' </summary>
    Public Sub SendTarotDeckFile(ByRef strXmlReceived As String, ByRef objTcpClient As System.Net.Sockets.TcpClient, ByVal strFileGuid As String)
        'Setup the file sending protocol.
        Dim ResetPercentageBarSafe As New LVUploadingUpdateUploadFilePercentageSafe(AddressOf LVUploadingUpdateUploadFilePercentage)
        Dim AddNewUploadFileSafe As New LVUploadingAddNewUploadFileItemSafe(AddressOf LVUploadingAddNewUploadFileItem)
        Dim RemoveUploadFileSafe As New LVUploadingRemoveUploadFileItemSafe(AddressOf LVUploadingRemoveUploadFileItem)
        Dim AddLogLineSafeMethod As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim AddLogLineSafeMethodAlone As New AddLogLineSafe(AddressOf addLogLine)

        If (objTcpClient Is Nothing) Then Exit Sub
        If (objTcpClient.Connected = False) Then Exit Sub
        Dim stream As System.Net.Sockets.NetworkStream = Nothing

        Try
            stream = objTcpClient.GetStream()
        Catch ex As Exception
            DisposeTcpClientConnection(objTcpClient)
            Exit Sub
        End Try

        'Setup the file first, to prevent any error properly.
        Dim strFilename As String = TarotDecks.GetTarotDeckZipFilenameByGuid(strFileGuid)
        ' An empty name means the GUID did not resolve to a local deck. The connection stays open
        ' for another request.
        If strFilename.Length <= 0 Then
            Call modp2pfunctions1.TcpSendFileDataInChunks(objTcpClient, STR_RESULTFILENOTFOUND) : Exit Sub
        End If

        'Else, build the base64 encoded Xml file message and send it.
        ' A file removed, renamed or locked since indexing gets the not-found reply too.
        Dim filebytes() As Byte
        Try
            filebytes = System.IO.File.ReadAllBytes(GetSharedFilesFolderPath() & strFilename)
        Catch ex As Exception
            Call modp2pfunctions1.TcpSendFileDataInChunks(objTcpClient, STR_RESULTFILENOTFOUND) : Exit Sub
        End Try
        Dim filedatastr As String = modp2pfunctions1.EncodeToBase64StringMSDN(filebytes)
        Dim filedatastrHash As String = modp2pfunctions1.GetMD5HashDataFromCommonString(filedatastr)

        'Build the base64 encoded file string.
        Dim myGeneratedXmlString As String = P2P_BuildFreshNewXmlString()
        myGeneratedXmlString = P2P_InsertPrimaryElementToXmlString(myGeneratedXmlString, STR_P2PMD5HASHOFBASE64ENCODEDFILEDATA, filedatastrHash)
        myGeneratedXmlString = P2P_InsertCDataPrimaryElementToXmlString(myGeneratedXmlString, STR_P2PREQUESTFILEDOWNLOAD, filedatastr)

        'Send the total message size over this TCP stream.
        Dim buffer() As Byte = System.Text.Encoding.Default.GetBytes(String.Format("{0}", myGeneratedXmlString.Length))

        Try
            System.Threading.Thread.Sleep(100)
            stream.Write(buffer, 0, buffer.Length)
            System.Threading.Thread.Sleep(100)
        Catch ex As Exception
            ' If the length cannot be written, nothing else is sent and no upload row is created.
            ' The caller's loop then finds the connection gone on its next read.
            Exit Sub
        End Try

        'Initialize the ID to maintain the file uploading percentage locally.
        Dim myUploadGUID As Guid = Guid.NewGuid()
        Dim strUploadGUID As String = myUploadGUID.ToString("N")
        Try
            Me.Invoke(AddNewUploadFileSafe, New Object() {strFilename, strFileGuid, strUploadGUID})
        Catch ex As Exception
        End Try

        'Get the receiving peer's details.
        Dim strReceivingUsername As String = P2P_GetChildElementInnerTextFromPrimaryElement(strXmlReceived, _
            STR_COMMANDTAG, STR_PEERUSERNAMETAGNAME)
        Dim strReceivingPeerPublicIPAddress As String = P2P_GetChildElementInnerTextFromPrimaryElement(strXmlReceived, _
            STR_COMMANDTAG, STR_PEERIPADDRTAGNAME)
        Dim strReceivingPeerLANIPAddress As String = P2P_GetChildElementInnerTextFromPrimaryElement(strXmlReceived, _
            STR_COMMANDTAG, STR_PEERLANIPADDRESSTAGNAME)
        Dim strReceivingPeerPortNumber As String = P2P_GetChildElementInnerTextFromPrimaryElement(strXmlReceived, _
            STR_COMMANDTAG, STR_PEERPORTNUMBERTAGNAME)
        Dim strReceivingPeerGUID As String = P2P_GetChildElementInnerTextFromPrimaryElement(strXmlReceived, _
            STR_COMMANDTAG, STR_PEERGUIDTAGNAME)

        Try
            Me.Invoke(AddLogLineSafeMethod, _
                New Object() {"Sending Tarot Deck file: [" & strFilename & " ] to the Client-Peer:-" & _
                " User Name: " & strReceivingUsername & "; " & _
                "Public IP Address: " & strReceivingPeerPublicIPAddress & "; " & _
                "LAN IP Address: " & strReceivingPeerLANIPAddress & "; " & _
                "Port Number: " & strReceivingPeerPortNumber & "; " & _
                "Peer GUID: " & strReceivingPeerGUID, Color.Navy})
        Catch ex As Exception
        End Try

        'Send the Deck's zip file in chunks and update the upload percentage.
        Try
            ' Exceptions from the chunk sender are swallowed. When it returns early after an
            ' abort, the code below still removes the row and logs the completion line.
            TcpSendFileDataInChunksAndUpdateFileServerControls(objTcpClient, myGeneratedXmlString, strUploadGUID)
        Catch ex As Exception
        End Try

        'Remove the uploading item from the list.
        Try
            Me.Invoke(RemoveUploadFileSafe, New Object() {strUploadGUID})
        Catch ex As Exception
        End Try

        'Completed, so just add a little extra logs for the user to understand it :)
        Try
            Me.Invoke(AddLogLineSafeMethod, New Object() {"File transmission completed successfully for: [" & strFilename & " ]. Completed serving.", Color.Navy})
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits the message into intSplitSize-character pieces and encodes each with
    ''' Encoding.Default. It writes them one by one with a 40 ms pause, reporting progress to the
    ''' upload row after each write. Before every chunk it checks the client, worker cancellation,
    ''' the session flag and myFileServer; if any fails it sends STR_TRANSMISSIONABORTEDMESSAGE
    ''' instead and returns. After all chunks it writes STR_SENDCOMPLETIONMESSAGE. The receiver gets
    ''' one of the two markers unless a write itself fails.
    ''' </summary>
    Public Sub TcpSendFileDataInChunksAndUpdateFileServerControls(ByRef objTcpClient As System.Net.Sockets.TcpClient, ByVal strData As String, ByVal strUploadGUID As String)
        If (objTcpClient Is Nothing) Then Exit Sub
        If (objTcpClient.Connected = False) Then Exit Sub
        If (strData Is Nothing) Then Exit Sub
        If strData.Length <= 0 Then Exit Sub
        Dim ydataByteArray() As Byte
        Dim TCPClientStream As System.Net.Sockets.NetworkStream

        'Setup the file sending protocol.
        Dim ResetPercentageBarSafe As New LVUploadingUpdateUploadFilePercentageSafe(AddressOf LVUploadingUpdateUploadFilePercentage)

        'Split the string to chunks of `intSplitSize`.
        Dim intTotalLength As Long = 0
        Dim currTotalFileLen As Long = 0
        Dim targetSplitLen As Long = 0
        ' Math.Round rounds halves to even, so for a length of 2500 and a split size of 1000, 2.5
        ' gives 2. The splitting loop below still runs 0 To 2, three passes, and the third pass
        ' takes the last 500 characters. The same value is the divisor of the upload percentage,
        ' so it is at least 1: a message under half a split size would otherwise round to 0.
        Dim totalTCPSendChunks As Long = Math.Max(1, Math.Round(strData.Length / intSplitSize)) 'Total dataLen / SplitLen = pieces.
        Dim myArrayTcpDataChunks As New ArrayList

        ' A message of at most intSplitSize characters goes as a single chunk. totalTCPSendChunks
        ' is then 1, and the row only ever shows 0%.
        If (strData.Length <= intSplitSize) Then
            myArrayTcpDataChunks.Add(System.Text.Encoding.Default.GetBytes(strData))
        Else
            'Split it up and add it to the chunk collection.
            For intTotalLength = 0 To totalTCPSendChunks
                targetSplitLen = (strData.Length - currTotalFileLen)

                If (targetSplitLen >= intSplitSize) Then
                    'Store the chunk into the list.
                    myArrayTcpDataChunks.Add(System.Text.Encoding.Default.GetBytes(strData.Substring(currTotalFileLen, intSplitSize)))
                    currTotalFileLen += intSplitSize 'Increment the position to read to next position.
                Else 'Less than the length can be consumed to store in the chunks.
                    myArrayTcpDataChunks.Add(System.Text.Encoding.Default.GetBytes(strData.Substring(currTotalFileLen, targetSplitLen)))
                    GoTo DoneTcpSplitting2
                End If
            Next 'Loop until the end of the split.
DoneTcpSplitting2:
            ' The self-assignment only gives the label a statement to stand on.
            targetSplitLen = targetSplitLen
        End If

        If myArrayTcpDataChunks.Count <= 0 Then Exit Sub
        'Else, we can proceed.
        TCPClientStream = objTcpClient.GetStream()
        'Define some percentage control variables for file uploading.
        Dim intPercentage As Short = 0
        Dim intPercentageBase As Long = 0

        Dim yCurrDataBufferVector() As Byte

        For Each yCurrDataBufferVector In myArrayTcpDataChunks

            ' These abort branches reuse the stream obtained above even when objTcpClient is
            ' Nothing, so the abort marker can still be attempted. Write failures are ignored.
            If (objTcpClient Is Nothing) Then
                Try
                    TCPClientStream.Write(System.Text.Encoding.Default.GetBytes(STR_TRANSMISSIONABORTEDMESSAGE), 0, STR_TRANSMISSIONABORTEDMESSAGE.Length)
                Catch ex As Exception
                End Try
                Exit Sub
            ElseIf (objTcpClient.Connected = False) Then
                Try
                    TCPClientStream.Write(System.Text.Encoding.Default.GetBytes(STR_TRANSMISSIONABORTEDMESSAGE), 0, STR_TRANSMISSIONABORTEDMESSAGE.Length)
                Catch ex As Exception
                End Try
                Exit Sub
            End If

            If (BGWorkerP2PFileServer.CancellationPending) Then
                Try
                    TCPClientStream.Write(System.Text.Encoding.Default.GetBytes(STR_TRANSMISSIONABORTEDMESSAGE), 0, STR_TRANSMISSIONABORTEDMESSAGE.Length)
                Catch ex As Exception
                End Try
                Exit Sub
            End If
            'If disconnected from Quarodor Server, stop everything immediately.
            If (boolIsConnectedToCentralServer = False) Then
                Try
                    TCPClientStream.Write(System.Text.Encoding.Default.GetBytes(STR_TRANSMISSIONABORTEDMESSAGE), 0, STR_TRANSMISSIONABORTEDMESSAGE.Length)
                Catch ex As Exception
                End Try
                Exit Sub
            End If
            If (myFileServer Is Nothing) Then
                Try
                    TCPClientStream.Write(System.Text.Encoding.Default.GetBytes(STR_TRANSMISSIONABORTEDMESSAGE), 0, STR_TRANSMISSIONABORTEDMESSAGE.Length)
                Catch ex As Exception
                End Try
                Exit Sub
            End If

            Try
                TCPClientStream.Write(yCurrDataBufferVector, 0, yCurrDataBufferVector.Length)
            Catch ex As Exception
                Exit Sub
            End Try

            'Then to send the data in chunks.
            intPercentage = 0
            ' The percent counts the chunks written before this one. With 2500 characters and 1000
            ' per chunk, totalTCPSendChunks is 2, and the row shows 0, 50 and 100 after the three
            ' writes.
            intPercentage = Math.Round((intPercentageBase * 100) / totalTCPSendChunks)
            Try
                Me.Invoke(ResetPercentageBarSafe, New Object() {strUploadGUID, intPercentage})
            Catch ex As Exception
            End Try
            intPercentageBase += 1

            'Wait a little between the chunks, so that the receiver can consume the data at its socket port
            'before the next packet arrives.
            System.Threading.Thread.Sleep(40) 'Do not modify this delay, because this delay is just enough to let the data flow in/out unaffected.
        Next yCurrDataBufferVector 'Moves to the next message in the total messages.

        'Send the completion signal in bytes.
        ydataByteArray = System.Text.Encoding.Default.GetBytes(STR_SENDCOMPLETIONMESSAGE)

        If (objTcpClient Is Nothing) Then Exit Sub
        If (objTcpClient.Connected = False) Then Exit Sub

        'Send the complete message bytes.
        Try
            TCPClientStream.Write(ydataByteArray, 0, ydataByteArray.Length)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Answers a demo request with the deck's title and its card number 0, both read from its zip.
    ''' The reply is XML holding a title element and the card image as Base64 in a CDATA element,
    ''' sent through modp2pfunctions1.TcpSendFileDataInChunks without an upload row. A deck that
    ''' cannot be resolved, or whose card image does not load, gets STR_RESULTFILENOTFOUND. The
    ''' connection stays open for the peer's next request.
    ''' </summary>
    Public Sub SendDemoCard(ByRef objTcpClient As System.Net.Sockets.TcpClient, ByVal strFileGuid As String)
        If (objTcpClient Is Nothing) Then Exit Sub
        If (objTcpClient.Connected = False) Then Exit Sub
        Dim TCPClientStream As System.Net.Sockets.NetworkStream = Nothing

        Try
            ' A failure to get the stream closes the client, and through the ByRef chain the
            ' request loop sees Nothing.
            TCPClientStream = objTcpClient.GetStream()
        Catch ex As Exception
            DisposeTcpClientConnection(objTcpClient)
            Exit Sub
        End Try

        'Else, we can proceed.
        Dim strFilename As String = TarotDecks.GetTarotDeckZipFilenameByGuid(strFileGuid)
        If strFilename.Length <= 0 Then
            Call modp2pfunctions1.TcpSendFileDataInChunks(objTcpClient, STR_RESULTFILENOTFOUND) : Exit Sub
        End If
        'Else, the zip file was found in the repository. Get the demo card.
        Dim bitmapCard As System.Drawing.Bitmap = TarotDecks.GetTarotDeckCardImageByCardNumberFromZipFile(GetSharedFilesFolderPath() & strFilename, 0)
        If (bitmapCard Is Nothing) Then
            Call modp2pfunctions1.TcpSendFileDataInChunks(objTcpClient, STR_RESULTFILENOTFOUND) : Exit Sub
        End If
        'Else, the card (first card) was found in the directory, prepare to send it.
        Dim byteCard() As Byte = ConvertBitmapToByteArray(bitmapCard)
        'Build the XML string to send.
        Dim strFileData As String = P2P_BuildFreshNewXmlString()
        Dim strTitle As String = TarotDecks.GetTarotDeckTitleFromZipFile(GetSharedFilesFolderPath() & strFilename)
        strFileData = P2P_InsertPrimaryElementToXmlString(strFileData, STR_P2PREQUESTDECKTITLE, strTitle)
        Dim base64EncodedBytes As String = modp2pfunctions1.EncodeToBase64StringMSDN(byteCard)
        strFileData = P2P_InsertCDataPrimaryElementToXmlString(strFileData, STR_P2PREQUESTDEMOCARD, base64EncodedBytes)
        'Then send the string to the calling client.
        modp2pfunctions1.TcpSendFileDataInChunks(objTcpClient, strFileData)
    End Sub

    ''' <summary>
    ''' ByRef, so the caller's variable becomes Nothing after Close and the request loop can tell
    ''' the client is gone. Called again on a variable that is already Nothing, Close throws a
    ''' NullReferenceException, which the Catch swallows.
    ''' </summary>
    Public Sub DisposeTcpClientConnection(ByRef TcpClientObj As System.Net.Sockets.TcpClient)
        Try
            TcpClientObj.Close() : TcpClientObj = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Search worker. The keyword arrives in the module variable strP2PSearchKeyword, set by
    ''' CmdSearchDeck_Click. It disables the settings and search buttons, drops the previous results
    ''' and runs the server search on this thread. It then recounts the paging, shows group
    ''' intCurrentFilesGroup (0 after the reset) and re-enables the buttons. Without a session it
    ''' returns before touching any control.
    ''' </summary>
    Private Sub BGWorkerSearchKeywordInServer_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerSearchKeywordInServer.DoWork
        Dim EnableSearchControlsSafeG As New EnableSearchControlsSafe(AddressOf EnableSearchControls)
        Dim DisableConnectButtonSafe As EnableConnectButtonSafe
        DisableConnectButtonSafe = New EnableConnectButtonSafe(AddressOf EnableConnectButton)
        Dim RefreshGroupsAndSets As New ResetSearchGroupsAndSetsSafe(AddressOf ResetSearchGroupsAndSets)
        Dim RefreshFileGroupsSafe As DisplayFilesByGroupNumberSafe
        RefreshFileGroupsSafe = New DisplayFilesByGroupNumberSafe(AddressOf DisplayFilesByGroupNumber)
        If boolIsConnectedToCentralServer = False Then Exit Sub

        Try
            Me.Invoke(DisableConnectButtonSafe, New Object() {False})
            Me.Invoke(EnableSearchControlsSafeG, New Object() {False})
            ' True also clears arraySearchedDecks, so the group and download buttons are disabled
            ' while the search runs.
            Me.Invoke(RefreshGroupsAndSets, New Object() {True})
        Catch ex As Exception
        End Try

        ' arraySearchedDecks is replaced from this worker thread. The UI reads it again only
        ' through the Invoke calls that follow.
        arraySearchedDecks = SearchCentralServerForKeyword(strP2PSearchKeyword)

        Try
            ' False keeps the new results, and recomputes the set and group counts and the button
            ' states before the first group is listed.
            Me.Invoke(RefreshGroupsAndSets, New Object() {False})
            Me.Invoke(RefreshFileGroupsSafe, New Object() {intCurrentFilesGroup})
        Catch ex As Exception
        End Try

        Try
            Me.Invoke(DisableConnectButtonSafe, New Object() {True})
            Me.Invoke(EnableSearchControlsSafeG, New Object() {True})
        Catch ex As Exception
        End Try

        'Clear the target keyword.
        strP2PSearchKeyword = ""
    End Sub

    ''' <summary>
    ''' Runs on the search worker thread, so logging goes through Invoke. If
    ''' SearchKeywordInCentralServerRecords returns Nothing, reading Count throws inside the Try,
    ''' the count line is skipped and Nothing is returned. DisplayFilesByGroupNumber and
    ''' ConfigureGroupsButtons treat Nothing as no results.
    ''' </summary>
    Public Function SearchCentralServerForKeyword(ByVal strKeyword As String) As ArrayList
        Dim LogLineSafe As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim arraySearchResults As ArrayList
        Dim RefreshFileGroupsSafe As New IndexSearchedResultsOnFormSafe(AddressOf IndexSearchedResultsOnForm)

        Try
            Me.Invoke(LogLineSafe, New Object() {"Searching for the keyword in the Central Server's records, please wait...", Color.Navy})
        Catch ex As Exception
        End Try

        arraySearchResults = SearchKeywordInCentralServerRecords(strKeyword)

        Try
            Me.Invoke(LogLineSafe, New Object() {"Search completed: Found [ " & String.Format("{0}", arraySearchResults.Count) & " ] filenames.", Color.Green})
        Catch ex As Exception
        End Try

        Return arraySearchResults
    End Function

    ''' <summary>
    ''' Replaces the result rows with the given list, on the UI thread. The loop bound reaches
    ''' Count, so the first check ends it after the last element. A Nothing element stops the
    ''' listing there instead of being skipped. Each element must be a cRemotePeerSearchedFile, or
    ''' DirectCast throws.
    ''' </summary>
    Public Sub IndexSearchedResultsOnForm(ByVal arrayResults As ArrayList)
        LVSearchResults.Items.Clear()
        If arrayResults.Count <= 0 Then Exit Sub
        'Else, iterate and insert it into the ListView.
        Dim intCountPointer As Integer
        Dim cRemoteFileTmp As cRemotePeerSearchedFile
        For intCountPointer = 0 To arrayResults.Count
            If intCountPointer = arrayResults.Count Then Exit Sub
            If (arrayResults(intCountPointer) Is Nothing) Then Exit Sub
            cRemoteFileTmp = DirectCast(arrayResults(intCountPointer), cRemotePeerSearchedFile)
            AddSearchedResultRowToListView(cRemoteFileTmp.Filename, cRemoteFileTmp.FileGUID, cRemoteFileTmp.FileBytesSize, _
                cRemoteFileTmp.PeerUserName, cRemoteFileTmp.PeerGUID, cRemoteFileTmp.PeerIPAddress, cRemoteFileTmp.PeerLANIPAddress, _
                cRemoteFileTmp.PeerActivePort)
        Next 'Search results loop.

    End Sub

    ''' <summary>
    ''' Column order matters: StartDownloadSelectedFile reads the file name from subitem 0 and the
    ''' GUID from subitem 1. The size column holds raw bytes, and the next column holds
    ''' BytesToMegabytes of that value, or "N/A" when the size text is not a number, such as an
    ''' empty string. Name and Tag are the file name, so duplicate names give rows with the same
    ''' key. The result is always 1.
    ''' </summary>
    Public Function AddSearchedResultRowToListView( _
        ByVal strFileName As String, _
        ByVal strFileGUID As String, _
        ByVal strFileSize As String, _
        ByVal strPeerUserName As String, _
        ByVal strPeerGUID As String, _
        ByVal strPeerIPAddr As String, _
        ByVal strPeerLANIPAddr As String, _
        ByVal strPeerActivePort As String _
        ) As Integer

        Dim LitemTmp As New ListViewItem(strFileName, 0)
        LitemTmp.SubItems.Add(strFileGUID)
        LitemTmp.SubItems.Add(strFileSize)
        Try
            LitemTmp.SubItems.Add(BytesToMegabytes(Double.Parse(strFileSize)))
        Catch ex As Exception
            LitemTmp.SubItems.Add("N/A")
        End Try
        LitemTmp.SubItems.Add(strPeerUserName)
        LitemTmp.SubItems.Add(strPeerGUID)
        LitemTmp.SubItems.Add(strPeerIPAddr)
        LitemTmp.SubItems.Add(strPeerLANIPAddr)
        LitemTmp.SubItems.Add(strPeerActivePort)
        LitemTmp.Tag = strFileName
        LitemTmp.Name = strFileName
        LVSearchResults.Items.Add(LitemTmp)

        Return 1
    End Function

    ''' <summary>
    ''' Empty counter strings show as "0". "Offline" and "Online" set the text, color and icon
    ''' together; any other status text is shown in navy and leaves the icon as it was. The
    ''' heartbeat worker calls this with "Offline", True and empty counters, which sets all three
    ''' counters to 0. Its "Online", False call leaves the counters to the status poller.
    ''' </summary>
    Public Sub SetServerFreshUpdateValuesOnForm(ByVal strNetStatus As String, _
            ByVal boolUpdateCounters As Boolean, ByVal strTotalOnlinePeers As String, _
            ByVal strTotalGlobalFiles As String, ByVal strTotalPeerFiles As String)
        '======================================================
        'Since this control is being updated thru a concurrent thread's runtime (loop) from within the server,
        'this control requires 'safe mechanism' (calling thru an invoke delegate).
        '======================================================
        'Set values on the status strip.
        If (boolUpdateCounters) Then
            If strTotalOnlinePeers.Length > 0 Then
                TSUsersOnlineCount.Text = strTotalOnlinePeers
            Else
                TSUsersOnlineCount.Text = "0"
            End If
            If strTotalGlobalFiles.Length > 0 Then
                TSDecksSharedCount.Text = strTotalGlobalFiles
            Else
                TSDecksSharedCount.Text = "0"
            End If
            If strTotalPeerFiles.Length > 0 Then
                TSMySharedDecks.Text = strTotalPeerFiles
            Else
                TSMySharedDecks.Text = "0"
            End If
        End If

        'Set the IconImage() as well by calling that method, so they can be updated at the same time:
        If (strNetStatus = "Offline") Then
            TSNetworkStatus.Text = "Offline"
            TSNetworkStatus.ForeColor = Color.SaddleBrown
            SetNetworkStatusImage(False)
        ElseIf (strNetStatus = "Online") Then
            TSNetworkStatus.Text = "Online"
            TSNetworkStatus.ForeColor = Color.Green
            SetNetworkStatusImage(True)
        Else
            TSNetworkStatus.Text = strNetStatus
            TSNetworkStatus.ForeColor = Color.Navy
        End If

    End Sub 'Safe.

    ''' <summary>
    ''' RunWorkerAsync throws InvalidOperationException if the publish worker is still busy from an
    ''' earlier call.
    ''' </summary>
    Public Sub RunPublishCurrentSharedFilesThread()
        Me.BGWorkerPublishMySharedFiles.WorkerSupportsCancellation = True
        Me.BGWorkerPublishMySharedFiles.RunWorkerAsync()
    End Sub

    Private Sub BGWorkerPublishMySharedFiles_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerPublishMySharedFiles.DoWork
        ' Same publish as the connect path, but on its own worker so the caller returns at once.
        PublishCurrentSharedFiles()
    End Sub

    ''' <summary>
    ''' Runs on whichever thread calls it: the connect worker, the heartbeat worker after a
    ''' reconnect, or the publish worker. Logging therefore goes through Invoke. With shared decks
    ''' present it publishes them and treats a return of 1 as success. With none, it removes this
    ''' peer's earlier records from the server, ignores any error, and logs the removal as done
    ''' either way.
    ''' </summary>
    Public Sub PublishCurrentSharedFiles()
        Dim LogLineSafe As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        If sharedfilesArray.Count > 0 Then
            Try
                Me.Invoke(LogLineSafe, New Object() {"Publishing your shared Tarot Decks, please wait...", Color.Navy})
            Catch ex As Exception
            End Try
            If (modp2pfunctions1.PublishPeerSharedFilesInCentralServerRecords() = 1) Then
                Try
                    Me.Invoke(LogLineSafe, New Object() {"Successfully published shared Tarot Decks in P2P Network.", Color.Green})
                Catch ex As Exception
                End Try
            Else
                Try
                    Me.Invoke(LogLineSafe, New Object() {"Error: Unable to publish your shared Tarot Decks in P2P Network, retry.", Color.Red})
                Catch ex As Exception
                End Try
            End If
        Else
            '====================================================================
            'Then the user is currently not sharing anything: To reduce load on
            'the Central Server for searches, we can remove the user's peer
            'shared files from the Server.
            '====================================================================
            'Log it.
            Try
                Me.Invoke(LogLineSafe, New Object() {"Removing past published files from Central server...", Color.Blue})
            Catch ex As Exception
            End Try
            Try
                modp2pfunctions1.RemovePeerSharedFilesFromCentralServerRecords()
            Catch ex As Exception
            End Try
            'Log it.
            Try
                Me.Invoke(LogLineSafe, New Object() {"Past published files were removed from the Server.", Color.Green})
            Catch ex As Exception
            End Try
        End If 'If there are no files to share in the local folders.
    End Sub

    ''' <summary>
    ''' Heartbeat and reconnect loop. While connected it refreshes this peer's record and then waits
    ''' P2PUpdateServerDelay. While disconnected it shows Offline, waits 5 seconds, and if the
    ''' Internet check passes it reconnects, reindexes and republishes the shared folder. A failed
    ''' reconnect waits another 10 seconds. After either path, the status strip shows Online or
    ''' Offline from the Internet check alone.
    ''' </summary>
    Private Sub BGWorkerUpdateCentralServer_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerUpdateCentralServer.DoWork
        Dim UpdateNetworkFeatures As New SetServerFreshUpdateValuesOnFormSafe(AddressOf SetServerFreshUpdateValuesOnForm)
        Dim LogLineSafe As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim LogLineSafeAlone As New AddLogLineSafe(AddressOf addLogLine)
        Dim EnableSearchButtonSafe As New EnableSearchControlsSafe(AddressOf EnableSearchControls)
        Dim DisableConnectButtonSafe As EnableConnectButtonSafe
        DisableConnectButtonSafe = New EnableConnectButtonSafe(AddressOf EnableConnectButton)
        Dim ToggleNetworksIconsSafe As New SetNetworkStatusImageSafe(AddressOf SetNetworkStatusImage)

        Do Until Me.BGWorkerUpdateCentralServer.CancellationPending = True
            'If the Exchange window is closed/disposed already, quit now to the next line.
            If IsP2PExchangeWindowOpened = False Then Exit Sub

            If boolIsConnectedToCentralServer = True Then
                If (modp2pfunctions1.UpdateThisPeerInCentralServerRecords() <> 1) Then
                    'The session is lost: reestablish it in the next round.
                    boolIsConnectedToCentralServer = False
                    ' Skips the P2PUpdateServerDelay wait, so reconnecting begins on the very next
                    ' pass.
                    GoTo LoopNext
                End If
            Else
                Try
                    ' The settings buttons stay disabled while reconnecting. They are enabled
                    ' again only after a successful reconnect.
                    Me.Invoke(DisableConnectButtonSafe, New Object() {False})
                    Me.Invoke(LogLineSafe, New Object() {"Session was expired or network problem, trying to reestablish a new session online...", Color.Red})
                Catch ex As Exception
                End Try

                Try
                    Me.Invoke(UpdateNetworkFeatures, New Object() {"Offline", True, "", "", ""})
                Catch ex As Exception
                End Try

                ' Without Internet it waits 5 seconds and tries again. With Internet, the sleep
                ' below also delays each attempt by 5 seconds before connecting.
                If modp2pfunctions1.IsConnectedToInternet() = False Then
                    System.Threading.Thread.Sleep(5000) 'Sleep for 5 seconds.
                    GoTo LoopNext
                End If
                'Else,
                System.Threading.Thread.Sleep(5000) 'Sleep for 5 seconds.

                'As soon as we think the connection was lost/disconnected, we should immediatly reestablish the connection with
                'the remote server.
                If (P2P_ConnectToRootServer() = True) Then
                    boolIsConnectedToCentralServer = True
                    Try
                        Me.Invoke(LogLineSafe, New Object() {"Reestablished a new session with remote Server.", Color.Green})
                    Catch ex As Exception
                    End Try
                    ' The shared folder is indexed again before publishing, so the new session
                    ' gets the folder's present deck list.
                    ReindexFilesInSharedFolder()
                    PublishCurrentSharedFiles()
                Else
                    Try
                        Me.Invoke(LogLineSafe, New Object() {"Error: Unable to establish a new session with the remote server. Will retry in a moment...", Color.Red})
                    Catch ex As Exception
                    End Try
                    '==========================================================================================================================
                    'Sleep for 10 seconds, since the update server db requires 0.25 to 2 secs for processing, to reduce redundant overflow of
                    'requests to the server.
                    System.Threading.Thread.Sleep(10000)
                    '==========================================================================================================================
                    GoTo LoopNext
                End If

                Try
                    Me.Invoke(DisableConnectButtonSafe, New Object() {True})
                Catch ex As Exception
                End Try
            End If

            'If connection is lost, reflect it on this status strip.
            If (IsConnectedToInternet() = False) Then
                Try
                    Me.Invoke(UpdateNetworkFeatures, New Object() {"Offline", True, "", "", ""})
                Catch ex As Exception
                End Try
            Else
                Try
                    Me.Invoke(UpdateNetworkFeatures, New Object() {"Online", False, "", "", ""})
                Catch ex As Exception
                End Try
            End If

            System.Threading.Thread.Sleep(P2PUpdateServerDelay)
LoopNext:
        Loop
    End Sub

    ''' <summary>
    ''' Acts only when the requested state differs from boolIsOnline. The old image is disposed
    ''' before the new resource is assigned. If there is no current image, Dispose throws, the Catch
    ''' absorbs it and the new image is still set.
    ''' </summary>
    Public Sub SetNetworkStatusImage(ByVal boolOnline As Boolean)
        If Not (Me.boolIsOnline = boolOnline) Then
            Try
                TSStatusNetworkIcon.Image.Dispose() : TSStatusNetworkIcon.Image = Nothing
            Catch ex As Exception
            End Try

            If boolOnline Then
                Try
                    TSStatusNetworkIcon.Image = My.Resources.networkonline
                Catch ex As Exception
                End Try
            Else
                Try
                    TSStatusNetworkIcon.Image = My.Resources.networkoffline
                Catch ex As Exception
                End Try
            End If

            Me.boolIsOnline = boolOnline
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke from the connect worker. True sets the Online label and
    ''' icon and starts the heartbeat, status and file-server workers; RunWorkerAsync throws if any
    ''' of them is still running. False shows Offline and requests cancellation, which each worker
    ''' only sees at its next loop check.
    ''' </summary>
    Public Sub ToggleP2PBackgroundWorkersGroup1(ByVal booltoggle As Boolean)
        If booltoggle Then
            TSNetworkStatus.Text = "Online"
            SetNetworkStatusImage(True)
            TSNetworkStatus.ForeColor = Color.Green
            BGWorkerUpdateCentralServer.WorkerSupportsCancellation = True
            BGWorkerUpdateCentralServer.RunWorkerAsync()
            BGWorkerGetFreshUpdateFromServer.WorkerSupportsCancellation = True
            BGWorkerGetFreshUpdateFromServer.RunWorkerAsync()
            BGWorkerP2PFileServer.WorkerSupportsCancellation = True
            BGWorkerP2PFileServer.RunWorkerAsync()
        Else
            TSNetworkStatus.Text = "Offline"
            SetNetworkStatusImage(False)
            TSNetworkStatus.ForeColor = Color.SaddleBrown

            BGWorkerUpdateCentralServer.WorkerSupportsCancellation = True
            BGWorkerUpdateCentralServer.CancelAsync()
            BGWorkerGetFreshUpdateFromServer.WorkerSupportsCancellation = True
            BGWorkerGetFreshUpdateFromServer.CancelAsync()
            BGWorkerP2PFileServer.WorkerSupportsCancellation = True
            BGWorkerP2PFileServer.CancelAsync()
        End If
    End Sub

    Public Sub EnableSearchControls(ByVal booltoggle As Boolean)
        CmdSearchDeck.Enabled = booltoggle
    End Sub

    Public Sub EnableConnectButton(ByVal boolToggle As Boolean)
        'Enable these controls to 'disallow' the user from changing the path and restarting a connection to the server without
        'releasing this one.
        CmdConnect.Enabled = boolToggle
        CmdSetServerAddr.Enabled = boolToggle
        CmdSetThisPort.Enabled = boolToggle
        CmdSharedDecks.Enabled = boolToggle
        CmdDownloadedFiles.Enabled = boolToggle
        CmdSetRandomPort.Enabled = boolToggle
    End Sub

    ''' <summary>
    ''' Teardown on close. The abort flags are set first because the status and file-server loops
    ''' also watch them. CancelAsync then asks each worker to stop. Dispose does not end a running
    ''' DoWork, so workers can still be finishing after this returns. The session is ended only if
    ''' the flag says it is open, and the two child deck windows are closed if open. Finally all
    ''' controls are disposed and a collection is forced, between showing and removing the
    ''' please-wait window.
    ''' </summary>
    Public Sub ReleaseAllControls()
        Module2.DisplayFormPleaseWaitWindow()
        'Indicate that the GetServerValueLoop() from background thread should break and kill itself.
        boolAbortGetServerValues = True
        boolAbortFileServer = True
        Try
            BGWorkerUpdateCentralServer.CancelAsync()
            BGWorkerUpdateCentralServer.Dispose()
        Catch ex As Exception
        End Try
        Try
            BGWorkerConnectToCentralServer.CancelAsync()
            BGWorkerConnectToCentralServer.Dispose()
        Catch ex As Exception
        End Try
        Try
            BGWorkerGetFreshUpdateFromServer.CancelAsync()
            BGWorkerGetFreshUpdateFromServer.Dispose()
        Catch ex As Exception
        End Try
        Try
            BGWorkerP2PFileServer.CancelAsync()
            BGWorkerP2PFileServer.Dispose()
        Catch ex As Exception
        End Try

        If boolIsConnectedToCentralServer = True Then
            'Destroy the session with the server if this form is exited without relaxing the online session.
            DisconnectFromCentralServer()
            boolIsConnectedToCentralServer = False
        End If

        If IsP2PSharedDecksWindowOpened Then
            TmpFrmP2PSharedDecksWindow.CloseP2PSharedDecksWindow()
        End If
        If IsP2PDownloadedDecksWindowOpened Then
            TmpFrmP2PDownloadedDecksWindow.CloseP2PDownloadedDecksWindow()
        End If

        DisposeAllFormControls(Me)
        GC.Collect()
        Module2.DisposeFormPleaseWaitWindow()
    End Sub

    ''' <summary>
    ''' Thread entry for one accepted client. The parameter is Object because Thread.Start passes
    ''' its argument that way.
    ''' </summary>
    Public Sub ThreadServeOneP2PClientTask(ByVal objTcpClient As Object)
        'File Server.
        'Clear all the leftover file upload failed requests from the listcontrol.
        Dim ClearLeftoverFileItemsSafe As New LVUploadingClearLeftoverFileItemsSafe(AddressOf LVUploadingClearLeftoverFileItems)
        Try
            ' This cleanup runs before the thread is counted, so it only clears rows when no other
            ' client is being served.
            Me.Invoke(ClearLeftoverFileItemsSafe)
        Catch ex As Exception
        End Try
        ' Serving threads check and change the count under one lock.
        SyncLock objServeClientThreadsLock
            'If there are already too many connections, we will just break silently.
            If (intActiveFileServeClientThreads >= intMaxFileServeClientThreads) Then DisposeTcpClientConnection(objTcpClient) : Exit Sub
            'Else, serve this connection.
            intActiveFileServeClientThreads += 1
        End SyncLock
        ' At intMaxFileServeClientThreads the connection is closed unserved and no reply is sent.
        ' The count is raised before serving and lowered after it, and never goes below 0.
        ProcessTCPClientCommands(objTcpClient)
        ' Lowered once serving returns.
        SyncLock objServeClientThreadsLock
            If intActiveFileServeClientThreads > 0 Then intActiveFileServeClientThreads -= 1
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs from FormClosing. The open flag makes release and Dispose happen once. The navigation
    ''' window is brought forward and the flag cleared whether or not this form was open.
    ''' </summary>
    Sub CloseP2PExchangeWindow()
        If IsP2PExchangeWindowOpened = True Then
            'Release all the resources used by this form.
            ReleaseAllControls()
            Dispose()
        End If
        'Bring the Navigation Main Menu form to the front.
        Module2.BringNavWindowInFront()
        Module2.IsP2PExchangeWindowOpened = False
    End Sub

    Private Sub FrmP2PExchange_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseP2PExchangeWindow()
    End Sub

    ''' <summary>
    ''' Marks the window open for the workers and other windows, creates the configuration helper
    ''' and lets it initialize this form, then writes the first instruction line to the log.
    ''' </summary>
    Private Sub FrmP2PExchange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set the global flag.
        IsP2PExchangeWindowOpened = True
        clsFormP2PExchangeStuff = New FormP2PExchangeStuff()
        isFormP2PExchangeStuffPresent = True

        'Initialize the class object.
        clsFormP2PExchangeStuff.initializeP2PConfiguration(Me)
        'Log that the server can be connected anytime, under any network manager.
        addLogLineColored("Click on 'Connect' Button to enter Peer-to-Peer Internet Tarot Deck Exchange Network. " & _
            "If any problem arises, please properly configure your Computer and Quarodor. " & _
            "Still if you are unable to access Quarodor P2P Network, kindly email me at: helpdesk@tarotexchange.example.", _
            Color.Crimson)
    End Sub

    ''' <summary>
    ''' Validates the settings in this order: a non-empty server address, a port from 1 to 65535, a
    ''' port free on this machine, and no session already open. The first failing check logs and
    ''' returns. RunWorkerAsync throws if the connect worker is still running from an earlier click.
    ''' </summary>
    Public Sub ConnectToServer()
        If myDefaultServerAddr.Length <= 0 Then
            addLogLineColored("Error: Check Default Server Address. Aborted", Color.Red) : Exit Sub
        ElseIf myDefaultPort <= 0 Or myDefaultPort >= 65536 Then
            addLogLineColored("Error: Check Default Port Number. Aborted", Color.Red) : Exit Sub
        ElseIf (isThisLocalPortOpen(myDefaultPort) = False) Then
            '=====================================================================================================
            'If default local port is busy/occupied already, abort.
            addLogLineColored("Error: Unable to start connection, the default Port Number or the Port Number " & _
                "which you specified was already in use and was closed. Please retry with another port number. " & _
                "Aborted.", Color.Red) : Exit Sub
        ElseIf (boolIsConnectedToCentralServer = True) Then
            addLogLineColored("Error: This Quarodor Peer is already connected to the Server. Disconnect and " & _
                "then click on this button again to reconnect.", Color.Navy) : Exit Sub
        End If

        'Else, connect to the server.
        addLogLineColored("Connecting to Default/User-specified Central Server:- <" & myDefaultServerAddr & ">...", Color.Navy)
        Me.BGWorkerConnectToCentralServer.WorkerSupportsCancellation = True
        Me.BGWorkerConnectToCentralServer.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Appends one line in the given color, in bold 9-point Arial, then scrolls to the end. It must
    ''' run on the UI thread, so worker threads reach it through AddLogLineColoredSafe. Once Lines
    ''' reports more than 100 entries, the box is cleared before appending, so the new message
    ''' becomes the first line. The start offset is read before appending so that the formatting
    ''' covers only the new text.
    ''' </summary>
    Public Sub addLogLineColored(ByVal strTextLog As String, ByVal colorobj As Color)
        If Me Is Nothing Then Exit Sub
        If Me.IsDisposed Then Exit Sub
        If RTB_Logs Is Nothing Then Exit Sub
        If RTB_Logs.IsDisposed = True Then Exit Sub
        'Else, add the line.
        Dim intStringLengthTmp As Integer = 0

        Try
            'Clear the structure is it has reached the threshold.
            If (RTB_Logs.Lines.Length > 100) Then RTB_Logs.Clear()
            intStringLengthTmp = RTB_Logs.Text.Length
            RTB_Logs.AppendText(strTextLog & vbCrLf)
            'Select the string and change its color.
            RTB_Logs.SelectionStart = intStringLengthTmp
            RTB_Logs.SelectionLength = RTB_Logs.Text.Length
            'Set the selection color.
            RTB_Logs.SelectionColor = colorobj
            RTB_Logs.SelectionFont = New Font("Arial", 9, FontStyle.Bold)
            'Scroll to bottom of the RichTextBox.
            RTB_Logs.Select(RTB_Logs.Text.Length, 0)
            RTB_Logs.ScrollToCaret()
        Catch ex As Exception
        End Try
    End Sub 'Safe.

    ''' <summary>
    ''' Same as addLogLineColored but without setting color or font, so the new text takes whatever
    ''' formatting is at the insertion point.
    ''' </summary>
    Public Sub addLogLine(ByVal strTextLog As String)
        If Me Is Nothing Then Exit Sub
        If Me.IsDisposed Then Exit Sub
        If RTB_Logs Is Nothing Then Exit Sub
        If RTB_Logs.IsDisposed = True Then Exit Sub
        'Else, add the line.

        Try
            'Clear the structure is it has reached the threshold.
            If (RTB_Logs.Lines.Length > 100) Then RTB_Logs.Clear()
            RTB_Logs.AppendText(strTextLog & vbCrLf)
            'Scroll to bottom of the RichTextBox.
            RTB_Logs.Select(RTB_Logs.Text.Length, 0)
            RTB_Logs.ScrollToCaret()
        Catch ex As Exception
        End Try
    End Sub 'Safe.

    Private Sub CmdSharedDecks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSharedDecks.Click
        'Show the shared decks window.
        DisplaySharedDecksWindow()
    End Sub

    ''' <summary>
    ''' Validates the text box and stores the port only in myDefaultPort. A running file server
    ''' keeps the port it bound at start, and the new value is used at the next connect.
    ''' Integer.Parse also fails on values outside the Integer range, which gets the same non-digit
    ''' message.
    ''' </summary>
    Private Sub CmdSetThisPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSetThisPort.Click
        If TxtClientPort.TextLength <= 0 Then
            MsgBox("Please enter digits between the range of 1 to 65535 only. Empty field cannot be accepted.", _
                MsgBoxStyle.Critical, "Error setting default port")
        Else
            '====================================================================================================================================
            Dim tmpPortNum As Integer = -1
            Try
                tmpPortNum = Integer.Parse(TxtClientPort.Text)
            Catch ex As Exception
                MsgBox("Please enter digits between the range of 1 to 65535 only. Alphabets and other characters are not allowed. Retry.", _
                    MsgBoxStyle.Critical, "Error setting default port")
                Exit Sub
            End Try

            If tmpPortNum <= 0 Or tmpPortNum >= 65536 Then
                MsgBox("Please enter the port number between the range of 1 to 65535 only", _
                    MsgBoxStyle.Critical, "Error setting default port")
            Else
                'Set this port as default.
                myDefaultPort = tmpPortNum
                MsgBox("Port number successfully set as default.", MsgBoxStyle.Information, "Port number set successfully!")
            End If
            '====================================================================================================================================
        End If
    End Sub

    Private Sub CmdSetRandomPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSetRandomPort.Click
        ' The Module1.Random value goes through CmdSetThisPort's validation and message boxes via
        ' PerformClick, as if the user had clicked it.
        Dim intTempRandomPort As Integer = Module1.Random(1000, 65534)
        TxtClientPort.Text = intTempRandomPort
        CmdSetThisPort.PerformClick()
    End Sub

    Private Sub CmdDownloadedFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDownloadedFiles.Click
        'Show the downloaded decks window.
        DisplayDownloadedDecksWindow()
    End Sub

    Private Sub CmdSetServerAddr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSetServerAddr.Click
        'Set a default server address or set it as blank? Set it now after connection attempt,
        'because, user may need to configure it and run again after the first/subsequent connection. Configure here.
        If (CmbServerAddr.Text.Length > 0) Then
            myDefaultServerAddr = CmbServerAddr.Text
            MsgBox("Server's url changed successfully!", MsgBoxStyle.Information, "Server's url changed.")
        Else
            myDefaultServerAddr = STRP2PROOTSERVERADDR
            MsgBox("Server's url reset successfully!", MsgBoxStyle.Information, "Server's url reset.")
        End If
    End Sub

    Private Sub CmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConnect.Click
        ConnectToServer()
    End Sub

    ''' <summary>
    ''' Before searching it requires an open session (returning silently without one), a non-empty
    ''' keyword of at least 4 characters, and no match against the bracketed pattern by
    ''' InStringIsMatch. "abc" is refused and "abcd" passes. The keyword is handed to the search
    ''' worker through strP2PSearchKeyword. RunWorkerAsync throws if a search is still running.
    ''' </summary>
    Private Sub CmdSearchDeck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearchDeck.Click
        Dim strKeyword As String = TxtSearchKeyword.Text
        If (boolIsConnectedToCentralServer = False) Then Exit Sub
        If strKeyword.Length <= 0 Then
            MsgBox("Please enter a short keyword such as the title of the Tarot Deck.", MsgBoxStyle.Critical, "Empty string") : Exit Sub
        ElseIf strKeyword.Length <= 3 Then
            addLogLineColored("Please enter minimum of four characters to search. 3 or less characters will not be searched. Aborted.", Color.Red) : Exit Sub
        ElseIf InStringIsMatch(strKeyword, "[?:\/*""'()\[\]\{\};\`\~\!\@\#\$\%\^\&\*\+\-\<\>\|]") Then
            addLogLineColored("Please enter valid characters to search. Invalid characters such as brackets, quotes, double-quotes, question marks, etc. are not supported because of database issues. Aborted.", Color.Red) : Exit Sub
        End If
        strP2PSearchKeyword = strKeyword
        Me.BGWorkerSearchKeywordInServer.WorkerSupportsCancellation = True
        Me.BGWorkerSearchKeywordInServer.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Enter with non-empty text runs the search button's click. Handled is set for every key, not
    ''' only Enter.
    ''' </summary>
    Private Sub TxtSearchKeyword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSearchKeyword.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TxtSearchKeyword.TextLength > 0 Then
                CmdSearchDeck.PerformClick()
            End If
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Lists one group of up to intFilesLimitInGroup results. The group number is relative to the
    ''' current set. All four branches compute the start index as set × intGroupsLimitInSet ×
    ''' intFilesLimitInGroup + group × intFilesLimitInGroup: set 0 group 3 gives 30 to 39, set 1
    ''' group 0 gives 100 to 109, and set 2 group 4 gives 240 to 249. Reading past the end throws,
    ''' and the Catch jumps out with whatever was collected, so group 2 of 25 results shows 5 rows.
    ''' </summary>
    Public Sub DisplayFilesByGroupNumber(ByVal intGroupNum As Integer)
        LVSearchResults.Items.Clear()
        If arraySearchedDecks Is Nothing Then Exit Sub
        If arraySearchedDecks.Count <= 0 Then Exit Sub
        'Else, proceed further.
        Dim tmpArray As New ArrayList
        Dim intPointer As Integer = 0
        Dim intPointerUpperLmt As Integer = 0
        Dim upperLimit As Integer = 0

        If intCurrentGroupsSet = 0 Then
            If intGroupNum = 0 Then
                For intPointer = 0 To intFilesLimitInGroup - 1
                    Try
                        tmpArray.Add(arraySearchedDecks(intPointer))
                    Catch ex As Exception
                        GoTo DoneWithBringingListIn
                    End Try
                Next
            Else
                'If the group number is not zero, process it.
                intPointer = intGroupNum * intFilesLimitInGroup
                upperLimit = intPointer + intFilesLimitInGroup - 1

                For intPointer = intPointer To upperLimit
                    Try
                        tmpArray.Add(arraySearchedDecks(intPointer))
                    Catch ex As Exception
                        GoTo DoneWithBringingListIn
                    End Try
                Next
            End If 'If group number is zero instruction.
        Else
            If intGroupNum = 0 Then
                intPointer = intCurrentGroupsSet * intGroupsLimitInSet 'Then intCurrentGroupsSet is 1, 2, ...
                intPointer = intPointer * intFilesLimitInGroup
                upperLimit = intPointer + intFilesLimitInGroup - 1

                For intPointer = intPointer To upperLimit
                    Try
                        tmpArray.Add(arraySearchedDecks(intPointer))
                    Catch ex As Exception
                        GoTo DoneWithBringingListIn
                    End Try
                Next
            Else
                'Then, the intCurrentGroupsSet is either 1, 2, ...n and the group number is n.
                intPointer = intCurrentGroupsSet * intGroupsLimitInSet * intFilesLimitInGroup
                intPointer = intPointer + intGroupNum * intFilesLimitInGroup
                upperLimit = intPointer + intFilesLimitInGroup - 1

                For intPointer = intPointer To upperLimit
                    Try
                        tmpArray.Add(arraySearchedDecks(intPointer))
                    Catch ex As Exception
                        GoTo DoneWithBringingListIn
                    End Try
                Next
            End If
        End If

' IndexSearchedResultsOnForm clears the list again before adding, so the Clear at the top only
' matters for the early exits.
DoneWithBringingListIn:
        'Else, we can add the items to the LV.
        IndexSearchedResultsOnForm(tmpArray)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. True drops the old results before a search, and False keeps the new
    ''' ones. Either way, paging returns to set 0 and group 0, and ConfigureGroupsButtons recomputes
    ''' the counts, labels and enabled states.
    ''' </summary>
    Public Sub ResetSearchGroupsAndSets(ByVal boolDelSearchedDecksArray As Boolean)
        intCurrentGroupsSet = 0
        intCurrentFilesGroup = 0
        intTotalGroupsMade = 0
        intTotalSetsMade = 0
        If boolDelSearchedDecksArray Then
            If Not (arraySearchedDecks Is Nothing) Then
                arraySearchedDecks.Clear() : arraySearchedDecks = Nothing
            End If
        End If
        ConfigureGroupsButtons()
    End Sub

    Public Sub EnableDisableGroupsButtons()

    End Sub

    Public Sub ToggleSearchListingButtons(ByVal boolToggle As Boolean)
        CmdSearch0.Enabled = boolToggle
        CmdSearch1.Enabled = boolToggle
        CmdSearch2.Enabled = boolToggle
        CmdSearch3.Enabled = boolToggle
        CmdSearch4.Enabled = boolToggle
        CmdSearch5.Enabled = boolToggle
        CmdSearch6.Enabled = boolToggle
        CmdSearch7.Enabled = boolToggle
        CmdSearch8.Enabled = boolToggle
        CmdSearch9.Enabled = boolToggle
    End Sub

    Public Sub EnableDownloadbutton(ByVal boolToggle As Boolean)
        CmdDownload.Enabled = boolToggle
        CmdDownload2.Enabled = boolToggle
    End Sub

    Public Sub EnableNextSetButton(ByVal boolToggle As Boolean)
        CmdNextSet.Enabled = boolToggle
    End Sub

    Public Sub EnablePreviousSetButton(ByVal boolToggle As Boolean)
        CmdPrevSet.Enabled = boolToggle
    End Sub

    ''' <summary>
    ''' Walks the results and records the highest zero-based group and set indexes, not counts. A
    ''' new group begins when the current group already holds intFilesLimitInGroup items, and a new
    ''' set begins when the group counter reaches intGroupsLimitInSet. 10 results give 0 and 0, 25
    ''' give 2 and 0, 100 give 9 and 0, and 101 give 10 and 1. A Nothing element ends the count, and
    ''' an element that is not a cRemotePeerSearchedFile makes the For Each cast throw.
    ''' </summary>
    Public Sub CountTotalGroups()
        Dim intGrpCnt As Integer = 0
        Dim intFilesCnt As Integer = 0
        Dim intSetsCount As Integer = 0
        Dim intTotalGrps As Integer = 0

        If arraySearchedDecks Is Nothing Then intTotalGroupsMade = 0 : intTotalSetsMade = 0 : Exit Sub

        For Each item As cRemotePeerSearchedFile In arraySearchedDecks
            If item Is Nothing Then Exit For
            If (intFilesCnt >= intFilesLimitInGroup) Then intGrpCnt += 1 : intFilesCnt = 0 : intTotalGrps += 1
            If (intTotalGrps >= intGroupsLimitInSet) Then intSetsCount += 1 : intTotalGrps = 0
            intFilesCnt += 1
        Next

        intTotalGroupsMade = intGrpCnt
        intTotalSetsMade = intSetsCount
    End Sub

    ''' <summary>
    ''' Sets up the ten group buttons for the current set, starting with all of them disabled. With
    ''' results present, the download buttons are enabled. Each button is labelled with its global
    ''' group number (set 1 shows 10 to 19), while its click still passes 0 to 9. Next is enabled
    ''' while the set is below intTotalSetsMade, and Previous while it is above
    ''' intInitialGroupAndSet. A button is enabled only if its global group number is at most
    ''' intTotalGroupsMade, so 25 results enable buttons 0 to 2.
    ''' </summary>
    Public Sub ConfigureGroupsButtons()
        CountTotalGroups()
        EnableNextSetButton(False)
        EnablePreviousSetButton(False)
        ToggleSearchListingButtons(False) 'This can be redundant if there are no arraySearchedDecks files.
        EnableDownloadbutton(False) 'This can be redundant if there are no arraySearchedDecks files.
        If arraySearchedDecks Is Nothing Then Exit Sub
        If arraySearchedDecks.Count <= 0 Then Exit Sub
        EnableDownloadbutton(True)
        Dim intPtr As Integer = 0
        Dim intPtr2 As Integer = 0

        If intCurrentGroupsSet = 0 Then
            ' These loops run 0 To intGroupsLimitInSet, one pass more than there are buttons. The
            ' extra index matches no Case.
            For intPtr = 0 To intGroupsLimitInSet
                Select Case intPtr
                    Case 0
                        CmdSearch0.Text = intPtr.ToString()
                    Case 1
                        CmdSearch1.Text = intPtr.ToString()
                    Case 2
                        CmdSearch2.Text = intPtr.ToString()
                    Case 3
                        CmdSearch3.Text = intPtr.ToString()
                    Case 4
                        CmdSearch4.Text = intPtr.ToString()
                    Case 5
                        CmdSearch5.Text = intPtr.ToString()
                    Case 6
                        CmdSearch6.Text = intPtr.ToString()
                    Case 7
                        CmdSearch7.Text = intPtr.ToString()
                    Case 8
                        CmdSearch8.Text = intPtr.ToString()
                    Case 9
                        CmdSearch9.Text = intPtr.ToString()
                End Select
            Next
        Else
            intPtr = intCurrentGroupsSet * intGroupsLimitInSet
            For intPtr2 = 0 To intGroupsLimitInSet
                Select Case intPtr2
                    Case 0
                        CmdSearch0.Text = intPtr.ToString()
                    Case 1
                        CmdSearch1.Text = intPtr.ToString()
                    Case 2
                        CmdSearch2.Text = intPtr.ToString()
                    Case 3
                        CmdSearch3.Text = intPtr.ToString()
                    Case 4
                        CmdSearch4.Text = intPtr.ToString()
                    Case 5
                        CmdSearch5.Text = intPtr.ToString()
                    Case 6
                        CmdSearch6.Text = intPtr.ToString()
                    Case 7
                        CmdSearch7.Text = intPtr.ToString()
                    Case 8
                        CmdSearch8.Text = intPtr.ToString()
                    Case 9
                        CmdSearch9.Text = intPtr.ToString()
                End Select
                intPtr += 1
            Next
        End If

        'Disable the next button if there are no sets to parse next.
        If intCurrentGroupsSet >= intTotalSetsMade Then
            EnableNextSetButton(False)
        Else
            EnableNextSetButton(True)
        End If
        'Disable the previous button if the current sequence was the first also.
        If (intCurrentGroupsSet <= intInitialGroupAndSet) Then
            EnablePreviousSetButton(False)
        Else
            EnablePreviousSetButton(True)
        End If

        intPtr = intCurrentGroupsSet * intGroupsLimitInSet 'Then intCurrentGroupsSet is 1, 2, ...
        For intPtr2 = 0 To intGroupsLimitInSet
            Select Case intPtr2
                Case 0
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch0.Enabled = False
                    Else
                        CmdSearch0.Enabled = True
                    End If
                Case 1
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch1.Enabled = False
                    Else
                        CmdSearch1.Enabled = True
                    End If
                Case 2
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch2.Enabled = False
                    Else
                        CmdSearch2.Enabled = True
                    End If
                Case 3
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch3.Enabled = False
                    Else
                        CmdSearch3.Enabled = True
                    End If
                Case 4
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch4.Enabled = False
                    Else
                        CmdSearch4.Enabled = True
                    End If
                Case 5
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch5.Enabled = False
                    Else
                        CmdSearch5.Enabled = True
                    End If
                Case 6
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch6.Enabled = False
                    Else
                        CmdSearch6.Enabled = True
                    End If
                Case 7
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch7.Enabled = False
                    Else
                        CmdSearch7.Enabled = True
                    End If
                Case 8
                    If intPtr > intTotalGroupsMade Then
                        CmdSearch8.Enabled = False
                    Else
                        CmdSearch8.Enabled = True
                    End If
                Case 9
                    If (intPtr > intTotalGroupsMade) Then
                        CmdSearch9.Enabled = False
                    Else
                        CmdSearch9.Enabled = True
                    End If
            End Select
            intPtr += 1
        Next

    End Sub

    ''' <summary>
    ''' Moves back one set, never below 0, and relabels the buttons. The result list keeps showing
    ''' the previous group until a group button is clicked.
    ''' </summary>
    Private Sub CmdPrevSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrevSet.Click
        'Setup the previous sequence of grouping the arr data and deploy the controls beneath.
        If intCurrentGroupsSet > 0 Then
            'Must be non-zero set, else if zero, the press start, wont affect anything.
            intCurrentGroupsSet -= 1
        End If
        'Configure the buttons to the current set, up to the number of groups it represents.
        ConfigureGroupsButtons()
    End Sub

    ''' <summary>
    ''' Moves forward one set, never past intTotalSetsMade. As with Previous, only the buttons
    ''' change.
    ''' </summary>
    Private Sub CmdNextSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextSet.Click
        'Setup the next sequence of grouping the arr data and deploy the controls beneath.
        If intCurrentGroupsSet < intTotalSetsMade Then
            intCurrentGroupsSet += 1
        End If
        'Configure the buttons to the current set, up to the number of groups it represents.
        ConfigureGroupsButtons()
    End Sub

    ''' <summary>
    ''' Each group button passes its position 0 to 9, and DisplayFilesByGroupNumber adds the current
    ''' set's offset.
    ''' </summary>
    Private Sub CmdSearch0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch0.Click
        DisplayFilesByGroupNumber(0)
    End Sub

    Private Sub CmdSearch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch1.Click
        DisplayFilesByGroupNumber(1)
    End Sub

    Private Sub CmdSearch2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch2.Click
        DisplayFilesByGroupNumber(2)
    End Sub

    Private Sub CmdSearch3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch3.Click
        DisplayFilesByGroupNumber(3)
    End Sub

    Private Sub CmdSearch4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch4.Click
        DisplayFilesByGroupNumber(4)
    End Sub

    Private Sub CmdSearch5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch5.Click
        DisplayFilesByGroupNumber(5)
    End Sub

    Private Sub CmdSearch6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch6.Click
        DisplayFilesByGroupNumber(6)
    End Sub

    Private Sub CmdSearch7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch7.Click
        DisplayFilesByGroupNumber(7)
    End Sub

    Private Sub CmdSearch8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch8.Click
        DisplayFilesByGroupNumber(8)
    End Sub

    Private Sub CmdSearch9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSearch9.Click
        DisplayFilesByGroupNumber(9)
    End Sub

    ''' <summary>
    ''' Opens a download window for the single selected result. It needs results present and exactly
    ''' one selected row. It reads the file GUID from subitem 1 and looks up the full record with
    ''' GetSearchedRemoteFileObject; an unknown GUID does nothing. Each call opens a new
    ''' FrmP2PDownloadDeck owned by this form.
    ''' </summary>
    Public Sub StartDownloadSelectedFile()
        If arraySearchedDecks Is Nothing Then Exit Sub
        If arraySearchedDecks.Count <= 0 Then Exit Sub
        If LVSearchResults.Items.Count <= 0 Then Exit Sub
        If LVSearchResults.SelectedItems.Count <= 0 Then Exit Sub
        If LVSearchResults.SelectedItems.Count > 1 Then Exit Sub
        'Else, get the item and download the file.
        Dim ListViewObject As ListViewItem = LVSearchResults.SelectedItems(0)
        Dim strFilename As String = ListViewObject.SubItems(0).Text
        Dim strFileGUID As String = ListViewObject.SubItems(1).Text
        If strFileGUID.Length <= 0 Then Exit Sub
        Dim sharedfileinfo As cRemotePeerSearchedFile = GetSearchedRemoteFileObject(strFileGUID)
        If (sharedfileinfo Is Nothing) Then
            Exit Sub
        Else
            'Show the download file window now:
            Dim FrmDownloadTmp As New FrmP2PDownloadDeck
            FrmDownloadTmp.cFileToDownload = sharedfileinfo
            FrmDownloadTmp.Show(Me)
            FrmDownloadTmp.Activate()
            FrmDownloadTmp.BringToFront()
        End If
    End Sub

    Private Sub CmdDownload2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDownload2.Click
        StartDownloadSelectedFile()
    End Sub

    Private Sub CmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDownload.Click
        StartDownloadSelectedFile()
    End Sub

    ''' <summary>
    ''' Delegate types for Me.Invoke. Each matches the signature of the method it wraps, so worker
    ''' threads can run that method on the UI thread. These four serve the upload list.
    ''' </summary>
    Public Delegate Sub LVUploadingAddNewUploadFileItemSafe(ByVal strFileName As String, ByVal FileGUID As String, ByVal UploadGUID As String)
    Public Delegate Sub LVUploadingRemoveUploadFileItemSafe(ByVal UploadGUID As String)
    Public Delegate Sub LVUploadingClearLeftoverFileItemsSafe()
    Public Delegate Sub LVUploadingUpdateUploadFilePercentageSafe(ByVal UploadGUID As String, ByVal percent As Integer)

    ''' <summary>
    ''' These cover logging, result listing, paging resets, status strip updates, button toggles and
    ''' starting or stopping the background workers.
    ''' </summary>
    Public Delegate Sub AddLogLineColoredSafe(ByVal strTextLog As String, ByVal colorobj As Color)
    Public Delegate Sub AddLogLineSafe(ByVal strTextLog As String)
    Public Delegate Sub DisplayFilesByGroupNumberSafe(ByVal intGroupNum As Integer)
    Public Delegate Sub IndexSearchedResultsOnFormSafe(ByVal arrayResults As ArrayList)
    Public Delegate Sub EnableSearchControlsSafe(ByVal booltoggle As Boolean)
    Public Delegate Sub ResetSearchGroupsAndSetsSafe(ByVal boolDelSearchedDecksArray As Boolean)
    Public Delegate Sub SetServerFreshUpdateValuesOnFormSafe(ByVal strNetStatus As String, _
        ByVal boolUpdateCounters As Boolean, ByVal strTotalOnlinePeers As String, _
        ByVal strTotalGlobalFiles As String, ByVal strTotalPeerFiles As String)
    Public Delegate Sub SetNetworkStatusImageSafe(ByVal boolOnline As Boolean)
    Public Delegate Sub EnableConnectButtonSafe(ByVal boolToggle As Boolean)
    Public Delegate Sub ToggleP2PBackgroundWorkersGroup1Safe(ByVal boolToggle As Boolean)

End Class
