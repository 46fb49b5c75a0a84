''' <summary>
''' A form that contacts a remote peer over TCP for one file's demo details (deck title and a sample
''' card image) and then, when the user asks, downloads the whole file, checks its MD5 and saves it
''' to the downloads folder. Two BackgroundWorkers do the network work off the UI thread and reach
''' controls only through Me.Invoke with typed delegates, each call in its own Try so an unreachable
''' form only skips that update. cFileToDownload must be set before the form loads. The demo step
''' sets its boolFileExistsWithServer flag, and the download path runs only when that flag is True.
''' The close, download and abort buttons are switched on and off around each phase, and any close
''' cancels both workers and disposes every control.
''' </summary>
Public Class FrmP2PDownloadDeck

    ''To protect from forcibly being closed by windows close and other closing methods
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Takes the creation parameters the base form would use and returns them with only the
            ' class style replaced; every other window creation setting stays as the base builds
            ' it.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = &H208
            Return cp
        End Get
    End Property

#Region "GobalVariables"
    'Editable
    Public cFileToDownload As cRemotePeerSearchedFile = Nothing
    ''' <summary>
    ''' Started from the Shown handler; its DoWork runs RetrieveDemoInformation, and its
    ''' CancellationPending flag is checked inside that method and raised by ReleaseAllControls.
    ''' </summary>
    Friend WithEvents BGWorkerP2PFirstConnection As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Started by StartTarotDeckFileDownloading; CancellationPending is raised by the abort button
    ''' or by ReleaseAllControls and is polled between steps in DownloadingTarotDeckFile and in the
    ''' chunk read loops.
    ''' </summary>
    Friend WithEvents BGWorkerDownloadTarotDeckFile As New System.ComponentModel.BackgroundWorker
#End Region

#Region "DeleGates"
    ''' <summary>
    ''' Each delegate matches the signature of the UI method it wraps, so worker threads can pass it
    ''' to Me.Invoke with an Object array whose elements bind to the parameters by position.
    ''' </summary>
    Public Delegate Sub AddLogLineSafe(ByVal strTextLog As String)
    Public Delegate Sub AddLogLineColoredSafe(ByVal strTextLog As String, ByVal colorobj As System.Drawing.Color)

    Public Delegate Sub EnableDownloadButtonSafe(ByVal boolToggle As Boolean)
    Public Delegate Sub EnableAbortButtonSafe(ByVal boolToggle As Boolean)
    Public Delegate Sub EnableCloseButtonSafe(ByVal boolToggle As Boolean)

    Public Delegate Sub SetTxtTarotDeckTitleSafe(ByVal strDeckTitle As String)
    Public Delegate Sub SetDemoTarotCardBitmapSafe(ByVal cardBitmap As Bitmap)

    Public Delegate Sub ShowPicBoxNetFileCopyAnimationSafe(ByVal boolToggle As Boolean)

    Public Delegate Sub SetProgressBarValuesSafe(ByVal minValue As Long, ByVal maxValue As Long)
    Public Delegate Sub IncrementProgressBarValueSafe(ByVal Value As Long)
    Public Delegate Sub SetProgressBarValueSafe(ByVal Value As Long)
    ''' <summary>
    ''' When length, position and percent are all zero or less the status counters and bar are
    ''' reset, which is how the zero-filled calls elsewhere clear the display.
    ''' </summary>
    Public Delegate Sub ChangeDownloadStatusTextsSafe(ByVal strNetworkStatus As String, ByVal length As Long, ByVal position As Long, ByVal percent As Integer)
#End Region

#Region "Background Workers"
#Region "P2P Worker To Respond To File Search Results"

    ''' <summary>
    ''' Runs on a worker thread. Only a return of 1 from RetrieveDemoInformation re-enables the
    ''' download button, so the user cannot start a download whose demo step failed.
    ''' </summary>
    Private Sub BGWorkerP2PFirstConnection_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerP2PFirstConnection.DoWork
        Dim addLogLineColoredDel As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim addLogLineDel As New AddLogLineSafe(AddressOf addLogLine)
        Dim enableDownloadButtonDel As New EnableDownloadButtonSafe(AddressOf EnableDownloadButton)
        Dim enableCloseButtonDel As New EnableCloseButtonSafe(AddressOf EnableCloseButton)

        Try
            Me.Invoke(addLogLineColoredDel, New Object() {"Retrieving Tarot Deck Information from remote Peer. Wait a moment...", Color.Navy})
        Catch ex As Exception
        End Try
        ''Disable Download Button
        Try
            Me.Invoke(enableDownloadButtonDel, New Object() {False})
        Catch ex As Exception
        End Try
        ' RetrieveDemoInformation returns 0 for a failed connection, a cancel, a failed send, an
        ' empty reply or the not-found marker, and 1 otherwise.
        If RetrieveDemoInformation() <> 1 Then
            '''' Connect failed....
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Error: Unable to retrieve Demo Information from remote Peer. Please retry.", Color.Red})
            Catch ex As Exception
            End Try

        Else
            '''' Connected + processed succesfully!
            ''activate download button
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Successfully retrieved Tarot Deck Demo Information. Please click on Download Button to begin downloading the Tarot Deck.", Color.Green})
                Me.Invoke(enableDownloadButtonDel, New Object() {True})
            Catch ex As Exception
            End Try

        End If
        ''enable close button
        Try
            ' Runs on every outcome because several early returns inside RetrieveDemoInformation
            ' (cancel, failed send, empty reply) leave the close button disabled.
            Me.Invoke(enableCloseButtonDel, New Object() {True})
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Background Worker btn Download : Porcess Waiting Search Results Chain"

    ''' <summary>
    ''' Drives the full download on a worker thread: toggles the buttons and the network animation
    ''' around DownloadingTarotDeckFile and logs its outcome.
    ''' </summary>
    Private Sub BGWorkerDownloadTarotDeckFile_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerDownloadTarotDeckFile.DoWork
        Dim addLogLineColoredDel As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim addLogLineDel As New AddLogLineSafe(AddressOf addLogLine)

        Dim enableDownloadButtonDel As New EnableDownloadButtonSafe(AddressOf EnableDownloadButton)
        Dim enableAbortButtonDel As New EnableAbortButtonSafe(AddressOf EnableAbortButton)
        Dim enableCloseButtonDel As New EnableCloseButtonSafe(AddressOf EnableCloseButton)

        Dim ShowPicBoxNetFileCopyAnimationDel As New ShowPicBoxNetFileCopyAnimationSafe(AddressOf ShowPicBoxNetFileCopyAnimation)
        Dim changeDownloadStatusTextsDel As New ChangeDownloadStatusTextsSafe(AddressOf ChangeDownloadStatusTexts)

        ' The flag is set only by a successful demo step, so without it the worker ends before
        ' touching any control.
        If cFileToDownload.boolFileExistsWithServer = False Then Exit Sub

        ''disable download button

        Try

            ' Unlike the other UI calls, a failure here ends the worker, so no connection is made
            ' when the form cannot be reached.
            Me.Invoke(enableDownloadButtonDel, New Object() {False})

            Me.Invoke(addLogLineColoredDel, New Object() {"Starting download...", Color.Navy})
        Catch ex As Exception
            Exit Sub
        End Try

        '' animate the network downloading img----------
        Try
            ' The animation stays visible through the transfer and the decoding until the cleanup
            ' block below hides it.
            Me.Invoke(ShowPicBoxNetFileCopyAnimationDel, New Object() {True})
        Catch ex As Exception
        End Try
        ''----------------------------------------------


        If DownloadingTarotDeckFile() <> 1 Then
            '''' Download failed....
            Try
                ' A return of 0 also covers a user cancel; in that case the chunk loop or the
                ' decode loop has already logged the cancellation.
                Me.Invoke(addLogLineColoredDel, New Object() {"Error: There was critical error while downloading the tarot deck. Please retry.", Color.Red})
            Catch ex As Exception
            End Try
        Else
            '''' Download completed succesfully!
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Successfully downloaded Tarot Deck .zip file. The downloaded .zip file was saved in Downloaded files folder. Please close this window and click on Offline Files button to access this file.", Color.Green})
            Catch ex As Exception
            End Try
        End If

        ''-----------------------------------------------------
        '' stop animate the network downloading img----------
        Try
            ' Cleanup runs on success and failure alike: the download button comes back so the
            ' user can retry, and the abort button enabled before the chunk phase is switched off.
            ' One Try covers all four calls, so a failure in one skips the ones after it.
            Me.Invoke(ShowPicBoxNetFileCopyAnimationDel, New Object() {False})
            ''activate download button
            Me.Invoke(enableDownloadButtonDel, New Object() {True})

            ''enable close button
            Me.Invoke(enableCloseButtonDel, New Object() {True})
            ''disable abort button
            Me.Invoke(enableAbortButtonDel, New Object() {False})

        Catch ex As Exception
        End Try
        ''-----------------------------------------------
    End Sub
#End Region

#End Region

#Region "Interfaces Import/Export/Set/Get/Shown/Exported Form Properties"
    '''''------------------------------------------------------------------------------------------------------
    '''''------------------------------------------------------------------------------------------------------
    Public Sub ShowPicBoxNetFileCopyAnimation(ByVal boolToggle As Boolean)
        PBNetFileCopy.Visible = boolToggle
    End Sub
#End Region

#Region "Methods"

#Region "Tcp Network Functions"

    ''' <summary>
    ''' Sends a download request for cFileToDownload, reads the total size, gathers the data chunks,
    ''' joins them as text, checks the MD5 sent by the peer against one computed here over the
    ''' base64 payload, decodes it and saves the bytes under the file's leaf name. Returns 1 on
    ''' success and 0 on any failure or cancel; it reaches controls only through Invoke.
    ''' </summary>
    Public Function DownloadingTarotDeckFile() As Integer
        Dim addLogLineColoredDel As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim changeDownloadStatusTextsDel As New ChangeDownloadStatusTextsSafe(AddressOf ChangeDownloadStatusTexts)

        Dim enableAbortButtonDel As New EnableAbortButtonSafe(AddressOf EnableAbortButton)
        Dim enableCloseButtonDel As New EnableCloseButtonSafe(AddressOf EnableCloseButton)
        Dim setTxtTarotDeckTitleDel As New SetTxtTarotDeckTitleSafe(AddressOf SetTxtTarotDeckTitle)
        Dim setDemoTarotCardBitmapDel As New SetDemoTarotCardBitmapSafe(AddressOf SetDemoTarotCardBitmap)

        Dim incrementProgressBarValueDel As New IncrementProgressBarValueSafe(AddressOf IncrementProgressBarValue)
        Dim setProgressBarValuesDel As New SetProgressBarValuesSafe(AddressOf SetProgressBarValues)
        Dim setProgressBarValueDel As New SetProgressBarValueSafe(AddressOf SetProgressBarValue)

        ''disable close button
        Try
            ' Close stays disabled during the transfer. It is re-enabled here only on a failed
            ' connection, on the not-found reply and on success; the other 0 returns rely on the
            ' calling worker to re-enable it.
            Me.Invoke(enableCloseButtonDel, New Object() {False})
        Catch ex As Exception
        End Try

        ' Returns Nothing after logging its own error when no endpoint can be built or reached.
        Dim TcpClientObj As System.Net.Sockets.TcpClient = CreateTcpClientConnectionToServer()
        Dim objNetStream As System.Net.Sockets.NetworkStream

        If TcpClientObj Is Nothing = True Then
            '' Connect to remote endpoint failed....
            ''enable close button
            Try
                Me.Invoke(enableCloseButtonDel, New Object() {True})
            Catch ex As Exception
            End Try
            Return 0
        End If

        Dim bytebuffer() As Byte

        objNetStream = TcpClientObj.GetStream

        ''send command to the peer that we desire to download a file
        '' then send the file guid for identificatio
        '' build a command to download a file from the server:

        Dim xmlString As String = Nothing
        ' The command element is inserted as the primary element before any children, because each
        ' child is added inside that element by its tag name.
        xmlString = P2P_BuildFreshNewXmlString()
        xmlString = P2P_InsertPrimaryElementToXmlString(xmlString, STR_COMMANDTAG, STR_P2PREQUESTFILEDOWNLOAD)

        xmlString = P2P_AddNewChildElementInPrimaryElementWithValue(xmlString, STR_COMMANDTAG, STR_P2PFILEGUIDTAGNAME, cFileToDownload.FileGUID)
        xmlString = P2P_AddNewChildElementInPrimaryElementWithValue(xmlString, STR_COMMANDTAG, STR_PEERUSERNAMETAGNAME, Module1.strActiveUserName)
        xmlString = P2P_AddNewChildElementInPrimaryElementWithValue(xmlString, STR_COMMANDTAG, STR_PEERGUIDTAGNAME, myPeerGUID)

        xmlString = P2P_AddNewChildElementInPrimaryElementWithValue(xmlString, STR_COMMANDTAG, STR_PEERIPADDRTAGNAME, myWANIPAddress)
        ' With no LAN address known an empty value is sent instead of failing the request.
        xmlString = P2P_AddNewChildElementInPrimaryElementWithValue(xmlString, STR_COMMANDTAG, STR_PEERLANIPADDRESSTAGNAME, If(myLANIPAddress Is Nothing, "", myLANIPAddress.ToString))
        xmlString = P2P_AddNewChildElementInPrimaryElementWithValue(xmlString, STR_COMMANDTAG, STR_PEERPORTNUMBERTAGNAME, myDefaultPort)

        ' Checked before anything is written, so an abort that arrives during the connect never
        ' sends a request.
        If BGWorkerDownloadTarotDeckFile.CancellationPending = True Then
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        ' Encoding.Default is the machine's ANSI code page on .NET Framework; every reply below is
        ' decoded with the same encoding.
        bytebuffer = System.Text.Encoding.Default.GetBytes(xmlString)
        Try
            objNetStream.Write(bytebuffer, 0, bytebuffer.Length)
        Catch ex As Exception
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End Try


        ' A read that waits 10 seconds throws, which the empty Catch below turns into intRead
        ' staying 0.
        objNetStream.ReadTimeout = 10000
        Dim intRead As Integer = 0

        '' receive files total download size
        Dim totalDownloadSize As String = ""
        Dim recvByteBuffer() As Byte
        ' A VB upper bound of 2048 gives 2049 bytes. The single Read takes whatever has arrived so
        ' far, up to that size, as the size reply.
        ReDim recvByteBuffer(2048)

        Try
            intRead = objNetStream.Read(recvByteBuffer, 0, recvByteBuffer.Length)
        Catch exobj As Exception
        End Try


        ' Zero here means a timeout, a read exception or a peer that closed the connection.
        If intRead > 0 Then
            ' The unread tail of the buffer is NUL bytes; they are trimmed so that the not-found
            ' marker compares equal below.
            totalDownloadSize = System.Text.Encoding.Default.GetString(recvByteBuffer).TrimEnd(vbNullChar)
        Else
            '' error
            Me.Invoke(addLogLineColoredDel, New Object() {"Error: Unable to retrieve Total Download Size element. Aborting, retry.", Color.Red})
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        ' Only an exact match counts. If a call inside this Try throws, control falls through to
        ' Long.Parse, which rejects the marker text and returns 0.
        If totalDownloadSize = STR_RESULTFILENOTFOUND Then
            Try
                Me.Invoke(setTxtTarotDeckTitleDel, New Object() {"Error: Tarot Deck .zip file was not found at the remote server side. Aborted."})
                Me.Invoke(addLogLineColoredDel, New Object() {"Error: Error: Tarot Deck .zip file was not found at the remote server side. Aborted.", Color.Red})

                objNetStream.Close()
                objNetStream.Dispose()
                objNetStream = Nothing
                DisposeTcpClientConnection(TcpClientObj)
                Me.Invoke(enableCloseButtonDel, New Object() {True})
                Return 0
            Catch ex As Exception
            End Try
        End If

        Try
            ' For example the text "524288" parses to 524288; empty or non-numeric text throws and
            ' ends the download with 0.
            cFileToDownload.longDownloadBytesSize = Long.Parse(totalDownloadSize)
        Catch ex As Exception
            ''totalDownloadSize Is Not a long value!! Error !
            Me.Invoke(addLogLineColoredDel, New Object() {"Error: Unable to retrieve Total Download Size element. Aborting, retry.", Color.Red})
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End Try

        ' A size of zero or less cannot drive the percent calculation, which divides by this
        ' value.
        If cFileToDownload.longDownloadBytesSize <= 0 Then
            Me.Invoke(addLogLineColoredDel, New Object() {"Error: Unable to retrieve Total Download Size element. Aborting, retry.", Color.Red})
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        If BGWorkerDownloadTarotDeckFile.CancellationPending = True Then
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        Dim downloadedDataString As String = ""
        If BGWorkerDownloadTarotDeckFile.CancellationPending = True Then
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        ''download the file packets

        Try
            ' From here the transfer can take minutes, and the abort button enabled next is the
            ' only way to stop it.
            Me.Invoke(addLogLineColoredDel, New Object() {"Downloading file.... Please wait for some minutes....", Color.Navy})
        Catch ex As Exception
        End Try

        Try
            Me.Invoke(enableAbortButtonDel, New Object() {True})
            ' The bar counts percent while downloading; decoding below sets it to the chunk count.
            Me.Invoke(setProgressBarValuesDel, New Object() {0, 100})
        Catch ex As Exception
        End Try

        ' Returns each received buffer as its own array. The list is empty on cancel, on loss of
        ' the central server link, on the abort marker or when nothing was read.
        Dim chunksList As ArrayList = TcpDownloadFileChunksWithProgressBar(TcpClientObj, cFileToDownload.longDownloadBytesSize)
        If BGWorkerDownloadTarotDeckFile.CancellationPending = True Then
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        ' An empty list means nothing usable arrived, so the status counters are reset and the
        ' connection is dropped.
        If chunksList.Count <= 0 Then
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Critical Error while downloading file data. Maybe corrupt data. Aborted. Please retry downloading.", Color.Red})
            Catch ex As Exception
            End Try
            Try
                Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Network Error or remote peer aborted transmission. Aborted.", 0, 0, 0})
            Catch ex As Exception
            End Try
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        downloadedDataString = ""
        ' Always True at this point because an empty list returned above.
        If chunksList.Count > 0 Then
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"File Download completed, now decoding the file data into it's original form. Please wait...", Color.Navy})
            Catch ex As Exception
            End Try

            ''decode and save each file
            Try
                ' The bar now counts chunks, not percent: with 40 chunks its Maximum becomes 40
                ' and each decoded chunk adds one.
                Me.Invoke(setProgressBarValuesDel, New Object() {0, chunksList.Count})
                Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Decoding downloaded data...", 0, 0, 0})
            Catch ex As Exception
            End Try

            Dim childBytesArray() As Byte
            Dim childDataString As String = ""

            ' Each chunk is a whole fixed-size buffer; where its read was short, the rest of the
            ' buffer is zero bytes.
            For Each childBytesArray In chunksList
                Try
                    ' TrimEnd removes the trailing NUL characters decoded from the zero tail, so
                    ' the joined text carries no NULs between chunks.
                    childDataString = System.Text.Encoding.Default.GetString(childBytesArray).TrimEnd(vbNullChar)
                Catch ex As Exception
                    childDataString = System.Text.Encoding.Default.GetString(childBytesArray)
                End Try

                downloadedDataString &= childDataString

                ' A cancel during decoding is checked once per chunk, before the progress step.
                If BGWorkerDownloadTarotDeckFile.CancellationPending = True Then
                    DisposeTcpClientConnection(TcpClientObj)
                    Me.Invoke(addLogLineColoredDel, New Object() {"Download Aborted: You cancelled the download. You can redownload this file.", Color.Red})
                    Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Tarot Deck downloading cancelled...", 0, 0, 0})
                    Return 0
                End If

                Try
                    Me.Invoke(incrementProgressBarValueDel, New Object() {1})
                Catch ex As Exception
                End Try

            Next
        End If

        Try
            ' Resets the bar for the next phase; the status call after it also sets Value to 0
            ' because all its numbers are zero.
            Me.Invoke(setProgressBarValueDel, New Object() {0})
            Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Decoding done.", 0, 0, 0})
        Catch ex As Exception
        End Try
        ''processing of the data:
        ''find the file data
        ''decode the file
        ''verify file data error
        ''confirm file saving

        Dim fullTarotDeckFileBase64String As String = P2P_GetCData(downloadedDataString, STR_P2PREQUESTFILEDOWNLOAD)
        ' Reads the hash the peer sent beside the payload. The check below computes the MD5 of the
        ' extracted base64 text here and compares the two as plain strings, so they must be
        ' exactly equal.
        Dim fileDataMD5Hash As String = P2P_FindPrimaryElementValueInXmlString(downloadedDataString, STR_P2PMD5HASHOFBASE64ENCODEDFILEDATA)

        ' A mismatch also results when either element is missing from the joined text, and the
        ' download then ends with 0.
        If fileDataMD5Hash <> GetMD5HashDataFromCommonString(fullTarotDeckFileBase64String) Then
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Error: The downloaded file data was corrupt. Unable to save file. Please retry.", Color.Red})

                Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Critical error: Corrupt downloaded data. Aborted.", 0, 0, 0})
            Catch ex As Exception
            End Try
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        Else
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Downloaded file data was not corrupted, continuing to decode it.", Color.Green})
            Catch ex As Exception
            End Try
        End If

        ''decodify the image
        Dim byteFileData() As Byte = DecodeBase64StringMSDN(fullTarotDeckFileBase64String)

        ''save the file
        Dim strSaveFilename As String = GetLeafFileName(cFileToDownload.Filename)
        ' Only the last segment of the peer-supplied name is passed to the save routine; for
        ' example "decks\Major.zip" becomes "Major.zip". An empty or Nothing leaf skips the save
        ' through AndAlso and takes the error branch.
        If Not String.IsNullOrEmpty(strSaveFilename) AndAlso SaveTarotDeckFileBytesToDownloadedFilesFolder(strSaveFilename, byteFileData) = 1 Then
            ''File save successfully!
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Successfully downloaded the Tarot Deck and saved it in the Downloaded files folder.", Color.Green})
                Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Success: File decoded and saved in < " & StrGlobal_DownloadsFolder & " > folder.", 0, 0, 0})
            Catch ex As Exception
            End Try
        Else
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Error while saving the newly downloaded Tarot Deck file in the Downloaded Files folder. Correct System and Application configuration.", Color.Red})

                Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Critical error: Unable to save the downloaded file.", 0, 0, 0})
            Catch ex As Exception
            End Try

            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        ' Success path: the connection is released and close is re-enabled before returning 1.
        DisposeTcpClientConnection(TcpClientObj)

        ''enable close button
        Try
            Me.Invoke(enableCloseButtonDel, New Object() {True})
        Catch ex As Exception
        End Try

        Return 1


    End Function

    ''' <summary>
    ''' Returns Nothing for an empty name, for a path GetFileName rejects with ArgumentException,
    ''' and for "." or "..". A name ending in a separator, such as "folder\", gives an empty string,
    ''' which the caller treats as failure.
    ''' </summary>
    Private Function GetLeafFileName(ByVal strFilename As String) As String
        If String.IsNullOrEmpty(strFilename) Then Return Nothing
        Dim strLeaf As String
        Try
            strLeaf = System.IO.Path.GetFileName(strFilename)
        Catch ex As ArgumentException
            Return Nothing
        End Try
        ' These two leaves name directories, not files, so they are refused.
        If strLeaf = "." OrElse strLeaf = ".." Then Return Nothing
        Return strLeaf
    End Function

    ''' <summary>
    ''' Maximum is set after Minimum; both are Integer properties on the ProgressBar, so the Long
    ''' arguments are converted on assignment.
    ''' </summary>
    Public Sub SetProgressBarValues(ByVal minValue As Long, ByVal maxValue As Long)
        ProgressPercentDone.Minimum = minValue
        ProgressPercentDone.Maximum = maxValue
    End Sub

    Public Sub IncrementProgressBarValue(ByVal Value As Long)
        ' ProgressBar.Increment clamps the result to the bar's Minimum and Maximum, so extra calls
        ' cannot push it past the end.
        ProgressPercentDone.Increment(Value)
    End Sub

    Public Sub SetProgressBarValue(ByVal Value As Long)
        ' A value outside Minimum..Maximum throws ArgumentOutOfRangeException; the callers pass
        ' only 0, which lies in every range set in this form.
        ProgressPercentDone.Value = Value
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Example: length 2,048,000 and position 1,024,000 show "1000 KB"
    ''' downloaded and "1000 KB" remaining, then the bar is set to the given percent.
    ''' </summary>
    Public Sub ChangeDownloadStatusTexts(ByVal strNetworkStatus As String, ByVal length As Long, ByVal position As Long, ByVal percent As Integer)
        TxtNetworkStatus.Text = strNetworkStatus
        If length <= 0 And position <= 0 And percent <= 0 Then
            ' The Integer 0 is converted to the text "0".
            TxtTotalBytesDownloaded.Text = 0
            TxtTotalBytesRemaining.Text = 0
            ProgressPercentDone.Value = 0
        Else
            Dim intRemaniningByes As Double = length - position
            Try
                ' The percent shown here is the bar's value as it stands, which is the one from
                ' the previous update, since the new percent is assigned afterwards.
                TxtTotalBytesDownloaded.Text = Math.Round(position / 1024, 2) & " KB - (" & ProgressPercentDone.Value & "%)"
            Catch ex As Exception
            End Try
            Try
                TxtTotalBytesRemaining.Text = Math.Round(intRemaniningByes / 1024, 2) & " KB"
            Catch ex As Exception
            End Try
            ' A percent above the bar's Maximum throws here; every caller wraps its Invoke in Try,
            ' so the bar then keeps its last value.
            ProgressPercentDone.Value = percent
        End If
    End Sub

    ''' <summary>
    ''' Each of these three setters only switches one button's Enabled state and is called from
    ''' workers through Invoke.
    ''' </summary>
    Public Sub EnableDownloadButton(ByVal boolToggle As Boolean)
        CmdBeginDownload.Enabled = boolToggle
    End Sub

    Public Sub EnableAbortButton(ByVal boolToggle As Boolean)
        CmdAbortDownload.Enabled = boolToggle
    End Sub

    Public Sub EnableCloseButton(ByVal boolToggle As Boolean)
        CmdClose.Enabled = boolToggle
    End Sub

    ''' <summary>
    ''' Picks the endpoint from cFileToDownload. If the peer reports the same WAN address as this
    ''' machine, its LAN address is used; otherwise its WAN address. Either way its active port is
    ''' used. Returns a connected client, or Nothing after logging.
    ''' </summary>
    Public Function CreateTcpClientConnectionToServer() As System.Net.Sockets.TcpClient
        Dim TcpClientObj As System.Net.Sockets.TcpClient = Nothing
        Dim addLogLineColoredDel As New AddLogLineColoredSafe(AddressOf addLogLineColored)

        ''This connection may be for direct peer linking or wan ip link
        ''the cRemotePeerSearchSearchedFile has all info
        ''paths:
        ''same WAN ip: use the lan private ip with port
        ''others, the wan ip is different and then use the wan ip.

        Try
            Dim netIPEndPointObj As System.Net.IPEndPoint
            Dim lanIPAddress As System.Net.IPAddress = Nothing
            Try
                ' A missing, empty or malformed LAN address leaves lanIPAddress as Nothing instead
                ' of failing here.
                lanIPAddress = System.Net.IPAddress.Parse(cFileToDownload.PeerLANIPAddress)
            Catch ex As Exception
                lanIPAddress = Nothing
            End Try

            ' The two WAN addresses are compared as text, so only identical strings choose the LAN
            ' route.
            If cFileToDownload.PeerIPAddress = myWANIPAddress Then
                ''peer on the same wan
                If lanIPAddress Is Nothing = True Then
                    ''cannot link to the unknown peer
                    Try
                        Me.Invoke(addLogLineColoredDel, New Object() {"Cannot connect to peer! The peer is on the same local area network in which this peer exists. But the remote peer hadn't provided a valid local area network ip address! Aborted because there is no other way to link to the unknown peer by his unknown lan ip.", Color.Red})
                    Catch ex As Exception
                    End Try
                    Return Nothing
                End If

                ''create set endpoint with lan ip and port
                netIPEndPointObj = New System.Net.IPEndPoint(lanIPAddress, cFileToDownload.PeerActivePort) ''we'll use the current active port because on the same wan the port will be the same!
            Else
                ''peer is on another wan, use the remote wan ip
                netIPEndPointObj = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(cFileToDownload.PeerIPAddress), cFileToDownload.PeerActivePort)
            End If

            ' A WAN address that IPAddress.Parse rejects throws before this line and is handled by
            ' the outer Catch.
            TcpClientObj = New System.Net.Sockets.TcpClient
            ' Connect blocks until it succeeds or throws; a refused or unreachable endpoint raises
            ' a SocketException caught below.
            TcpClientObj.Connect(netIPEndPointObj)
            Return TcpClientObj
        Catch exobj As Exception
            ' The client is non-Nothing here only when the failure came from Connect itself, after
            ' the object was created.
            If Not TcpClientObj Is Nothing = True Then
                DisposeTcpClientConnection(TcpClientObj)
            End If
            Try
                Me.Invoke(addLogLineColoredDel, New Object() {"Error connecting to Server-Peer for file downloading. Aborted.", Color.Red})
            Catch ex As Exception
            End Try
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' ByRef lets the caller's variable be set to Nothing as well. When the client is already
    ''' Nothing, Close throws NullReferenceException, which the Catch swallows.
    ''' </summary>
    Public Sub DisposeTcpClientConnection(ByRef TcpClientObj As System.Net.Sockets.TcpClient)
        Try
            TcpClientObj.Close()
            TcpClientObj = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Requests the demo details for cFileToDownload's GUID, joins every received chunk as text
    ''' and, unless the reply is the not-found marker, reads the deck title and the base64 demo card
    ''' from it. Returns 1 and sets boolFileExistsWithServer once any other non-empty reply arrives,
    ''' even when the title or image turns out empty.
    ''' </summary>
    Public Function RetrieveDemoInformation() As Integer
        Dim addLogLineColoredDel As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim setTxtTarotDeckTitleDel As New SetTxtTarotDeckTitleSafe(AddressOf SetTxtTarotDeckTitle)
        Dim setDemoTarotCardBitmapDel As New SetDemoTarotCardBitmapSafe(AddressOf SetDemoTarotCardBitmap)
        Dim enableCloseButtonDel As New EnableCloseButtonSafe(AddressOf EnableCloseButton)

        ''disable close button
        Try
            Me.Invoke(enableCloseButtonDel, New Object() {False})
        Catch ex As Exception
        End Try

        ' Cleared first so that a failed retry does not leave a flag from an earlier success,
        ' which would let the download start.
        cFileToDownload.boolFileExistsWithServer = False
        Dim TcpClientObj As System.Net.Sockets.TcpClient = CreateTcpClientConnectionToServer()
        Dim objNetStream As System.Net.Sockets.NetworkStream

        If TcpClientObj Is Nothing = True Then
            '' Connect to remote endpoint failed....
            ''enable close button
            Try
                Me.Invoke(enableCloseButtonDel, New Object() {True})
            Catch ex As Exception
            End Try

            Return 0
        End If

        Dim bytebuffer() As Byte

        objNetStream = TcpClientObj.GetStream

        ''send command to the peer that we desire the demo information of a file
        '' then send the file guid for identificatio

        Dim xmlString As String = Nothing
        xmlString = P2P_BuildFreshNewXmlString()
        xmlString = P2P_InsertPrimaryElementToXmlString(xmlString, STR_COMMANDTAG, STR_P2PREQUESTDEMOINFO)
        xmlString = P2P_AddNewChildElementInPrimaryElementWithValue(xmlString, STR_COMMANDTAG, STR_P2PFILEGUIDTAGNAME, cFileToDownload.FileGUID)

        ' This flag belongs to the first-connection worker and is raised by ReleaseAllControls
        ' when the form closes.
        If BGWorkerP2PFirstConnection.CancellationPending = True Then
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        bytebuffer = System.Text.Encoding.Default.GetBytes(xmlString)
        Try
            objNetStream.Write(bytebuffer, 0, bytebuffer.Length)
        Catch ex As Exception
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End Try

        Dim stringReceived As String = ""
        Dim childDataString As String = ""
        'recieve
        Dim chunksList As ArrayList = TcpReceiveFileDataInChunks(TcpClientObj)
        If BGWorkerP2PFirstConnection.CancellationPending = True Then
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        End If

        If chunksList.Count <= 0 Then
            DisposeTcpClientConnection(TcpClientObj)
            Return 0
        Else
            Dim childBytesArray() As Byte
            For Each childBytesArray In chunksList
                Try
                    ' Strips the NUL tail of each buffer so the joined reply can be compared and
                    ' parsed as one string.
                    childDataString = System.Text.Encoding.Default.GetString(childBytesArray).TrimEnd(vbNullChar)
                Catch ex As Exception
                    childDataString = System.Text.Encoding.Default.GetString(childBytesArray)
                End Try
                stringReceived &= childDataString
            Next
        End If

        ' Only a reply that is exactly the marker counts. A failure inside the Try below falls
        ' through to parsing, which then sets the flag.
        If stringReceived = STR_RESULTFILENOTFOUND Then
            Try
                Me.Invoke(setTxtTarotDeckTitleDel, New Object() {"Error: Tarot Deck .zip file was not found at the remote server side. Aborted."})
                Me.Invoke(addLogLineColoredDel, New Object() {"Error: Error: Tarot Deck .zip file was not found at the remote server side. Aborted.", Color.Red})

                objNetStream.Close()
                objNetStream.Dispose()
                objNetStream = Nothing
                DisposeTcpClientConnection(TcpClientObj)
                Me.Invoke(enableCloseButtonDel, New Object() {True})

                Return 0
            Catch ex As Exception
            End Try
        End If


        ''process the file ino the filesystem dir
        Dim childbyteBuffer() As Byte

        ' The demo card arrives base64-encoded inside a CDATA section and is turned back into
        ' bytes before it becomes a bitmap.
        childbyteBuffer = DecodeBase64StringMSDN(P2P_GetCData(stringReceived, STR_P2PREQUESTDEMOCARD))
        Dim strTarotDeckTitle As String = P2P_FindPrimaryElementValueInXmlString(stringReceived, STR_P2PREQUESTDECKTITLE)
        Try
            Me.Invoke(setTxtTarotDeckTitleDel, New Object() {strTarotDeckTitle})
        Catch ex As Exception
        End Try

        ''set validity
        cFileToDownload.boolFileExistsWithServer = True
        ' The availability flag is already set above, so a bitmap that cannot be built affects
        ' only the picture; SetDemoTarotCardBitmap ignores Nothing.
        Try
            Me.Invoke(setDemoTarotCardBitmapDel, New Object() {CreateBitmapFromByteArray(childbyteBuffer)})
        Catch ex As Exception
        End Try

        ''close connection
        Try
            objNetStream.Close()
            objNetStream.Dispose()
        Catch ex As Exception
        End Try
        ' The stream was closed just above; this releases the client itself.
        DisposeTcpClientConnection(TcpClientObj)

        ''enable close button
        Try
            Me.Invoke(enableCloseButtonDel, New Object() {True})
        Catch ex As Exception
        End Try

        Return 1
    End Function

    ''' <summary>
    ''' Reads the stream into a new buffer of intSplitSize + 1 bytes per pass and adds each buffer
    ''' to the list until the completion marker, a zero read, a read error or a disconnect. Returns
    ''' an empty list on invalid arguments, cancel, loss of the central server link or the abort
    ''' marker. The percent shown is bytes read against maxValue.
    ''' </summary>
    Public Function TcpDownloadFileChunksWithProgressBar(ByRef objTcpClient As System.Net.Sockets.TcpClient, ByVal maxValue As Long) As ArrayList
        ''finished and stable
        Dim addLogLineColoredDel As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim changeDownloadStatusTextsDel As New ChangeDownloadStatusTextsSafe(AddressOf ChangeDownloadStatusTexts)

        Dim arrayListObj As New ArrayList
        If objTcpClient Is Nothing = True Then Return arrayListObj
        If objTcpClient.Connected = False Then Return arrayListObj

        If maxValue <= 0 Then
            ''download failed, invlaid filesize returned from server
            Return arrayListObj
        End If

        Dim longReadBytes As Long = 0

        Try
            Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Downloading...", maxValue, 0, 0})
        Catch ex As Exception
        End Try

        Dim stream As System.Net.Sockets.NetworkStream = objTcpClient.GetStream
        stream.ReadTimeout = 1000 * 10
        While objTcpClient.Connected
            ' A new array each pass is required because the list keeps the array reference;
            ' reusing one buffer would make every entry hold the last read.
            Dim bytes(intSplitSize) As Byte '' session data members

            ''read the data from the server tcp stream
            Dim intBytes As Integer = 0
            If BGWorkerDownloadTarotDeckFile.CancellationPending = True Then
                Me.Invoke(addLogLineColoredDel, New Object() {"Download Aborted: You cancelled the download. You can redownload this file.", Color.Red})
                Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Tarot Deck downloading cancelled...", 0, 0, 0})
                Return New ArrayList
            End If

            ' Losing the central server link ends the transfer even in the middle of a file.
            If modGlobalP2P.boolIsConnectedToCentralServer = False Then
                Return New ArrayList
            End If

            Try
                ' Each Read waits up to 10 seconds; a timeout or socket error ends the loop with
                ' whatever was gathered, which then fails the MD5 check.
                intBytes = stream.Read(bytes, 0, bytes.Length)
            Catch ex As Exception
                Exit While
            End Try
            ' Zero bytes means the peer closed the connection; the data so far then fails the MD5
            ' check.
            If intBytes <= 0 Then
                Exit While
            End If

            ' Only a read no longer than the abort marker is checked for it, and the whole buffer,
            ' zero tail included, is decoded for that test.
            If intBytes <= STR_TRANSMISSIONABORTEDMESSAGE.Length Then
                Dim theResultForCheck As String = System.Text.Encoding.Default.GetString(bytes)
                If InStringIsMatch(theResultForCheck, STR_TRANSMISSIONABORTEDMESSAGE) = True Then
                    Return New ArrayList
                End If
            End If

            ' The completion marker at the end of a read ends the loop. It may arrive joined to the
            ' last chunk, so its bytes are cleared before the read is added and the marker text
            ' never reaches the decoded data.
            Dim resultPacketStr As String = System.Text.Encoding.Default.GetString(bytes, 0, intBytes)
            Dim boolCompleted As Boolean = resultPacketStr.EndsWith(STR_SENDCOMPLETIONMESSAGE, StringComparison.Ordinal)
            If boolCompleted Then
                ' Example: a 1000-byte read ending with a k-byte marker keeps 1000 - k bytes, and
                ' the rest of the buffer is zeroed so the later trim removes it.
                intBytes -= System.Text.Encoding.Default.GetByteCount(STR_SENDCOMPLETIONMESSAGE)
                Array.Clear(bytes, intBytes, bytes.Length - intBytes)
            End If


            ' A read holding only the marker leaves 0 bytes, so nothing is added for it.
            If intBytes > 0 Then
                ''add the next split to the ArrayList
                arrayListObj.Add(bytes)
                Try
                    longReadBytes += intBytes
                    ' The Long product is divided with /, giving a Double that is rounded into
                    ' Int16; 512,000 of 2,048,000 bytes gives 25.
                    Dim percent As Int16 = (longReadBytes * 100) / maxValue
                    Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Downloading...", maxValue, longReadBytes, percent})
                Catch ex As Exception
                End Try
            End If
            If boolCompleted Then Exit While
        End While

        Try
            ' All-zero numbers reset the byte counters and the bar once the loop ends, whatever
            ' the reason it ended.
            Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Ended.", 0, 0, 0})
        Catch ex As Exception
        End Try

        Return arrayListObj
    End Function

    ''' <summary>
    ''' Like the method above, but each read is parsed as XML: its chunk MD5 element must equal the
    ''' MD5 of its CDATA content or an empty list is returned. The completion marker is recognized
    ''' only when it arrives alone in a short read.
    ''' </summary>
    Public Function TcpDownloadFileChunksWithChecksumAndProgressBar(ByRef objTcpClient As System.Net.Sockets.TcpClient, ByVal maxValue As Long) As ArrayList
        ''finished and stable
        Dim addLogLineColoredDel As New AddLogLineColoredSafe(AddressOf addLogLineColored)
        Dim changeDownloadStatusTextsDel As New ChangeDownloadStatusTextsSafe(AddressOf ChangeDownloadStatusTexts)

        Dim arrayListObj As New ArrayList
        If objTcpClient Is Nothing = True Then Return arrayListObj
        If objTcpClient.Connected = False Then Return arrayListObj

        If maxValue <= 0 Then
            ''download failed, invlaid filesize returned from server
            Return arrayListObj
        End If

        Dim longReadBytes As Long = 0

        Dim chunkMd5Hash As String = ""
        Dim chunkData As String = ""
        Dim downloadedXmlString As String = ""
        Try
            Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Downloading...", maxValue, 0, 0})
        Catch ex As Exception
        End Try

        Dim stream As System.Net.Sockets.NetworkStream = objTcpClient.GetStream
        stream.ReadTimeout = 1000 * 10
        While objTcpClient.Connected
            ' Each buffer has 8192 bytes more than the plain method's to leave room for the XML
            ' around the chunk data.
            Dim bytes(intSplitSize + 8192) As Byte '' session data members
            ''read the data from the server tcp stream
            Dim intBytes As Integer = 0

            If BGWorkerDownloadTarotDeckFile.CancellationPending = True Then
                Me.Invoke(addLogLineColoredDel, New Object() {"Download Aborted: You cancelled the download. You can redownload this file.", Color.Red})
                ' maxValue is passed here rather than 0, so the status shows the whole size as
                ' remaining instead of resetting the counters.
                Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Tarot Deck downloading cancelled...", maxValue, 0, 0})
                Return New ArrayList
            End If

            If modGlobalP2P.boolIsConnectedToCentralServer = False Then
                Return New ArrayList
            End If

            Try
                intBytes = stream.Read(bytes, 0, bytes.Length)
            Catch ex As Exception
                Exit While
            End Try
            ' A marker joined to data in the same read is not recognized here and goes on to the
            ' chunk check instead.
            If intBytes <= STR_SENDCOMPLETIONMESSAGE.Length Then
                Dim resultPacketStr As String = System.Text.Encoding.Default.GetString(bytes)
                If InStringIsMatch(resultPacketStr, STR_SENDCOMPLETIONMESSAGE) = True Then
                    Exit While
                End If
            End If
            If intBytes > 0 Then
                ''add the next split to the ArrayList
                ''check the chunkdata
                downloadedXmlString = System.Text.Encoding.Default.GetString(bytes)
                chunkMd5Hash = P2P_FindPrimaryElementValueInXmlString(downloadedXmlString, STR_P2PCHUNKMD5HASH)
                chunkData = P2P_GetCData(downloadedXmlString, STR_P2PCHUNKTAGNAME)
                If chunkMd5Hash <> GetMD5HashDataFromCommonString(chunkData) Then
                    '' error on chunk!.
                    Try
                        Me.Invoke(addLogLineColoredDel, New Object() {"Critical Exception: Downloaded corrupt data, aborting the download. Please retry download again.", Color.Red})
                    Catch ex As Exception
                    End Try
                    Return New ArrayList
                End If

                arrayListObj.Add(bytes)
                Try
                    longReadBytes += intBytes
                    Dim percent As Int16 = (longReadBytes * 100) / maxValue
                    Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Downloading...", maxValue, longReadBytes, percent})
                Catch ex As Exception
                End Try
            End If
        End While

        Try
            Me.Invoke(changeDownloadStatusTextsDel, New Object() {"Ended.", 0, 0, 0})
        Catch ex As Exception
        End Try

        Return arrayListObj
    End Function
