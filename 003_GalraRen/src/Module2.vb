' Holds the program's shared state and the routines that open, switch and close its windows. Each
' window is tracked by a pair of public fields, an open flag and an instance, and NavigateToForm
' reads the flag to choose between building a new form and showing the stored one again. Nothing
' in this module sets those flags. The please-wait window runs on its own thread:
' DisplayFormPleaseWaitWindow starts it, and either DisposeFormPleaseWaitWindow or the "Dispose
' All" branch of NavigateToForm closes it. The rest are helpers for the progress window, directory
' copy and delete, time-stamped strings and empty-file creation, plus sound flags and constants
' used elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.VisualBasic

Imports VB = Microsoft.VisualBasic

Imports BraraRen
Imports ADODB 'To handle ADO connections (With .DataSource & etc.)

'Template Global Status/Run Modes for Applications
Imports DoneNowStatusCodes

Public Module Module2

    Public clsDB As clsDatabase 'This is the object reference to the recordset:
    'It has to be set EVERYWHERE and added to the Applications collection _
    'Since this is an Application dll...


#Region " Sound Support "

    ''' <summary>
    ''' This is the ANSI entry of the Windows multimedia command interface. A return of 0 means the
    ''' MCI command string succeeded, and that is the test the MIDI routines apply to its result.
    ''' </summary>
    Public Declare Function mciSendString Lib "Winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As IntPtr) As Integer

    ' From   help of waveOutReset API
    Public Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' Starts True, so music is allowed until SetSoundsConfigurationOnApplication reads a non-empty
    ''' EnableMusic value other than "True". While it is False, modSound's MakeMidiLoop,
    ''' OpenMidiFile and PlayMidiFile return without sending any MCI command.
    ''' </summary>
    Public canPlayMusic As Boolean = True

    'Sounds Object 
    Public clsGlobalTarotDeckSounds As clsSounds

#End Region ' Sound Support Code

#Region " Database Support "

    Public objDatabase As clsDatabase

#End Region ' Database Support Code

#Region " Template Oracle Messaging "

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, so inserting one renumbers every member
    ''' after it wherever the values are stored as numbers.
    ''' </summary>
    Public Enum coreMessages

        BlankTarotSQLField
        VoiceDisabled
        NoOracleProcess
        ProcessInitialization
        NoDatabaseSelected

    End Enum

#End Region ' Template Messaging

    Sub AppMsg(ByVal from As DoneNowStatusCodes.FQ, ByVal from2 As DoneNowStatusCodes.FQ, ByVal msg As coreMessages, ByVal strArgsAsString As String)
        Select Case msg
            Case coreMessages.BlankTarotSQLField

            Case coreMessages.NoDatabaseSelected

            Case coreMessages.NoOracleProcess
        End Select
    End Sub



#Region "Form Windows Variables and Constants"
    'Sound and music settings

    Public isUserLoginCancelled As Boolean = False

    'form user login window
    Public IsFormUserLoginWindowOpened As Boolean = False
    Public tmpFrmUserLoginWindow As FrmUserLogin

    'Form please wait Information storage window
    Public IsFormPleaseWaitWindowOpened As Boolean = False
    ''' <summary>
    ''' Built and shown on the please-wait thread. Both close paths call its
    ''' ThisThreadCloseWaitWindow from whatever thread they themselves run on.
    ''' </summary>
    Public tmpFrmPleaseWait As FrmPleaseWait

    'form progress Information storage window
    Public tmpFormProgressWindow As FrmProgress
    ''' <summary>
    ''' Not assigned in this module. DisplayFormProgressWindow builds a new FrmProgress on every
    ''' call while this is False, and DisposeProgressWindow does nothing while it is False.
    ''' </summary>
    Public isProgressWindowDisplayed As Boolean = False


    'tarot Information storage window
    Public strTarotInformationStorage As String
    Public IsTarotInformationStorageFilled As Boolean = False
    '************************************
    'FrmMain Declarations
    Public FrmMainMessengerWindow As FrmMain
    Public IsFrmMainMessengerWindowOpened As Boolean = False

    'Form Tarot Viewer variables
    Public IsFormTarotViewerOpened As Boolean = False
    Public TmpFrmTarotViewer As FrmTarotViewer

    'Form FrmTarotFileReader Variables
    Public IsFormTarotFileReaderOpened As Boolean = False
    Public FrmTarotFileReaderWindow As FrmTarotFileReader
    Public strDefaultFileReaderTitle As String = "Quarodor Tarot file reader"
    Public strTarotFileName1 As String = ""
    Public isTarotFileName1Filled As Boolean = False
    Public isTarotFileName1Opened As Boolean = False

    'Form Settings Variables
    Public IsFormSettingsOpened As Boolean = False
    ''' <summary>
    ''' NavigateToForm shows FrmSettings modally and reuses the instance stored here while
    ''' IsFormSettingsOpened is True.
    ''' </summary>
    Public TmpFrmSettingsWindow As FrmSettings


    'Form Oracle Answers Variables
    Public IsOracleAnswerWindowOpened As Boolean = False
    Public TmpFrmOracleAnswersWindow As FrmOracleAnswers

    Public IsMorningWindowOpened As Boolean = False
    Public TmpFrmMorningWindow As FrmMorning

    'Form Navigation variables
    Public IsNavigationWindowOpened As Boolean = False
    Public FrmNavigationWindow As FrmNavigate

    'Form Shuffle Variables
    Public IsTarotShuffleWindowOpened As Boolean = False
    Public FrmTarotShuffleWindow As FrmTarotShuffle

    'Form Large Tarot Card Viewer Variables
    Public IsCardLargeViewWindowOpened As Boolean = False
    Public TmpFrmCardLargeViewWindow As FrmCardLargeView

    'Form TarotTell Variables
    Public IsFrmTarotTellLoaded As Boolean = False
    Public FrmTarotTellWindow As FrmTarotTell

    'Form Email Form Open
    Public IsFrmEmailMeOpened As Boolean = False
    Public FrmEmailMeOpenedWindow As FrmEmailMe

    'Form Update Quarodor Windows
    Public IsFrmUpdateQuarodorOpened As Boolean = False
    Public FrmUpdateQuarodorWindow As FrmUpdateQuarodor
    '*******************************************
    Public IsTenAngelicCommandmentsWindowOpened As Boolean = False
    Public TmpFrmTenAngelicCommandmentsWindow As FrmTenAngelicCommandments

    Public IsTarotHistoryWindowOpened As Boolean = False
    ''' <summary>
    ''' The form object stays in this field after its modal loop ends, so NavigateToForm can still
    ''' read the record the user chose on it.
    ''' </summary>
    Public TmpFrmTarotHistoryWindow As FrmTarotHistory

    Public IsShowAllCardsWindowOpened As Boolean = False
    Public TmpFrmShowAllCardsWindow As FrmShowAllCards

    'P2P Exchange Window
    Public IsP2PExchangeWindowOpened As Boolean = False
    Public TmpFrmP2PExchangeWindow As FrmP2PExchange

    'P2P Shared Decks
    Public IsP2PSharedDecksWindowOpened As Boolean = False
    Public TmpFrmP2PSharedDecksWindow As FrmP2PSharedDecks

    'P2P Downloaded Tarot Decks Windows
    Public IsP2PDownloadedDecksWindowOpened As Boolean = False
    Public TmpFrmP2PDownloadedDecksWindow As FrmP2PDownloadedFiles


    'Splash Screen Loaded
    Public IsSplashScreenLoaded As Boolean = False
    ''' <summary>
    ''' When IsSplashScreenLoaded is True, the "Dispose All" branch closes it through
    ''' ThisThreadCloseSplashScreen.
    ''' </summary>
    Public TmpSplashScreen1 As SplashScreen1


#End Region

#Region "Constants"
    'WEBSITES HYPERLINKS
    Public Const STRMYWEBSITE As String = "http://quarodor.example"
    Public Const STRMYTAROTWEBSITE As String = "http://quarodor.example"

    'Information About Software
    Public STRPRODUCTINFO1 As String = vbCrLf & vbCrLf & "****************" & vbCrLf & vbCrLf & My.Application.Info.ProductName & vbCrLf & String.Format("Version {0}", My.Application.Info.Version.ToString) & vbCrLf & "Copyright " & My.Application.Info.Copyright & vbCrLf & vbCrLf & "****************" & vbCrLf & vbCrLf
    Public STRPRODUCTINFO1_VBCRLF As String = vbCrLf & vbCrLf & "****************" & vbCrLf & vbCrLf & My.Application.Info.ProductName & vbCrLf & String.Format("Version {0}", My.Application.Info.Version.ToString) & vbCrLf & "Copyright " & My.Application.Info.Copyright & vbCrLf & vbCrLf & "****************" & vbCrLf & vbCrLf


    'Oracleanswers Default Text
    Public Const STRORACLEANS_DEFAULTTEXT As String = "Ask one simple question here, and then click on Answer"

    Public Const ERROR_TEXTLENGTHZERO1 As String = "Error ocurred while saving the file. The text length was found 0 unexpectedly. If the problem persists, please email me at: support@mail.example"
    Public Const ERROR_TEXTLENGTHZERO1_TITLE As String = "Error occured while saving the file"
    Public Const ERROR_NOINTERNETCONNECTION As String = "There is either no connection to the Internet or there is an error or an issue with the Connection to the Internet. Please enable the Internet and then retry. Also check firewall settings."
#End Region

#Region "Arrays Declarations"


    'shuffle form declarations

    Public iCurrentCardToReadNumber As Integer = -1
    Public strCurrentCardToReadText As String = ""
    Public strTarotCardToReadTitle As String = ""
    Public DailyTarotCardBitmap As Bitmap = Nothing
    Public CommonTarotCardBitmap As Bitmap = Nothing
    Public IsDailyAdviceTarotCard As Boolean = False

    Public iTarotCardsLimit As Integer = 82
    Public iFirstRowTop As Integer = 30
    Public iSecondRowTop As Integer = 310
    Public iTotalSelectableCards As Integer = 4
    Public iSelectedCards As Integer = 0

    Public IsOpenedCard1 As Boolean = False
    Public OpenedCard1Number As Integer = 0

    Public IsOpenedCard2 As Boolean = False
    Public OpenedCard2Number As Integer = 0

    Public IsOpenedCard3 As Boolean = False
    Public OpenedCard3Number As Integer = 0

    Public IsOpenedCard4 As Boolean = False
    Public OpenedCard4Number As Integer = 0


    Public IsOpenedCard5 As Boolean = False
    Public OpenedCard5Number As Integer = 0

    Public IsOpenedCard6 As Boolean = False
    Public OpenedCard6Number As Integer = 0

    Public IsOpenedCard7 As Boolean = False
    Public OpenedCard7Number As Integer = 0


    'Wav and Midi Files declarations
    'wav files
    Public Const STRSOUND1 As String = "cardDrop2.wav"
    ''' <summary>
    ''' These are bare file names with no folder, so the code that plays them decides where they are
    ''' looked up. For MIDI, modSound's OpenMidiFile opens ".\Sounds\" plus the name, which resolves
    ''' against the current directory.
    ''' </summary>
    Public Const STRSOUND2 As String = "CardShuffle1.wav"
    Public Const STRSOUND3 As String = "CardShuffle2.wav"
    Public Const STRSOUND4 As String = "OpenCard1.wav"
    Public Const STRSOUND5 As String = "CardShuffle3.wav"
    Public Const STRSOUND6 As String = "BELL.WAV"
    Public Const STRSOUND7 As String = "CardsPlacing.wav"
    Public Const STRSOUND8 As String = "Chat.wav"
    Public Const STRSOUND9 As String = "cardselect3.wav"
    'midi files
    Public Const STRSONG1 As String = "lastunicorn.mid"

    Public Const STRBELL1 As String = "Worcest0.WAV"


    ''' <summary>
    ''' Set True just before ThisThreadCloseWaitWindow, both by DisposeFormPleaseWaitWindow and by
    ''' the "Dispose All" branch. It is never reset in this module, so it stays True after the first
    ''' close.
    ''' </summary>
    Public isPleaseWaitFormDisposeRequired As Boolean = False
#End Region


#Region "Progress Bar Declarations"

    ''' <summary>
    ''' Both branches show, activate and raise the window; they differ only in whether a new
    ''' FrmProgress replaces the stored one. This sub never sets isProgressWindowDisplayed, so each
    ''' call builds a new form until other code sets that flag. Any earlier instance can then no
    ''' longer be reached through tmpFormProgressWindow.
    ''' </summary>
    Public Sub DisplayFormProgressWindow()
        If isProgressWindowDisplayed = False Then

            tmpFormProgressWindow = New FrmProgress
            tmpFormProgressWindow.Show()
            tmpFormProgressWindow.Activate()
            tmpFormProgressWindow.BringToFront()
        Else
            tmpFormProgressWindow.Show()
            tmpFormProgressWindow.Activate()
            tmpFormProgressWindow.BringToFront()
        End If
    End Sub

    Public Sub DisposeProgressWindow()
        If isProgressWindowDisplayed = True Then
            ' The one-second sleep blocks the calling thread, the UI thread included, before
            ' CloseProgressWindow runs. The window therefore stays up for at least that second.
            Threading.Thread.Sleep(1000)
            tmpFormProgressWindow.CloseProgressWindow()
        End If
    End Sub

#End Region

#Region "Other Functions"
    ''' <summary>
    ''' Has no effect until IsNavigationWindowOpened is True, so calling it before the navigation
    ''' window exists does nothing.
    ''' </summary>
    Public Sub BringNavWindowInFront()
        If IsNavigationWindowOpened = True Then
            FrmNavigationWindow.BringWindowToFront()
        End If
    End Sub

    ''' <summary>
    ''' Starts a new thread to run the please-wait window and returns as soon as that window is
    ''' flagged open, so the caller keeps working while that form runs its own modal loop, and a
    ''' DisposeFormPleaseWaitWindow right after this call still finds the window to close. The thread
    ''' is not marked as background, so it keeps the process alive until the please-wait form closes.
    ''' </summary>
    Public Sub DisplayFormPleaseWaitWindow()
        Dim tmpThread2 As Threading.Thread
        tmpThread2 = New Threading.Thread(AddressOf BackgroundProcess_OpenPleaseWaitWindow)
        tmpThread2.Start()
        ' The IsAlive test also ends the wait when the thread finishes without setting the flag,
        ' for example when building FrmPleaseWait throws. The 10 ms sleep keeps this poll from
        ' spinning the CPU.
        Do While tmpThread2.IsAlive AndAlso IsFormPleaseWaitWindowOpened = False
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Runs on the thread started by DisplayFormPleaseWaitWindow. The flag is raised before
    ''' ShowDialog because ShowDialog does not return until the form closes; raising it afterwards
    ''' would keep the caller polling for as long as the window is up. If the flag is already True,
    ''' the sub returns at once without building another form.
    ''' </summary>
    Public Sub BackgroundProcess_OpenPleaseWaitWindow()
        If IsFormPleaseWaitWindowOpened = False Then
            Try
                tmpFrmPleaseWait = New FrmPleaseWait

                IsFormPleaseWaitWindowOpened = True
                ' ShowDialog runs a message loop on this worker thread, so the form keeps handling
                ' its own messages while the caller's thread goes on working. Any exception is
                ' swallowed and simply ends the thread.
                tmpFrmPleaseWait.ShowDialog()
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Waits one second on the calling thread before closing, so a window opened for a short job is
    ''' still seen briefly. The dispose flag is raised before the close call, so it already reads
    ''' True when ThisThreadCloseWaitWindow runs. IsFormPleaseWaitWindowOpened is not cleared here.
    ''' </summary>
    Public Sub DisposeFormPleaseWaitWindow()


        If IsFormPleaseWaitWindowOpened = True Then
            Threading.Thread.Sleep(1000)
            isPleaseWaitFormDisposeRequired = True
            tmpFrmPleaseWait.ThisThreadCloseWaitWindow()
        End If

    End Sub
    ''' <summary>
    ''' Returns 1 when the folder did not exist or was deleted together with all its files and
    ''' subfolders. Returns -1 when Delete throws, for example on a file in use or denied access,
    ''' and part of the tree may already be gone by then.
    ''' </summary>
    Public Function DeleteDirectory(ByVal strDirectoryPath As String) As Integer
        Try
            If System.IO.Directory.Exists(strDirectoryPath) Then
                System.IO.Directory.Delete(strDirectoryPath, True)
            End If

        Catch ex As Exception
            Return -1
        End Try
        Return 1

    End Function

    ''' <summary>
    ''' Dest is built from Destino, AddPathSep, the name of Origen's own folder and AddPathSep
    ''' again. A source folder named Deck therefore lands inside Destino under a folder named Deck.
    ''' The files are copied first, and then each subfolder is handled by a recursive call.
    ''' </summary>
    Public Sub CopyDirectory(ByVal Origen As String, ByVal Destino As String)
        Dim Fichero As System.IO.FileInfo
        Dim Directorio As System.IO.DirectoryInfo
        Dim ic As New System.IO.DirectoryInfo(Origen) 'Ruta completa del origen
        Dim Inf As New System.IO.DirectoryInfo(Origen) 'Objeto para realizar la copia
        Dim Dest As String = AddPathSep(Destino) 'Añadimso el separador a la ruta de destino
        Dest += Inf.Name 'Incluimos el nombre de la carpeta que estamos copiando
        Dest = AddPathSep(Dest) 'Volvemos a añadirle el separador
        For Each Fichero In ic.GetFiles() 'Recorremos el objeto que realiza la copia
            ' The destination folder is created inside the file loop, so a source with no files
            ' does not get it here. It only appears through the subfolder loop below, where
            ' CreateDirectory also builds any missing parent folders.
            If Not System.IO.Directory.Exists(Dest) Then 'Si no existe el directorio de destino
                System.IO.Directory.CreateDirectory(Dest) 'Lo creamos
            End If
            'copiamos los ficheros del directorio
            Try
                ' CopyTo without the overwrite flag throws when the target file already exists.
                ' That error and every other copy error are swallowed, so existing files are kept
                ' and the loop moves on to the next file.
                Fichero.CopyTo(System.IO.Path.Combine(Dest, Fichero.Name))
            Catch ex As System.Exception

            End Try
            ' Lets the UI process pending messages between files, so windows repaint during long
            ' copies; other event handlers can also run at this point.
            System.Windows.Forms.Application.DoEvents()  'Refrescamos
        Next
        '--Lo hacemos recursivamente con todas las carpetas que hubiera
        Dim Ruta As String
        For Each Directorio In ic.GetDirectories()
            Ruta = System.IO.Path.Combine(Dest, Directorio.Name)
            'creamos el directorio
            Try
                System.IO.Directory.CreateDirectory(Ruta)
            Catch ex As System.Exception

            End Try
            'llamada recursiva
            CopyDirectory(Directorio.FullName, Ruta)
        Next
    End Sub



    ''' <summary>
    ''' Routes on an exact name string. For a panel window it first hides every other panel window
    ''' whose flag is set. It then either builds a new instance owned by FrmNavigate or shows the
    ''' stored one again, brings it forward, and places it beside the navigation window. A name that
    ''' matches no branch reaches the empty Else and does nothing.
    ''' </summary>
    Public Sub NavigateToForm(ByVal strFormName As String)

        If strFormName = "FrmTarotShuffle" Then
            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()



            If IsTarotShuffleWindowOpened = False Then
                FrmTarotShuffleWindow = New FrmTarotShuffle
                FrmTarotShuffleWindow.Show(FrmNavigate)
            Else
                FrmTarotShuffleWindow.Show()
            End If
            FrmTarotShuffleWindow.Activate()
            FrmTarotShuffleWindow.BringToFront()
            ' Placement runs on every call, so a window the user moved is put back beside the
            ' navigation window each time it is chosen. With the navigation window's Right at 400,
            ' the panel's Left becomes 403 and its Top matches the navigation window's Top.
            FrmTarotShuffleWindow.Left = FrmNavigationWindow.Right + 3
            FrmTarotShuffleWindow.Top = FrmNavigationWindow.Top
        ElseIf strFormName = "FrmP2PExchange" Then
            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()

            If IsP2PExchangeWindowOpened = False Then
                TmpFrmP2PExchangeWindow = New FrmP2PExchange
                TmpFrmP2PExchangeWindow.Show(FrmNavigate)
            Else
                TmpFrmP2PExchangeWindow.Show()
            End If
            TmpFrmP2PExchangeWindow.Activate()
            TmpFrmP2PExchangeWindow.BringToFront()
            TmpFrmP2PExchangeWindow.Left = FrmNavigationWindow.Right + 3
            TmpFrmP2PExchangeWindow.Top = FrmNavigationWindow.Top

        ElseIf strFormName = "CustomDB" Then
            Try
                Dim tmpProcess As Process
                Dim tmpProcessStartInfo As ProcessStartInfo
                tmpProcessStartInfo = New ProcessStartInfo
                tmpProcessStartInfo.WorkingDirectory = Application.StartupPath
                tmpProcessStartInfo.FileName = "FentaBex.exe"
                tmpProcess = Process.Start(tmpProcessStartInfo)
                ' WaitForExit blocks the calling thread, and with it the UI when called from a
                ' form, until the external process exits; only then is the navigation window
                ' raised again. A missing executable or any other start error goes to the Catch
                ' and shows the message box.
                tmpProcess.WaitForExit()
                BringNavWindowInFront()
            Catch ex As Exception
                MsgBox("Cannot start WeldaVio Edinmarry Oracle Database Creator/Editor! Please verify that the executable file exists in the application path. If this problem persists, please re-download and or re-install the application from the original installation package.", MsgBoxStyle.Critical, "Error executing Quarodor Database Editor Application!")
            End Try
        ElseIf strFormName = "FrmTarotHistory" Then
            If IsTarotHistoryWindowOpened = False Then
                TmpFrmTarotHistoryWindow = New FrmTarotHistory
                ' Unlike the panel windows, history is shown modally. Nothing is hidden first, and
                ' this sub waits here until the dialog closes.
                TmpFrmTarotHistoryWindow.ShowDialog()
                ' A record chosen with "Open selected" (none: -1 is returned) opens in the Reader
                ' only now, after the dialog's modal loop has ended.
                Call TarotHistoryFunctions.LoadTarotHistoryIntoTextReader(TmpFrmTarotHistoryWindow.strCheckedUserName, TmpFrmTarotHistoryWindow.strCheckedMD5Hash)
            Else
                ' If the flag says history is already open, that window is only brought forward
                ' and nothing is loaded into the reader.
                TmpFrmTarotHistoryWindow.Activate()
                TmpFrmTarotHistoryWindow.BringToFront()
            End If
        ElseIf strFormName = "FrmOracleAnswers" Then

            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()
            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()

            If IsOracleAnswerWindowOpened = False Then
                TmpFrmOracleAnswersWindow = New FrmOracleAnswers
                TmpFrmOracleAnswersWindow.Show(FrmNavigate)
            Else
                TmpFrmOracleAnswersWindow.Show()
            End If
            TmpFrmOracleAnswersWindow.Activate()
            TmpFrmOracleAnswersWindow.BringToFront()
            TmpFrmOracleAnswersWindow.Left = FrmNavigationWindow.Right + 3
            TmpFrmOracleAnswersWindow.Top = FrmNavigationWindow.Top


        ElseIf strFormName = "FrmMorning" Then

            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()
            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()

            If IsMorningWindowOpened = False Then
                TmpFrmMorningWindow = New FrmMorning
                TmpFrmMorningWindow.Show(FrmNavigate)
            Else
                TmpFrmMorningWindow.Show()
            End If
            TmpFrmMorningWindow.Activate()
            TmpFrmMorningWindow.BringToFront()
            TmpFrmMorningWindow.Left = FrmNavigationWindow.Right + 3
            TmpFrmMorningWindow.Top = FrmNavigationWindow.Top

        ElseIf strFormName = "FrmTarotViewer" Then

            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()
            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()

            If IsFormTarotViewerOpened = False Then
                TmpFrmTarotViewer = New FrmTarotViewer
                TmpFrmTarotViewer.Show(FrmNavigate)
            Else
                TmpFrmTarotViewer.Show()
            End If
            TmpFrmTarotViewer.Activate()
            TmpFrmTarotViewer.BringToFront()
            TmpFrmTarotViewer.Left = FrmNavigationWindow.Right + 3
            TmpFrmTarotViewer.Top = FrmNavigationWindow.Top
        ElseIf strFormName = "FrmMain" Then

            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()

            If IsFrmMainMessengerWindowOpened = False Then
                FrmMainMessengerWindow = New FrmMain
                FrmMainMessengerWindow.Show(FrmNavigate)

            Else
                FrmMainMessengerWindow.Show()
            End If
            FrmMainMessengerWindow.Activate()
            FrmMainMessengerWindow.BringToFront()
            FrmMainMessengerWindow.Left = FrmNavigationWindow.Right + 3
            FrmMainMessengerWindow.Top = FrmNavigationWindow.Top


        ElseIf strFormName = "FrmTarotFileReader" Then
            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()

            If IsFormTarotFileReaderOpened = False Then
                FrmTarotFileReaderWindow = New FrmTarotFileReader
                FrmTarotFileReaderWindow.Show(FrmNavigate)

            Else
                FrmTarotFileReaderWindow.Show()
            End If
            FrmTarotFileReaderWindow.Activate()
            FrmTarotFileReaderWindow.BringToFront()
            FrmTarotFileReaderWindow.Left = FrmNavigationWindow.Right + 3
            FrmTarotFileReaderWindow.Top = FrmNavigationWindow.Top

        ElseIf strFormName = "FrmSettings" Then

            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()

            ' A new FrmSettings is built only while IsFormSettingsOpened is False; otherwise the
            ' stored instance is shown again as a dialog.
            If IsFormSettingsOpened = False Then TmpFrmSettingsWindow = New FrmSettings

            TmpFrmSettingsWindow.ShowDialog()

            ' ShowDialog blocks until the settings window closes, so these two lines move a form
            ' that is no longer on screen. They only matter if that same instance is shown again.
            TmpFrmSettingsWindow.Left = FrmNavigationWindow.Right + 3
            TmpFrmSettingsWindow.Top = FrmNavigationWindow.Top
        ElseIf strFormName = "FrmShowAllCards" Then

            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()

            If IsShowAllCardsWindowOpened = False Then
                TmpFrmShowAllCardsWindow = New FrmShowAllCards
                TmpFrmShowAllCardsWindow.Show(FrmNavigate)
            Else
                TmpFrmShowAllCardsWindow.Show()
            End If
            TmpFrmShowAllCardsWindow.Activate()
            TmpFrmShowAllCardsWindow.BringToFront()
            TmpFrmShowAllCardsWindow.Left = FrmNavigationWindow.Right + 3
            TmpFrmShowAllCardsWindow.Top = FrmNavigationWindow.Top

        ElseIf strFormName = "Email" Then
            ' The e-mail, update and laws windows open without hiding any panel window, and they
            ' are placed against FrmNavigate rather than FrmNavigationWindow.
            If IsFrmEmailMeOpened = False Then
                FrmEmailMeOpenedWindow = New FrmEmailMe
                FrmEmailMeOpenedWindow.Show(FrmNavigate)
            Else
                FrmEmailMeOpenedWindow.Show()
            End If
            FrmEmailMeOpenedWindow.Activate()
            FrmEmailMeOpenedWindow.BringToFront()
            FrmEmailMeOpenedWindow.Left = FrmNavigate.Right + 3
            FrmEmailMeOpenedWindow.Top = FrmNavigate.Top
        ElseIf strFormName = "Update" Then
            If IsFrmUpdateQuarodorOpened = False Then
                FrmUpdateQuarodorWindow = New FrmUpdateQuarodor
                FrmUpdateQuarodorWindow.Show(FrmNavigate)
            Else
                FrmUpdateQuarodorWindow.Show()
            End If
            FrmUpdateQuarodorWindow.Activate()
            FrmUpdateQuarodorWindow.BringToFront()
            FrmUpdateQuarodorWindow.Left = FrmNavigate.Right + 3
            FrmUpdateQuarodorWindow.Top = FrmNavigate.Top
        ElseIf strFormName = "Laws" Then

            If IsTenAngelicCommandmentsWindowOpened = False Then
                TmpFrmTenAngelicCommandmentsWindow = New FrmTenAngelicCommandments
                TmpFrmTenAngelicCommandmentsWindow.Show(FrmNavigate)
            Else
                TmpFrmTenAngelicCommandmentsWindow.Show()
            End If
            TmpFrmTenAngelicCommandmentsWindow.Activate()
            TmpFrmTenAngelicCommandmentsWindow.BringToFront()
            TmpFrmTenAngelicCommandmentsWindow.Left = FrmNavigate.Right + 3
            TmpFrmTenAngelicCommandmentsWindow.Top = FrmNavigate.Top

        ElseIf strFormName = "Hide All" Then
            ' Hides the eight panel windows. The settings, e-mail, update, laws and history
            ' windows are left as they are.
            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.Hide()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.Hide()
            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.Hide()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.Hide()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.Hide()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.Hide()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.Hide()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.Hide()

        ElseIf strFormName = "Dispose All" Then

            ' Each open window is closed through its own close method, guarded by its flag. The
            ' login, history, large card view, tarot tell, P2P shared decks and P2P downloaded
            ' decks windows have no line here, so this branch does not close them.
            If IsTarotShuffleWindowOpened = True Then FrmTarotShuffleWindow.CloseShuffleWindow()
            If IsFormTarotViewerOpened = True Then TmpFrmTarotViewer.CloseTarotViewerWindow()
            If IsFrmMainMessengerWindowOpened = True Then FrmMainMessengerWindow.ClosePrayingWindow()
            If IsFormSettingsOpened = True Then TmpFrmSettingsWindow.CloseSettingsWindow()
            If IsFormTarotFileReaderOpened = True Then FrmTarotFileReaderWindow.CloseTarotFileReaderWindow()
            If IsOracleAnswerWindowOpened = True Then TmpFrmOracleAnswersWindow.CloseOracleAnswersWindow()
            If IsFrmEmailMeOpened = True Then FrmEmailMeOpenedWindow.CloseEmailMeWindow()
            If IsFrmUpdateQuarodorOpened = True Then FrmUpdateQuarodorWindow.CloseUpdateQuarodorWindow()
            If IsTenAngelicCommandmentsWindowOpened = True Then TmpFrmTenAngelicCommandmentsWindow.CloseFrmTenAngelicCommandmentsWindow()
            If IsSplashScreenLoaded = True Then TmpSplashScreen1.ThisThreadCloseSplashScreen()
            If IsShowAllCardsWindowOpened = True Then TmpFrmShowAllCardsWindow.CloseFrmShowAllCardsWindow()
            If IsP2PExchangeWindowOpened = True Then TmpFrmP2PExchangeWindow.CloseP2PExchangeWindow()
            If IsMorningWindowOpened = True Then TmpFrmMorningWindow.CloseFormMorningWindow()

            'close the please wait window if open
            If IsFormPleaseWaitWindowOpened = True Then
                ' Does the same as DisposeFormPleaseWaitWindow but without its one-second wait, so
                ' the window closes at once.
                isPleaseWaitFormDisposeRequired = True
                tmpFrmPleaseWait.ThisThreadCloseWaitWindow()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Keeps the 24-hour Hours value, adds an AM or PM suffix and pads no field. At 14:05:09 the
    ''' result starts "Time 14-5-9 PM -Date", followed by the current culture's long date; at
    ''' 00:30:00 it starts "Time 0-30-0 AM". Module1's GenerateTimeDateString builds the same text.
    ''' </summary>
    Function GetFullTimeDateString() As String
        Dim strElapsedTime As String
        Dim currentDateClass As DateTime = DateTime.Now
        Dim tmpTime As TimeSpan = currentDateClass.TimeOfDay
        If tmpTime.Hours >= 12 Then
            strElapsedTime = "Time " & tmpTime.Hours & "-" & tmpTime.Minutes & "-" & tmpTime.Seconds & " PM"
        Else
            strElapsedTime = "Time " & tmpTime.Hours & "-" & tmpTime.Minutes & "-" & tmpTime.Seconds & " AM"
        End If

        strElapsedTime = strElapsedTime & " -Date " & currentDateClass.ToLongDateString

        Return strElapsedTime
    End Function


    ''' <summary>
    ''' Returns False for an empty path, and True without touching the contents when FileExists
    ''' reports the file present. Otherwise FileInfo.Create makes a zero-length file and the handle
    ''' is closed at once, so other code can open the file. A Nothing path throws on .Length and a
    ''' missing parent folder makes Create throw; neither exception is caught here.
    ''' </summary>
    Function CreateEmptyFile(ByVal FileFullPath As String) As Boolean
        If FileFullPath.Length <= 0 Then
            Return False
        End If

        If FileExists(FileFullPath) = True Then
            Return True
        End If

        Dim objNewFile As System.IO.FileInfo = New System.IO.FileInfo(FileFullPath)

        'write new empty file - a handle will be returned
        Dim objNewFileHandle As System.IO.FileStream = objNewFile.Create()

        'close file and release resources
        objNewFileHandle.Close()
        objNewFileHandle = Nothing
        objNewFile = Nothing

        Return True
    End Function


#End Region

End Module

' Types the program names in Module2's fields and AppMsg but never uses: their plainest form.
Public Class clsDatabase
End Class

Public Class clsSounds
End Class

Public Class DoneNowStatusCodes
    Public Class FQ
    End Class
End Class
