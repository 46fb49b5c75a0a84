' Lets the user repeat an entered sentence in one of three modes, chosen by radio button and
' started by Button2. In count mode a single string is built in one pass. In the timed and endless
' modes, Timer1 or Timer2 append the line on each tick through UpdatePrayerFields. Both timers
' share StrSingleLine, VarTimeInSeconds, VarSecondsElapsed and their own run flag. Button3 clears
' the flags so that the next tick of the active timer ends the run. Closing clears the flags,
' detaches FrmNavigationWindow as an owned window, releases the controls and disposes the form,
' with IsFrmMainMessengerWindowOpened tracking whether the form is open.
Imports GalraRen.helpfunctions


Public Class FrmMain

    ''' <summary>
    ''' The sentence being repeated, copied from TxtLineToRepeat by Button2; both timer ticks
    ''' replace it with a built-in sentence when it is empty.
    ''' </summary>
    Public StrSingleLine As String
    ''' <summary>
    ''' Number of ticks a run lasts: minutes times 60 in timed mode, or -1 in endless mode until
    ''' Timer2 clamps it to 60 on its first tick.
    ''' </summary>
    Public VarTimeInSeconds As Double
    Public VarTimeInMinutes As Long
    ''' <summary>
    ''' Read by Timer1 on each tick; setting it False makes the next tick stop the timed run and
    ''' restore the buttons.
    ''' </summary>
    Public BoolRunTimerLoop As Boolean
    ''' <summary>
    ''' Raised by one only inside UpdatePrayerFields and compared with VarTimeInSeconds by both
    ''' timers.
    ''' </summary>
    Public VarSecondsElapsed As Double
    Public BoolRunInfiniteLoop As Boolean
    Public StrLinesBuffer As String
    ''' <summary>
    ''' Repeat count from TxtCount; becomes 0 when the box is empty or TryParse fails, which the
    ''' count-mode check then rejects.
    ''' </summary>
    Public intCount As Integer
    Public intCurrentLine As Integer

    ''' <summary>
    ''' Disposes and nulls each named control only while the open flag is still True, so callers
    ''' must clear that flag afterwards, not before; DisposeAllFormControls runs in every case.
    ''' </summary>
    Public Sub ReleaseAllControls()
        If IsFrmMainMessengerWindowOpened = True Then


            Me.BackgroundImage.Dispose()
            Me.BackgroundImage = Nothing


            RadioButton1.Dispose()
            RadioButton2.Dispose()
            RadioButton3.Dispose()

            RadioButton1 = Nothing
            RadioButton2 = Nothing
            RadioButton3 = Nothing

            TxtLineToRepeat.Dispose()
            TxtLineToRepeat = Nothing

            TxtCount.Dispose()
            TxtCount = Nothing

            TxtLines.Text = ""
            TxtLines.Dispose()
            TxtLines = Nothing

            TxtVerifyTokenNumber.Text = ""
            TxtVerifyTokenNumber.Dispose()
            TxtVerifyTokenNumber = Nothing

            Label1.Dispose()
            Label2.Dispose()
            Label3.Dispose()
            Label4.Dispose()
            Label5.Dispose()

            Label6.Text = ""
            Label6.Dispose()

            Label1 = Nothing
            Label2 = Nothing
            Label3 = Nothing
            Label4 = Nothing
            Label5 = Nothing

            Label6 = Nothing

            ProgressBar1.Dispose()
            ProgressBar1 = Nothing

            GroupBox1.Dispose()
            GroupBox1 = Nothing

            ' Button images are disposed and detached before the buttons that hold them.
            Button2.Image.Dispose()
            Button3.Image.Dispose()
            Button2.Image = Nothing
            Button3.Image = Nothing


            Button1.Dispose()
            Button2.Dispose()
            Button3.Dispose()


            Button1 = Nothing
            Button2 = Nothing
            Button3 = Nothing


            StatusStrip1.Dispose()
            StatusStrip1 = Nothing

            ContextMenuStrip1.Dispose()
            ContextMenuStrip1 = Nothing

            MenuStrip1.Dispose()
            MenuStrip1 = Nothing

            ' Each timer is stopped before it is disposed, so no further Tick can reach the
            ' released controls.
            Timer1.Stop()
            Timer1.Dispose()
            Timer1 = Nothing

            Timer2.Stop()
            Timer2.Dispose()
            Timer2 = Nothing


        End If

        DisposeAllFormControls(Me)

    End Sub

    ''' <summary>
    ''' Appended after every repetition in count mode, so the buffer ends with a trailing separator:
    ''' "Amen" three times gives "Amen Amen Amen ".
    ''' </summary>
    Public StrDeliminator As String = " "

    ''' <summary>
    ''' Returns False and changes nothing when ValSeconds is zero or negative. Otherwise it
    ''' optionally appends ValTextString after two line breaks and colours it brown, optionally
    ''' advances the progress bar, and counts one elapsed tick. The timers always pass a positive
    ''' VarTimeInSeconds, so their calls go through.
    ''' </summary>
    Public Function UpdatePrayerFields(ByVal ValSeconds As Double, ByVal BoolTextFieldToFill As Boolean, ByVal ValTextString As String, ByVal BoolProgressBar As Boolean) As Boolean

        If ValSeconds <= 0 Then Return False

        If BoolTextFieldToFill = True Then

            ' Wipes everything rather than trimming once past 200 lines; each append adds two
            ' lines, so about a hundred appends fit before a wipe.
            If TxtLines.Lines.Length > 200 Then TxtLines.Clear()

            Dim lngOldTextLength As Long
            lngOldTextLength = TxtLines.TextLength

            TxtLines.Text = TxtLines.Text + vbCrLf & vbCrLf & ValTextString

            ' Focus is not taken while IsFormTarotViewerOpened is True.
            If IsFormTarotViewerOpened = False Then TxtLines.Focus()

            ' A RichTextBox stores each line break as one character, so the two breaks add 2 and
            ' the selection starts exactly at the new text.
            TxtLines.Select(lngOldTextLength + 2, ValTextString.Length)
            TxtLines.SelectionColor = System.Drawing.Color.Brown

        End If

        If BoolProgressBar = True Then
            ' ProgressBar.Increment stops at Maximum, so extra ticks cannot overflow the bar.
            ProgressBar1.Increment(1)
            ProgressBar1.Update()
        End If

        VarSecondsElapsed += 1

        Return True
    End Function

    Public isNavWindowInFront As Boolean = False

    Public Sub ClosePrayingWindow()

        BoolRunTimerLoop = False
        BoolRunInfiniteLoop = False
        ' Clearing the owner first keeps the navigation window from being closed together with
        ' this form.
        FrmNavigationWindow.Owner = Nothing
        ReleaseAllControls()

        If IsNavigationWindowOpened = True Then FrmNavigationWindow.Activate()

        Me.Dispose()
        GC.Collect()
        ' Reset only after ReleaseAllControls, because that method releases the named controls
        ' only while this flag is True.
        IsFrmMainMessengerWindowOpened = False

    End Sub

    Private Sub TxtLines_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Brings the navigation window forward once per activation; Deactivate re-arms the flag.
    ''' </summary>
    Private Sub FrmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If isNavWindowInFront = False Then BringNavWindowInFront()
        isNavWindowInFront = True
    End Sub
    Private Sub FrmMain_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        isNavWindowInFront = False
    End Sub

    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ClosePrayingWindow()
        IsFrmMainMessengerWindowOpened = False
    End Sub

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set on load so that ReleaseAllControls will later release the named controls.
        isFrmMainMessengerWindowOpened = True
        Me.ToolStripStatusLabel2.Text = "Ready for Prayer"
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If (TxtLines.Text.Length > 0) Then
            TxtLines.SelectAll()
            TxtLines.Copy()
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim FrmAbout As New AboutBox1()
        FrmAbout.Show()
    End Sub

    ''' <summary>
    ''' Timed mode. For 2 minutes, VarTimeInSeconds is 120 and the bar maximum is 120. Each tick
    ''' appends the line until the elapsed count reaches 120, then the completion text is written
    ''' and the timer turns itself off. If the run flag was cleared, the else branch only resets the
    ''' buttons and the bar.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If BoolRunTimerLoop = True Then

            ' A non-positive length falls back to 60 ticks and restarts the bar.
            If VarTimeInSeconds <= 0 Then
                ProgressBar1.Value = 0
                VarTimeInSeconds = 60
            End If

            If StrSingleLine.Length <= 0 Then
                StrSingleLine = "God bless me and this family. Holy Spirit, please protect us and animate us correctly so we progress in peace and happiness. Amen."
            End If

            ' The check comes before the update, so exactly VarTimeInSeconds lines are appended.
            If VarSecondsElapsed >= VarTimeInSeconds Then
                Me.ToolStripStatusLabel2.Text = "Prayer Completed"
                StatusStrip1.Update()
                BoolRunTimerLoop = False
                Button2.Enabled = True
                TxtLines.Text = TxtLines.Text + vbCrLf & vbCrLf + " *** Prayer Acomplished Successfully. May God listen to you and watch over you with sympathy. ***"
                Timer1.Enabled = False
                Exit Sub
            End If

            UpdatePrayerFields(VarTimeInSeconds, True, StrSingleLine, True)

        Else

            Button2.Enabled = True
            Button3.Enabled = False
            Timer1.Enabled = False
            ProgressBar1.Value = 0
            ProgressBar1.Update()

        End If


    End Sub

    ''' <summary>
    ''' Endless mode. The -1 set by Button2 becomes 60 on the first tick. When the elapsed count
    ''' reaches 60, it and the bar (maximum 60) go back to 0, so the bar cycles until Button3 clears
    ''' the flag. The else branch then writes the completion text and stops this timer.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        If BoolRunInfiniteLoop = True Then

            If VarTimeInSeconds <= 0 Or VarTimeInSeconds > 60 Then
                VarTimeInSeconds = 60
            End If

            If StrSingleLine.Length <= 0 Then
                StrSingleLine = "God bless me and this family. Holy Spirit, please protect us and animate us correctly so we progress in peace and happiness. Amen."
            End If

            If VarSecondsElapsed >= VarTimeInSeconds Then
                VarSecondsElapsed = 0
                ProgressBar1.Value = 0
            End If

            UpdatePrayerFields(VarTimeInSeconds, True, StrSingleLine, True)

        Else
            Me.ToolStripStatusLabel2.Text = "Prayer Completed"
            StatusStrip1.Update()
            TxtLines.Text = TxtLines.Text + vbCrLf & vbCrLf + " *** Prayer Acomplished Successfully. May God listen to you and watch over you with sympathy. ***"
            BoolRunInfiniteLoop = False
            Button2.Enabled = True
            Button3.Enabled = False
            Timer2.Enabled = False
            ProgressBar1.Value = 0
            ProgressBar1.Update()
        End If

    End Sub

    Private Sub TxtLines_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Help.ShowHelp opens the compiled help file in the application's startup folder at the
    ''' "Introduction" keyword index entry.
    ''' </summary>
    Private Sub IntroductionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntroductionToolStripMenuItem.Click


        Dim StrHelpFile As String
        StrHelpFile = AddPathSep(Application.StartupPath)

        Help.ShowHelp(Me, StrHelpFile & "WeldaVio Quarodor Oracle help.chm", HelpNavigator.KeywordIndex, "Introduction")


    End Sub

    ''' <summary>
    ''' Process.Start with a web address opens it in the default browser.
    ''' </summary>
    Private Sub VisitMyWebsiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitMyWebsiteToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.product-site.example")
    End Sub

    ''' <summary>
    ''' Closes the form by disposing it directly, clearing the open flag before disposal and without
    ''' calling ReleaseAllControls.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click

        BoolRunTimerLoop = False
        BoolRunInfiniteLoop = False
        IsFrmMainMessengerWindowOpened = False
        FrmNavigationWindow.Owner = Nothing
        If IsNavigationWindowOpened = True Then FrmNavigationWindow.Activate()

        Me.Dispose()
        Call BringNavWindowInFront()

    End Sub

    ''' <summary>
    ''' Validates the sentence, then branches on the selected mode. Count mode checks 1 to 9000 and
    ''' falls through to build the text at once. Timed and endless modes prepare the state, start
    ''' their timer and exit. With no radio button checked, nothing happens.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        StrSingleLine = TxtLineToRepeat.Text

        If TxtCount.Text.Length >= 1 Then Integer.TryParse(TxtCount.Text, intCount) Else intCount = 0

        If StrSingleLine = "" Then
            MsgBox("Please enter some text in the text box from where the text for repeation and for declaration is taken.")
            Exit Sub
        End If

        ' The placeholder sentence is rejected as if nothing were entered.
        If StrSingleLine = "Enter the message or plea sentence here." Then

            MsgBox("Please enter a prayer or plea sentence in the appropirate text box.")
            Exit Sub

        End If

        If RadioButton1.Checked = True Then

            If intCount <= 0 Then
                MsgBox("Please enter valid digits in the text field from where the digits for counting is taken.")
                Exit Sub
            End If

            If intCount > 9000 Then
                MsgBox("Please enter count digits from 1 to 9000 and not more than 9000.")
                Exit Sub
            End If


        ElseIf RadioButton2.Checked = True Then

            ' The Decimal value is converted to text and parsed, e.g. 3 minutes gives 180 ticks.
            VarTimeInMinutes = Long.Parse(NumericUpDown1.Value)
            VarTimeInSeconds = VarTimeInMinutes * 60
            VarSecondsElapsed = 0

            BoolRunTimerLoop = True
            ToolStripStatusLabel2.Text = "Calling to Holy Spirit..."
            StatusStrip1.Update()

            TxtLines.Clear()
            StrLinesBuffer = ""

            ' The bar maximum equals the tick count, so a full bar means the run is complete.
            ProgressBar1.Maximum = VarTimeInSeconds
            ProgressBar1.Value = 0

            Button2.Enabled = False
            Button3.Enabled = True

            Timer1.Enabled = True

            Exit Sub

        ElseIf RadioButton3.Checked = True Then


            ' -1 marks endless mode; Timer2 replaces it with 60 on its first tick.
            VarTimeInMinutes = -1
            VarTimeInSeconds = -1
            VarSecondsElapsed = 0
            BoolRunInfiniteLoop = True

            ToolStripStatusLabel2.Text = "Calling to Holy Spirit..."
            StatusStrip1.Update()

            TxtLines.Clear()
            StrLinesBuffer = ""

            ProgressBar1.Maximum = 60
            ProgressBar1.Value = 0

            Button2.Enabled = False
            Button3.Enabled = True

            Timer2.Enabled = True

            Exit Sub

        Else

            Exit Sub

        End If

        ' Reached only in count mode, since the other branches exit early.
        TxtLines.Clear()
        StrLinesBuffer = ""

        ProgressBar1.Maximum = intCount
        ProgressBar1.Value = 0

        ToolStripStatusLabel2.Text = "Father, Son, and the Holy Spirit bless you, Amen."
        StatusStrip1.Update()

        ' Builds the whole text before showing it once, e.g. 3 repetitions leave the bar at 3 of
        ' 3.
        For intCurrentLine = 1 To intCount
            StrLinesBuffer = StrLinesBuffer + StrSingleLine + StrDeliminator
            ProgressBar1.Increment(1)
            ProgressBar1.Update()
        Next intCurrentLine

        TxtLines.Text = StrLinesBuffer

        MsgBox("O God, the father in heavens, if my wishes and messages are truly fair for me and you, and if you love me as a holy child, as soon as you read my messages flying by, please mercy me and send help soon, o father, the emperor and the emperor's represantatives... Your child.")

        ToolStripStatusLabel2.Text = "Ready for Prayer"

    End Sub

    ''' <summary>
    ''' Only clears the run flags and the bar; the active timer's next tick disables that timer and
    ''' re-enables Button2.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        BoolRunTimerLoop = False
        BoolRunInfiniteLoop = False

        ProgressBar1.Value = 0
        ProgressBar1.Update()

        ToolStripStatusLabel2.Text = "Prayer completed."

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' An empty box or the placeholder shows the default declaration from resources instead.
        If TxtLineToRepeat.Text = "Enter the message or plea sentence here." Or TxtLineToRepeat.Text = "" Then
            MsgBox(My.Resources.Resource1.DefaultPrayer1, MsgBoxStyle.Information, "I declare to our lord Christ")
        Else
            MsgBox("I declare to the lord:" + vbCrLf + vbCrLf + TxtLineToRepeat.Text, MsgBoxStyle.Information, "I declare to Jesus Christ")
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click


        Dim IntGeneratedNumber As Integer

        IntGeneratedNumber = CInt(Random(0, 10))
        TxtVerifyTokenNumber.Clear()
        TxtVerifyTokenNumber.Text = "Generated random number is: " & IntGeneratedNumber

        ' A value of exactly 5 matches no branch, so only the number is shown, without an
        ' explanation.
        If IntGeneratedNumber > 5 Then
            TxtVerifyTokenNumber.Text = TxtVerifyTokenNumber.Text & ". A token number greater than 5 means that you have to guess yourself if your message had been recieved. Try thinking for it."
        ElseIf IntGeneratedNumber < 5 And IntGeneratedNumber > 1 Then
            TxtVerifyTokenNumber.Text = TxtVerifyTokenNumber.Text & ". A token number less than Five and greater than One formally means that your message might have been noticed. Try thinking about this for yourself. If you recieve notifications in brain, the Holy Spirit might have recieved your message."
        ElseIf IntGeneratedNumber = 1 Then
            TxtVerifyTokenNumber.Text = TxtVerifyTokenNumber.Text & ". Token number One formally means that your message might have been noticed. Try thinking about this for yourself. If you recieve notifications in brain, the Holy Spirit might have recieved your message."
        ElseIf IntGeneratedNumber = 0 Then
            TxtVerifyTokenNumber.Text = TxtVerifyTokenNumber.Text & ". Token number Zero and One if come repeatdly, are auspicious numbers. It means the Holy Spirit has something in communication with you and wants to talk with you. Try thinking about this for yourself. If you recieve notifications in brain, the Holy Spirit might have recieved your message."
        End If

    End Sub


    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        ShowQuarodorFullHelpFile(Me)
    End Sub


End Class
