' Serves as the program's navigation sidebar and startup gate. The constructor checks for required
' files, a single running instance and a minimum screen size. Load stores the form in shared
' module state, builds the database connection, runs a modal login and applies deck, sound and
' music settings. Once shown, the form opens the spread viewer. Each sidebar button then sends a
' caption string to NavigateToForm, while the numbered buttons close single feature windows
' through shared window references, each guarded by its shared "opened" flag.
Imports GalraRen.modScreen
Imports System.ComponentModel

Public Class FrmNavigate

   
    ''' <summary>
    ''' Closing the sidebar ends the whole program: every feature window is disposed first, then the
    ''' application exits. Application.Exit raises FormClosing on this form again, so "Dispose All"
    ''' can run twice and has to tolerate repeated calls. Mono's Application.Exit does not guard
    ''' against being called again from there, so that closing does not call it once more.
    ''' </summary>
    Private Sub FrmNavigate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        NavigateToForm("Dispose All")

        If e.CloseReason <> CloseReason.ApplicationExitCall Then System.Windows.Forms.Application.Exit()
    End Sub

    Public Sub OpenFileReaderWindowForHistoryDisplay()
        ' The reader window is opened through NavigateToForm before its members are used below,
        ' and focus then returns to the sidebar.
        NavigateToForm("FrmTarotFileReader")

        Me.Activate()

        ' History text is loaded only when a caller has set isTarotReaderHistoryView beforehand.
        ' The flag is cleared even when the text is empty, so a later ordinary open does not
        ' reload old history.
        If isTarotReaderHistoryView Then
            ' An empty history string leaves the reader as it is, without creating a new file.
            If strTarotHistoryData.Length > 0 Then
                FrmTarotFileReaderWindow.CreateNewFileAndSetWindow()
                FrmTarotFileReaderWindow.RichTextBox1.Text = strTarotHistoryData
            End If

            isTarotReaderHistoryView = False
        End If

    End Sub

   
    Public Sub BringWindowToFront()
        ' When called from another thread, the call is marshalled to the UI thread through Invoke.
        ' Any exception raised by Invoke is ignored, so a call that cannot be marshalled does
        ' nothing.
        If Me.InvokeRequired Then
            Try
                Me.Invoke(New MethodInvoker(AddressOf BringNavWindowInFront))
            Catch ex As Exception
            End Try
        Else
            Me.BringToFront()
            Me.Activate()
        End If
    End Sub

    Public Sub BringNavWindowInFront()
        Me.BringToFront()
        Me.Activate()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Each failed check shows a system-modal message and then ends the process with End,
        ' before the form is ever shown. The checks run in this order, so a missing file is
        ' reported ahead of a second running instance.
        If Not (FileExists(GetFullAppStartupPath() & "quarodor.dll")) Then
            MsgBox("Critical error: quarodor.dll file not found. Aborting. Please reinstall Quarodor Oracle and Tarot Software.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Primary code file(s) not found!")
            End
        End If


        If Not (FileExists(GetFullAppStartupPath() & "adodb.dll")) Then
            MsgBox("Critical error: adodb.dll file not found. Aborting. Please reinstall Quarodor Oracle and Tarot Software.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Primary code file(s) not found!")
            End
        End If

        If Not (FileExists(GetFullAppStartupPath() & "FentaBex.exe")) Then
            MsgBox("Critical error: FentaBex.exe file not found. Aborting. Please reinstall Quarodor Oracle and Tarot Software.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Primary code file(s) not found!")
            End
        End If

        ' Only a result of -1 lets startup continue. Every other value is treated as another
        ' instance already running.
        If Not (checkIfSingleAppInstance() = -1) Then
            MsgBox("Quarodor Oracle is a Single instance Applicaton " & vbCrLf & "* Another Instance is Already Running", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Single Instance Application")
            End
        End If

        Dim myScreenWidth As Integer = 0
        Dim myScreenHeight As Integer = 0


        ' Both values start at 0, so if GetScreenResolution leaves them unchanged, they fail the
        ' size test below.
        GetScreenResolution(myScreenWidth, myScreenHeight)

        ' Or makes either short side enough to trigger the change. For example, 1280x720 triggers
        ' it because 720 < 768, while 1024x768 does not.
        If myScreenWidth < 1024 Or myScreenHeight < 768 Then

            MsgBox("Your screen resolution is lower than Screen resolution which is required to make Quarodor entirely visible. At least 1024x768 Screen Resolution is required. Quarodor will now change Screen Resolution to 1024x768.", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Insufficient current Screen Resolution")
            ResolutionChanger.ChangeScreenResolution(1024, 768, 60)

        End If

    End Sub

    Private Sub FrmNavigate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

       ' The shared reference and flag are set before the database and login steps that follow.
       FrmNavigationWindow = Me
        IsNavigationWindowOpened = True

        ' The selected database filename is read from the ini file before the connection string is
        ' built from it.
        ReadSelectedTarotDBFilenameFromIniFile(UserSelectedMDBFileName)

        ' Any return other than 1 ends the program.
        If Not (InitializeMDBConnectionString() = 1) Then
            MsgBox("Critical error:- Global Quarodor database file was not found in the application's startup path! It is required when user has not selected a custom database! aborting Quarodor. Please reinstall the application.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Critical error: Default Quarodor Database file was not found!")
            End
        End If

        'check login here
        'authorize valid user account

        tmpFrmUserLoginWindow = New FrmUserLogin
        ' ShowDialog blocks Load until the login window closes. That window reports its outcome
        ' only through the shared isUserLoginCancelled flag checked next.
        tmpFrmUserLoginWindow.ShowDialog(Me)

        If isUserLoginCancelled = True Then
            End
        End If

        BringNavWindowInFront()

        ' The sidebar is pinned to the top-left corner of the screen.
        Me.Left = 0
        Me.Top = 0

        TextBox1.Text = "Logged on User: <" & strActiveUserName & ">"

        SetTarotDeckIniSettingOnApplication()
        SetSoundsConfigurationOnApplication()

        TextBox1.Left = 0
        ' The text box spans the form width minus 5 pixels.
        TextBox1.Width = Me.Width - 5

        If canPlayMusic = True Then 'Play music here if music is turned on
            ' Any open MIDI audio is closed before the file is opened and played, so two tracks do
            ' not overlap.
            CloseAllMidiAudio()
            OpenMidiFile("lastunicorn.mid")
            PlayMidiFile()
        End If

    End Sub

    Private Sub FrmNavigate_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Shown fires after the first display. The flag check avoids opening a second viewer if
        ' one is already open.
        If IsFormTarotViewerOpened = False Then
            NavigateToForm("FrmTarotViewer")
        End If
    End Sub

    Private Sub OutlookBar1_ButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles OutlookBar1.ButtonClicked

       

        ' Routing depends on exact, case-sensitive button captions. A caption with no match does
        ' nothing, and renaming a button in the designer silently breaks its route.
        If OutlookBar1.SelectedButton.Text = "Spread" Then
            NavigateToForm("FrmTarotViewer")
        ElseIf OutlookBar1.SelectedButton.Text = "Shuffle" Then
            NavigateToForm("FrmTarotShuffle")
        ElseIf OutlookBar1.SelectedButton.Text = "Prayers" Then
            NavigateToForm("FrmMain")
        ElseIf OutlookBar1.SelectedButton.Text = "Settings" Then
            NavigateToForm("FrmSettings")
        ElseIf OutlookBar1.SelectedButton.Text = "Morning" Then
            NavigateToForm("FrmMorning")

        ElseIf OutlookBar1.SelectedButton.Text = "Oracle" Then
            NavigateToForm("FrmOracleAnswers")

        ElseIf OutlookBar1.SelectedButton.Text = "Reader" Then
            NavigateToForm("FrmTarotFileReader")

        ElseIf OutlookBar1.SelectedButton.Text = "History" Then
            NavigateToForm("FrmTarotHistory")
        ElseIf OutlookBar1.SelectedButton.Text = "Email" Then
            NavigateToForm("Email")
        ElseIf OutlookBar1.SelectedButton.Text = "Update" Then
            NavigateToForm("Update")
        ElseIf OutlookBar1.SelectedButton.Text = "Laws" Then
            NavigateToForm("Laws")
        ElseIf OutlookBar1.SelectedButton.Text = "P2P Net." Then
            NavigateToForm("FrmP2PExchange")
        ElseIf OutlookBar1.SelectedButton.Text = "CustomDB" Then
            ' All windows are hidden before the custom database window is opened.
            NavigateToForm("Hide All")
            NavigateToForm("CustomDB")
        ElseIf OutlookBar1.SelectedButton.Text = "All Cards" Then
            NavigateToForm("FrmShowAllCards")
        ElseIf OutlookBar1.SelectedButton.Text = "Help" Then
            ShowQuarodorFullHelpFile(Me)
        ElseIf OutlookBar1.SelectedButton.Text = "Exit" Then
            ' Feature windows are disposed first. Application.Exit then raises FormClosing with
            ' ApplicationExitCall, which runs "Dispose All" again but does not call Exit a second
            ' time. Any exception from Exit is ignored.
            NavigateToForm("Dispose All")

            Try
                System.Windows.Forms.Application.Exit()
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The viewer is closed only while its shared flag says it is open, which keeps the call
        ' away from a missing window. The sidebar is then reactivated.
        If IsFormTarotViewerOpened = True Then
            TmpFrmTarotViewer.CloseTarotViewerWindow()
            PlayWavSound("Chat.wav")
            Me.Activate()
            Me.BringToFront()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Each close button follows the same pattern: check the shared flag, call the window's own
        ' close method, then play the chat sound.
        If IsTarotShuffleWindowOpened = True Then
            FrmTarotShuffleWindow.CloseShuffleWindow()
            PlayWavSound("Chat.wav")
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If IsFrmMainMessengerWindowOpened = True Then
            FrmMainMessengerWindow.ClosePrayingWindow()
            PlayWavSound("Chat.wav")
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If IsOracleAnswerWindowOpened = True Then
            TmpFrmOracleAnswersWindow.CloseOracleAnswersWindow()
            PlayWavSound("Chat.wav")
        End If

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If IsFormTarotFileReaderOpened = True Then
            FrmTarotFileReaderWindow.CloseTarotFileReaderWindow()
            PlayWavSound("Chat.wav")
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If IsMorningWindowOpened = True Then
            TmpFrmMorningWindow.CloseFormMorningWindow()
            PlayWavSound("Chat.wav")
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If IsFrmEmailMeOpened = True Then
            FrmEmailMeOpenedWindow.CloseEmailMeWindow()
            PlayWavSound("Chat.wav")
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If IsFrmUpdateQuarodorOpened = True Then
            FrmUpdateQuarodorWindow.CloseUpdateQuarodorWindow()
            PlayWavSound("Chat.wav")
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If IsTenAngelicCommandmentsWindowOpened = True Then
            TmpFrmTenAngelicCommandmentsWindow.CloseFrmTenAngelicCommandmentsWindow()
            PlayWavSound("Chat.wav")
        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' The all-cards window is closed only while its open flag is set.
        If IsShowAllCardsWindowOpened = True Then
            TmpFrmShowAllCardsWindow.CloseFrmShowAllCardsWindow()
            PlayWavSound("Chat.wav")
        End If
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' The P2P exchange window is closed only while its open flag is set.
        If IsP2PExchangeWindowOpened = True Then
            TmpFrmP2PExchangeWindow.CloseP2PExchangeWindow()
            PlayWavSound("Chat.wav")
        End If

    End Sub
End Class
