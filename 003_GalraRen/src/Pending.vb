Imports System.ComponentModel
Imports System.Drawing.Drawing2D

' Pending.vb: bare declarations of the types that later issues write, with exactly the members
' their callers use, so that GalraRen builds meanwhile. Each entry names the issue that writes it;
' that issue deletes the entry, and this file goes when it is empty. Nothing here counts as done.

' Issue "Spread: the Tarot viewer window, the reading window, the daily card"
Public Class FrmTarotViewer
    Inherits Form
    Friend ToolStripStatusLabel1 As New ToolStripStatusLabel
    Friend ToolStripStatusLabel2 As New ToolStripStatusLabel
    Friend ToolStripStatusLabel3 As New ToolStripStatusLabel
    Public Sub AllLinkLabelsLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    End Sub
    Public Sub CloseTarotViewerWindow()
    End Sub
End Class

' Issue "Spread: the Tarot viewer window, the reading window, the daily card"
Partial Public Class FormTarotViewerStuff
    Public Sub initializeRandomTarotDeck(ByVal parentForm As Form)
    End Sub
    Public Sub initializeSequentialTarotDeck(ByVal parentForm As Form)
    End Sub
End Class

' Issue "Spread: the Tarot viewer window, the reading window, the daily card"
Public Class FrmTarotTell
    Inherits Form
End Class

' Issue "Spread: the Tarot viewer window, the reading window, the daily card"
Public Class FrmCardFullWindow
    Inherits Form
End Class

' Issue "Shuffle, Oracle, Email and Update windows"
Public Class FrmTarotShuffle
    Inherits Form
    Public Sub CloseShuffleWindow()
    End Sub
End Class

' Issue "Shuffle, Oracle, Email and Update windows"
Public Class FrmOracleAnswers
    Inherits Form
    Public Sub CloseOracleAnswersWindow()
    End Sub
End Class

' Issue "Shuffle, Oracle, Email and Update windows"
Public Class FrmEmailMe
    Inherits Form
    Public Sub CloseEmailMeWindow()
    End Sub
End Class

