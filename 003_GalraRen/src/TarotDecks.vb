' Keeps track of tarot decks stored as subfolders of a "tarotdecks" folder under the current
' directory: it decides which deck is in use, loads cover and card images from that deck or from a
' zip archive, imports decks from folders or zip files, deletes decks and rebuilds the lists of
' installed decks. A folder counts as a deck when IsTarotDeckValid can read a non-empty first line
' from its decktitle.txt, and the import, listing and deck-resolving methods all rely on that
' check. The chosen deck lives in module fields set by SetTarotDeckOnApplication and cleared by
' ResetTarotDeckToDefault, or by UseAValidTarotDeck when the chosen folder fails the check.
' Folder-based image lookups call UseAValidTarotDeck first and then try .jpg, .png, .gif and .bmp
' in that order. The two deck lists stay Nothing until RefillTarotDecksArray has found at least
' one subfolder.
Imports System.IO

Module TarotDecks

    ''' <summary>
    ''' Read once, when the module fields are first initialised, from the process working directory.
    ''' Every deck path is built from it, so later working-directory changes have no effect.
    ''' </summary>
    Public myAppPath As String = System.Environment.CurrentDirectory

    Public mytarotdecksfolder As String = "tarotdecks"
    Public mytarotdecktitlefile As String = "decktitle.txt"
    ''' <summary>
    ''' GetTarotDeckCover tries these four cover names in order, and the first file that exists
    ''' wins.
    ''' </summary>
    Public mytarotdeckcoverimagefile1 As String = "back.jpg"
    Public mytarotdeckcoverimagefile2 As String = "back.png"
    Public mytarotdeckcoverimagefile3 As String = "back.gif"
    Public mytarotdeckcoverimagefile4 As String = "back.bmp"

    'these variables hold the name and folder location (just info for UI screens) of the last deck selected
    Public strChosenTarotDeckTitle As String = ""
    Public strChosenTarotDeckFolderName As String = ""

    'if the user selected a valid deck to use, then this is "true" and screens can display these variables
    Public isTarotDeckChosen As Boolean = False

    ''' <summary>
    ''' The fallback deck folder that UseAValidTarotDeck uses when no deck is chosen or the chosen
    ''' one fails validation.
    ''' </summary>
    Public strDefaultTarotDeckFoldername As String = "Rider-Waite Tarot deck (default)"
    Public strDefaultTarotDeckTitle As String = "Rider-Waite Tarot deck"

    ''' <summary>
    ''' The two lists run in parallel: entry i of the titles list is the title read from the folder
    ''' named at entry i of the folders list.
    ''' </summary>
    Public mytarotdecktitlesArray As ArrayList
    Public mytarotdeckfoldersArray As ArrayList
    ''' <summary>
    ''' Returns the nodeckimage resource when neither the chosen nor the default deck is valid, and
    ''' the Carl_Bloch resource when the deck has no back image in any of the four formats.
    ''' </summary>
    Public Function GetTarotDeckCover() As Bitmap
        Dim tBitmap As Bitmap

        Dim result As Integer
        Dim folderpath As String = GetTarotDeckBaseFolder()
        Dim strDeckCoverFilePath As String
        Dim strChosenTarotDeckfolder As String = ""
        Dim strChosenTarotDecktitle As String = ""

        strDeckCoverFilePath = ""

        result = UseAValidTarotDeck(strChosenTarotDecktitle, strChosenTarotDeckfolder)
        If result = -1 Then
            Return My.Resources.nodeckimage
        End If

        ' The folder from UseAValidTarotDeck already ends with a separator, so plain concatenation
        ' gives a full file path.
        strDeckCoverFilePath = strChosenTarotDeckfolder & mytarotdeckcoverimagefile1
        If Not FileExists(strDeckCoverFilePath) Then
            strDeckCoverFilePath = strChosenTarotDeckfolder & mytarotdeckcoverimagefile2
            If Not FileExists(strDeckCoverFilePath) Then
                strDeckCoverFilePath = strChosenTarotDeckfolder & mytarotdeckcoverimagefile3
                If Not FileExists(strDeckCoverFilePath) Then
                    strDeckCoverFilePath = strChosenTarotDeckfolder & mytarotdeckcoverimagefile4
                    If Not FileExists(strDeckCoverFilePath) Then
                        Return My.Resources.Carl_Bloch
                    End If
                End If
            End If
        End If

        ' A Bitmap built from a file keeps that file locked until it is disposed, so the caller
        ' owns the bitmap and should dispose it.
        tBitmap = New Bitmap(strDeckCoverFilePath)

        Return tBitmap


    End Function
    ''' <summary>
    ''' Returns 1 with the deck title and a folder path ending in a separator, or -1 with both
    ''' outputs set to "". Example: chosen folder "MyDeck" without decktitle.txt → the chosen state
    ''' is cleared, "&lt;base&gt;\Rider-Waite Tarot deck (default)\" is checked, and if it is valid
    ''' the default title comes back with 1.
    ''' </summary>
    Public Function UseAValidTarotDeck(ByRef outdecktitle As String, ByRef outdeckfolder As String) As Integer
        Dim strValidDeckTitle As String
        Dim folderpath As String = GetTarotDeckBaseFolder()
        Dim strChosenTarotDeckfolder As String = ""
        ' Names ignore case, so this local hides the module's strChosenTarotDeckTitle; the module
        ' field is reached below as TarotDecks.strChosenTarotDeckTitle.
        Dim strChosenTarotDecktitle As String = ""


        ' A chosen flag left with an empty folder name or title counts as not chosen, so no path
        ' is built from the base folder alone.
        If isTarotDeckChosen Then
            If strChosenTarotDeckFolderName.Length <= 0 Then isTarotDeckChosen = False
            If TarotDecks.strChosenTarotDeckTitle.Length <= 0 Then
                isTarotDeckChosen = False
            End If
        End If
        If isTarotDeckChosen = True Then
            strChosenTarotDeckfolder = folderpath & strChosenTarotDeckFolderName
            strChosenTarotDecktitle = TarotDecks.strChosenTarotDeckTitle

            strChosenTarotDeckfolder = AddPathSep(strChosenTarotDeckfolder)
        End If

        strValidDeckTitle = IsTarotDeckValid(strChosenTarotDeckfolder)
        If strValidDeckTitle.Length <= 0 Then
            strChosenTarotDeckfolder = folderpath & strDefaultTarotDeckFoldername
            strChosenTarotDeckfolder = AddPathSep(strChosenTarotDeckfolder)
            strChosenTarotDecktitle = strDefaultTarotDeckTitle
            ' A chosen deck that fails validation is dropped from module state, so later calls go
            ' straight to the default. The saved ini selection is not rewritten here.
            If isTarotDeckChosen Then
                strChosenTarotDeckFolderName = ""
                TarotDecks.strChosenTarotDeckTitle = ""
                isTarotDeckChosen = False
            End If
            strValidDeckTitle = ""
            strValidDeckTitle = IsTarotDeckValid(strChosenTarotDeckfolder)
            If strValidDeckTitle.Length <= 0 Then
                outdeckfolder = ""
                outdecktitle = ""
                Return -1
            End If
        End If

        ' The title returned is the stored or default title, not the line read from decktitle.txt.
        outdecktitle = strChosenTarotDecktitle
        outdeckfolder = strChosenTarotDeckfolder

        Return 1

    End Function
    ''' <summary>
    ''' The card name must contain "__", and the piece after the first "__" is the file base name.
    ''' Example: "major__00" makes the method try "&lt;deck&gt;\00.jpg", then .png, .gif and .bmp.
    ''' Any text after a second "__" is ignored.
    ''' </summary>
    Public Function GetTarotDeckCardImageByCardName(ByVal inputCardName As String) As Bitmap
        Dim tBitmap As Bitmap

        Dim result As Integer
        Dim folderpath As String = GetTarotDeckBaseFolder()
        Dim strCardImageFilePath As String
        Dim strChosenTarotDeckfolder As String = ""
        Dim strChosenTarotDecktitle As String = ""
        Dim strs() As String

        strCardImageFilePath = ""

        result = UseAValidTarotDeck(strChosenTarotDecktitle, strChosenTarotDeckfolder)
        If result = -1 Then
            Return My.Resources.nodeckimage
        End If

        strs = Text.RegularExpressions.Regex.Split(inputCardName, "__")
        ' A name without "__" splits into a single element, so there is no base name to look up.
        If strs.Length <= 1 Then Return Nothing

        strCardImageFilePath = strChosenTarotDeckfolder & strs(1) & ".jpg"
        If Not FileExists(strCardImageFilePath) Then
            strCardImageFilePath = strChosenTarotDeckfolder & strs(1) & ".png"
            If Not FileExists(strCardImageFilePath) Then
                strCardImageFilePath = strChosenTarotDeckfolder & strs(1) & ".gif"
                If Not FileExists(strCardImageFilePath) Then
                    strCardImageFilePath = strChosenTarotDeckfolder & strs(1) & ".bmp"
                    If Not FileExists(strCardImageFilePath) Then
                        Return Nothing
                    End If
                End If
            End If
        End If

        tBitmap = New Bitmap(strCardImageFilePath)

        Return tBitmap

    End Function
    ''' <summary>
    ''' Follows the same naming rule as GetTarotDeckCardImageByCardName, but reads from the given
    ''' archive, whatever deck is chosen. Each extension is tried in turn, and the first bitmap
    ''' UnzipBitmapFromZipArchiveToMemory returns is used.
    ''' </summary>
    Public Function GetTarotDeckCardImageByCardNameFromZipFile(ByVal strDeckZipPathFile As String, ByVal inputCardName As String) As Bitmap
        Dim tBitmap As Bitmap
        Dim strs() As String
        Dim strFileName As String = ""

        tBitmap = Nothing

        strs = Text.RegularExpressions.Regex.Split(inputCardName, "__")
        If strs.Length <= 1 Then Return Nothing

        strFileName = strs(1) & ".jpg"
        tBitmap = UnzipBitmapFromZipArchiveToMemory(strDeckZipPathFile, strFileName)
        If tBitmap IsNot Nothing Then
            Return tBitmap
        End If
        strFileName = strs(1) & ".png"
        tBitmap = UnzipBitmapFromZipArchiveToMemory(strDeckZipPathFile, strFileName)
        If tBitmap IsNot Nothing Then
            Return tBitmap
        End If
        strFileName = strs(1) & ".gif"
        tBitmap = UnzipBitmapFromZipArchiveToMemory(strDeckZipPathFile, strFileName)
        If tBitmap IsNot Nothing Then
            Return tBitmap
        End If
        strFileName = strs(1) & ".bmp"
        tBitmap = UnzipBitmapFromZipArchiveToMemory(strDeckZipPathFile, strFileName)
        If tBitmap IsNot Nothing Then
            Return tBitmap
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Treats sharedfilesGuidsArray and sharedfilesArray as parallel lists. It returns the
    ''' sharedfilesArray entry at the index of the first matching guid, or "" when no guid matches.
    ''' </summary>
    Public Function GetTarotDeckZipFilenameByGuid(ByVal strFileGuid As String) As String

        Dim vguid As String
        Dim strDeckZipFilename As String = ""
        Dim i As Integer
        i = 0
        For Each vguid In sharedfilesGuidsArray
            If (vguid = strFileGuid) = True Then
                strDeckZipFilename = CType(sharedfilesArray.Item(i), String)
                Exit For
            End If
            i = i + 1
        Next

        Return strDeckZipFilename
    End Function

    ''' <summary>
    ''' The number is padded to at least two digits: 5 → "05.jpg", 12 → "12.jpg", 123 → "123.jpg".
    ''' Negative numbers return Nothing before the archive is opened.
    ''' </summary>
    Public Function GetTarotDeckCardImageByCardNumberFromZipFile(ByVal strDeckZipPathFile As String, ByVal inputCardNumber As Integer) As Bitmap
        Dim tBitmap As Bitmap
        Dim strFileName As String = ""

        tBitmap = Nothing
        If inputCardNumber < 0 Then Return Nothing


        strFileName = inputCardNumber.ToString("D2") & ".jpg"

        tBitmap = UnzipBitmapFromZipArchiveToMemory(strDeckZipPathFile, strFileName)
        If tBitmap IsNot Nothing Then
            Return tBitmap
        End If
        strFileName = inputCardNumber.ToString("D2") & ".png"
        tBitmap = UnzipBitmapFromZipArchiveToMemory(strDeckZipPathFile, strFileName)
        If tBitmap IsNot Nothing Then
            Return tBitmap
        End If
        strFileName = inputCardNumber.ToString("D2") & ".gif"
        tBitmap = UnzipBitmapFromZipArchiveToMemory(strDeckZipPathFile, strFileName)
        If tBitmap IsNot Nothing Then
            Return tBitmap
        End If
        strFileName = inputCardNumber.ToString("D2") & ".bmp"
        tBitmap = UnzipBitmapFromZipArchiveToMemory(strDeckZipPathFile, strFileName)
        If tBitmap IsNot Nothing Then
            Return tBitmap
        End If
        Return Nothing

    End Function
    ''' <summary>
    ''' A path that is Nothing or empty yields "" without touching any archive.
    ''' </summary>
    Public Function GetTarotDeckTitleFromZipFile(ByVal strDeckZipPathFile As String) As String
        Dim strDeckTitle As String = ""

        If strDeckZipPathFile Is Nothing Then Return ""
        If strDeckZipPathFile.Length <= 0 Then Return ""

        strDeckTitle = UnzipDeckTitleFileFromZipArchive(strDeckZipPathFile)
        If strDeckTitle.Length > 0 Then Return strDeckTitle

        Return ""
    End Function

    ''' <summary>
    ''' The deck is resolved before the number is checked, so with no usable deck even a negative
    ''' number gets nodeckimage rather than Nothing.
    ''' </summary>
    Public Function GetTarotDeckCardImageByCardNumber(ByVal inputCardNumber As Integer) As Bitmap
        Dim tBitmap As Bitmap

        Dim result As Integer
        Dim folderpath As String = GetTarotDeckBaseFolder()
        Dim strCardImageFilePath As String
        Dim strChosenTarotDeckfolder As String = ""
        Dim strChosenTarotDecktitle As String = ""

        strCardImageFilePath = ""

        result = UseAValidTarotDeck(strChosenTarotDecktitle, strChosenTarotDeckfolder)
        If result = -1 Then
            Return My.Resources.nodeckimage
        End If

        If inputCardNumber < 0 Then Return Nothing


        ' Uses the same two-digit name as the zip variant, e.g. card 7 → "<deck>\07.jpg".
        strCardImageFilePath = strChosenTarotDeckfolder & inputCardNumber.ToString("D2") & ".jpg"
        If Not FileExists(strCardImageFilePath) Then
            strCardImageFilePath = strChosenTarotDeckfolder & inputCardNumber.ToString("D2") & ".png"
            If Not FileExists(strCardImageFilePath) Then
                strCardImageFilePath = strChosenTarotDeckfolder & inputCardNumber.ToString("D2") & ".gif"
                If Not FileExists(strCardImageFilePath) Then
                    strCardImageFilePath = strChosenTarotDeckfolder & inputCardNumber.ToString("D2") & ".bmp"
                    If Not FileExists(strCardImageFilePath) Then
                        Return Nothing
                    End If
                End If
            End If
        End If

        tBitmap = New Bitmap(strCardImageFilePath)

        Return tBitmap

    End Function
    ''' <summary>
    ''' Returns "" when there is no usable deck or no image file, but Nothing for a negative number,
    ''' so callers need to test for both.
    ''' </summary>
    Public Function GetTarotDeckCardImageFilePathByCardNumber(ByVal inputCardNumber As Integer) As String
        Dim result As Integer
        Dim folderpath As String = GetTarotDeckBaseFolder()
        Dim strCardImageFilePath As String
        Dim strChosenTarotDeckfolder As String = ""
        Dim strChosenTarotDecktitle As String = ""

        strCardImageFilePath = ""

        result = UseAValidTarotDeck(strChosenTarotDecktitle, strChosenTarotDeckfolder)
        If result = -1 Then
            Return ""
        End If

        If inputCardNumber < 0 Then Return Nothing


        strCardImageFilePath = strChosenTarotDeckfolder & inputCardNumber.ToString("D2") & ".jpg"
        If Not FileExists(strCardImageFilePath) Then
            strCardImageFilePath = strChosenTarotDeckfolder & inputCardNumber.ToString("D2") & ".png"
            If Not FileExists(strCardImageFilePath) Then
                strCardImageFilePath = strChosenTarotDeckfolder & inputCardNumber.ToString("D2") & ".gif"
                If Not FileExists(strCardImageFilePath) Then
                    strCardImageFilePath = strChosenTarotDeckfolder & inputCardNumber.ToString("D2") & ".bmp"
                    If Not FileExists(strCardImageFilePath) Then
                        Return ""
                    End If
                End If
            End If
        End If


        Return strCardImageFilePath

    End Function
    ''' <summary>
    ''' Returns 0 and changes nothing if either argument is empty. Otherwise it stores the
    ''' selection, persists it through WriteSelectedTarotDeckToIniFile and returns 1. The folder is
    ''' not validated here, because UseAValidTarotDeck checks it at use time. Both arguments must be
    ''' non-Nothing, since Or evaluates both Length calls.
    ''' </summary>
    Public Function SetTarotDeckOnApplication(ByVal strTarotDeckTitle As String, ByVal strTarotDeckFoldername As String) As Integer

        If strTarotDeckTitle.Length <= 0 Or strTarotDeckFoldername.Length <= 0 Then Return 0

        strChosenTarotDeckTitle = strTarotDeckTitle
        strChosenTarotDeckFolderName = strTarotDeckFoldername
        isTarotDeckChosen = True

        WriteSelectedTarotDeckToIniFile(strTarotDeckTitle, strTarotDeckFoldername)
        Return 1

    End Function
    ''' <summary>
    ''' Clears only the in-memory selection, so the next lookup falls back to the default deck. The
    ''' persisted selection is left as it was.
    ''' </summary>
    Public Sub ResetTarotDeckToDefault()
        strChosenTarotDeckTitle = ""
        strChosenTarotDeckFolderName = ""
        isTarotDeckChosen = False

    End Sub


    ''' <summary>
    ''' Other methods append a deck folder name directly to this path, e.g. "&lt;current
    ''' dir&gt;\tarotdecks\" &amp; "MyDeck".
    ''' </summary>
    Public Function GetTarotDeckBaseFolder() As String
        Dim folderpath As String = AddPathSep(myAppPath)

        folderpath = folderpath & mytarotdecksfolder
        folderpath = AddPathSep(folderpath)

        Return folderpath
    End Function

    ''' <summary>
    ''' Returns -1 when the base folder cannot be created, 0 when the source path is empty, missing
    ''' or not a valid deck, and 1 after CopyDirectory runs. The base folder is checked first, so -1
    ''' can come back even for bad input.
    ''' </summary>
    Public Function ImportNewTarotDeckFolder(ByVal strDeckFolderPath As String) As Integer
        Dim folderpath As String = GetTarotDeckBaseFolder()

        'create base folder for tarot decks if needed
        If Not FolderExists(folderpath) Then
            Try
                Directory.CreateDirectory(folderpath)
            Catch
                Return -1
            End Try
        End If
        ' A second check catches a base folder that is still absent even though CreateDirectory
        ' threw nothing.
        If Not FolderExists(folderpath) Then
            Return -1
        End If

        ' The argument must not be Nothing, because Length is read directly.
        If strDeckFolderPath.Length <= 0 Then
            Return 0
        End If
        If Not FolderExists(strDeckFolderPath) Then
            Return 0
        End If
        If IsTarotDeckValid(strDeckFolderPath).Length <= 0 Then
            Return 0
        End If


        'self-explanatory
        CopyDirectory(strDeckFolderPath, folderpath)

        Return 1
    End Function

    ''' <summary>
    ''' Returns 1 when imported, 0 for an empty path, -1 when the base folder cannot be made, the
    ''' zip is missing or extraction or the move throws, and -2 when the archive holds no deck.
    ''' </summary>
    Public Function ImportNewTarotDeckZipFile(ByVal strZipPathFile As String) As Integer
        Dim folderpath As String = GetTarotDeckBaseFolder()
        Dim tempfolderpath As String

        'create base folder for tarot decks if needed
        If Not FolderExists(folderpath) Then
            Try
                Directory.CreateDirectory(folderpath)
            Catch
                Return -1
            End Try
        End If
        If Not FolderExists(folderpath) Then
            Return -1
        End If

        If strZipPathFile.Length <= 0 Then
            Return 0
        End If
        If Not FileExists(strZipPathFile) Then
            Return -1
        End If


        'unzipping is done into a temporary directory, we unzip the archive into
        'then we check if this contains a valid tarot deck folder
        'after ensuring that it contains a tarot deck folder, we copy this to the application's tarot decks folder
        tempfolderpath = ""
        ' Extraction is staged under the user's temp directory, so the deck folder is only
        ' replaced once the archive has proven valid.
        tempfolderpath = My.Computer.FileSystem.SpecialDirectories.Temp
        tempfolderpath = AddPathSep(tempfolderpath)
        Dim tdeckfileinfo As New FileInfo(strZipPathFile)

        ' The extraction folder is named after the zip file, extension included. Example:
        ' "D:\dl\Thoth.zip" is extracted into "<temp>\Thoth.zip\".
        Dim tFile As String = tempfolderpath & tdeckfileinfo.Name
        Dim zipUtil As ZipUtils

        zipUtil = New ZipUtils()
        Try
            zipUtil.ExtractZip(strZipPathFile, tFile)
        Catch exp As Exception
            Return -1
        End Try

        Dim returnstring As String
        ' The extracted root itself must hold decktitle.txt, and the title read from it becomes
        ' the deck's folder name. Example: title "Thoth Tarot" → "<temp>\Thoth Tarot".
        returnstring = IsTarotDeckValid(tFile)
        If returnstring.Length <= 0 Then
            'no deck? delete folder and leave
            DeleteDirectory(tFile)
            Return -2
        End If
        Dim strfileFullPath As String
        Dim mydeckfolder As DirectoryInfo
        strfileFullPath = tempfolderpath & returnstring
        mydeckfolder = New DirectoryInfo(tFile)
        ' A title that names a path (separators, "..", a root) would leave the temp folder: no deck.
        If returnstring <> Path.GetFileName(returnstring.Replace("\", "/")) OrElse returnstring.Trim("."c) = "" Then
            DeleteDirectory(tFile)
            Return -2
        End If

        ' DirectoryInfo.MoveTo throws when the target already exists, so any leftover temp folder
        ' with the same title is removed first.
        If Directory.Exists(strfileFullPath) = True Then
            DeleteDirectory(strfileFullPath)
        End If
        Try
            mydeckfolder.MoveTo(strfileFullPath)
        Catch exp As Exception
            DeleteDirectory(tFile)
            Return -1
        End Try

        ' The renamed folder is copied under the base folder, and then the temp copy is removed.
        CopyDirectory(strfileFullPath, folderpath)
        DeleteDirectory(strfileFullPath)

        Return 1

    End Function
    ''' <summary>
    ''' Returns 0 when the base folder does not exist, -1 when DeleteDirectory reports failure and 1
    ''' on success. The name is appended to the base folder as given.
    ''' </summary>
    Public Function DeleteTarotDeckFolder(ByVal strDeckFolderName As String) As Integer
        Dim folderpath As String = GetTarotDeckBaseFolder()

        If Not FolderExists(folderpath) Then
            Return 0
        End If
        folderpath = AddPathSep(folderpath)
        folderpath = folderpath & strDeckFolderName
        folderpath = AddPathSep(folderpath)

        ' DeleteDirectory returns 1 on success; anything lower is reported as -1.
        If DeleteDirectory(folderpath) < 1 Then
            Return -1
        End If

        Return 1
    End Function
    ''' <summary>
    ''' Rebuilds both lists from scratch and returns the number of valid decks. Example: three
    ''' subfolders, one without decktitle.txt → two entries and a return of 2. If the base folder is
    ''' missing or has no subfolders it returns 0 and leaves the existing lists as they were.
    ''' </summary>
    Public Function RefillTarotDecksArray() As Integer
        Dim titlesAList As ArrayList
        Dim foldersAList As ArrayList
        Dim strDeckFolderPath As String

        titlesAList = New ArrayList()
        foldersAList = New ArrayList()

        ' Builds the same path as GetTarotDeckBaseFolder, assembled inline.
        strDeckFolderPath = AddPathSep(myAppPath)
        strDeckFolderPath = strDeckFolderPath & mytarotdecksfolder
        strDeckFolderPath = AddPathSep(strDeckFolderPath)

        If Not FolderExists(strDeckFolderPath) Then
            Return 0
        End If

        Dim subFoldersAList As ArrayList
        Dim ntotalfolders As Integer
        Dim nfolders As Integer
        Dim ndecks As Integer
        Dim deckTitle As String

        ntotalfolders = 0
        ndecks = 0
        nfolders = 0

        subFoldersAList = GetSubDirectories(strDeckFolderPath)
        If subFoldersAList Is Nothing Then Return 0

        ntotalfolders = subFoldersAList.Count

        deckTitle = ""
        ' The loop bound includes the count, but the exit on reaching it limits the indices to
        ' 0..count-1.
        For nfolders = 0 To ntotalfolders
            If nfolders = ntotalfolders Then Exit For
            deckTitle = ""
            ' GetSubDirectories returns bare folder names, so the base path has to be prefixed
            ' before validation.
            deckTitle = IsTarotDeckValid(strDeckFolderPath & subFoldersAList.Item(nfolders))
            If deckTitle.Length > 0 Then
                titlesAList.Add(deckTitle)
                foldersAList.Add(subFoldersAList.Item(nfolders))
                ndecks += 1
            End If

        Next

        ' The old lists are emptied before being replaced, so any caller still holding a reference
        ' to them sees an empty list.
        If Not mytarotdecktitlesArray Is Nothing Then
            mytarotdecktitlesArray.Clear()
            mytarotdecktitlesArray = Nothing
        End If
        If Not mytarotdeckfoldersArray Is Nothing Then
            mytarotdeckfoldersArray.Clear()
            mytarotdeckfoldersArray = Nothing
        End If

        mytarotdecktitlesArray = titlesAList
        mytarotdeckfoldersArray = foldersAList

        Return ndecks
    End Function

    ''' <summary>
    ''' Returns the first line of decktitle.txt, or "" when the folder or file is missing, the file
    ''' is empty, it cannot be opened or the first line is empty. A file that starts with a line
    ''' break is rejected even if later lines hold text. Example: "Thoth Tarot" followed by further
    ''' lines → "Thoth Tarot".
    ''' </summary>
    Public Function IsTarotDeckValid(ByVal strFolderPath As String) As String
        Dim filesize As Long

        If Not FolderExists(strFolderPath) Then
            Return ""
        End If
        Dim strDeckTitleFilePath As String
        strDeckTitleFilePath = AddPathSep(strFolderPath)
        strDeckTitleFilePath &= mytarotdecktitlefile
        If Not FileExists(strDeckTitleFilePath) Then
            Return ""
        End If

        filesize = GetFileSize(strDeckTitleFilePath)
        ' A zero-length title file is rejected without being opened.
        If filesize <= 0 Then
            Return ""
        End If
        Dim t As StreamReader
        Try
            t = New StreamReader(strDeckTitleFilePath)
        Catch ex As Exception
            Return ""
        End Try

        Dim strDeckTitle As String = ""
        strDeckTitle = t.ReadLine()
        ' The reader is closed right after the first line is read, so the title file is not kept
        ' open.
        t.Close()

        If strDeckTitle.Length > 0 Then
            Return strDeckTitle
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Returns the names, not full paths, of the immediate subfolders, or Nothing when there are
    ''' none, so callers test for Nothing rather than a zero Count. DirectoryInfo.GetDirectories
    ''' throws for a missing folder, so callers check that the folder exists first.
    ''' </summary>
    Public Function GetSubDirectories(ByVal strBaseDirPath As String) As ArrayList
        Dim folderCount As Integer
        Dim FoldersArrayList As New ArrayList()
        Dim sDir As String

        folderCount = 0
        Dim rootFolder As New DirectoryInfo(strBaseDirPath)

        For Each i As DirectoryInfo In rootFolder.GetDirectories()
            sDir = i.Name
            FoldersArrayList.Add(sDir)
            folderCount += 1
        Next

        If folderCount <= 0 Then Return Nothing

        Return FoldersArrayList
    End Function

End Module