#End Region

#Region "Other Methods"
    ''' <summary>
    ''' The title also goes into the window caption, for example "Request Tarot Deck - " followed by
    ''' the deck title.
    ''' </summary>
    Public Sub SetTxtTarotDeckTitle(ByVal strDeckTitle As String)
        TxtDeckTitle.Text = strDeckTitle
        Me.Text = "Request Tarot Deck - " & strDeckTitle
    End Sub

    Public Sub SetDemoTarotCardBitmap(ByVal cardBitmap As Bitmap)
        ' Nothing leaves the current image in place, for instance when the demo bytes could not
        ' form a bitmap.
        If cardBitmap Is Nothing = True Then Exit Sub
        DemoTarotCard.Image = cardBitmap
    End Sub

    ''' <summary>
    ''' Must run on the UI thread; workers reach it through Invoke. The disposed checks let late
    ''' calls from a worker return quietly after the form closes.
    ''' </summary>
    Public Sub addLogLineColored(ByVal strTextLog As String, ByVal colorobj As System.Drawing.Color)
        Dim txtIntLenghtBeforeTxtEntry As Integer = 0

        If Me Is Nothing = True Then
            Exit Sub
        ElseIf Me.IsDisposed Then
            Exit Sub
        End If
        If RTBStatus Is Nothing = True Then
            Exit Sub
        ElseIf RTBStatus.IsDisposed Then
            Exit Sub
        End If
        Try
            ' Past 100 lines the whole log is cleared, not trimmed, so the next line starts a
            ' fresh log.
            If RTBStatus.Lines.Length > 100 Then RTBStatus.Clear()
            txtIntLenghtBeforeTxtEntry = RTBStatus.Text.Length
            RTBStatus.AppendText(strTextLog & vbNewLine)
            RTBStatus.SelectionStart = txtIntLenghtBeforeTxtEntry
            ' The selection runs from the old end of the text to the new end, so only the appended
            ' line takes the color and bold font before the caret moves to the end.
            RTBStatus.SelectionLength = RTBStatus.Text.Length
            RTBStatus.SelectionColor = colorobj
            RTBStatus.SelectionFont = New Font("Arial", 9, FontStyle.Bold)
            RTBStatus.Select(RTBStatus.Text.Length, 0)
            RTBStatus.ScrollToCaret()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same limits as the colored version, but appends without changing the selection's color or
    ''' font.
    ''' </summary>
    Public Sub addLogLine(ByVal strTextLog As String)
        If Me Is Nothing = True Then
            Exit Sub
        ElseIf Me.IsDisposed Then
            Exit Sub
        End If
        If RTBStatus Is Nothing = True Then
            Exit Sub
        ElseIf RTBStatus.IsDisposed Then
            Exit Sub
        End If
        Try
            If RTBStatus.Lines.Length > 100 Then RTBStatus.Clear()
            RTBStatus.AppendText(strTextLog & vbNewLine)
            RTBStatus.Select(RTBStatus.Text.Length, 0)
            RTBStatus.ScrollToCaret()

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "window management"

