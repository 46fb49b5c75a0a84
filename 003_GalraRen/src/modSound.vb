Imports BraraRen

Module modSound

#Region " Sound Support "

    Public Declare Function mciSendString Lib "Winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As IntPtr) As Integer

    ' From   help of waveOutReset API
    Public Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

    Public strActiveMidiFile As String = ""

    ''' <summary>
    ''' The result is the buffer cut to the length of the path the API returns.
    ''' </summary>
    Public Function GetShortPath(ByVal strLongPath As String) As String
        Dim strBuffer As String
        strBuffer = Space$(257)
        Dim iLength As Integer = GetShortPathName(strLongPath, strBuffer, 256)
        GetShortPath = Left$(strBuffer, iLength)
    End Function


    '----------------------------------------------------
    'This function plays midi files in a infinite loop
    '----------------------------------------------------
    Public Sub MakeMidiLoop(ByVal strDevice As String, ByVal strMidiFile As String)
        'This does indeed play a midi in an infinite loop...

        If canPlayMusic Then
            ' These spaces are the buffer mciSendString writes the device mode into. An empty
            ' string would leave no room, and the "stopped" test below could never match.
            Dim q As String = "                                         "   'DON'T LET ME DELETE THESE SPACES... IT MAKES THIS FUNCTION WORK!
            Dim cmd As String

            'It doesn't seem like VB likes lpstrCommand as a "By Val" operator
            Try
                cmd = "STATUS " + strDevice + " MODE"
                mciSendString(cmd, q, 256, 0)
            Catch ex As Exception
            End Try

            ' Only restarts when the device reports stopped, so each call is a single check. The
            ' music loops only if this is called again repeatedly.
            If Left(q, 7) = "stopped" Then
                Call OpenMidiFile(strMidiFile)
                Call PlayMidiFile()
            End If
        End If


    End Sub

    Public Function OpenMidiFile(ByVal strMidiFile As String) As Boolean
        If canPlayMusic = False Then Return False
        Dim msg As String
        Dim ret As Long
        Dim q As String
        'It doesn't seem like VB likes lpstrCommand as a "By Val" operator

        Call StopMidiFile()

        Try
            ' The path is relative to the current working directory, not the program folder. The
            ' fixed alias "track" is why StopMidiFile runs first: the alias must be closed before
            ' it can be opened again.
            msg = "open .\Sounds\" & strMidiFile & " alias track"
            q = ""
            ' mciSendString returns 0 on success and an error code otherwise.
            ret = mciSendString(msg, q, 0, 0)
            If ret = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function PlayMidiFile() As Boolean
        If canPlayMusic = False Then Return False
        Dim msg As String
        Dim ret As Long
        Dim q As String
        'It doesn't seem like VB likes lpstrCommand as a "By Val" operator

        Try
            msg = "play track"
            q = ""
            ret = mciSendString(msg, q, 0, 0)
            If ret = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' "close all" closes every MCI device this process opened, not only "track".
    ''' </summary>
    Sub CloseAllMidiAudio()
        Try
            Dim msg As String
            msg = "close all"
            Dim ret As String
            ret = CStr(0)
            Call mciSendString(msg, ret, 0, 0)
        Catch ex As Exception
        End Try
    End Sub

    '---------------------------------------------------------------------------
    ' Name: StopMidiFile()
    ' Inputs: none
    ' Outputs: boolean success flag
    '---------------------------------------------------------------------------
    Public Function StopMidiFile() As Boolean
        Dim retvalue As Long
        Dim msg As String
        Dim aszRetnFromWave As String

        ' MCI failures come back as return codes, which are not checked, so this returns True even
        ' when no track was open. It returns False only if a call throws.
        Try
            msg = "stop track"
            aszRetnFromWave = ""
            retvalue = mciSendString(msg, aszRetnFromWave, 0, 0)

            ' Closing after stopping frees the "track" alias for the next OpenMidiFile.
            aszRetnFromWave = "close track"
            msg = ""
            retvalue = mciSendString(aszRetnFromWave, msg, 0, 0)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region ' Sound Support Code

End Module
