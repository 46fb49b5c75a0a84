' A morning-only tarot window. On load it checks the current phase of the day and disables its
' controls outside Early Morning or Morning. A button click draws a random number, maps it to one
' of five day conditions and shows a matching reading from the database. Closing disposes the
' form's controls, clears the shared IsMorningWindowOpened flag and brings the navigation window
' forward.
Imports GalraRen.Simple_Tarot_MDB

Public Class FrmMorning
    ''' <summary>
    ''' Stays -1 until the first selection, then holds the last drawn value in 0 to 999999999.
    ''' </summary>
    Public dRandomSeed As Double = -1
    ''' <summary>
    ''' Set after the navigation window is brought forward and reset on Deactivate, so this happens
    ''' once per activation.
    ''' </summary>
    Public isNavWindowInFront As Boolean = False

    Public Sub ReleaseAllControls()
        Me.Button1.Image.Dispose()
        Me.Button1.Image = Nothing
        Me.GroupBox1.Dispose()
        Me.GroupBox1 = Nothing
        Me.GroupBox2.Dispose()
        Me.GroupBox2 = Nothing
        Me.TextBox1.Dispose()
        Me.TextBox1 = Nothing
        Me.RichTextBox1.Dispose()
        Me.RichTextBox1 = Nothing
        Me.BackgroundImage.Dispose()
        Me.BackgroundImage = Nothing

        ' This is basic procedure to release all controls and hence reduce memory usage:
        DisposeAllFormControls(Me)
    End Sub

    Public Sub CloseFormMorningWindow()
        ' The flag check keeps controls from being released and the form disposed a second time
        ' once the flag is cleared.
        If (IsMorningWindowOpened = True) Then
            Call ReleaseAllControls()
            Me.Dispose()
            GC.Collect()
            IsMorningWindowOpened = False
        End If
        BringNavWindowInFront()
    End Sub

    Private Sub FrmMorning_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated can fire repeatedly, so this guard avoids calling BringNavWindowInFront on
        ' every activation.
        If isNavWindowInFront = False Then
            BringNavWindowInFront()
            isNavWindowInFront = True
        End If
    End Sub

    Private Sub FrmMorning_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        isNavWindowInFront = False
    End Sub

    Private Sub FrmMorning_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call CloseFormMorningWindow()
    End Sub


    Private Sub FrmMorning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsMorningWindowOpened = True

        If (isCurrentTimeInMorning() = False) Then
            Me.Button1.Enabled = False
            Me.RichTextBox1.Enabled = False
            Me.TextBox1.Text = "Current phase of time is not Early Morning (4-6 AM) or Morning (7-11 AM). Hence, this feature is not available at this time. Please find this feature useable between the specified morning times only."
        End If
    End Sub

    Public Sub AutoSelectMorningMessage()
        Dim intDayCondition As Integer = 0 ' initial value

        Dim strDayCondition As String = ""
        dRandomSeed = RandomDouble(0, 999999999)


        ' The range is split into five equal bands of 199999999.8 each. For example, 450000000
        ' falls in the third band, giving "Amusing". The last band includes 999999999. A value
        ' outside 0 to 999999999 matches no band and leaves strDayCondition empty.
        If dRandomSeed >= 0 And dRandomSeed < 199999999.8 Then
            intDayCondition = 1
            strDayCondition = "Chaos"
        ElseIf dRandomSeed >= 199999999.8 And dRandomSeed < 399999999.6 Then
            intDayCondition = 2
            strDayCondition = "Bad"
        ElseIf dRandomSeed >= 399999999.6 And dRandomSeed < 599999999.4 Then
            intDayCondition = 3
            strDayCondition = "Amusing"
        ElseIf dRandomSeed >= 599999999.4 And dRandomSeed < 799999999.2 Then
            intDayCondition = 4
            strDayCondition = "Good"
        ElseIf dRandomSeed >= 799999999.2 And dRandomSeed <= 999999999 Then
            intDayCondition = 5
            strDayCondition = "Lucky"
        End If

        TextBox1.Text = "If current time is (early 4-6 AM or from 7-11 AM) morning, your day can be: <" & strDayCondition & ">."
        RichTextBox1.Text = GetOneReadingForDayCondition(strDayCondition)
    End Sub

    Function GetOneReadingForDayCondition(ByVal strDayCondition As String) As String
        Return GetRandomMorningReadingFromDB(strDayCondition)
    End Function

    Function isCurrentTimeInMorning() As Boolean
        Dim strPhase As String = GetPhaseStringOf24Hours()
        ' An empty phase string is treated as not morning.
        If (strPhase.Length <= 0) Then ' not found...
            Return False
        End If
        If (strPhase = "EarlyMorning" Or strPhase = "Morning") Then
            Return True
        End If
        Return False
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call AutoSelectMorningMessage()
        ' Disabling the button after one click allows one reading per opening of the window.
        Me.Button1.Enabled = False
    End Sub

End Class
