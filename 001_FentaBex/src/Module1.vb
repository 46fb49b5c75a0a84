' Locates the active tarot deck on disk and loads its cover and card images. When nothing usable
' is found, it falls back to bitmaps embedded as resources. Every image or path lookup first calls
' UseAValidTarotDeck, which checks the chosen deck held in the module's public fields and drops
' back to the default deck folder when that check fails. A deck counts as valid when its folder
' holds a title file whose first line is not empty. Card files are found by a name token or by a
' two-digit number, trying jpg, png, gif and bmp in that order and taking the first file that
' exists.
Imports System.Text.RegularExpressions
Imports System.Environment
Imports System.IO

Module TarotDecks
    ''' <summary>
    ''' Returns nodeckimage when neither the chosen deck nor the default deck is valid. Returns the
    ''' embedded cardcover image when the deck is valid but has none of the four back files.
    ''' Otherwise it loads the first back file found, checking jpg, png, gif, then bmp.
    ''' </summary>
    Public Function GetTarotDeckCover() As System.Drawing.Bitmap
        Dim myResultDeckCover As System.Drawing.Bitmap
        Dim nDeckCheckCode As Integer

        Dim strTarotDeckBaseFolder As String
        strTarotDeckBaseFolder = GetTarotDeckBaseFolder()

        Dim strSelectedTarotDeckTitle As String
        Dim strSelectedTarotDeckCoverImagePath As String
        Dim strSelectedTarotDeckBaseFolder As String
        strSelectedTarotDeckCoverImagePath = ""
        strSelectedTarotDeckBaseFolder = ""
        strSelectedTarotDeckTitle = ""
        nDeckCheckCode = UseAValidTarotDeck(strSelectedTarotDeckTitle, strSelectedTarotDeckBaseFolder)
        If (nDeckCheckCode = -1) Then
            'Default resource image '
            Return My.Resources.nodeckimage
        End If

        'Try searching for cover file that matches '
        Dim strSelectedTarotDeckCoverImageFolder As String
        ' The folder returned by UseAValidTarotDeck has already been passed through AddPathSep, so
        ' cover file names are appended to it directly.
        strSelectedTarotDeckCoverImageFolder = strSelectedTarotDeckBaseFolder

        Dim strFileExistenceCheckPath As String
        strFileExistenceCheckPath = strSelectedTarotDeckCoverImageFolder & mytarotdeckcoverimagefile1
        If (Not FileExists(strFileExistenceCheckPath)) Then
            strFileExistenceCheckPath = strSelectedTarotDeckCoverImageFolder & mytarotdeckcoverimagefile2
            If (Not FileExists(strFileExistenceCheckPath)) Then
                strFileExistenceCheckPath = strSelectedTarotDeckCoverImageFolder & mytarotdeckcoverimagefile3
                If (Not FileExists(strFileExistenceCheckPath)) Then
                    strFileExistenceCheckPath = strSelectedTarotDeckCoverImageFolder & mytarotdeckcoverimagefile4
                    If (Not FileExists(strFileExistenceCheckPath)) Then
                        Return My.Resources.cardcover
                    End If
                End If
            End If
        End If

        ' A Bitmap built from a file path keeps that file open until the bitmap is disposed, which
        ' matters if deck files are later replaced or deleted.
        myResultDeckCover = New System.Drawing.Bitmap(strFileExistenceCheckPath)
        Return myResultDeckCover
    End Function
    ''' <summary>
    ''' Returns 1 and fills both ByRef outputs with the deck title and folder path, or returns -1
    ''' and sets both to empty strings when neither the chosen deck nor the default deck passes
    ''' IsTarotDeckValid. The title handed back is the configured one (chosen or default), not the
    ''' line read from the title file, which serves only as a validity test.
    ''' </summary>
    Public Function UseAValidTarotDeck(ByRef outdecktitle As String, ByRef outdeckfolder As String) As Integer
        Dim strProposedTarotDeckTitle As String
        Dim strProposedTarotDeckFolderPath As String
        Dim strProposedTarotDeckTitleCheck As String

        Dim strTarotDeckBaseFolder As String
        strTarotDeckBaseFolder = GetTarotDeckBaseFolder()
        strProposedTarotDeckFolderPath = ""
        strProposedTarotDeckTitle = ""
        'Load deck title '
        If (isTarotDeckChosen = True) Then
            If (strChosenTarotDeckFolderName.Length <= 0) Then
                isTarotDeckChosen = False
            End If
            If (strChosenTarotDeckTitle.Length <= 0) Then
                isTarotDeckChosen = False
            End If
        End If
        If (isTarotDeckChosen = True) Then
            strProposedTarotDeckFolderPath = strTarotDeckBaseFolder & strChosenTarotDeckFolderName
            strProposedTarotDeckTitle = strChosenTarotDeckTitle
            'make sure it an actual folder '
            strProposedTarotDeckFolderPath = AddPathSep(strProposedTarotDeckFolderPath)
        End If
        ' With no chosen deck, the proposed path is still empty when it is checked; an empty title
        ' from this check sends control to the default deck below.
        strProposedTarotDeckTitleCheck = IsTarotDeckValid(strProposedTarotDeckFolderPath)
        If (strProposedTarotDeckTitleCheck.Length <= 0) Then
            strProposedTarotDeckFolderPath = strTarotDeckBaseFolder & strDefaultTarotDeckFoldername
            strProposedTarotDeckFolderPath = AddPathSep(strProposedTarotDeckFolderPath)
            strProposedTarotDeckTitle = strDefaultTarotDeckTitle
            ' Falling back also clears the chosen deck fields, so an invalid choice is dropped for
            ' later calls instead of being checked again each time.
            If (isTarotDeckChosen = True) Then
                strChosenTarotDeckFolderName = ""
                strChosenTarotDeckTitle = ""
                isTarotDeckChosen = False
            End If
            strProposedTarotDeckTitleCheck = ""
            strProposedTarotDeckTitleCheck = IsTarotDeckValid(strProposedTarotDeckFolderPath)
            ' Both outputs are blanked so callers cannot use a stale folder; the callers here test
            ' only for -1.
            If (strProposedTarotDeckTitleCheck.Length <= 0) Then
                outdeckfolder = ""
                outdecktitle = ""
                Return -1
            End If
        End If
        outdecktitle = strProposedTarotDeckTitle
        outdeckfolder = strProposedTarotDeckFolderPath
        Return 1
    End Function
    ''' <summary>
    ''' Expects a card name whose parts are separated by a double underscore and uses the second
    ''' part as the file stem. For example, "major__07" splits into "major" and "07" and looks for
    ''' 07.jpg, 07.png, 07.gif, then 07.bmp in the deck folder. A name without "__" gives a single
    ''' token and returns Nothing, and for "a__b__c" only "b" is used.
    ''' </summary>
    Public Function GetTarotDeckCardImageByCardName(ByVal inputCardName As String) As System.Drawing.Bitmap
        Dim myResultCardImage As System.Drawing.Bitmap
        Dim nDeckCheckCode As Integer
        Dim strTarotDeckBaseFolder As String
        strTarotDeckBaseFolder = GetTarotDeckBaseFolder()

        Dim strSelectedTarotDeckTitle As String
        Dim strSelectedTarotDeckCardImageFilePath As String
        Dim strSelectedTarotDeckBaseFolder As String
        strSelectedTarotDeckBaseFolder = ""
        strSelectedTarotDeckCardImageFilePath = ""
        strSelectedTarotDeckTitle = ""
        nDeckCheckCode = UseAValidTarotDeck(strSelectedTarotDeckTitle, strSelectedTarotDeckBaseFolder)
        ' An invalid deck yields the nodeckimage placeholder, while a missing card file yields
        ' Nothing, so callers can tell the two cases apart.
        If (nDeckCheckCode = -1) Then
            'Default resource image'
            Return My.Resources.nodeckimage
        End If
        Dim tokens() As String
        tokens = Regex.Split(inputCardName, "__")

        If (tokens.Length <= 1) Then
            Return Nothing
        End If
        ' The extension is appended to the token as it stands, so a token "07.jpg" would be looked
        ' up as 07.jpg.jpg.
        strSelectedTarotDeckCardImageFilePath = strSelectedTarotDeckBaseFolder & tokens(1) & ".jpg"
        If (Not FileExists(strSelectedTarotDeckCardImageFilePath)) Then
            strSelectedTarotDeckCardImageFilePath = strSelectedTarotDeckBaseFolder & tokens(1) & ".png"
            If (Not FileExists(strSelectedTarotDeckCardImageFilePath)) Then
                strSelectedTarotDeckCardImageFilePath = strSelectedTarotDeckBaseFolder & tokens(1) & ".gif"
                If (Not FileExists(strSelectedTarotDeckCardImageFilePath)) Then
                    strSelectedTarotDeckCardImageFilePath = strSelectedTarotDeckBaseFolder & tokens(1) & ".bmp"
                    If (Not FileExists(strSelectedTarotDeckCardImageFilePath)) Then
                        Return Nothing
                    End If
                End If
            End If
        End If
        myResultCardImage = New System.Drawing.Bitmap(strSelectedTarotDeckCardImageFilePath)
        Return myResultCardImage
    End Function
    ''' <summary>
    ''' Card numbers are formatted with "D2", so 5 becomes "05", 12 stays "12" and 123 keeps all
    ''' three digits. Negative numbers return Nothing before any file is checked.
    ''' </summary>
    Public Function GetTarotDeckCardImageByCardNumber(ByVal inputCardNumber As Integer) As System.Drawing.Bitmap
        Dim myResultCardImage As System.Drawing.Bitmap
        Dim nDeckCheckCode As Integer

        Dim strTarotDeckBaseFolder As String
        strTarotDeckBaseFolder = GetTarotDeckBaseFolder()

        Dim strSelectedTarotDeckBaseFolder As String
        Dim strSelectedTarotDeckCardImageFilePath As String
        Dim strSelectedTarotDeckTitle As String

        strSelectedTarotDeckBaseFolder = ""
        strSelectedTarotDeckCardImageFilePath = ""
        strSelectedTarotDeckTitle = ""
        nDeckCheckCode = UseAValidTarotDeck(strSelectedTarotDeckTitle, strSelectedTarotDeckBaseFolder)
        If (nDeckCheckCode = -1) Then
            'Default resource image'
            Return My.Resources.nodeckimage
        End If
        If (inputCardNumber < 0) Then
            Return Nothing
        End If
        strSelectedTarotDeckCardImageFilePath = strSelectedTarotDeckBaseFolder & inputCardNumber.ToString("D2") & ".jpg"
        If (Not FileExists(strSelectedTarotDeckCardImageFilePath)) Then
            strSelectedTarotDeckCardImageFilePath = strSelectedTarotDeckBaseFolder & inputCardNumber.ToString("D2") & ".png"
            If (Not FileExists(strSelectedTarotDeckCardImageFilePath)) Then
                strSelectedTarotDeckCardImageFilePath = strSelectedTarotDeckBaseFolder & inputCardNumber.ToString("D2") & ".gif"
                If (Not FileExists(strSelectedTarotDeckCardImageFilePath)) Then
                    strSelectedTarotDeckCardImageFilePath = strSelectedTarotDeckBaseFolder & inputCardNumber.ToString("D2") & ".bmp"
                    If (Not FileExists(strSelectedTarotDeckCardImageFilePath)) Then
                        Return Nothing
                    End If
                End If
            End If
        End If
        myResultCardImage = New System.Drawing.Bitmap(strSelectedTarotDeckCardImageFilePath)
        Return myResultCardImage
    End Function
    ''' <summary>
    ''' Follows the same lookup as GetTarotDeckCardImageByCardNumber but returns the path instead of
    ''' loading a bitmap. The result is an empty string when no deck is valid or no file matches,
    ''' and Nothing for a negative card number.
    ''' </summary>
    Public Function GetTarotDeckCardImageFilePathByCardNumber(ByVal inputCardNumber As Integer) As String
        'Look up the file name of a card image based on the number of the card
        'for the selected tarot deck

        Dim myResultCardImageFilePath As String
        Dim nDeckCheckCode As Integer
        Dim strTarotDeckBaseFolder As String
        strTarotDeckBaseFolder = GetTarotDeckBaseFolder()

        Dim strSelectedTarotDeckBaseFolder As String
        Dim strSelectedTarotDeckTitle As String

        strSelectedTarotDeckBaseFolder = ""
        myResultCardImageFilePath = ""
        strSelectedTarotDeckTitle = ""
        nDeckCheckCode = UseAValidTarotDeck(strSelectedTarotDeckTitle, strSelectedTarotDeckBaseFolder)
        If (nDeckCheckCode = -1) Then
            Return ""
        End If
        If (inputCardNumber < 0) Then
            Return Nothing
        End If
        myResultCardImageFilePath = strSelectedTarotDeckBaseFolder & inputCardNumber.ToString("D2") & ".jpg"
        If (Not FileExists(myResultCardImageFilePath)) Then
            myResultCardImageFilePath = strSelectedTarotDeckBaseFolder & inputCardNumber.ToString("D2") & ".png"
            If (Not FileExists(myResultCardImageFilePath)) Then
                myResultCardImageFilePath = strSelectedTarotDeckBaseFolder & inputCardNumber.ToString("D2") & ".gif"
                If (Not FileExists(myResultCardImageFilePath)) Then
                    myResultCardImageFilePath = strSelectedTarotDeckBaseFolder & inputCardNumber.ToString("D2") & ".bmp"
                    If (Not FileExists(myResultCardImageFilePath)) Then
                        Return ""
                    End If
                End If
            End If
        End If
        Return myResultCardImageFilePath
    End Function
