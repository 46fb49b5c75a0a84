''' <summary>
''' One file of a central-server search (modXml.vb P2P_GenerateCompatibleSearchedResultsInfo): the
''' deck file and the peer that shares it, all as the reply's text. FrmP2PDownloadDeck sets the two
''' fields: whether the peer answered the demo request, and the size of the download it announced.
''' </summary>
Public Class cRemotePeerSearchedFile
    Public Property Filename As String
    Public Property FileBytesSize As String
    Public Property FileGUID As String
    Public Property PeerGUID As String
    Public Property PeerUserName As String
    Public Property PeerIPAddress As String
    Public Property PeerLANIPAddress As String
    Public Property PeerActivePort As String
    Public boolFileExistsWithServer As Boolean = False
    Public longDownloadBytesSize As Long = 0
End Class
