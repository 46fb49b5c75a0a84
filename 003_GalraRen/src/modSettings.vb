' Reads and writes the program's settings in an INI file beside the program, with one section each
' for the chosen tarot deck, the tarot viewer background, the tarot database, sounds and e-mail.
' Each routine builds its own INIFile, loads the whole file and works on one section; the write
' routines then save the file back, so no settings object is kept between calls. Read routines
' hand values back through ByRef arguments and return 0 when their section is missing, 1
' otherwise. The two Set routines run the matching reads and copy the results into the TarotDecks
' fields and the global sound flags.
Option Strict On
Module modSettings

    ''' <summary>
    ''' Holds a file name only. Every routine here joins it to TarotDecks.myAppPath, so the settings
    ''' file sits in the program's folder.
    ''' </summary>
    Public strDefaultIniFilename As String = "configuration.ini"

    'Re-using Quarodor Oracle's settings files and conventions so it matches as close as possible.
    Public strTarotViewerWindowSection As String = "Tarot Viewer Window"
    ''' <summary>
    ''' The matching Write and Read routines share these section and key names. Renaming one changes
    ''' where both look, and values already saved under the old name stay in the file unread.
    ''' </summary>
    Public strSelTarotViewerBGIniKey As String = "SelectedTarotViewerWindowBGFile"
    Public strTarotDBSection As String = "Tarot Database Configuration"
    Public strSelTarotDBIniKey As String = "SelectedGlobalTarotDatabase"
    Public strSoundsSection As String = "Sounds Configuration"
    Public strEnableSoundsIniKey As String = "EnableSounds"
    Public strEnableMusicIniKey As String = "EnableMusic"
    Public strEmailSection As String = "Email Configuration"
    Public strSmtpServerIniKey As String = "SmtpServer"
    Public strSmtpPortIniKey As String = "SmtpPort"
    'Quarodor Oracle does NOT have a settings for this but I need it:
    Public strTarotDeckIniSection As String = "Tarot Deck Configuration"
    Public strSelTarotDeckTitleIniKey As String = "SelectedTarotDeckTitle"
    Public strSelTarotDeckFolderIniKey As String = "SelectedTarotDeckFolder"

    ''' <summary>
    ''' Every Write routine loads the whole file, sets its keys and saves the file back. It returns
    ''' 1 on every path that completes; failures inside INIFile are not caught here.
    ''' </summary>
    Public Function WriteSelectedTarotDeckToIniFile(ByVal strSelectedDeck As String, ByVal strSelectedDeckFolderName As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        ' Both keys are set within one load and save, so the deck title and folder are stored in
        ' the same write.
        objSettings.AddSection(strTarotDeckIniSection).AddKey(strSelTarotDeckTitleIniKey).value = strSelectedDeck
        objSettings.AddSection(strTarotDeckIniSection).AddKey(strSelTarotDeckFolderIniKey).value = strSelectedDeckFolderName

        objSettings.SaveINI(strIniFile)
        objSettings = Nothing

        Return 1
    End Function

    Public Function WriteTarotViewerBackgroundPictureSettingToIniFile(ByVal strSelectedFilePath As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        objSettings.AddSection(strTarotViewerWindowSection).AddKey(strSelTarotViewerBGIniKey).value = strSelectedFilePath
        objSettings.SaveINI(strIniFile)
        objSettings = Nothing

        Return 1
    End Function

    Public Function WriteTarotDBSettingToIniFile(ByVal strSeletedTarotDB As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        objSettings.AddSection(strTarotDBSection).AddKey(strSelTarotDBIniKey).value = strSeletedTarotDB
        objSettings.SaveINI(strIniFile)
        objSettings = Nothing

        Return 1
    End Function

    Public Function WriteSoundsEnabledConfigToIniFile(ByVal strSoundsEnabled As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        objSettings.AddSection(strSoundsSection).AddKey(strEnableSoundsIniKey).value = strSoundsEnabled
        objSettings.SaveINI(strIniFile)
        objSettings = Nothing

        Return 1
    End Function

    Public Function WriteMusicEnabledConfigToIniFile(ByVal strMusicEnabled As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        objSettings.AddSection(strSoundsSection).AddKey(strEnableMusicIniKey).value = strMusicEnabled
        objSettings.SaveINI(strIniFile)
        objSettings = Nothing

        Return 1
    End Function


    ''' <summary>
    ''' Returns 0 with both outputs blank when the section is missing. Otherwise it returns 1, with
    ''' a blank output for each missing key. The values are gathered in locals and copied to the
    ''' ByRef arguments only at the end.
    ''' </summary>
    Public Function ReadSelectedTarotDeckFromIniFile(ByRef outTarotDeckTitle As String, ByRef outTarotDeckFolder As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename
        Dim outTitle As String = ""
        Dim outFolder As String = ""

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        Dim objSection As INIFile.INISection

        objSection = objSettings.GetSection(strTarotDeckIniSection)
        If objSection Is Nothing = True Then
            outTarotDeckFolder = ""
            outTarotDeckTitle = ""
            Return 0
        End If

        Dim objKey As INIFile.INISection.INIKey
        objKey = objSection.GetKey(strSelTarotDeckTitleIniKey)
        If objKey Is Nothing = False Then
            outTitle = objKey.value
        Else
            outTitle = ""
        End If
        objKey = Nothing

        objKey = objSection.GetKey(strSelTarotDeckFolderIniKey)
        If objKey Is Nothing = False Then
            outFolder = objKey.value
        Else
            outFolder = ""
        End If
        objKey = Nothing

        objSection = Nothing
        objSettings = Nothing

        outTarotDeckTitle = outTitle
        outTarotDeckFolder = outFolder

        Return 1
    End Function

    ''' <summary>
    ''' Follows the same pattern for the sounds section: 0 and two blanks when the section is
    ''' missing, otherwise 1, with a blank for each missing key.
    ''' </summary>
    Public Function ReadSoundSettingsFromIniFile(ByRef outSoundsEnabled As String, ByRef outMusicEnabled As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename
        Dim outSounds As String = ""
        Dim outMusic As String = ""

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        Dim objSection As INIFile.INISection

        objSection = objSettings.GetSection(strSoundsSection)
        If objSection Is Nothing = True Then
            outSoundsEnabled = ""
            outMusicEnabled = ""
            Return 0
        End If

        Dim objKey As INIFile.INISection.INIKey
        objKey = objSection.GetKey(strEnableSoundsIniKey)
        If objKey Is Nothing = False Then
            outSounds = objKey.value
        Else
            outSounds = ""
        End If
        objKey = Nothing

        objKey = objSection.GetKey(strEnableMusicIniKey)
        If objKey Is Nothing = False Then
            outMusic = objKey.value
        Else
            outMusic = ""
        End If
        objKey = Nothing

        objSection = Nothing
        objSettings = Nothing

        outSoundsEnabled = outSounds
        outMusicEnabled = outMusic

        Return 1
    End Function

    ''' <summary>
    ''' The SMTP server and port the e-mail window sends through. A missing section or key gives
    ''' "localhost" and "25". Returns 0 when the section is missing, otherwise 1.
    ''' </summary>
    Public Function ReadEmailSettingsFromIniFile(ByRef outSmtpServer As String, ByRef outSmtpPort As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        outSmtpServer = "localhost"
        outSmtpPort = "25"

        Dim objSection As INIFile.INISection

        objSection = objSettings.GetSection(strEmailSection)
        If objSection Is Nothing = True Then
            Return 0
        End If

        Dim objKey As INIFile.INISection.INIKey
        ' Each key that is present overrides its own default separately. A file with SmtpServer
        ' but no SmtpPort therefore gives that server with port "25".
        objKey = objSection.GetKey(strSmtpServerIniKey)
        If objKey Is Nothing = False Then
            outSmtpServer = objKey.value
        End If
        objKey = Nothing

        objKey = objSection.GetKey(strSmtpPortIniKey)
        If objKey Is Nothing = False Then
            outSmtpPort = objKey.value
        End If
        objKey = Nothing

        objSection = Nothing
        objSettings = Nothing

        Return 1
    End Function


#Region " Read File Paths from settings ini file "

    ''' <summary>
    ''' When the section is missing, only the local is cleared before returning 0, so the caller's
    ''' outBGFile keeps whatever value it held before the call. When the section exists but the key
    ''' does not, outBGFile is set to blank.
    ''' </summary>
    Public Function ReadSelectedTarotViewerBGImageFileFromIniFile(ByRef outBGFile As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename
        Dim outBGImageFile As String = ""

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        Dim objSection As INIFile.INISection

        objSection = objSettings.GetSection(strTarotViewerWindowSection)
        If objSection Is Nothing = True Then
            outBGImageFile = ""
            Return 0
        End If

        Dim objKey As INIFile.INISection.INIKey
        objKey = objSection.GetKey(strSelTarotViewerBGIniKey)
        If objKey Is Nothing = False Then
            outBGImageFile = objKey.value
        Else
            outBGImageFile = ""
        End If
        objKey = Nothing

        objSection = Nothing
        objSettings = Nothing

        outBGFile = outBGImageFile

        Return 1
    End Function

    ''' <summary>
    ''' Unlike the background image routine, a missing section clears outDBFile itself before
    ''' returning 0.
    ''' </summary>
    Public Function ReadSelectedTarotDBFilenameFromIniFile(ByRef outDBFile As String) As Integer
        Dim strAppPath As String = ""
        strAppPath = TarotDecks.myAppPath
        Dim strIniFile As String = AddPathSep(strAppPath) & strDefaultIniFilename
        Dim outDBFilename As String = ""

        Dim objSettings As INIFile
        objSettings = New INIFile
        objSettings.LoadINI(strIniFile)

        Dim objSection As INIFile.INISection
        objSection = objSettings.GetSection(strTarotDBSection)

        If objSection Is Nothing = True Then
            outDBFile = ""
            Return 0
        End If

        Dim objKey As INIFile.INISection.INIKey
        objKey = objSection.GetKey(strSelTarotDBIniKey)
        If objKey Is Nothing = False Then
            outDBFilename = objKey.value
        Else
            outDBFilename = ""
        End If
        objKey = Nothing

        objSection = Nothing
        objSettings = Nothing

        outDBFile = outDBFilename

        Return 1
    End Function

#End Region 'Read File Paths from settings ini file

    ''' <summary>
    ''' Applies the saved deck only when both title and folder are non-empty. Otherwise the
    ''' TarotDecks fields, isTarotDeckChosen included, keep their earlier values, since nothing here
    ''' sets them back. The read's return value is not checked; its blank outputs also cover the
    ''' missing-section case.
    ''' </summary>
    Public Sub SetTarotDeckIniSettingOnApplication()
        Dim strTitle As String = ""
        Dim strFolder As String = ""
        ReadSelectedTarotDeckFromIniFile(strTitle, strFolder)

        If strTitle.Length > 0 And strFolder.Length > 0 Then
            TarotDecks.strChosenTarotDeckTitle = strTitle
            TarotDecks.strChosenTarotDeckFolderName = strFolder
            TarotDecks.isTarotDeckChosen = True
        End If
    End Sub

    ''' <summary>
    ''' Only the exact text "True" turns a flag on, and any other non-empty value, such as "Yes" or
    ''' "1", turns it off. A blank value leaves the flag unchanged, so canPlayMusic keeps its
    ''' default of True when the file has no EnableMusic key.
    ''' </summary>
    Public Sub SetSoundsConfigurationOnApplication()
        Dim strSounds As String = ""
        Dim strMusic As String = ""

        ReadSoundSettingsFromIniFile(strSounds, strMusic)

        If strSounds.Length > 0 Then
            If strSounds = "True" Then
                canPlaySounds = True
            Else
                canPlaySounds = False
            End If
        End If

        If strMusic.Length > 0 Then
            If strMusic = "True" Then
                canPlayMusic = True
            Else
                canPlayMusic = False
            End If
        End If

    End Sub

End Module
