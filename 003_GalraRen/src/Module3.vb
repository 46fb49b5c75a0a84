''' <summary>
''' Plain helpers shared by GalraRen and FentaBex: both projects compile this file.
''' </summary>
Module Module3

    'Determines if the background sounds can even play on sound card
    Public canPlaySounds As Boolean = True

    ''' <summary>
    ''' The program's own folder, with a trailing separator.
    ''' </summary>
    Public Function GetFullAppStartupPath() As String
        Return AddPathSep(AppDomain.CurrentDomain.BaseDirectory)
    End Function

    ''' <summary>
    ''' Appends the platform's separator only when it is missing: "/decks" becomes "/decks/", and
    ''' "/decks/" is unchanged. An empty path becomes "/" (on Windows "\" each time).
    ''' </summary>
    Function AddPathSep(ByVal path As String) As String
        If Right(path, 1) <> IO.Path.DirectorySeparatorChar Then
            AddPathSep = path & IO.Path.DirectorySeparatorChar
        Else
            AddPathSep = path
        End If
    End Function

    ''' <summary>
    ''' A Nothing path throws on Length, while an empty or blank path returns False. Characters
    ''' invalid in a path make the FileInfo constructor throw. A path naming a folder returns False.
    ''' </summary>
    Function FileExists(ByVal FileFullPath As String) As Boolean
        If FileFullPath.Length <= 0 Then
            Return False
        End If

        If Trim(FileFullPath) = "" Then
            Return False
        End If

        Dim objFile As System.IO.FileInfo = New System.IO.FileInfo(FileFullPath)

        If objFile.Exists Then
            FileExists = True
        Else
            FileExists = False
        End If

        objFile = Nothing

    End Function

    ''' <summary>
    ''' A Nothing path throws on Length. DirectoryInfo.Exists returns False for a path naming a
    ''' file, and also when the check itself fails, such as for lack of rights.
    ''' </summary>
    Function FolderExists(ByVal FolderPath As String) As Boolean
        If FolderPath.Length <= 0 Then
            Return False
        End If

        Dim objDirectory As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(FolderPath)
        If objDirectory.Exists Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' FileInfo.Length throws FileNotFoundException when the file does not exist, and there is no
    ''' catch here. Callers must check first, for example with FileExists.
    ''' </summary>
    Function GetFileSize(ByVal MyFilePath As String) As Int64
        Dim MyFile As New System.IO.FileInfo(MyFilePath)
        GetFileSize = MyFile.Length
    End Function

    ''' <summary>
    ''' Does nothing when canPlaySounds is False. Files are looked up in the Sounds subfolder of the
    ''' path from GetFullAppStartupPath.
    ''' </summary>
    Public Sub PlayWavSound(ByVal strWavFilename As String)
        If canPlaySounds = False Then Exit Sub
        Dim strApplicationStartupPath As String
        Dim soundSW As System.Media.SoundPlayer
        soundSW = New System.Media.SoundPlayer
        strApplicationStartupPath = GetFullAppStartupPath()
        Try
            soundSW.SoundLocation = strApplicationStartupPath & "\Sounds\" & strWavFilename
            ' Load reads the file synchronously, so a missing or unreadable file raises inside
            ' this Try. The message box then appears on every call, rather than the failure coming
            ' later in Play.
            soundSW.Load()
            soundSW.Play()

        Catch ex As Exception
            MsgBox("Error encountered: Can't play the appropirate wav file sound, please verify if the sound files exist in Application path - Sounds folder. To fix the problem, either reinstall WeldaVio Quarodor Oracle or contact me at: support@mail.example", MsgBoxStyle.Exclamation, "Error, sound file cannot be found or is corrupt")
        End Try
        soundSW.Dispose()

    End Sub

    ''' <summary>
    ''' Disposes every control still on the form. Callers may have disposed some already, so a copy
    ''' of the collection is walked.
    ''' </summary>
    Public Sub DisposeAllFormControls(ByVal frm As System.Windows.Forms.Form)
        Dim allControls(frm.Controls.Count - 1) As System.Windows.Forms.Control
        frm.Controls.CopyTo(allControls, 0)
        For Each ctl As System.Windows.Forms.Control In allControls
            ctl.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' A byte count as readable text: 512 gives "512 Bytes", 1536 gives "1.5 KB", 5242880 gives "5 MB".
    ''' </summary>
    Public Function SetBytes(ByVal dblBytes As Double) As String
        If dblBytes >= 1073741824 Then Return Format(dblBytes / 1073741824, "0.##") & " GB"
        If dblBytes >= 1048576 Then Return Format(dblBytes / 1048576, "0.##") & " MB"
        If dblBytes >= 1024 Then Return Format(dblBytes / 1024, "0.##") & " KB"
        Return dblBytes & " Bytes"
    End Function

End Module