#Region "Modal Form Close Routine And Declaration"
    ''' <summary>
    ''' CancelAsync only raises CancellationPending, and a running worker sees it at its next check;
    ''' Dispose does not stop DoWork. A worker still running after the controls are disposed hits
    ''' failing Invokes, which its Try blocks absorb.
    ''' </summary>
    Public Sub ReleaseAllControls() '' This form method will release all Threads, increase chances for resource release!
        'release all controls from memory
        'close any open threads
        '----------------------------------------
        'close everything manually!
        '----------------------------------------
        Try
            ' CancelAsync throws InvalidOperationException when WorkerSupportsCancellation is
            ' still False, as happens before a worker was ever started; the Catch covers that.
            BGWorkerP2PFirstConnection.CancelAsync()
            BGWorkerP2PFirstConnection.Dispose()
        Catch ex As Exception
        End Try
        Try
            BGWorkerDownloadTarotDeckFile.CancelAsync()
            BGWorkerDownloadTarotDeckFile.Dispose()
        Catch ex As Exception
        End Try

        ''dispose all form controls
        Module3.DisposeAllFormControls(Me)
        ' Forces a garbage collection right after the controls are released.
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Reached from the close button, from FormClosing and from Load when there is no file to
    ''' download.
    ''' </summary>
    Public Sub CloseP2PDownloadDecksWindow()
        ReleaseAllControls()

        ''now dispose:
        Me.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Every way of closing the window goes through the same release and dispose routine.
    ''' </summary>
    Private Sub FrmP2PDownloadDeck_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.CloseP2PDownloadDecksWindow()
    End Sub

    ''' <summary>
    ''' Without cFileToDownload the form closes at once. FileBytesSize is parsed as a Double for
    ''' display, so non-numeric text there throws during Load.
    ''' </summary>
    Private Sub FrmP2PDownloadDeck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LblAppInfo.Text = My.Application.Info.ProductName & ", " & _
            String.Format("Version {0}", My.Application.Info.Version.ToString())


        If cFileToDownload Is Nothing = True Then
            CloseP2PDownloadDecksWindow()
            Exit Sub
        End If
        TxtDeckSize.Text = Module3.SetBytes(Double.Parse(cFileToDownload.FileBytesSize))

        ''set init state and arrangement:
        '''''''''''''''''''''''''''''''''''''''''''''''
        If IsNavigationWindowOpened = True Then
            ' Places this window 3 pixels to the right of the navigation window, level with its
            ' top.
            Me.Left = FrmNavigationWindow.Right + 3
            Me.Top = FrmNavigationWindow.Top
        End If

    End Sub

    ''' <summary>
    ''' The demo request starts only once the form is visible, so its log lines have a shown window
    ''' to go to.
    ''' </summary>
    Private Sub FrmP2PDownloadDeck_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ''init form window:
        ''''''''''''''''''''''''''''''''''''''''''
        ''''''''this is the begined startup of a p2p search/start download process
        ''''''''''''''''''''''''''''''''''''''''
        BGWorkerP2PFirstConnection.WorkerSupportsCancellation = True
        ' WorkerSupportsCancellation is set first so that ReleaseAllControls can cancel this
        ' worker.
        Me.BGWorkerP2PFirstConnection.RunWorkerAsync()
    End Sub

    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ''close the current form
        CloseP2PDownloadDecksWindow()

    End Sub
#End Region

    ''' <summary>
    ''' The flag set by the demo step gates the download; RunWorkerAsync throws
    ''' InvalidOperationException if this worker is still busy.
    ''' </summary>
    Public Sub StartTarotDeckFileDownloading()
        If cFileToDownload.boolFileExistsWithServer = False Then Exit Sub

        BGWorkerDownloadTarotDeckFile.WorkerSupportsCancellation = True
        Me.BGWorkerDownloadTarotDeckFile.RunWorkerAsync()
    End Sub

    Private Sub CmdBeginDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBeginDownload.Click
        StartTarotDeckFileDownloading()
    End Sub

    ''' <summary>
    ''' Only raises the cancel flag; the transfer stops at its next check, which may wait up to one
    ''' 10-second read timeout.
    ''' </summary>
    Private Sub CmdAbortDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAbortDownload.Click
        ''abort the p2p transfer!
        BGWorkerDownloadTarotDeckFile.CancelAsync()

        CmdAbortDownload.Enabled = False
    End Sub

    Private Sub DemoTarotCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DemoTarotCard.Click
        ' Plays a sound when the demo card is clicked.
        PlayWavSound("cardDrop2.wav")
    End Sub
#End Region
End Class