#Region "getting/choosing your Tarot decks"
    'Use to delete card images/decks down the line '
    Public Sub ResetTarotDeckToDefault()
        ' Clearing all three fields makes the next UseAValidTarotDeck call go straight to the
        ' default deck folder.
        strChosenTarotDeckTitle = ""
        strChosenTarotDeckFolderName = ""
        isTarotDeckChosen = False
    End Sub
    ''' <summary>
    ''' Builds the folder that holds every deck from myAppPath and mytarotdecksfolder, with
    ''' AddPathSep applied before and after joining, so callers append deck folder names to the
    ''' result directly.
    ''' </summary>
    Public Function GetTarotDeckBaseFolder() As String
        Dim strMyTarotDecksFolderPath As String
        strMyTarotDecksFolderPath = AddPathSep(myAppPath)
        strMyTarotDecksFolderPath = strMyTarotDecksFolderPath & mytarotdecksfolder
        strMyTarotDecksFolderPath = AddPathSep(strMyTarotDecksFolderPath)
        Return strMyTarotDecksFolderPath
    End Function
    'Returns the tarot deck title if valid, returns blank string othewise'
    Public Function IsTarotDeckValid(ByVal strFolderPath As String) As String

        Dim mydeckTitle As String
        Dim mytitleFilePath As String = ""
        Dim myFileLength As Long
        Dim mystream As System.IO.StreamReader
        ' Checks run in order: folder, title file, nonzero size, then opening the file. Any
        ' failing step returns an empty string.
        If (FolderExists(strFolderPath) = False) Then
            Return ""
        End If
        mytitleFilePath = AddPathSep(strFolderPath)
        mytitleFilePath = mytitleFilePath & mytarotdecktitlefile
        If (FileExists(mytitleFilePath) = False) Then
            Return ""
        End If
        myFileLength = GetFileSize(mytitleFilePath)
        If (myFileLength <= 0) Then
            Return ""
        End If
        ' If opening the reader throws, the function result is set to empty and control jumps to
        ' the label at the end, so an empty string is returned.
        Try
            mystream = New System.IO.StreamReader(mytitleFilePath)
        Catch ex As Exception
            IsTarotDeckValid = ""
            GoTo exitisTarotDeckValid
        End Try
        mydeckTitle = ""
        ' Only the first line of the title file is read, so a file whose first line is blank is
        ' rejected even if later lines hold text.
        mydeckTitle = mystream.ReadLine()
        mystream.Close()
        If (mydeckTitle.Length > 0) Then
            Return mydeckTitle
        Else
            Return ""
        End If
exitisTarotDeckValid:
    End Function
    ''' <summary>
    ''' Returns the bare names, not full paths, of the immediate subfolders of strBaseDirPath, or
    ''' Nothing rather than an empty list when there are none. DirectoryInfo.GetDirectories throws
    ''' if the folder does not exist.
    ''' </summary>
    Public Function GetSubDirectories(ByVal strBaseDirPath As String) As ArrayList
        Dim myresultArray As New ArrayList
        Dim mycount As Integer = 0
        Dim d As System.IO.DirectoryInfo
        Dim di As System.IO.DirectoryInfo

        d = New System.IO.DirectoryInfo(strBaseDirPath)
        For Each di In d.GetDirectories
            myresultArray.Add(di.Name)
            mycount = mycount + 1
        Next

        If (mycount <= 0) Then
            Return Nothing
        End If
        Return myresultArray
    End Function
    Public mytarotdecktitlesArray As ArrayList
    Public mytarotdeckfoldersArray As ArrayList

