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

    Public Declare Function mciSendString Lib "Winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Long, ByVal hwndCallback As Long) As Long

    ' From   help of waveOutReset API
    Public Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' Both switches start True, so sound and music are on until
    ''' SetSoundsConfigurationOnApplication applies a saved value.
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
    ''' Members take the values 0 to 4 in declared order, so inserting or reordering members changes
    ''' their numeric values.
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


End Module
