' Drives this peer's side of a file-sharing protocol with a central server. It works out the
' machine's LAN and WAN addresses and checks that the network is reachable. It then exchanges
' form-encoded POSTs with myDefaultServerAddr to handshake, register, publish or remove
' shared-file lists, fetch totals and search. Every server call takes the same path:
' BuildHttpPostString builds name=value pairs, start_post sends them and returns the body or an
' empty string, and the reply value under the request key is compared with a success message.
' Registration stores a new GUID in myPeerGUID, which the later calls require and which removal
' clears. The rest of the module moves file text between peers over sockets in intSplitSize pieces
' ended by STR_SENDCOMPLETIONMESSAGE, and decodes or saves the bytes received.
Imports System.Net.NetworkInformation

Module modp2pfunctions1

#Region "Peer to Peer File Sharing Related Functions - Connecting to server"

    Public Function P2P_ConnectToServer() As Integer

        Return 0
    End Function

    ''' <summary>
    ''' Steps run in a fixed order, and each must succeed before the next; any failure returns False
    ''' and leaves the abort flags untouched. setupIPVariables has to come first because
    ''' RegisterAtCentralServer sends the addresses it fills.
    ''' </summary>
    Public Function P2P_ConnectToRootServer() As Boolean
        'start with setting up the variables
        Call setupIPVariables()
        If strActiveUserName.Length <= 0 Then
            Return False
        End If
        If Not IsConnectedToInternet() Then
            Return False
        End If
        ' DoHandShakeWithRootServer returns -1 for no reply and 0 for an unexpected reply, and
        ' this check treats both as failure.
        If DoHandShakeWithRootServer() <> 1 Then
            Return False
        End If
        If RegisterAtCentralServer() <> 1 Then
            'register this peer at the central server now...
            Return False
        End If
        ' Both abort flags are lowered only after handshake and registration both succeed.
        boolAbortFileServer = False
        boolAbortGetServerValues = False
        Return True
    End Function
    ''' <summary>
    ''' Returns 1 only when the reply value for STR_PEERREQUESTREGISTER contains
    ''' STR_PEERREGISTEREDMSG, otherwise 0.
    ''' </summary>
    Public Function RegisterAtCentralServer() As Integer
        Dim thisguiddata As String = Guid.NewGuid().ToString("N")

        ' A GUID in "N" format is 32 hex digits with no hyphens, so this test passes. myPeerGUID
        ' is therefore replaced before the server answers, and it stays replaced even if
        ' registration then fails.
        If thisguiddata.Length > 0 Then
            myPeerGUID = thisguiddata
        End If
        ' Pairs are passed in key, value order. The port is formatted as text, and a missing LAN
        ' address is sent as an empty value.
        Dim strBuffer As String = BuildHttpPostString(STR_PEERREQUESTREGISTER, "true", STR_PEERUSERNAME, strActiveUserName, STR_PEERGUID, myPeerGUID, STR_PEERWANIPADDRESS, myWANIPAddress, STR_MYACTIVEPORTNUMBER, String.Format("{0}", myDefaultPort), _
                                                      STR_PEERLANIPADDRESS, If(myLANIPAddress Is Nothing, "", myLANIPAddress.ToString))
        Dim strResult As String = modp2pfunctions1.start_post(myDefaultServerAddr, strBuffer)
        If strResult.Length <= 0 Then
            Return 0
        End If
        strResult = P2P_FindPrimaryElementValueInXmlString(strResult, STR_PEERREQUESTREGISTER)
        If InStringIsMatch(strResult, STR_PEERREGISTEREDMSG) Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Reachability is judged by a single ICMP echo only, to the host named in configuration.ini
    ''' (google.com by default). A network that blocks ping reports no connection even when HTTP works.
    ''' </summary>
    Public Function IsConnectedToInternet() As Boolean
        ' The Try also covers reading the host from the ini file, so a failure there counts as
        ' offline instead of throwing.
        Try
            If VerifyDomainExists(ReadInternetCheckHostFromIniFile()) = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends one ICMP echo with a 9-byte ASCII payload and DontFragment set, and returns True only
    ''' on IPStatus.Success. Name-resolution and other Ping errors surface as exceptions and give
    ''' False.
    ''' </summary>
    Public Function VerifyDomainExists(ByVal DomainName As String) As Boolean
        Dim Sender As Ping = New Ping()
        Dim options As New PingOptions()
        options.DontFragment = True
        Dim data As String = "ping test"
        Dim buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(data)
        ' The timeout is in milliseconds, so an unreachable host can hold the caller for up to 15
        ' seconds.
        Dim timeout As Integer = 15000
        Try
            Dim reply As PingReply = Sender.Send(DomainName, timeout, buffer, options)
            If reply.Status = IPStatus.Success Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' myWANIPAddress ends up an empty string if every lookup service fails, and myLANIPAddress is
    ''' Nothing when no IPv4 address exists; RegisterAtCentralServer sends both as they are.
    ''' </summary>
    Public Sub setupIPVariables()
        myWANIPAddress = getCurrentPeerWANIPAddress()
        myLANIPAddress = GetMyVistaCompatibleIPv4Address()
    End Sub
    ''' <summary>
    ''' Resolves the local host name and returns the first IPv4 entry in the list, skipping IPv6
    ''' entries. With several adapters the choice follows resolver order. Lookup errors are not
    ''' caught here.
    ''' </summary>
    Public Function GetMyVistaCompatibleIPv4Address() As System.Net.IPAddress
        Dim myHostName As String = System.Net.Dns.GetHostName()
        Dim myIPHostEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(myHostName)
        Dim allIPAddresses() As System.Net.IPAddress = myIPHostEntry.AddressList

        For Each thisIPAddress As System.Net.IPAddress In allIPAddresses
            If thisIPAddress.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then
                Return thisIPAddress
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Tries up to three public IP-echo services in turn, moving to the next only when the previous
    ''' one left the result empty. Every exception is swallowed and simply leaves the result empty,
    ''' so the function can return an empty string.
    ''' </summary>
    Public Function getCurrentPeerWANIPAddress() As String
        Dim strReturn As String = ""
        Try
            Dim objHttpWebRequest As System.Net.HttpWebRequest = System.Net.WebRequest.Create("http://whatismyip.com/automation/n09230945.asp")
            Dim objHttpWebResponse As System.Net.HttpWebResponse = objHttpWebRequest.GetResponse()
            Dim st As IO.Stream = objHttpWebResponse.GetResponseStream()
            Dim responseReader As New IO.StreamReader(st)
            strReturn = responseReader.ReadToEnd()
            responseReader.Close()
            responseReader.Dispose()
            st.Close()
            st.Dispose()
            objHttpWebResponse.Close()
        Catch exp As Exception
        End Try
        If strReturn.Length <= 0 Then
            'second method, should be relatively new
            Dim client As New System.Net.WebClient()
            Try
                Dim responseStream As IO.Stream = client.OpenRead("http://www.geekpedia.com/ip.php")
                Dim reader As New IO.StreamReader(responseStream)
                strReturn = reader.ReadToEnd()
                reader.Close()
                reader.Dispose()
                responseStream.Close()
                responseStream.Dispose()
            Catch exp As Exception
            End Try

        End If
        If strReturn.Length <= 0 Then
            'geekpedia.com website giving problems. Use the second WAN ip address online
            Dim myWebClient As New System.Net.WebClient()
            ' This service is asked with a browser-style user-agent header.
            myWebClient.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR1.0.3705;)")
            Dim strPage As String = "http://checkip.dyndns.org/"
            Try
                Dim myStream As IO.Stream = myWebClient.OpenRead(strPage)
                Dim myStreamReader As New IO.StreamReader(myStream)
                Dim strIPCheck As String = myStreamReader.ReadToEnd()
                myStreamReader.Close()
                myStreamReader.Dispose()
                myStream.Close()
                myStream.Dispose()
                ' Strips the known HTML wrapper, the label, spaces and CRLFs, so a page containing
                ' only the labelled address reduces to the bare address. Any other text on the
                ' page is returned as is.
                strIPCheck = strIPCheck.Replace("<html><head><title>Current IP Check</title></head><body>", "").Replace("</body></html>", "").Replace("Current IP Address: ", "").Replace(" ", "").Replace(vbCrLf, "").ToString()
                strReturn = strIPCheck

            Catch exp As Exception

            End Try

        End If

        Return strReturn
    End Function
    ''' <summary>
    ''' Arguments are paired by position: even positions become keys followed by =, odd positions
    ''' become values followed by &amp;. For example, (a, 1, b, 2) gives a=1&amp;b=2&amp;, with a
    ''' trailing ampersand, and an odd count ends with a dangling key=. Values are appended as
    ''' given, without escaping.
    ''' </summary>
    Public Function BuildHttpPostString(ByVal ParamArray args() As String) As String
        Dim strfinalpost As String = ""
        Dim boolIsProp As Boolean = False
        For Each strThing In args
            If Not boolIsProp Then
                strfinalpost = strfinalpost & strThing & "="
                boolIsProp = True
            Else
                strfinalpost = strfinalpost & strThing & "&"
                boolIsProp = False
            End If
        Next
        Return strfinalpost
    End Function
    ''' <summary>
    ''' POSTs the text as UTF-8 form data and returns the whole response body. An empty input or URL
    ''' returns an empty string without making a request. Any network or HTTP error also gives an
    ''' empty string, so callers see failure and an empty reply alike.
    ''' </summary>
    Public Function start_post(ByVal strServerUrl As String, ByVal strInput As String) As String
        If strInput.Length <= 0 Then
            Return ""
        End If
        If strServerUrl.Length <= 0 Then
            Return ""
        End If
        Dim buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(strInput)
        Dim strResponse As String = ""
        Try
            Dim objRequest As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(strServerUrl), System.Net.HttpWebRequest)
            objRequest.Method = "POST"
            Dim objPostStream As System.IO.Stream
            objRequest.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength comes from the UTF-8 byte count, not the character count, because
            ' non-ASCII characters take more than one byte.
            objRequest.ContentLength = buffer.Length
            objPostStream = objRequest.GetRequestStream()
            objPostStream.Write(buffer, 0, buffer.Length)
            objPostStream.Close()
            Dim objHttpWebResponse As System.Net.HttpWebResponse = objRequest.GetResponse()
            Dim st As IO.Stream = objHttpWebResponse.GetResponseStream()
            Dim responseReader As New IO.StreamReader(st)
            strResponse = responseReader.ReadToEnd()
            responseReader.Close()
            responseReader.Dispose()
            st.Close()
            st.Dispose()
            objHttpWebResponse.Close()

        Catch exp As Exception
            Return ""
        End Try
        Return strResponse
    End Function
    ''' <summary>
    ''' Returns -1 for no reply at all. Returns 0 when the handshake value is empty or does not
    ''' contain STR_SERVEREXISTSMSG, and 1 on a match.
    ''' </summary>
    Public Function DoHandShakeWithRootServer() As Integer
        Dim strPostReq As String = BuildHttpPostString(STR_PEERHANDSHAKE, "true")
        Dim strPostResponse As String = start_post(myDefaultServerAddr, strPostReq)
        If strPostResponse.Length <= 0 Then
            Return -1
        End If
        strPostResponse = P2P_FindPrimaryElementValueInXmlString(strPostResponse, STR_PEERHANDSHAKE)
        If strPostResponse.Length <= 0 Then
            Return 0
        End If
        If InStringIsMatch(strPostResponse, STR_SERVEREXISTSMSG) Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns 1 when the server reports the record updated, and -3 when it explicitly reports it
    ''' not updated. Returns 0 for no GUID, no reply or any other answer, so -3 is the only value
    ''' that separates a refusal from a lost reply.
    ''' </summary>
    Public Function UpdateThisPeerInCentralServerRecords() As Integer
        If myPeerGUID.Length <= 0 Then
            Return 0
        End If
        Dim strPostReq As String = BuildHttpPostString(STR_PEERRECORDUPDATE, "true", STR_PEERGUID, myPeerGUID)
        Dim strPostResponse As String = start_post(myDefaultServerAddr, strPostReq)
        If strPostResponse.Length <= 0 Then
            Return 0
        End If
        strPostResponse = P2P_FindPrimaryElementValueInXmlString(strPostResponse, STR_PEERRECORDUPDATE)
        If InStringIsMatch(strPostResponse, STR_PEERRECORDUPDATEDMSG) Then
            Return 1
        ElseIf InStringIsMatch(strPostResponse, STR_PEERRECORDNOTUPDATEDMSG) Then
            Return -3
        Else
            Return 0
        End If

    End Function


    Public Sub DisconnectFromCentralServer()
        RemoveThisPeerFromCentralServer()
    End Sub

    ''' <summary>
    ''' Once any reply arrives, myPeerGUID is cleared whether or not removal was confirmed, so
    ''' GUID-dependent calls then return 0 until the next registration. With no GUID, no
    ''' connectivity or no reply, the GUID is kept.
    ''' </summary>
    Public Function RemoveThisPeerFromCentralServer() As Integer
        If myPeerGUID.Length <= 0 Then
            Return 0
        End If
        ' The ping check comes first, so on a network that blocks ICMP the removal request is
        ' never sent.
        If Not IsConnectedToInternet() Then
            Return 0
        End If
        Dim strPostReq As String = BuildHttpPostString(STR_PEERREMOVE, "true", STR_PEERGUID, myPeerGUID)
        Dim strPostResponse As String = start_post(myDefaultServerAddr, strPostReq)
        If strPostResponse.Length <= 0 Then
            Return 0
        End If
        strPostResponse = P2P_FindPrimaryElementValueInXmlString(strPostResponse, STR_PEERREMOVE)
        If InStringIsMatch(strPostResponse, STR_PEERREMOVEDMSG) Then
            myPeerGUID = ""
            Return 1
        Else
            myPeerGUID = ""
            Return 0
        End If


    End Function

#End Region

#Region "Peer To Peer Base64 Encoding and Decoding"

    ''' <summary>
    ''' Wraps Convert.ToBase64String, which throws ArgumentNullException for a Nothing array.
    ''' </summary>
    Public Function EncodeToBase64StringMSDN(ByVal bInput As Byte()) As String
        Return Convert.ToBase64String(bInput)

    End Function

    ''' <summary>
    ''' Spaces are turned back into '+' before decoding, because a Base64 '+' sent unescaped in form
    ''' data arrives as a space. Malformed input returns Nothing instead of throwing.
    ''' </summary>
    Public Function DecodeBase64StringMSDN(ByVal sInput As String) As Byte()
        ' A count of -1 replaces every match from position 0.
        Dim ToSend As String = Replace(sInput, " ", "+", -1, 0, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline)
        Dim Converted(ToSend.Length + 2) As Byte

        Try
            Converted = Convert.FromBase64String(ToSend)
        Catch exp As Exception
            Return Nothing
        End Try
        Return Converted
    End Function

    ''' <summary>
    ''' Builds a new Regex from the pattern on every call. It then replaces at most count matches,
    ''' with -1 meaning all, starting the search at startPos.
    ''' </summary>
    Public Function Replace(ByVal source As String, _
ByVal matchPattern As String, _
ByVal replaceStr As String, _
ByVal count As Integer, _
ByVal startPos As Integer, _
ByVal options As System.Text.RegularExpressions.RegexOptions) _
As String
        Dim result As String

        ' Construct a Regex and use it to do search and replace operation.

        Dim targetRegex As New System.Text.RegularExpressions.Regex( _
            matchPattern, _
            options)

        result = targetRegex.Replace(source, replaceStr, count, startPos)

        Replace = result

    End Function
