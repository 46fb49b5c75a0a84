Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports ADODB
Imports System.Diagnostics

'====================================================
'Quarodor Oracle Specific stuff here based off 
'of the original code modules from "clsMain" class.
'====================================================

Module Module1

    ' ------------------------------------------------------------------------------------------
    'Users Login Credential Info on who is logged on this instance
    Public strActiveUserName As String = ""
    Public strActiveUserPasswd As String = ""
    Public isUserLoggedOn As Boolean = False

    ' ------------------------------------------------------------------------------------------
    'Used for manifesting random numbers
    Public Function Random(ByVal Lowerbound As Long, ByVal Upperbound As Long) As Object
        Randomize()
        Random = Int((Upperbound - Lowerbound) _
            * Rnd() + Lowerbound)
    End Function

    ''' <summary>
    ''' Despite the Double type, the result is always a whole number and both ends are included:
    ''' RandomDouble(1, 6) gives 1 to 6. It does not call Randomize, so it relies on an earlier
    ''' seed.
    ''' </summary>
    Public Function RandomDouble(ByVal Low As Double, ByVal High As Double) As Double

        'GENERATES A RANDOM INTEGER IN THE RANGE LOW TO HIGH
        Return Int((High - Low + 1) * Rnd()) + Low

    End Function

    ''' <summary>
    ''' Same range as the two-argument Random (Lowerbound to Upperbound - 1), but it draws again
    ''' until the value is not in numExcludeArray. At least one value in the range must be left out of
    ''' the list, or the loop never ends.
    ''' </summary>
    Public Function Random(ByVal Lowerbound As Long, ByVal Upperbound As Long, ByVal ParamArray numExcludeArray() As Long) As Object
        Dim genvalue As Long = 0
        Dim i As Integer = 0

        While 1 = 1
            Randomize()
            genvalue = Int((Upperbound - Lowerbound) * Rnd() + Lowerbound)
            If numExcludeArray Is Nothing Then
                Return genvalue
            End If
            For i = 0 To numExcludeArray.Length - 1
                If genvalue = numExcludeArray(i) Then
                    ' Continue While skips the Return below and draws a fresh number.
                    Continue While
                End If
            Next
            Return genvalue
        End While

    End Function
    ' ------------------------------------------------------------------------------------------

    Public Function GenerateTimeDateString() As String
        'Added this late March 2007
        Dim strReturn As String
        Dim rightNow As System.DateTime
        rightNow = DateTime.Now
        Dim time As System.TimeSpan
        time = rightNow.TimeOfDay  'next line used to continue calculation property value results...

        ' Hours stay in 24-hour form and fields are not zero-padded. For example, 15:04:09 gives
        ' "Time 15-4-9 PM -Date " followed by the long date.
        If time.Hours < 12 Then
            strReturn = "Time " & time.Hours & "-" & time.Minutes & "-" & time.Seconds & " AM"
        Else
            strReturn = "Time " & time.Hours & "-" & time.Minutes & "-" & time.Seconds & " PM"
        End If

        strReturn = strReturn & " -" & "Date " & (rightNow.ToLongDateString)


        Return strReturn
    End Function

    Public Function GetPhaseStringOf24Hours() As String
        'Added this late March 2007
        Dim rightNow As System.DateTime
        rightNow = DateTime.Now
        Dim time As System.TimeSpan
        time = rightNow.TimeOfDay  'next line used to continue calculation property value results...

        ' Hour 0 (midnight to 00:59) matches no branch and returns "", so callers must accept an
        ' empty phase.
        If time.Hours >= 1 And time.Hours <= 3 Then
            'LateNight 1-3
            Return ("LateNight")
        ElseIf time.Hours >= 4 And time.Hours <= 6 Then
            'EarlyMorning 4-6
            Return ("EarlyMorning")
        ElseIf time.Hours >= 7 And time.Hours <= 11 Then
            'Morning 7-11
            Return ("Morning")
        ElseIf time.Hours >= 12 And time.Hours <= 17 Then
            'Afternoon 12-5
            Return ("Afternoon")
        ElseIf time.Hours >= 18 And time.Hours <= 21 Then
            'Evening 6-9
            Return ("Evening")
        ElseIf time.Hours >= 22 And time.Hours <= 23 Then
            'Night 10-12
            Return ("Night")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The current process counts itself, so a length above 1 means another copy with the same
    ''' process name is running. Returns 1 then, -1 otherwise.
    ''' </summary>
    Public Function checkIfSingleAppInstance() As Integer
        Dim myProcess() As Process
        'gets all the processes with my Application (Name of myApp) 
        myProcess = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
        If myProcess.Length > 1 Then
            Return 1
        Else
            Return -1
        End If
    End Function
    ' ------------------------------------------------------------------------------------------
    Public Sub GetScreenResolution(ByRef outintX As Integer, ByRef outintY As Integer)
        Dim intX As Integer
        Dim intY As Integer
        ' Uses only the primary monitor and its full bounds, including the taskbar area.
        intX = Screen.PrimaryScreen.Bounds.Width
        intY = Screen.PrimaryScreen.Bounds.Height
        outintX = intX
        outintY = intY
    End Sub

End Module
