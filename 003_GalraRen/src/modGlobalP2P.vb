Imports System.IO

''' <summary>
''' Globals of the P2P deck exchange: the names and messages of the two protocols (the central
''' server's HTTP calls and the peers' TCP requests), the session state, and the helpers that keep
''' the shared and downloaded deck folders and their lists.
''' </summary>
Module modGlobalP2P

#Region "Central server"
    ''' <summary>
    ''' The central server's URL. The "P2P Net." window lists both and preselects the first; any
    ''' other URL can be typed there and set with "Set Server".
    ''' </summary>
    Public Const STRP2PROOTSERVERADDR As String = "http://central.tarotexchange.example/p2p/"
    Public Const STRP2PROOTSERVERADDR2 As String = "http://central2.tarotexchange.example/p2p/"

    ' Commands: each is posted as "command=true" and names the reply element that answers it.
    Public Const STR_PEERHANDSHAKE As String = "PEERHANDSHAKE"
    Public Const STR_PEERREQUESTREGISTER As String = "PEERREGISTER"
    Public Const STR_PEERRECORDUPDATE As String = "PEERRECORDUPDATE"
    Public Const STR_PEERREMOVE As String = "PEERREMOVE"
    Public Const STR_PEERPUBLISHSHAREDFILES As String = "PEERPUBLISHFILES"
    Public Const STR_REMOVEMYSHAREDFILES As String = "PEERREMOVEFILES"
    Public Const STR_REQUESTFRESHVALUES As String = "PEERFRESHVALUES"
    Public Const STR_PEERREQUESTSEARCH As String = "PEERSEARCH"

    ' Fields posted with the commands.
    Public Const STR_PEERUSERNAME As String = "username"
    Public Const STR_PEERGUID As String = "peerguid"
    Public Const STR_PEERWANIPADDRESS As String = "wanipaddress"
    Public Const STR_PEERLANIPADDRESS As String = "lanipaddress"
    Public Const STR_MYACTIVEPORTNUMBER As String = "port"
    Public Const STR_PEERMYXMLSTRINGDATA As String = "xmldata"
    Public Const STR_SEARCHKEYWORD As String = "keyword"

    ' Messages of the replies. They are searched in the reply as regular expressions, so they hold
    ' no pattern characters, and the not-updated message does not contain the updated one.
    Public Const STR_SERVEREXISTSMSG As String = "Tarot P2P central server is alive"
    Public Const STR_PEERREGISTEREDMSG As String = "Peer registered"
    Public Const STR_PEERRECORDUPDATEDMSG As String = "Peer record updated"
    Public Const STR_PEERRECORDNOTUPDATEDMSG As String = "Peer record not updated"
    Public Const STR_PEERREMOVEDMSG As String = "Peer removed"
    Public Const STR_PEERFILESPUBLISHEDMSG As String = "Peer files published"
    Public Const STR_PEERFILESREMOVEDMSG As String = "Peer files removed"

    ' Reply elements of the counters and of a search.
    Public Const STR_TOTALPEERSONLINE As String = "TOTALPEERSONLINE"
    Public Const STR_TOTALGLOBALFILESONSERVER As String = "TOTALGLOBALFILES"
    Public Const STR_TOTALPEERFILESONSERVER As String = "TOTALPEERFILES"
    Public Const STR_TOTALFILESFOUND As String = "TOTALFILESFOUND"

    ' The peer's elements in each file of a search reply, and in a download request.
    Public Const STR_PEERGUIDTAGNAME As String = "PEERGUID"
    Public Const STR_PEERUSERNAMETAGNAME As String = "PEERUSERNAME"
    Public Const STR_PEERIPADDRTAGNAME As String = "PEERIPADDRESS"
    Public Const STR_PEERLANIPADDRESSTAGNAME As String = "PEERLANIPADDRESS"
    Public Const STR_PEERPORTNUMBERTAGNAME As String = "PEERPORTNUMBER"
#End Region

#Region "Peer to peer"
    ' Elements of the requests and replies between peers.
    Public Const STR_COMMANDTAG As String = "P2PCOMMAND"
    Public Const STR_P2PFILEGUIDTAGNAME As String = "P2PFILEGUID"
    Public Const STR_P2PREQUESTDECKTITLE As String = "P2PDECKTITLE"
    Public Const STR_P2PREQUESTDEMOCARD As String = "P2PDEMOCARD"
    Public Const STR_P2PMD5HASHOFBASE64ENCODEDFILEDATA As String = "P2PFILEDATAMD5HASH"
    Public Const STR_P2PCHUNKTAGNAME As String = "P2PCHUNK"
    Public Const STR_P2PCHUNKMD5HASH As String = "P2PCHUNKMD5HASH"
    ' Commands, matched as regular expressions: neither is found inside the other.
    Public Const STR_P2PREQUESTDEMOINFO As String = "P2PREQUESTDEMOINFO"
    Public Const STR_P2PREQUESTFILEDOWNLOAD As String = "P2PREQUESTFILEDOWNLOAD"
    ' Markers sent on their own, each shorter than intSplitSize; the abort pattern is not found
    ' in the completion marker, and the not-found reply is no number.
    Public Const STR_SENDCOMPLETIONMESSAGE As String = "P2P_SEND_COMPLETE"
    Public Const STR_TRANSMISSIONABORTEDMESSAGE As String = "P2P_TRANSMISSION_ABORTED"
    Public Const STR_RESULTFILENOTFOUND As String = "P2P_FILE_NOT_FOUND"
#End Region

    ' Folders in the program's folder.
    Public Const StrGlobal_SharedFilesFolder As String = "SharedDecks"
    Public Const StrGlobal_DownloadsFolder As String = "DownloadedDecks"
    Public Const StrGlobal_DownloadingFolder As String = "DownloadingDecks"

    ' configuration.ini names the host whose ping tells that the internet can be reached.
    Public strP2PIniSection As String = "P2P Exchange Configuration"
    Public strInternetCheckHostIniKey As String = "InternetCheckHost"

    Public myPeerGUID As String = ""
    Public myDefaultServerAddr As String = STRP2PROOTSERVERADDR
    Public myDefaultPort As Integer = 9850
    Public myWANIPAddress As String = ""
    Public myLANIPAddress As System.Net.IPAddress
    Public myFileServer As System.Net.Sockets.TcpListener

    ''' <summary>Characters per TCP chunk.</summary>
    Public intSplitSize As Integer = 8192
    Public intMaxFileServeClientThreads As Integer = 5
    Public intActiveFileServeClientThreads As Integer = 0
    Public intSharedFilesNumbersLimit As Integer = 10
    ''' <summary>Milliseconds between two heartbeats to the central server.</summary>
    Public P2PUpdateServerDelay As Integer = 60000
    ''' <summary>Bytes; a larger deck file is not imported into the shared folder.</summary>
    Public iTotalSharedFileSizeLimit As String = "10485760"

    Public boolIsConnectedToCentralServer As Boolean = False
    Public boolAbortFileServer As Boolean = False
    Public boolAbortGetServerValues As Boolean = False
    Public issharedfilesArrayPresent As Boolean = False
    Public isdownloadedfilesArrayPresent As Boolean = False
    Public isFormP2PExchangeStuffPresent As Boolean = False
    Public strP2PSearchKeyword As String = ""

    ''' <summary>cRemotePeerSearchedFile objects of the last search.</summary>
    Public arraySearchedDecks As New ArrayList
    ''' <summary>
    ''' The shared deck files: names, sizes in bytes and file GUIDs, where the same index is the
    ''' same file.
    ''' </summary>
    Public sharedfilesArray As New ArrayList
    Public sharedfilesSizesArray As New ArrayList
    Public sharedfilesGuidsArray As New ArrayList
    Public downloadedfilesArray As New ArrayList
    Public clsFormP2PExchangeStuff As FormP2PExchangeStuff

    ''' <summary>
    ''' The ping target of IsConnectedToInternet, from configuration.ini; google.com when it is not
    ''' set.
    ''' </summary>
    Public Function ReadInternetCheckHostFromIniFile() As String
        Dim objSettings As New INIFile
        objSettings.LoadINI(AddPathSep(TarotDecks.myAppPath) & strDefaultIniFilename)
        Dim objSection As INIFile.INISection = objSettings.GetSection(strP2PIniSection)
        If objSection IsNot Nothing Then
            Dim objKey As INIFile.INISection.INIKey = objSection.GetKey(strInternetCheckHostIniKey)
            If objKey IsNot Nothing AndAlso objKey.value.Length > 0 Then Return objKey.value
        End If
        Return "google.com"
    End Function

    Public Function GetSharedFilesFolderPath() As String
        Return AddPathSep(GetFullAppStartupPath() & StrGlobal_SharedFilesFolder)
    End Function

    Public Function GetDownloadedFilesFolderPath() As String
        Return AddPathSep(GetFullAppStartupPath() & StrGlobal_DownloadsFolder)
    End Function

    ''' <summary>
    ''' Lists the .zip files of the shared folder. A file's GUID is the MD5 of the user's name and
    ''' the file's bytes, so it stays the same across reindexing and differs between users.
    ''' </summary>
    Public Sub ReindexFilesInSharedFolder()
        Dim arrayNames As New ArrayList
        Dim arraySizes As New ArrayList
        Dim arrayGuids As New ArrayList
        For Each strFile As String In Directory.GetFiles(GetSharedFilesFolderPath(), "*.zip")
            arrayNames.Add(Path.GetFileName(strFile))
            arraySizes.Add(GetFileSize(strFile))
            Using hashProvider As New System.Security.Cryptography.MD5CryptoServiceProvider
                Dim byteUser() As Byte = System.Text.Encoding.UTF8.GetBytes(strActiveUserName)
                Dim byteFile() As Byte = File.ReadAllBytes(strFile)
                hashProvider.TransformBlock(byteUser, 0, byteUser.Length, Nothing, 0)
                hashProvider.TransformFinalBlock(byteFile, 0, byteFile.Length)
                arrayGuids.Add(New Guid(hashProvider.Hash).ToString("N"))
            End Using
        Next
        ' New lists replace the old ones, so a serving thread never reads a list being filled.
        sharedfilesArray = arrayNames
        sharedfilesSizesArray = arraySizes
        sharedfilesGuidsArray = arrayGuids
        issharedfilesArrayPresent = True
    End Sub

    Public Sub ReindexFilesInDownloadedFolder()
        Dim arrayNames As New ArrayList
        For Each strFile As String In Directory.GetFiles(GetDownloadedFilesFolderPath(), "*.zip")
            arrayNames.Add(Path.GetFileName(strFile))
        Next
        downloadedfilesArray = arrayNames
        isdownloadedfilesArrayPresent = True
    End Sub

    ''' <summary>
    ''' Copies a deck file into the shared folder, replacing one of the same name. A file larger
    ''' than iTotalSharedFileSizeLimit is left out. Runs on the import thread, so a failed copy is
    ''' passed over.
    ''' </summary>
    Public Sub ImportFileIntoSharedFolder(ByVal strFilePath As String)
        If GetFileSize(strFilePath) > Double.Parse(iTotalSharedFileSizeLimit) Then Exit Sub
        Try
            File.Copy(strFilePath, GetSharedFilesFolderPath() & Path.GetFileName(strFilePath), True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Deletes a shared deck file and reindexes, so it is no longer published.</summary>
    Public Sub DeleteSharedFile(ByVal strFileName As String)
        File.Delete(GetSharedFilesFolderPath() & strFileName)
        ReindexFilesInSharedFolder()
    End Sub

    Public Sub DeleteDownloadedFile(ByVal strFileName As String)
        File.Delete(GetDownloadedFilesFolderPath() & strFileName)
    End Sub

    Public Sub CopyFileToFolder(ByVal strFilePath As String, ByVal strFolder As String)
        File.Copy(strFilePath, AddPathSep(strFolder) & Path.GetFileName(strFilePath), True)
    End Sub

    ''' <summary>Moves a file into a folder, replacing one of the same name there.</summary>
    Public Sub MoveFileToFolder(ByVal strFilePath As String, ByVal strFolder As String)
        Dim strTarget As String = AddPathSep(strFolder) & Path.GetFileName(strFilePath)
        File.Delete(strTarget)
        File.Move(strFilePath, strTarget)
    End Sub

    Public Sub DisplaySharedDecksWindow()
        If IsP2PSharedDecksWindowOpened = False Then
            TmpFrmP2PSharedDecksWindow = New FrmP2PSharedDecks
        End If
        TmpFrmP2PSharedDecksWindow.Show()
        TmpFrmP2PSharedDecksWindow.Activate()
        TmpFrmP2PSharedDecksWindow.BringToFront()
    End Sub

    Public Sub DisplayDownloadedDecksWindow()
        If IsP2PDownloadedDecksWindowOpened = False Then
            TmpFrmP2PDownloadedDecksWindow = New FrmP2PDownloadedFiles
        End If
        TmpFrmP2PDownloadedDecksWindow.Show()
        TmpFrmP2PDownloadedDecksWindow.Activate()
        TmpFrmP2PDownloadedDecksWindow.BringToFront()
    End Sub

    ''' <summary>1572864 gives "1.50".</summary>
    Public Function BytesToMegabytes(ByVal dblBytes As Double) As String
        Return Format(dblBytes / 1048576, "0.00")
    End Function

    ''' <summary>A row of a deck file list: name, size text and, when given, the file GUID.</summary>
    Public Sub AddListViewFileItem(ByVal lv As ListView, ByVal strName As String, ByVal strSize As String, ByVal strGuid As String)
        Dim LitemTmp As New ListViewItem(strName)
        LitemTmp.SubItems.Add(strSize)
        If strGuid IsNot Nothing Then LitemTmp.SubItems.Add(strGuid)
        LitemTmp.Name = strName
        lv.Items.Add(LitemTmp)
    End Sub

    Public Sub CheckAllListViewFiles(ByVal lv As ListView)
        For Each LitemTmp As ListViewItem In lv.Items
            LitemTmp.Checked = True
        Next
    End Sub

    Public Sub UncheckAllListViewFiles(ByVal lv As ListView)
        For Each LitemTmp As ListViewItem In lv.Items
            LitemTmp.Checked = False
        Next
    End Sub

    ''' <summary>The image as PNG file bytes.</summary>
    Public Function ConvertBitmapToByteArray(ByVal bmp As Bitmap) As Byte()
        Using memstr As New MemoryStream()
            bmp.Save(memstr, Imaging.ImageFormat.Png)
            Return memstr.ToArray()
        End Using
    End Function

End Module