#End Region

#Region "Peer To Peer File Sharing - Remote peers messaging with central server"


    ''' <summary>
    ''' Needs both a GUID and boolIsConnectedToCentralServer. The three shared-file arrays are
    ''' turned into XML, then UTF-8 encoded and Base64-encoded so the whole list travels as one form
    ''' value. Returns 1 only when the reply contains STR_PEERFILESPUBLISHEDMSG.
    ''' </summary>
    Public Function PublishPeerSharedFilesInCentralServerRecords() As Integer
        If myPeerGUID.Length <= 0 Then
            Return 0
        End If
        If Not boolIsConnectedToCentralServer Then
            Return 0
        End If
        Dim strMyXmlInfo As String = BuildNewFilesXmlString(sharedfilesArray, sharedfilesSizesArray, sharedfilesGuidsArray)
        ' An empty XML string means there is nothing to publish, and no request is sent.
        If strMyXmlInfo.Length <= 0 Then
            Return 0
        End If
        Dim mySentBuffer() As Byte = System.Text.Encoding.UTF8.GetBytes(strMyXmlInfo)
        Dim mySendString As String = modp2pfunctions1.EncodeToBase64StringMSDN(mySentBuffer)
        Dim strPostReq As String = BuildHttpPostString(STR_PEERPUBLISHSHAREDFILES, "true", STR_PEERGUID, _
myPeerGUID, STR_PEERMYXMLSTRINGDATA, mySendString)
        Dim strPostResponse As String = start_post(myDefaultServerAddr, strPostReq)
        If strPostResponse.Length <= 0 Then
            Return 0
        End If
        strPostResponse = P2P_FindPrimaryElementValueInXmlString(strPostResponse, STR_PEERPUBLISHSHAREDFILES)
        If InStringIsMatch(strPostResponse, STR_PEERFILESPUBLISHEDMSG) Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Unlike publishing, this checks only for a GUID, not boolIsConnectedToCentralServer.
    ''' </summary>
    Public Function RemovePeerSharedFilesFromCentralServerRecords() As Integer
        If myPeerGUID.Length <= 0 Then
            Return 0
        End If
        Dim strPostReq As String = BuildHttpPostString(STR_REMOVEMYSHAREDFILES, "true", STR_PEERGUID, _
myPeerGUID)
        Dim strPostResponse As String = start_post(myDefaultServerAddr, strPostReq)
        If strPostResponse.Length <= 0 Then
            Return 0
        End If
        strPostResponse = P2P_FindPrimaryElementValueInXmlString(strPostResponse, STR_REMOVEMYSHAREDFILES)
        If InStringIsMatch(strPostResponse, STR_PEERFILESREMOVEDMSG) Then
            Return 1
        End If
        Return 0
    End Function



    'The GetFreshP2PUpdateFromServer function allows any connected peer to request to the central server for 
    'the most updated p2p information and this is converted into xml string by the Central server with the 
    'following vital information:
    '   1. Total peers online
    '   2. Total global files available on the server (all the totals of all peers combined
    '   3. Total files of this peer in the list of peers in the Central Server Records
    Public Function GetFreshP2PUpdateFromServer(ByRef strTotalPeers As String, ByRef strTotalGlobalFiles As String, ByRef strtotalpeerfiles As String) As Integer
        If myPeerGUID.Length <= 0 Then
            Return 0
        End If
        Dim strPostReq As String = BuildHttpPostString(STR_REQUESTFRESHVALUES, "true", STR_PEERGUID, _
myPeerGUID)
        Dim strPostResponse As String = start_post(myDefaultServerAddr, strPostReq)
        If strPostResponse.Length <= 0 Then
            Return 0
        End If
        ' The three totals go to the ByRef arguments as raw inner text. 1 is returned once any
        ' reply arrives, and the element values are not checked.
        strTotalPeers = P2P_GetSingleFirstPrimaryElementInnerText(strPostResponse, STR_TOTALPEERSONLINE)
        strTotalGlobalFiles = P2P_GetSingleFirstPrimaryElementInnerText(strPostResponse, STR_TOTALGLOBALFILESONSERVER)
        strtotalpeerfiles = P2P_GetSingleFirstPrimaryElementInnerText(strPostResponse, STR_TOTALPEERFILESONSERVER)
        Return 1
    End Function

    'The SearchKeywordInCentralServerRecords allows any connected peer to search for a keyword including one outside the list of 
    'categories in the host tarot category list. The options are unlimited
    Public Function SearchKeywordInCentralServerRecords(ByVal strKeyword As String) As ArrayList
        ' Returns this empty list when there is no GUID or no reply.
        Dim arrayFilesList As New ArrayList()
        If myPeerGUID.Length <= 0 Then
            Return arrayFilesList
        End If
        Dim strPostReq As String = BuildHttpPostString(STR_PEERREQUESTSEARCH, "true", STR_PEERGUID, _
myPeerGUID, STR_SEARCHKEYWORD, strKeyword)
        Dim strPostResponse As String = start_post(myDefaultServerAddr, strPostReq)
        If strPostResponse.Length <= 0 Then
            Return arrayFilesList
        End If
        Dim intNumberOfFoundFiles As Integer = 0
        Try
            ' A missing or non-numeric total is swallowed and leaves the count at 0, so results
            ' are parsed only when the server reports a positive total.
            intNumberOfFoundFiles = Integer.Parse(P2P_GetSingleFirstPrimaryElementInnerText(strPostResponse, STR_TOTALFILESFOUND))
        Catch exp As Exception
        End Try
        If intNumberOfFoundFiles > 0 Then
            arrayFilesList = P2P_GenerateCompatibleSearchedResultsInfo(strPostResponse)
        End If
        Return arrayFilesList
    End Function
