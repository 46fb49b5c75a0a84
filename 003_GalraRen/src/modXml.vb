Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System.Xml

Module modXml

    ''' <summary>
    ''' The open and close tags must name the same element, or the fresh document is not
    ''' well-formed.
    ''' </summary>
    Public Const strPeerRootTagOpen As String = "<PEERDATA>"
    Public Const strPeerRootTagClose As String = "</PEERDATA>"

    'file tag names...parent and child
    Public STR_FILESPRIMARYTAGNAME As String = "PEERFILES"
    ''' <summary>
    ''' A running number is appended to this name, giving PEER-FILE0, PEER-FILE1 and so on. Writing
    ''' and reading both build the tag this way, so the two must stay in step.
    ''' </summary>
    Public STR_FILENAMETAGNAME As String = "PEER-FILE"
    Public STR_FILESIZETAGNAME As String = "PEERFILESIZE"
    Public STR_FILEGUIDTAGNAME As String = "PEERFILEGUID"

    Public Function P2P_BuildFreshNewXmlString() As String
        ' Produces <?xml version="1.0" encoding="UTF-8"?><PEERDATA></PEERDATA>. Chr(34) is the
        ' double quote, and every primary element is later inserted inside this root.
        Return "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?>" & strPeerRootTagOpen & strPeerRootTagClose
    End Function

    Public Function P2P_LoadXmlFileIntoBuffer(ByVal strXmlFilePath As String) As String
        Dim objXmlDoc As XmlDocument
        Dim strTempBuf As String

        strTempBuf = ""

        Try
            objXmlDoc = New XmlDocument
            ' With no resolver, DTD and external entity references in the file are not fetched
            ' from disk or network while loading.
            objXmlDoc.XmlResolver = Nothing
            objXmlDoc.Load(strXmlFilePath)
            ' InnerXml includes the XML declaration, so the result can be passed straight back
            ' into these helpers or saved.
            strTempBuf = objXmlDoc.InnerXml
        Catch ex As Exception
            strTempBuf = ""
            Debug.Print(ex.Message)
            ' Any failure, including a missing or malformed file, gives the same "" result.
            Return strTempBuf
        End Try
        Return strTempBuf
    End Function

    Public Function P2P_SaveStringDataToXmlFile(ByVal strInput As String, ByVal strXmlFilePath As String) As Integer
        Dim iRetVal As Integer
        Dim objXmlDoc As XmlDocument

        ' False converts to 0 under Option Strict Off. The function returns 1 on success and 0 on
        ' failure.
        iRetVal = False

        Try
            objXmlDoc = New XmlDocument
            objXmlDoc.XmlResolver = Nothing
            ' The string is parsed before saving, so text that is not well-formed XML never
            ' overwrites the file.
            objXmlDoc.LoadXml(strInput)
            objXmlDoc.Save(strXmlFilePath)
            iRetVal = 1
        Catch ex As Exception
            Debug.Print(ex.Message)
            iRetVal = 0
        End Try

        Return iRetVal
    End Function

    'All my XML data processing begins with data validation folks
    'every function that can throw an exception should be called within a TRY CATCH handler
    Public Function P2P_IsValidXmlString(ByVal strInput As String) As Boolean

        ' Empty input is rejected before parsing.
        If strInput.Length <= 0 Then
            Return False
        End If

        Dim objXml As New XmlDocument
        objXml.XmlResolver = Nothing
        Try
            objXml.LoadXml(strInput)
        Catch ex As Exception
            Debug.Print(ex.Message)
            Return False
        End Try

        Return True

    End Function

    'general function to insert new primary element
    Public Function P2P_InsertPrimaryElementToXmlString(ByVal strInput As String, ByVal strElementName As String, ByVal strElementValue As String) As String
        'If successful, function returns the complete XML string including new primary element
        'If failure, empty string is returned

        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlNewNode As XmlElement
        Dim strTempBuf As String

        strTempBuf = "" 'function call will fail by default

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return strTempBuf
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement

            ' CreateElement throws for names that are not valid XML names, such as one containing
            ' a space. The catch then returns "".
            objXmlNewNode = objXml.CreateElement(strElementName)
            objXmlNewNode.InnerText = strElementValue
            ' The new element is appended as the last child of the root.
            objXmlRootNode.AppendChild(objXmlNewNode)
            strTempBuf = objXml.InnerXml
        Catch ex As Exception
            Debug.Print(ex.Message)
            strTempBuf = ""
        End Try

        'return the completed product
        Return strTempBuf
    End Function

    'general function to insert a new primary element containing CData section...very useful for filenames and pathnames
    Public Function P2P_InsertCDataPrimaryElementToXmlString(ByVal strInput As String, ByVal strElementName As String, ByVal strCData As String) As String

        'This is a general function that inserts a primary (i.e. parent or first level child) element to the passed XML string
        'Upon success, the entire XML string including the new primary element is returned by the function
        'In case of failure, an empty string is returned

        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlNewNode As XmlElement
        Dim objXmlNewCDataNode As XmlCDataSection
        Dim strTempBuf As String

        strTempBuf = "" 'function call will fail by default

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return strTempBuf
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement

            objXmlNewNode = objXml.CreateElement(strElementName)
            objXmlRootNode.AppendChild(objXmlNewNode)

            ' CDATA keeps characters such as & and < literal, which is why file and path names go
            ' here.
            objXmlNewCDataNode = objXml.CreateCDataSection(strCData)
            objXmlNewNode.AppendChild(objXmlNewCDataNode)

            strTempBuf = objXml.InnerXml
        Catch ex As Exception
            Debug.Print(ex.Message)
            strTempBuf = ""
        End Try

        'return the completed product
        Return strTempBuf
    End Function

    'general function to check for the existence of a primary element
    Public Function P2P_CheckPrimaryElementExistsInXmlString(ByVal strInput As String, ByVal strElementName As String) As Boolean
        'If the specified primary element exists in the XML string, function returns true, else it returns false

        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlNodeList As XmlNodeList
        Dim ex As Exception

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return False
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement

            ' GetElementsByTagName matches at any depth, including the root element itself, not
            ' only first-level children.
            objXmlNodeList = objXml.GetElementsByTagName(strElementName)

            If objXmlNodeList.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex
            Return False
        End Try
    End Function

    'general function to count the number of same primary elements. THis is to be used for relatives like files, folders, etc
    Public Function P2P_CountSamePrimaryElementsFromXmlString(ByVal strInput As String, ByVal strElementName As String) As Integer
        'If successful, function returns the number of elements in the XML string
        'If failure, function returns -1

        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlNodeList As XmlNodeList
        Dim ex As Exception

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return -1
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement

            ' Nested elements with the same name are counted too. -1 is returned only for invalid
            ' input or an exception, never for zero matches.
            objXmlNodeList = objXml.GetElementsByTagName(strElementName)

            If objXmlNodeList.Count > 0 Then
                Return objXmlNodeList.Count
            Else
                Return 0
            End If
        Catch ex
            Return -1
        End Try
    End Function

    Public Function P2P_FindPrimaryElementValueInXmlString(ByVal strInput As String, ByVal strElementName As String) As String
        'Checks the contnets of a Primary XML tag and returns the value as a string

        Dim objXml As XmlDocument
        Dim blnElementFound As Boolean
        Dim strTempBuf As String

        strTempBuf = ""

        If Not P2P_IsValidXmlString(strInput) Then
            ' This function returns String, so -1 converts to "-1". Invalid XML gives "-1", while
            ' a missing element gives "".
            Return -1
        Else
            objXml = New XmlDocument
        End If

        ' Existence is tested at any depth, but the read that follows only looks at direct
        ' children of the root. An element that exists only deeper in the tree therefore still
        ' yields "".
        blnElementFound = P2P_CheckPrimaryElementExistsInXmlString(strInput, strElementName)
        If blnElementFound = True Then
            strTempBuf = P2P_GetSingleFirstPrimaryElementInnerText(strInput, strElementName)
        Else
            Return ""
        End If

        Return strTempBuf
    End Function

    'get exact inner text of element. GetElementsByTagName yields xml nodelist which cannot be read off...so 
    'the need for this function to get text off the element
    Public Function P2P_GetSingleFirstPrimaryElementInnerText(ByVal strInput As String, ByVal strElementName As String) As String
        'If successful, function returns compatible string for the inner text of the specified element
        'If failure, function returns empty string

        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlOneAndOnlyNodeIfAny As XmlNode
        Dim strTempBuf As String

        strTempBuf = ""

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return strTempBuf
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement

            'set the objXmlOneAndOnlyNodeIfAny to the specified element
            objXmlOneAndOnlyNodeIfAny = objXmlRootNode.SelectSingleNode(strElementName)

            'Set return data to the InnerText
            strTempBuf = objXmlOneAndOnlyNodeIfAny.FirstChild.Value
        Catch ex As Exception
            Debug.Print(ex.Message)
            strTempBuf = "" 'Try-> Incase of target element not found
        End Try

        'Return the freshly extracted element
        Return strTempBuf

    End Function

    'general function to return the child element of a primary element. This is like a getter
    Public Function P2P_GetChildElementInnerTextFromPrimaryElement(ByVal strInput As String, ByVal strPrimaryElementName As String, ByVal strChildElementName As String) As String
        'returns inner text of specified child element under specified parent element

        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlOneAndOnlyNodeIfAny As XmlNode
        Dim strTempBuf As String

        strTempBuf = ""

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return strTempBuf
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement

            'set the objXmlOneAndOnlyNodeIfAny to the specified element
            objXmlOneAndOnlyNodeIfAny = objXmlRootNode.SelectSingleNode(strPrimaryElementName & "/" & strChildElementName)
            'Set return data to the InnerText
            strTempBuf = objXmlOneAndOnlyNodeIfAny.FirstChild.Value()
        Catch ex As Exception
            Debug.Print(ex.Message)
            Return ""
        End Try

        'Return the freshly extracted element
        Return strTempBuf
    End Function

    'adds a fresh new child to the specified primary element
    Public Function P2P_AddNewChildElementInPrimaryElementWithValue(ByVal strInput As String, ByVal strPrimaryElementName As String, _
    ByVal strChildElementName As String, ByVal strChildElementValue As String) As String

        'add child to the specified parent primary element with user specified inner text
        'On success, entire modified XML string is returned
        'On failure, empty string is returned

        Dim strTempBuf As String
        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlNodeList As XmlNodeList
        Dim objXmlNewNode As XmlElement
        Dim ex As Exception

        strTempBuf = ""

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return strTempBuf
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement
            ' The new child goes under the first element with this name found anywhere in the
            ' document. If no such element exists, the result stays "".
            objXmlNodeList = objXml.GetElementsByTagName(strPrimaryElementName)
            'array of elements with the same tag arranged consecutively for traversal 
            If objXmlNodeList Is Nothing Then
                Return strTempBuf
            End If

            If objXmlNodeList.Count > 0 Then
                objXmlNewNode = objXml.CreateElement(strChildElementName)
                objXmlNewNode.InnerText = strChildElementValue
                objXmlNodeList(0).AppendChild(objXmlNewNode)
                strTempBuf = objXml.InnerXml
            End If
        Catch ex
            Debug.Print(ex.Message)
            Return ""
        End Try

        Return strTempBuf
    End Function

    'function to count the number of sharedfilesinfo records in the downloaded items
    Public Function P2P_CountFilesFromFileElement(ByVal strInput As String) As Integer
        'returns the MAX count of files under the <FILES></FILES> element
        'function returns -1 on bad input
        'otherwise an integer value is returned with 0 being no files or at least there's no well-formed file element
        'any other integer showing the number of sharedfilesinfo elements having proper data in downloaded info string

        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlParentNode As XmlNode
        Dim iFileCount As Integer
        Dim ex As Exception

        iFileCount = 0 'default initializer

        If Not P2P_IsValidXmlString(strInput) Then
            Return -1
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            'load document
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement

            'set the objXmlOneAndOnlyNodeIfAny to the specified element
            objXmlParentNode = objXmlRootNode.SelectSingleNode(STR_FILESPRIMARYTAGNAME)
            'Set return data to the InnerText
            iFileCount = objXmlParentNode.ChildNodes.Count 'get the maximum number of shared files records
            Return iFileCount
        Catch ex
            Debug.Print(ex.Message)
            Return iFileCount
        End Try

    End Function

    'adds a fresh new child to a child of the specified primary element
    Public Function P2P_AddNewChildElementInParentChildElementInPrimaryElementWithValue(ByVal strInput As String, ByVal strPrimaryElementName As String, ByVal strParentChildElementName As String, _
    ByVal strChildElementName As String, ByVal strChildElementValue As String) As String

        'add child to the specified parent child element under the specified primary element with user specified inner text
        'On success, entire modified XML string is returned
        'On failure, empty string is returned


        Dim strTempBuf As String
        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlNodeList As XmlNodeList
        Dim objXmlNewNode As XmlElement
        Dim myXmlNode As XmlNode
        Dim ex As Exception

        strTempBuf = ""

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return strTempBuf
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement
            objXmlNodeList = objXml.GetElementsByTagName(strPrimaryElementName)
            'array of elements with the same tag arranged consecutively for traversal 
            If objXmlNodeList Is Nothing Then
                Return strTempBuf
            End If

            If objXmlNodeList.Count > 0 Then
                ' Only the first matching primary element is searched, and only its direct
                ' children. If the named child is absent, AppendChild fails and "" is returned.
                myXmlNode = objXmlNodeList(0).SelectSingleNode(strParentChildElementName)
                objXmlNewNode = objXml.CreateElement(strChildElementName)
                objXmlNewNode.InnerText = strChildElementValue
                myXmlNode.AppendChild(objXmlNewNode)
                strTempBuf = objXml.InnerXml
            End If
        Catch ex
            Debug.Print(ex.Message)
            Return ""
        End Try

        Return strTempBuf

    End Function

    'takes data from pre-populated arraylists and feeds the strings into the XML string
    Public Function BuildNewFilesXmlString(ByVal arrayFilenames As ArrayList, ByVal arrayFileSizes As ArrayList, _
    ByVal arrayFileGuids As ArrayList) As String

        Dim sharedFilesInfoXmlString As String
        Dim strFilesize As String 'BS
        Dim strFileGuid As String 'FG
        Dim iFileCount As Integer 'hold the count value

        Dim iFileIndex As Integer


        sharedFilesInfoXmlString = ""
        '---------------------------------------------------
        'validate input
        If arrayFilenames Is Nothing Or arrayFileSizes Is Nothing Or arrayFileGuids Is Nothing Then
            Return sharedFilesInfoXmlString
        End If
        'good death trap. no point going further if we don't have all the required information
        If arrayFilenames.Count <= 0 Or arrayFileSizes.Count <= 0 Or arrayFileGuids.Count <= 0 Then
            Return sharedFilesInfoXmlString
        End If

        sharedFilesInfoXmlString = P2P_BuildFreshNewXmlString() 'fresh new xml string
        ' Creates an empty PEERFILES element, which all file entries are added under.
        sharedFilesInfoXmlString = P2P_InsertPrimaryElementToXmlString(sharedFilesInfoXmlString, STR_FILESPRIMARYTAGNAME, "") 'all files will come under the FILES primary element

        iFileCount = 0
        iFileIndex = 0
        strFileGuid = ""

        ' The three lists are read in parallel by position, so the size and GUID lists must be at
        ' least as long as the filename list. An empty name is skipped without using a number, but
        ' iFileIndex still advances so sizes and GUIDs stay lined up with their names. For
        ' example, names {"a","","c"} produce PEER-FILE0 from index 0 and PEER-FILE1 from index 2.
        For Each sTemp As String In arrayFilenames
            If sTemp.Length > 0 Then

                ' Every step parses the current string again and returns "" on failure. After one
                ' failure, all later steps see invalid input and also return "", so a single bad
                ' step empties the whole result.
                sharedFilesInfoXmlString = P2P_AddNewChildElementInPrimaryElementWithValue(sharedFilesInfoXmlString, STR_FILESPRIMARYTAGNAME, STR_FILENAMETAGNAME & iFileCount, sTemp)

                strFilesize = ""

                If iFileIndex >= arrayFilenames.Count Then
                    iFileIndex -= 1
                    ' The "G" format writes a plain number, so 1048576 becomes "1048576".
                    strFilesize = String.Format("{0:G}", arrayFileSizes.Item(iFileIndex))
                Else
                    strFilesize = String.Format("{0:G}", arrayFileSizes.Item(iFileIndex))
                End If

                sharedFilesInfoXmlString = P2P_AddNewChildElementInParentChildElementInPrimaryElementWithValue(sharedFilesInfoXmlString, STR_FILESPRIMARYTAGNAME, _
                                            STR_FILENAMETAGNAME & iFileCount, STR_FILESIZETAGNAME, strFilesize)

                If iFileIndex >= arrayFilenames.Count Then
                    iFileIndex -= 1
                    ' Item returns Object, and Option Strict Off lets it convert to String here
                    ' without a cast.
                    strFileGuid = arrayFileGuids.Item(iFileIndex)
                Else
                    strFileGuid = arrayFileGuids.Item(iFileIndex)
                End If

                sharedFilesInfoXmlString = P2P_AddNewChildElementInParentChildElementInPrimaryElementWithValue(sharedFilesInfoXmlString, STR_FILESPRIMARYTAGNAME, _
                                            STR_FILENAMETAGNAME & iFileCount, STR_FILEGUIDTAGNAME, strFileGuid)

                iFileCount += 1

            End If

            iFileIndex += 1

        Next

        ' A result of "" means no non-empty file name was added.
        If iFileCount > 0 Then
            Return sharedFilesInfoXmlString
        Else
            Return "" 'catch all
        End If

    End Function

    'takes data from searched results and converts to compatible strings for storage in cRemotePeerSearchedFile objects
    Public Function P2P_GenerateCompatibleSearchedResultsInfo(ByVal strXmlInput As String) As ArrayList
        'arraylist of cRemotePeerSearchedFile objects

        Dim objXml As XmlDocument 'peer object
        Dim iFileCount As Integer 'total no of file tags (well formed) found in the searched results string
        Dim iIndex As Integer
        Dim arrayTotalSearchedFilesInfo As ArrayList 'to be populated with cRemotePeerSearchedFile objects
        Dim strFilename As String
        Dim strFileGUID As String
        Dim strFilesize As String
        Dim strPeerGUID As String
        Dim strPeerIPaddr As String
        Dim strPeerLANIPaddr As String
        Dim strPeerPort As String
        Dim strPeerUsername As String
        Dim objSearchedFileInfo As cRemotePeerSearchedFile 'each element of the arraylist

        arrayTotalSearchedFilesInfo = New ArrayList
        ' Empty input returns an empty list, not Nothing.
        If strXmlInput.Length <= 0 Then
            Return arrayTotalSearchedFilesInfo
        End If

        'good death trap
        If Not P2P_IsValidXmlString(strXmlInput) Then
            Return arrayTotalSearchedFilesInfo
        End If

        objXml = New XmlDocument
        iIndex = 0 'initialize iterator
        ' The count covers every child node of PEERFILES, and each index is looked up by its
        ' numbered tag name. Entries that fail are skipped without notice, so the returned list
        ' can be shorter than the count.
        iFileCount = P2P_CountFilesFromFileElement(strXmlInput)
        If iFileCount <= 0 Then
            Return arrayTotalSearchedFilesInfo
        End If

        ' Each iteration parses the whole input again, so the work grows with the number of
        ' entries times the document size.
        For iIndex = 0 To iFileCount - 1 'zero based
            'get searched results file values, set them in the container and feed into the arraylist

            If P2P_GetFileValuesFromFileElement(strXmlInput, iIndex, strFilename, strFilesize, strFileGUID, strPeerGUID, strPeerUsername, strPeerIPaddr, _
            strPeerLANIPaddr, strPeerPort) = 1 Then
                'if successful
                objSearchedFileInfo = New cRemotePeerSearchedFile
                objSearchedFileInfo.Filename = strFilename
                objSearchedFileInfo.FileBytesSize = strFilesize
                objSearchedFileInfo.FileGUID = strFileGUID
                objSearchedFileInfo.PeerGUID = strPeerGUID
                objSearchedFileInfo.PeerUserName = strPeerUsername
                objSearchedFileInfo.PeerIPAddress = strPeerIPaddr
                objSearchedFileInfo.PeerLANIPAddress = strPeerLANIPaddr
                objSearchedFileInfo.PeerActivePort = strPeerPort

                'add the  object to the array
                arrayTotalSearchedFilesInfo.Add(objSearchedFileInfo)

            End If
        Next

        Return arrayTotalSearchedFilesInfo

    End Function

    ''' <summary>
    ''' Reads the entry named PEER-FILE plus iFileIndex under PEERFILES. It returns 1 only when the
    ''' name and all seven child tags are found, and 0 otherwise with every out value set to "". A
    ''' single missing child makes its InnerText call fail, so one incomplete entry is rejected as a
    ''' whole.
    ''' </summary>
    Public Function P2P_GetFileValuesFromFileElement(ByVal strXmlInput As String, ByVal iFileIndex As Integer, ByRef outstrFilename As String, _
    ByRef outstrFilesize As String, ByRef outstrFileGUID As String, ByRef outstrPeerGUID As String, ByRef outstrPeerUserName As String, ByRef outstrPeerIPAddr As String, _
    ByRef outstrPeerLANIPAddr As String, ByRef outstrPeerPort As String) As Integer

        'get file values from the file element with the given index
        'filename, size, guid [file wala]
        'peerguid, username, ip addresses and port [peer wala]

        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlOneAndOnlyNodeIfAnym As XmlNode
        Dim objXmlChildNode As XmlNode

        Dim strTempFilename As String
        Dim strTempFilesize As String
        Dim strTempFileGUID As String

        Dim strTempPeerGuid As String
        Dim strTempPeerIPaddr As String
        Dim strTempPeerLANFaceIPAddr As String
        Dim strTempPeerPort As String
        Dim strTempPeerUsername As String

        strTempFilename = ""
        strTempFilesize = ""
        strTempFileGUID = ""

        strTempPeerGuid = ""
        strTempPeerUsername = ""
        strTempPeerIPaddr = ""
        strTempPeerLANFaceIPAddr = ""
        strTempPeerPort = ""

        'validate input
        If Not P2P_IsValidXmlString(strXmlInput) Then
            outstrFilename = ""
            outstrFilesize = ""
            outstrFileGUID = ""
            outstrPeerGUID = ""
            outstrPeerUserName = ""
            outstrPeerIPAddr = ""
            outstrPeerLANIPAddr = ""
            outstrPeerPort = ""
            Return 0
        Else

            Try
                objXml = New XmlDocument
                objXml.XmlResolver = Nothing
                'load document
                objXml.LoadXml(strXmlInput)
                objXmlRootNode = objXml.DocumentElement

                'set the objXmlOneAndOnlyNodeIfAny to the specified element
                objXmlOneAndOnlyNodeIfAnym = objXmlRootNode.SelectSingleNode(STR_FILESPRIMARYTAGNAME & "/" & STR_FILENAMETAGNAME & iFileIndex)
                'Set return data to the InnerText
                strTempFilename = objXmlOneAndOnlyNodeIfAnym.FirstChild.Value()

                objXmlChildNode = objXmlOneAndOnlyNodeIfAnym.SelectSingleNode(STR_FILESIZETAGNAME) 'filesize tag
                strTempFilesize = objXmlChildNode.InnerText

                objXmlChildNode = objXmlOneAndOnlyNodeIfAnym.SelectSingleNode(STR_FILEGUIDTAGNAME) 'fileguid tag
                strTempFileGUID = objXmlChildNode.InnerText

                objXmlChildNode = objXmlOneAndOnlyNodeIfAnym.SelectSingleNode(STR_PEERGUIDTAGNAME) 'Rpeerguid
                strTempPeerGuid = objXmlChildNode.InnerText

                objXmlChildNode = objXmlOneAndOnlyNodeIfAnym.SelectSingleNode(STR_PEERUSERNAMETAGNAME) 'peer username
                strTempPeerUsername = objXmlChildNode.InnerText

                objXmlChildNode = objXmlOneAndOnlyNodeIfAnym.SelectSingleNode(STR_PEERIPADDRTAGNAME) 'Rpeernumericaladdress
                strTempPeerIPaddr = objXmlChildNode.InnerText

                objXmlChildNode = objXmlOneAndOnlyNodeIfAnym.SelectSingleNode(STR_PEERLANIPADDRESSTAGNAME) 'Local LAN IP from rpeer
                strTempPeerLANFaceIPAddr = objXmlChildNode.InnerText

                objXmlChildNode = objXmlOneAndOnlyNodeIfAnym.SelectSingleNode(STR_PEERPORTNUMBERTAGNAME) 'peer port
                strTempPeerPort = objXmlChildNode.InnerText

            Catch ex As Exception
                Debug.Print(ex.Message)
                outstrFilename = ""
                outstrFilesize = ""
                outstrFileGUID = ""
                outstrPeerGUID = ""
                outstrPeerUserName = ""
                outstrPeerIPAddr = ""
                outstrPeerLANIPAddr = ""
                outstrPeerPort = ""
                Return 0
            End Try

            outstrFilename = strTempFilename
            outstrFilesize = strTempFilesize
            outstrFileGUID = strTempFileGUID
            outstrPeerGUID = strTempPeerGuid
            outstrPeerUserName = strTempPeerUsername
            outstrPeerIPAddr = strTempPeerIPaddr
            outstrPeerLANIPAddr = strTempPeerLANFaceIPAddr
            outstrPeerPort = strTempPeerPort

            Return 1

        End If

    End Function

    Public Function P2P_GetCData(ByVal strInput As String, ByVal strElementName As String) As String
        Dim strRetVal As String

        strRetVal = ""

        Dim ex As Exception
        Dim objXml As XmlDocument
        Dim objXmlRootNode As XmlNode
        Dim objXmlOneAndOnlyNodeIfAny As XmlNode
        Dim objXmlTextNode As XmlNode
        Dim objXmlCData As XmlCDataSection

        'validate input
        If Not P2P_IsValidXmlString(strInput) Then
            Return ""
        End If

        Try
            objXml = New XmlDocument
            objXml.XmlResolver = Nothing
            objXml.LoadXml(strInput)
            objXmlRootNode = objXml.DocumentElement

            'set the objXmlOneAndOnlyNodeIfAny to the specified element
            objXmlOneAndOnlyNodeIfAny = objXmlRootNode.SelectSingleNode(strElementName)

            If objXmlOneAndOnlyNodeIfAny Is Nothing Then
                Return ""
            End If

            ' Only the first child node is examined. If that node is plain text, or the element is
            ' empty, the function falls through and returns "".
            objXmlTextNode = objXmlOneAndOnlyNodeIfAny.ChildNodes(0)

            If TypeOf objXmlTextNode Is XmlCDataSection Then
                objXmlCData = objXmlTextNode
                strRetVal = objXmlCData.Value()
                Return strRetVal
            End If


        Catch ex
            Debug.Print(ex.Message)
            Return ""
        End Try

        Return ""
    End Function

End Module
