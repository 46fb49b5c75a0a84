' Stand-in for the central server of GalraRen's P2P deck exchange (the "P2P Net." window), which
' cannot be had here. It answers the client of Module.Peer2PeerFileSharing.OracleFunctions.vb:
' one HTTP POST per call with a form body "key=value&key=value&" taken raw (no URL decoding, so
' Base64 values keep + / =), the command being the key whose value is "true", the peer named by
' its GUID field, and a UTF-8 XML reply under <PEERDATA>. Everything comes from its own state in
' memory: the peers by GUID (user, WAN and LAN address, port, last seen), each peer's published
' deck files, the counters and the keyword search over the files of the live peers. A peer not
' heard from for PeerLifetime is dropped together with its files.
' Start: mono P2PServer.exe http://127.0.0.1:8900/   (it runs until it is stopped)
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

''' <summary>
''' Main starts a CentralServer on the prefix it is given and then blocks its own thread forever, so
''' requests are served only on the background thread that Start creates. That thread takes one
''' request at a time: it reads the body, passes it to Answer, and writes the XML reply. Stop closes
''' the listener, which makes GetContext throw and ends the loop. Answer holds a lock on the peer
''' table for the whole request. Stale peers are dropped only when a request arrives, since no timer
''' does this. A repeated key keeps its last value. A body with no recognised command gets an empty
''' PEERDATA element.
''' </summary>
Public Module Program
    Public Sub Main(ByVal args() As String)
        If args.Length < 1 Then
            Console.WriteLine("Usage: mono P2PServer.exe http://127.0.0.1:8900/")
            Environment.Exit(1)
        End If
        Dim server As New CentralServer(args(0))
        server.Start()
        Console.WriteLine("P2P central server listening on " & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module

Public Class CentralServer

    ' The names and messages of the protocol; they are the values of GalraRen's modGlobalP2P.
    Public Const CMD_HANDSHAKE As String = "PEERHANDSHAKE"
    Public Const CMD_REGISTER As String = "PEERREGISTER"
    Public Const CMD_UPDATE As String = "PEERRECORDUPDATE"
    Public Const CMD_REMOVE As String = "PEERREMOVE"
    Public Const CMD_PUBLISH As String = "PEERPUBLISHFILES"
    Public Const CMD_REMOVEFILES As String = "PEERREMOVEFILES"
    Public Const CMD_FRESHVALUES As String = "PEERFRESHVALUES"
    Public Const CMD_SEARCH As String = "PEERSEARCH"
    Public Const FLD_USERNAME As String = "username"
    Public Const FLD_GUID As String = "peerguid"
    Public Const FLD_WANADDRESS As String = "wanipaddress"
    Public Const FLD_LANADDRESS As String = "lanipaddress"
    Public Const FLD_PORT As String = "port"
    Public Const FLD_XMLDATA As String = "xmldata"
    Public Const FLD_KEYWORD As String = "keyword"
    Public Const MSG_SERVEREXISTS As String = "Tarot P2P central server is alive"
    Public Const MSG_REGISTERED As String = "Peer registered"
    Public Const MSG_UPDATED As String = "Peer record updated"
    Public Const MSG_NOTUPDATED As String = "Peer record not updated"
    Public Const MSG_REMOVED As String = "Peer removed"
    Public Const MSG_PUBLISHED As String = "Peer files published"
    Public Const MSG_FILESREMOVED As String = "Peer files removed"
    Public Const TAG_TOTALPEERS As String = "TOTALPEERSONLINE"
    Public Const TAG_TOTALGLOBALFILES As String = "TOTALGLOBALFILES"
    Public Const TAG_TOTALPEERFILES As String = "TOTALPEERFILES"
    Public Const TAG_TOTALFOUND As String = "TOTALFILESFOUND"
    Public Const TAG_PEERGUID As String = "PEERGUID"
    Public Const TAG_PEERUSERNAME As String = "PEERUSERNAME"
    Public Const TAG_PEERIPADDRESS As String = "PEERIPADDRESS"
    Public Const TAG_PEERLANIPADDRESS As String = "PEERLANIPADDRESS"
    Public Const TAG_PEERPORT As String = "PEERPORTNUMBER"
    ' The file list of modXml.vb: PEERFILES/PEER-FILE0.. holding the name, size and file GUID.
    Public Const TAG_FILES As String = "PEERFILES"
    Public Const TAG_FILE As String = "PEER-FILE"
    Public Const TAG_FILESIZE As String = "PEERFILESIZE"
    Public Const TAG_FILEGUID As String = "PEERFILEGUID"

    ''' <summary>A peer sends its heartbeat every minute; one silent this long is gone.</summary>
    Public PeerLifetime As TimeSpan = TimeSpan.FromMinutes(3)

    Private Class PeerFile
        Public Name As String
        Public Size As String
        Public Guid As String
    End Class

    Private Class Peer
        Public UserName As String
        Public WANAddress As String
        Public LANAddress As String
        Public Port As String
        Public LastSeen As DateTime
        Public Files As New List(Of PeerFile)
    End Class

    Private ReadOnly listener As New HttpListener
    Private ReadOnly peers As New Dictionary(Of String, Peer)

    Public Sub New(ByVal prefix As String)
        listener.Prefixes.Add(prefix)
    End Sub

    Public Sub Start()
        listener.Start()
        Dim thread As New Threading.Thread(AddressOf Serve)
        thread.IsBackground = True
        thread.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        Do
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Exit Do ' stopped
            End Try
            Try
                Dim body As String
                Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
                    body = reader.ReadToEnd()
                End Using
                Dim reply As Byte() = Encoding.UTF8.GetBytes(Answer(body))
                context.Response.ContentType = "text/xml; charset=utf-8"
                context.Response.ContentLength64 = reply.Length
                context.Response.OutputStream.Write(reply, 0, reply.Length)
                context.Response.Close()
            Catch ex As Exception
                Console.WriteLine("Request failed: " & ex.Message)
            End Try
        Loop
    End Sub

    Private Function Answer(ByVal body As String) As String
        Dim fields As New Dictionary(Of String, String)
        For Each part As String In body.Split("&"c)
            Dim iEquals As Integer = part.IndexOf("="c)
            If iEquals > 0 Then fields(part.Substring(0, iEquals)) = part.Substring(iEquals + 1)
        Next
        Dim command As String = {CMD_HANDSHAKE, CMD_REGISTER, CMD_UPDATE, CMD_REMOVE, CMD_PUBLISH, CMD_REMOVEFILES, CMD_FRESHVALUES, CMD_SEARCH} _
            .FirstOrDefault(Function(c) Field(fields, c) = "true")
        Dim guid As String = Field(fields, FLD_GUID)
        Dim root As New XElement("PEERDATA")

        SyncLock peers
            For Each stale As String In peers.Where(Function(p) DateTime.Now - p.Value.LastSeen > PeerLifetime).Select(Function(p) p.Key).ToList()
                peers.Remove(stale)
            Next
            Dim thisPeer As Peer = Nothing
            peers.TryGetValue(guid, thisPeer)
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & If(command, "(no command)") & " " & guid)

            Select Case command
                Case CMD_HANDSHAKE
                    root.Add(New XElement(command, MSG_SERVEREXISTS))
                Case CMD_REGISTER
                    If guid.Length > 0 AndAlso Field(fields, FLD_USERNAME).Length > 0 Then
                        peers(guid) = New Peer With {.UserName = Field(fields, FLD_USERNAME), .WANAddress = Field(fields, FLD_WANADDRESS),
                            .LANAddress = Field(fields, FLD_LANADDRESS), .Port = Field(fields, FLD_PORT), .LastSeen = DateTime.Now}
                        root.Add(New XElement(command, MSG_REGISTERED))
                    Else
                        root.Add(New XElement(command, "Peer not registered: user name and GUID are needed"))
                    End If
                Case CMD_UPDATE
                    If thisPeer IsNot Nothing Then
                        thisPeer.LastSeen = DateTime.Now
                        root.Add(New XElement(command, MSG_UPDATED))
                    Else
                        root.Add(New XElement(command, MSG_NOTUPDATED))
                    End If
                Case CMD_REMOVE
                    root.Add(New XElement(command, If(peers.Remove(guid), MSG_REMOVED, "Peer not removed: unknown GUID")))
                Case CMD_PUBLISH
                    Dim files As List(Of PeerFile) = Nothing
                    Try
                        Dim list As XElement = XDocument.Parse(Encoding.UTF8.GetString(Convert.FromBase64String(Field(fields, FLD_XMLDATA)))).Root.Element(TAG_FILES)
                        files = list.Elements().Select(Function(f) New PeerFile With {.Name = f.Nodes().OfType(Of XText)().First().Value,
                            .Size = f.Element(TAG_FILESIZE).Value, .Guid = f.Element(TAG_FILEGUID).Value}).ToList()
                    Catch ex As Exception
                    End Try
                    If thisPeer IsNot Nothing AndAlso files IsNot Nothing Then
                        thisPeer.Files = files
                        root.Add(New XElement(command, MSG_PUBLISHED))
                    Else
                        root.Add(New XElement(command, "Peer files not published: unknown GUID or unreadable file list"))
                    End If
                Case CMD_REMOVEFILES
                    If thisPeer IsNot Nothing Then
                        thisPeer.Files.Clear()
                        root.Add(New XElement(command, MSG_FILESREMOVED))
                    Else
                        root.Add(New XElement(command, "Peer files not removed: unknown GUID"))
                    End If
                Case CMD_FRESHVALUES
                    root.Add(New XElement(TAG_TOTALPEERS, peers.Count),
                             New XElement(TAG_TOTALGLOBALFILES, peers.Values.Sum(Function(p) p.Files.Count)),
                             New XElement(TAG_TOTALPEERFILES, If(thisPeer Is Nothing, 0, thisPeer.Files.Count)))
                Case CMD_SEARCH
                    ' Only a live peer may search; the keyword is looked for in the file names.
                    Dim keyword As String = Field(fields, FLD_KEYWORD)
                    Dim found As New XElement(TAG_FILES)
                    If thisPeer IsNot Nothing AndAlso keyword.Length > 0 Then
                        For Each entry As KeyValuePair(Of String, Peer) In peers
                            Dim p As Peer = entry.Value
                            For Each f As PeerFile In p.Files.Where(Function(x) x.Name.IndexOf(keyword, StringComparison.OrdinalIgnoreCase) >= 0)
                                found.Add(New XElement(TAG_FILE & found.Elements().Count(), f.Name,
                                    New XElement(TAG_FILESIZE, f.Size), New XElement(TAG_FILEGUID, f.Guid),
                                    New XElement(TAG_PEERGUID, entry.Key), New XElement(TAG_PEERUSERNAME, p.UserName),
                                    New XElement(TAG_PEERIPADDRESS, p.WANAddress), New XElement(TAG_PEERLANIPADDRESS, p.LANAddress),
                                    New XElement(TAG_PEERPORT, p.Port)))
                            Next
                        Next
                    End If
                    root.Add(New XElement(TAG_TOTALFOUND, found.Elements().Count()), found)
            End Select
        End SyncLock

        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & root.ToString(SaveOptions.DisableFormatting)
    End Function

    Private Shared Function Field(ByVal fields As Dictionary(Of String, String), ByVal name As String) As String
        Dim value As String = Nothing
        If fields.TryGetValue(name, value) Then Return value
        Return ""
    End Function

End Class