#End Region

#Region "Peer to Peer File Sharing Related Functions - Functions to create files from searched results and backups..."

    ''' <summary>
    ''' Tests a port by binding a new TCP socket to it and closing the socket again; a failed bind,
    ''' such as a port already in use, gives False. The address is the first one DNS returns for the
    ''' any-address string. The answer is a snapshot, since the port is released again before
    ''' returning.
    ''' </summary>
    Public Function isThisLocalPortOpen(ByVal intPortNum As Integer) As Boolean
        Dim returnval As Boolean = False
        Dim tcoListener As New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, _
                                                  Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
        Dim getLocalIPAddress As Net.IPAddress = _
        Net.Dns.Resolve(Net.IPAddress.Any.ToString()).AddressList(0)
        Dim anyEndPoint As New Net.IPEndPoint(getLocalIPAddress, intPortNum)
        Try
            tcoListener.Bind(anyEndPoint)
            If tcoListener.IsBound Then
                returnval = True
            End If
        Catch exp As Exception
            returnval = False
        End Try

        ' Close sits in its own Try so the socket is released whether or not the bind succeeded.
        Try
            tcoListener.Close()
            tcoListener = Nothing
        Catch exp As Exception


        End Try
        Return returnval
    End Function


    ''' <summary>
    ''' Searches arraySearchedDecks in order and returns the first entry whose FileGUID equals
    ''' strGuid. Returns Nothing when the list is empty or nothing matches. Each item must be a
    ''' cRemotePeerSearchedFile, or the For Each cast throws.
    ''' </summary>
    Function GetSearchedRemoteFileObject(ByVal strGuid As String) As cRemotePeerSearchedFile
        If arraySearchedDecks.Count <= 0 Then
            Return Nothing
        End If

        For Each drow As cRemotePeerSearchedFile In arraySearchedDecks
            If drow.FileGUID = strGuid Then
                Return drow
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Cuts the text into pieces of intSplitSize characters, turns each into bytes with the default
    ''' code page and sends them in order. STR_SENDCOMPLETIONMESSAGE is sent last so the receiver
    ''' can tell where the data ends. Pieces are sized in characters, so under a multibyte code page
    ''' a piece can be more than intSplitSize bytes.
    ''' </summary>
    Public Sub SendFileDataInChunks(ByRef thisSocket As Net.Sockets.Socket, ByVal strData As String)
        If thisSocket Is Nothing Then
            Exit Sub
        End If
        If thisSocket.Connected = False Then
            Exit Sub
        End If
        If strData Is Nothing Then
            Exit Sub
        End If
        If strData.Length <= 0 Then
            Exit Sub
        End If
        Dim arrayData As New ArrayList()
        ' CLng rounds, and the loop stops at the Exit For on the short tail rather than at this
        ' bound. With intSplitSize 1000 and 2500 characters, 2.5 rounds to 2 and passes j = 0 to 2
        ' yield 1000, 1000 and 500. With exactly 2000 characters, the third pass finds 0 left and
        ' adds an empty piece.
        Dim ilength As Long = CLng(strData.Length / modGlobalP2P.intSplitSize)
        Dim indexer As Long = 0
        Dim j As Long = 0
        Dim lastchunklen As Long = 0
        If (strData.Length <= modGlobalP2P.intSplitSize) Then
            arrayData.Add(Text.Encoding.Default.GetBytes(strData))
        Else
            For j = 0 To ilength
                lastchunklen = strData.Length - indexer
                If lastchunklen >= modGlobalP2P.intSplitSize Then
                    arrayData.Add(Text.Encoding.Default.GetBytes(strData.Substring(indexer, modGlobalP2P.intSplitSize)))
                    indexer += modGlobalP2P.intSplitSize
                Else
                    arrayData.Add(Text.Encoding.Default.GetBytes(strData.Substring(indexer, lastchunklen)))
                    Exit For
                End If
            Next
        End If
        If arrayData.Count <= 0 Then
            Exit Sub
        End If
        For Each dsendData As Byte() In arrayData
            thisSocket.Send(dsendData, 0, dsendData.Length, Net.Sockets.SocketFlags.None)
        Next
        Dim byteMessage As Byte() = Text.Encoding.Default.GetBytes(STR_SENDCOMPLETIONMESSAGE)
        thisSocket.Send(byteMessage, byteMessage.Length, Net.Sockets.SocketFlags.None)
    End Sub
    ''' <summary>
    ''' Uses the same chunking as SendFileDataInChunks but writes through the client's
    ''' NetworkStream. The connection is rechecked before each write, and a drop or write error ends
    ''' the send quietly, in which case the completion marker is not sent.
    ''' </summary>
    Public Sub TcpSendFileDataInChunks(ByRef objTcpClient As System.Net.Sockets.TcpClient, ByVal strData As String)
        If objTcpClient Is Nothing Then
            Exit Sub
        End If
        If objTcpClient.Connected = False Then
            Exit Sub
        End If
        If strData Is Nothing Then
            Exit Sub
        End If
        If strData.Length <= 0 Then
            Exit Sub
        End If
        Dim arrayData As New ArrayList()
        Dim ilength As Long = CLng(strData.Length / modGlobalP2P.intSplitSize)
        Dim indexer As Long = 0
        Dim j As Long = 0
        Dim lastchunklen As Long = 0
        If (strData.Length <= modGlobalP2P.intSplitSize) Then
            arrayData.Add(Text.Encoding.Default.GetBytes(strData))
        Else
            For j = 0 To ilength
                lastchunklen = strData.Length - indexer
                If lastchunklen >= modGlobalP2P.intSplitSize Then
                    arrayData.Add(Text.Encoding.Default.GetBytes(strData.Substring(indexer, modGlobalP2P.intSplitSize)))
                    indexer += modGlobalP2P.intSplitSize
                Else
                    arrayData.Add(Text.Encoding.Default.GetBytes(strData.Substring(indexer, lastchunklen)))
                    Exit For
                End If
            Next
        End If
        If arrayData.Count <= 0 Then
            Exit Sub
        End If
        Dim objNetStream As Net.Sockets.NetworkStream = objTcpClient.GetStream()
        For Each dsendData As Byte() In arrayData
            If objTcpClient Is Nothing Then
                Return
            End If
            If objTcpClient.Connected = False Then
                Exit Sub
            End If
            Try
                objNetStream.Write(dsendData, 0, dsendData.Length)
            Catch exp3 As Exception
                Exit Sub
            End Try
            ' Each write is followed by a 40 ms pause, so 100 pieces spend at least 4 seconds
            ' sleeping.
            Threading.Thread.Sleep(40)
        Next
        Dim byteMessage As Byte() = Text.Encoding.Default.GetBytes(STR_SENDCOMPLETIONMESSAGE)
        If objTcpClient Is Nothing Then
            Return
        End If
        If objTcpClient.Connected = False Then
            Exit Sub
        End If
        Try
            objNetStream.Write(byteMessage, 0, byteMessage.Length)
        Catch exp3 As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Wraps each piece in its own XML string. The piece's default-code-page bytes are
    ''' Base64-encoded, the MD5 of that Base64 text goes under STR_P2PCHUNKMD5HASH, and the text
    ''' goes in a CDATA element named STR_P2PCHUNKTAGNAME, so every piece carries its own hash.
    ''' Sending and the completion marker work as in TcpSendFileDataInChunks.
    ''' </summary>
    Public Sub TcpSendFileDataInChunksWithChecksum(ByRef objTcpClient As System.Net.Sockets.TcpClient, ByVal strData As String)
        If objTcpClient Is Nothing Then
            Exit Sub
        End If
        If objTcpClient.Connected = False Then
            Exit Sub
        End If
        If strData Is Nothing Then
            Exit Sub
        End If
        If strData.Length <= 0 Then
            Exit Sub
        End If
        Dim arrayData As New ArrayList()
        Dim ilength As Long = CLng(strData.Length / modGlobalP2P.intSplitSize)
        Dim indexer As Long = 0
        Dim j As Long = 0
        Dim lastchunklen As Long = 0
        Dim strNewXMLDataToSend As String = ""
        Dim strOutputText As String = ""
        Dim strOutputMD5Hash As String = ""
        If (strData.Length <= modGlobalP2P.intSplitSize) Then
            If strData.Length <= 0 Then
                Exit Sub
            End If
            strNewXMLDataToSend = P2P_BuildFreshNewXmlString()
            strOutputText = modp2pfunctions1.EncodeToBase64StringMSDN(Text.Encoding.Default.GetBytes(strData))
            ' The hash is computed over the Base64 text, not the raw bytes, so anyone checking it
            ' must hash the CDATA content exactly as received.
            strOutputMD5Hash = GetMD5HashDataFromCommonString(strOutputText)
            strNewXMLDataToSend = P2P_InsertPrimaryElementToXmlString(strNewXMLDataToSend, STR_P2PCHUNKMD5HASH, strOutputMD5Hash)
            strNewXMLDataToSend = P2P_InsertCDataPrimaryElementToXmlString(strNewXMLDataToSend, STR_P2PCHUNKTAGNAME, strOutputText)
            arrayData.Add(Text.Encoding.Default.GetBytes(strNewXMLDataToSend))
        Else

            For j = 0 To ilength
                lastchunklen = strData.Length - indexer
                strNewXMLDataToSend = P2P_BuildFreshNewXmlString()

                If lastchunklen >= modGlobalP2P.intSplitSize Then
                    strOutputText = modp2pfunctions1.EncodeToBase64StringMSDN(Text.Encoding.Default.GetBytes(strData.Substring(indexer, modGlobalP2P.intSplitSize)))
                    strOutputMD5Hash = GetMD5HashDataFromCommonString(strOutputText)
                    strNewXMLDataToSend = P2P_InsertPrimaryElementToXmlString(strNewXMLDataToSend, STR_P2PCHUNKMD5HASH, strOutputMD5Hash)
                    strNewXMLDataToSend = P2P_InsertCDataPrimaryElementToXmlString(strNewXMLDataToSend, STR_P2PCHUNKTAGNAME, strOutputText)
                    ' Base64 plus the XML wrapper make each sent piece longer than intSplitSize,
                    ' so a reader with intSplitSize-sized buffers gets one piece over several
                    ' reads.
                    arrayData.Add(Text.Encoding.Default.GetBytes(strNewXMLDataToSend))
                    indexer += modGlobalP2P.intSplitSize
                Else
                    strOutputText = modp2pfunctions1.EncodeToBase64StringMSDN(Text.Encoding.Default.GetBytes(strData.Substring(indexer, lastchunklen)))
                    strOutputMD5Hash = GetMD5HashDataFromCommonString(strOutputText)
                    strNewXMLDataToSend = P2P_InsertPrimaryElementToXmlString(strNewXMLDataToSend, STR_P2PCHUNKMD5HASH, strOutputMD5Hash)
                    strNewXMLDataToSend = P2P_InsertCDataPrimaryElementToXmlString(strNewXMLDataToSend, STR_P2PCHUNKTAGNAME, strOutputText)
                    arrayData.Add(Text.Encoding.Default.GetBytes(strNewXMLDataToSend))
                    Exit For
                End If
            Next
        End If
        If arrayData.Count <= 0 Then
            Exit Sub
        End If
        Dim objNetStream As Net.Sockets.NetworkStream = objTcpClient.GetStream()
        For Each dsendData As Byte() In arrayData
            If objTcpClient Is Nothing Then
                Return
            End If
            If objTcpClient.Connected = False Then
                Exit Sub
            End If
            Try
                objNetStream.Write(dsendData, 0, dsendData.Length)
            Catch exp3 As Exception
                Exit Sub
            End Try
            Threading.Thread.Sleep(40)
        Next
        Dim byteMessage As Byte() = Text.Encoding.Default.GetBytes(STR_SENDCOMPLETIONMESSAGE)
        If objTcpClient Is Nothing Then
            Return
        End If
        If objTcpClient.Connected = False Then
            Exit Sub
        End If
        Try
            objNetStream.Write(byteMessage, 0, byteMessage.Length)
        Catch exp3 As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reads into buffers of intSplitSize + 1 bytes, because VB array bounds are inclusive. Stops
    ''' when the peer disconnects, a read fails or times out, or a read ends with
    ''' STR_SENDCOMPLETIONMESSAGE. Each stored element is one read's bytes, and read boundaries need
    ''' not line up with the pieces sent.
    ''' </summary>
    Public Function TcpReceiveFileDataInChunks(ByRef objTcpClient As System.Net.Sockets.TcpClient) As ArrayList
        Dim returnArray As New ArrayList()
        If objTcpClient Is Nothing Then
            Return returnArray
        End If
        If objTcpClient.Connected = False Then
            Return returnArray
        End If
        Dim objNetStream As Net.Sockets.NetworkStream = objTcpClient.GetStream()
        ' ReadTimeout is in milliseconds. A sender that goes silent makes Read throw after 20
        ' seconds, which ends the loop with whatever was gathered so far.
        objNetStream.ReadTimeout = 20000
        While objTcpClient.Connected
            Dim buffer(intSplitSize) As Byte
            Dim totreadbytes As Integer = 0
            Try
                totreadbytes = objNetStream.Read(buffer, 0, buffer.Length)
            Catch exp As Exception
                Exit While
            End Try
            If totreadbytes <= 0 Then
                Exit While
            End If
            ' The marker is looked for at the end of every read, since it may arrive joined to the
            ' last chunk; it is cut off, and only the bytes read before it are stored as data.
            Dim strReadValue As String = Text.Encoding.Default.GetString(buffer, 0, totreadbytes)
            Dim boolCompleted As Boolean = strReadValue.EndsWith(modGlobalP2P.STR_SENDCOMPLETIONMESSAGE, StringComparison.Ordinal)
            If boolCompleted Then totreadbytes -= Text.Encoding.Default.GetByteCount(modGlobalP2P.STR_SENDCOMPLETIONMESSAGE)
            ' Trims the buffer to the data length. When a read held only the marker, totreadbytes
            ' is 0, the array becomes empty, and the check below skips it.
            ReDim Preserve buffer(totreadbytes - 1)
            If totreadbytes > 0 Then
                returnArray.Add(buffer)
            End If
            If boolCompleted Then Exit While

        End While
        Return returnArray
    End Function

    ''' <summary>
    ''' Socket version of TcpReceiveFileDataInChunks with the same marker handling. It asks Receive
    ''' for only intSplitSize bytes of its intSplitSize + 1 buffer and sets no timeout of its own. A
    ''' failed Receive leaves totreadbytes at 0.
    ''' </summary>
    Public Function ReceiveFileDataInChunks(ByRef thisSocket As Net.Sockets.Socket) As ArrayList
        Dim returnArray As New ArrayList()
        If thisSocket Is Nothing Then
            Return returnArray
        End If
        If thisSocket.Connected = False Then
            Return returnArray
        End If

        While thisSocket.Connected
            Dim buffer(intSplitSize) As Byte
            Dim totreadbytes As Integer = 0
            Try
                totreadbytes = thisSocket.Receive(buffer, intSplitSize, Net.Sockets.SocketFlags.None)
            Catch exp As Exception

            End Try
            ' Zero bytes means the peer closed the socket or the receive failed.
            If totreadbytes <= 0 Then
                Exit While
            End If
            Dim strReadValue As String = Text.Encoding.Default.GetString(buffer, 0, totreadbytes)
            Dim boolCompleted As Boolean = strReadValue.EndsWith(modGlobalP2P.STR_SENDCOMPLETIONMESSAGE, StringComparison.Ordinal)
            If boolCompleted Then totreadbytes -= Text.Encoding.Default.GetByteCount(modGlobalP2P.STR_SENDCOMPLETIONMESSAGE)
            ReDim Preserve buffer(totreadbytes - 1)
            If totreadbytes > 0 Then
                returnArray.Add(buffer)
            End If
            If boolCompleted Then Exit While

        End While
        Return returnArray
    End Function
    ''' <summary>
    ''' Decodes the bytes with any image format GDI+ reads and copies the result into a new Bitmap.
    ''' The copy is needed because GDI+ requires the source stream to stay open for an image loaded
    ''' from it, and this MemoryStream is closed straight after. Bytes that cannot be decoded give
    ''' Nothing.
    ''' </summary>
    Public Function CreateBitmapFromByteArray(ByRef bitmapbytes As Byte()) As Bitmap
        Dim thisbitmapreturned As Bitmap = Nothing

        Try
            Dim memstr As New IO.MemoryStream(bitmapbytes)
            thisbitmapreturned = New Bitmap(Bitmap.FromStream(memstr))
            memstr.Close()
            memstr.Dispose()
            memstr = Nothing
        Catch exc As Exception

        End Try

        Return thisbitmapreturned

    End Function

    ''' <summary>
    ''' Returns 0 for a missing name or data, or for a path outside the downloads folder. Returns -1
    ''' if the write throws and 1 on success. An existing file is deleted first, and a failed delete
    ''' is ignored.
    ''' </summary>
    Public Function SaveTarotDeckFileBytesToDownloadedFilesFolder(ByVal strFilename As String, ByRef filedata As Byte()) As Integer
        If strFilename Is Nothing Then
            Return 0
        End If
        If strFilename.Length <= 0 Then
            Return 0
        End If
        If filedata Is Nothing Then
            Return 0
        End If
        Dim strFilepath As String = GetDownloadedFilePathInFolder(strFilename)
        If strFilepath Is Nothing Then
            Return 0
        End If
        Try
            IO.File.Delete(strFilepath)
        Catch exp As Exception
        End Try
        Try
            IO.File.WriteAllBytes(strFilepath, filedata)


        Catch exp As Exception
            Return -1
        End Try
        Return 1

    End Function

    ''' <summary>
    ''' Appends the name to the downloads folder path and accepts it only if the full path still
    ''' lies inside that folder. With a base ending in a separator, such as C:\dl\, base &amp; "_"
    ''' gives C:\dl\_, whose directory is C:\dl, and the prefix tested becomes C:\dl\. A name such
    ''' as ..\x resolves above the folder and fails StartsWith. A name resolving to the folder
    ''' itself fails the length test, and any exception gives Nothing.
    ''' </summary>
    Private Function GetDownloadedFilePathInFolder(ByVal strFilename As String) As String
        Try
            Dim strBase As String = GetDownloadedFilesFolderPath()
            Dim strFolder As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(strBase & "_"))
            Dim strFilepath As String = IO.Path.GetFullPath(strBase & strFilename)
            If Not strFolder.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then
                strFolder &= IO.Path.DirectorySeparatorChar
            End If
            If strFilepath.StartsWith(strFolder, StringComparison.OrdinalIgnoreCase) AndAlso strFilepath.Length > strFolder.Length Then
                Return strFilepath
            End If
        Catch exp As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Hashes the default-code-page bytes of the text with MD5 and returns 32 lowercase hex digits,
    ''' two per byte, so byte 0x0F becomes 0f. Returns an empty string if hashing throws.
    ''' </summary>
    Public Function GetMD5HashDataFromCommonString(ByRef data As String) As String
        Dim fmsghash As String = ""
        Dim hashProvider As New System.Security.Cryptography.MD5CryptoServiceProvider
        hashProvider.Initialize()
        Dim bytesHash As Byte()
        Try
            bytesHash = hashProvider.ComputeHash(Text.Encoding.Default.GetBytes(data))
        Catch exp As Exception
            Return ""
        End Try
        For Each byteValue In bytesHash
            fmsghash &= byteValue.ToString("x2")
        Next
        Return fmsghash

    End Function

#End Region

End Module