#End Region
    ''' <summary>
    ''' CurrentDirectory is read when the module's fields are initialized, so decks are found
    ''' relative to the process working directory at that moment, which need not be the executable's
    ''' folder.
    ''' </summary>
    Public myAppPath As String = CurrentDirectory
    Public mytarotdecksfolder As String = "tarotdecks"

    'Mandatory files in a tarot deck'
    Public mytarotdecktitlefile As String = "decktitle.txt"
    ''' <summary>
    ''' GetTarotDeckCover tries these back images in order from 1 to 4 and uses the first one that
    ''' exists.
    ''' </summary>
    Public mytarotdeckcoverimagefile1 As String = "back.jpg"
    Public mytarotdeckcoverimagefile2 As String = "back.png"
    Public mytarotdeckcoverimagefile3 As String = "back.gif"
    Public mytarotdeckcoverimagefile4 As String = "back.bmp"

    'this is the variable you need to use yourself if you want to force
    'your program to use a particular tarot deck permanently
    Public strChosenTarotDeckTitle As String = ""
    Public strChosenTarotDeckFolderName As String = ""
    ''' <summary>
    ''' UseAValidTarotDeck uses the chosen deck only when this flag is True and both the title and
    ''' the folder name are non-empty. A chosen deck whose folder fails validation has all three
    ''' fields cleared.
    ''' </summary>
    Public isTarotDeckChosen As Boolean = False

    ''' <summary>
    ''' Used whenever the chosen deck is missing or invalid; if this folder is also invalid, the
    ''' image lookups return the nodeckimage resource.
    ''' </summary>
    Public strDefaultTarotDeckFoldername As String = "Rider-Waite Tarot deck (default)"
    Public strDefaultTarotDeckTitle As String = "Rider-Waite Tarot deck"

End Module