' Issue "Shuffle, Oracle, Email and Update windows"
Public Class FrmUpdateQuarodor
    Inherits Form
    Public Sub CloseUpdateQuarodorWindow()
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class Element
    Public Event PropertyChanged As PropertyChangedEventHandler
    Public Event ElementPainting As EventHandler(Of PaintEventArgs)
    Public Event ElementPainted As System.Windows.Forms.PaintEventHandler
    Public Property Name As String
    Public Property Angle As Single
    Public Property Color As Color
    Public Property Visible As Boolean
    Public Property ClockRadius As Single
    Public Property RelativeRadius As Single
    Public ReadOnly Property Radius As Single
        Get
            Return ClockRadius * RelativeRadius
        End Get
    End Property
    Public ReadOnly Property PivotalPoint As PointF
        Get
            Return New PointF(ClockRadius, ClockRadius)
        End Get
    End Property
    Public Sub New(ByVal name As String, ByVal angle As Single, ByVal col As Color, ByVal visible As Boolean, ByVal relativeRadius As Single, ByVal clockRadius As Single)
    End Sub
    Protected Overridable Sub OnPropertyChanged(ByVal e As PropertyChangedEventArgs)
    End Sub
    Protected Overridable Sub OnElementPainting(ByVal e As PaintEventArgs)
    End Sub
    Protected Overridable Sub OnElementPainted(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
    Public Sub Dispose()
    End Sub
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class Hand
    Inherits Element
    Public Event CustomElementRequest As EventHandler(Of CustomElementEventArgs)
    Public Property Motion As HandMotion
    Public Property Value As Double
    Public Sub New(ByVal name As String, ByVal clockRadius As Single, ByVal relativeRadius As Single, ByVal width As Single, ByVal tail As Single, ByVal degreesPerUnit As Single)
        MyBase.New(name, 90.0F, Color.Black, True, relativeRadius, clockRadius)
    End Sub
    Public Sub UpdateBasePath()
    End Sub
    Friend Sub Paint(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class Marker
    Inherits Element
    Public Event CustomElementRequest As EventHandler(Of CustomElementEventArgs)
    Public Sub New(ByVal name As String, ByVal clockRadius As Single, ByVal relativeRadius As Single, ByVal angle As Single, ByVal col As Color, ByVal width As Single, ByVal length As Single, Optional ByVal visible As Boolean = True)
        MyBase.New(name, angle, col, visible, relativeRadius, clockRadius)
    End Sub
    Public Sub UpdateBasePath()
    End Sub
    Friend Sub Paint(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class PaintAttributes
    Public Event PropertyChanged As PropertyChangedEventHandler
    Public Property PaintObject As PaintObject
    Public Property PenWidth As Single
    Public Sub New(ByVal paintObject As PaintObject)
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class CustomElementEventArgs
    Inherits EventArgs
    Public Property CustomPath As GraphicsPath
    Public Sub Dispose()
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class PaintEventArgs
    Public Property Graphics As Graphics
    Public Property Brush As Brush
    Public Sub New(ByVal g As Graphics, ByVal clip As Rectangle)
    End Sub
    Public Sub Dispose()
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class ElementArrayEditor
End Class

' Issue "The analog Clock control draws and runs"
Public Class ElementArrayConverter
End Class

' Issue "The analog Clock control draws and runs"
Partial Public Class Center
    Private Sub ToStar8()
    End Sub
    Private Sub ToOctagon()
    End Sub
End Class

' Issue "P2P exchange"
Module modGlobalP2P
    Public Const STRP2PROOTSERVERADDR As String = "STRP2PROOTSERVERADDR"
    Public Const STRP2PROOTSERVERADDR2 As String = "STRP2PROOTSERVERADDR2"
    Public Const STR_COMMANDTAG As String = "STR_COMMANDTAG"
    Public Const STR_MYACTIVEPORTNUMBER As String = "STR_MYACTIVEPORTNUMBER"
    Public Const STR_P2PCHUNKMD5HASH As String = "STR_P2PCHUNKMD5HASH"
    Public Const STR_P2PCHUNKTAGNAME As String = "STR_P2PCHUNKTAGNAME"
    Public Const STR_P2PFILEGUIDTAGNAME As String = "STR_P2PFILEGUIDTAGNAME"
    Public Const STR_P2PMD5HASHOFBASE64ENCODEDFILEDATA As String = "STR_P2PMD5HASHOFBASE64ENCODEDFILEDATA"
    Public Const STR_P2PREQUESTDECKTITLE As String = "STR_P2PREQUESTDECKTITLE"
    Public Const STR_P2PREQUESTDEMOCARD As String = "STR_P2PREQUESTDEMOCARD"
    Public Const STR_P2PREQUESTDEMOINFO As String = "STR_P2PREQUESTDEMOINFO"
    Public Const STR_P2PREQUESTFILEDOWNLOAD As String = "STR_P2PREQUESTFILEDOWNLOAD"
    Public Const STR_PEERFILESPUBLISHEDMSG As String = "STR_PEERFILESPUBLISHEDMSG"
    Public Const STR_PEERFILESREMOVEDMSG As String = "STR_PEERFILESREMOVEDMSG"
    Public Const STR_PEERGUID As String = "STR_PEERGUID"
    Public Const STR_PEERGUIDTAGNAME As String = "STR_PEERGUIDTAGNAME"
    Public Const STR_PEERHANDSHAKE As String = "STR_PEERHANDSHAKE"
    Public Const STR_PEERIPADDRTAGNAME As String = "STR_PEERIPADDRTAGNAME"
    Public Const STR_PEERLANIPADDRESS As String = "STR_PEERLANIPADDRESS"
    Public Const STR_PEERLANIPADDRESSTAGNAME As String = "STR_PEERLANIPADDRESSTAGNAME"
    Public Const STR_PEERMYXMLSTRINGDATA As String = "STR_PEERMYXMLSTRINGDATA"
    Public Const STR_PEERPORTNUMBERTAGNAME As String = "STR_PEERPORTNUMBERTAGNAME"
    Public Const STR_PEERPUBLISHSHAREDFILES As String = "STR_PEERPUBLISHSHAREDFILES"
    Public Const STR_PEERRECORDNOTUPDATEDMSG As String = "STR_PEERRECORDNOTUPDATEDMSG"
    Public Const STR_PEERRECORDUPDATE As String = "STR_PEERRECORDUPDATE"
    Public Const STR_PEERRECORDUPDATEDMSG As String = "STR_PEERRECORDUPDATEDMSG"
    Public Const STR_PEERREGISTEREDMSG As String = "STR_PEERREGISTEREDMSG"
    Public Const STR_PEERREMOVE As String = "STR_PEERREMOVE"
    Public Const STR_PEERREMOVEDMSG As String = "STR_PEERREMOVEDMSG"
    Public Const STR_PEERREQUESTREGISTER As String = "STR_PEERREQUESTREGISTER"
    Public Const STR_PEERREQUESTSEARCH As String = "STR_PEERREQUESTSEARCH"
    Public Const STR_PEERUSERNAME As String = "STR_PEERUSERNAME"
    Public Const STR_PEERUSERNAMETAGNAME As String = "STR_PEERUSERNAMETAGNAME"
    Public Const STR_PEERWANIPADDRESS As String = "STR_PEERWANIPADDRESS"
    Public Const STR_REMOVEMYSHAREDFILES As String = "STR_REMOVEMYSHAREDFILES"
    Public Const STR_REQUESTFRESHVALUES As String = "STR_REQUESTFRESHVALUES"
    Public Const STR_RESULTFILENOTFOUND As String = "STR_RESULTFILENOTFOUND"
    Public Const STR_SEARCHKEYWORD As String = "STR_SEARCHKEYWORD"
    Public Const STR_SENDCOMPLETIONMESSAGE As String = "STR_SENDCOMPLETIONMESSAGE"
    Public Const STR_SERVEREXISTSMSG As String = "STR_SERVEREXISTSMSG"
    Public Const STR_TOTALFILESFOUND As String = "STR_TOTALFILESFOUND"
    Public Const STR_TOTALGLOBALFILESONSERVER As String = "STR_TOTALGLOBALFILESONSERVER"
    Public Const STR_TOTALPEERFILESONSERVER As String = "STR_TOTALPEERFILESONSERVER"
    Public Const STR_TOTALPEERSONLINE As String = "STR_TOTALPEERSONLINE"
    Public Const STR_TRANSMISSIONABORTEDMESSAGE As String = "STR_TRANSMISSIONABORTEDMESSAGE"
    Public Const StrGlobal_DownloadingFolder As String = "StrGlobal_DownloadingFolder"
    Public Const StrGlobal_DownloadsFolder As String = "StrGlobal_DownloadsFolder"
    Public Const StrGlobal_SharedFilesFolder As String = "StrGlobal_SharedFilesFolder"
    Public myPeerGUID As String = ""
    Public myDefaultServerAddr As String = STRP2PROOTSERVERADDR
    Public myDefaultPort As Integer
    Public myWANIPAddress As String = ""
    Public myLANIPAddress As System.Net.IPAddress
    Public myFileServer As System.Net.Sockets.TcpListener
    Public intSplitSize As Integer
    Public intMaxFileServeClientThreads As Integer
    Public intActiveFileServeClientThreads As Integer
    Public intSharedFilesNumbersLimit As Integer
    Public P2PUpdateServerDelay As Integer
    Public iTotalSharedFileSizeLimit As String = "0"
    Public boolIsConnectedToCentralServer As Boolean
    Public boolAbortFileServer As Boolean
    Public boolAbortGetServerValues As Boolean
    Public issharedfilesArrayPresent As Boolean
    Public isdownloadedfilesArrayPresent As Boolean
    Public isFormP2PExchangeStuffPresent As Boolean
    Public strP2PSearchKeyword As String = ""
    Public arraySearchedDecks As New ArrayList
    Public sharedfilesArray As New ArrayList
    Public sharedfilesSizesArray As New ArrayList
    Public sharedfilesGuidsArray As New ArrayList
    Public downloadedfilesArray As New ArrayList
    Public clsFormP2PExchangeStuff As FormP2PExchangeStuff
    Public Function GetSharedFilesFolderPath() As String
        Return ""
    End Function
    Public Function GetDownloadedFilesFolderPath() As String
        Return ""
    End Function
    Public Sub ReindexFilesInSharedFolder()
    End Sub
    Public Sub ReindexFilesInDownloadedFolder()
    End Sub
    Public Sub ImportFileIntoSharedFolder(ByVal strFilePath As String)
    End Sub
    Public Sub DeleteSharedFile(ByVal strFileName As String)
    End Sub
    Public Sub DeleteDownloadedFile(ByVal strFileName As String)
    End Sub
    Public Sub CopyFileToFolder(ByVal strFilePath As String, ByVal strFolder As String)
    End Sub
    Public Sub MoveFileToFolder(ByVal strFilePath As String, ByVal strFolder As String)
    End Sub
    Public Sub DisplaySharedDecksWindow()
    End Sub
    Public Sub DisplayDownloadedDecksWindow()
    End Sub
    Public Function BytesToMegabytes(ByVal dblBytes As Double) As String
        Return ""
    End Function
    Public Sub AddListViewFileItem(ByVal lv As ListView, ByVal strName As String, ByVal strSize As String, ByVal strGuid As String)
    End Sub
    Public Sub CheckAllListViewFiles(ByVal lv As ListView)
    End Sub
    Public Sub UncheckAllListViewFiles(ByVal lv As ListView)
    End Sub
    Public Function ConvertBitmapToByteArray(ByVal bmp As Bitmap) As Byte()
        Return Nothing
    End Function
End Module

' Issue "P2P exchange"
Public Class cRemotePeerSearchedFile
    Public Property Filename As String
    Public Property FileBytesSize As String
    Public Property FileGUID As String
    Public Property PeerGUID As String
    Public Property PeerUserName As String
    Public Property PeerIPAddress As String
    Public Property PeerLANIPAddress As String
    Public Property PeerActivePort As String
    Public boolFileExistsWithServer As Boolean
    Public longDownloadBytesSize As Long
End Class

' Issue "The analog Clock control draws and runs"
Partial Public Class Clock
    Private Sub SetClockRectangle()
    End Sub
End Class
