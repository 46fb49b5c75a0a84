Imports System.Runtime.InteropServices

Namespace modScreen

    ''' <summary>
    ''' Changes the display mode through the Windows API's display-settings call. Where that call
    ''' cannot run (no user32, as under Mono on Linux), it returns -1 without a change.
    ''' </summary>
    Public Class ResolutionChanger

        ''' <summary>
        ''' Sequential, Ansi layout in the order of the API's DEVMODEA, so the structure is
        ''' marshalled field by field as the display-settings call reads it. The two names are fixed
        ''' 32-character buffers, which keeps the marshalled size constant.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
        Private Structure DEVMODE
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmDeviceName As String
            Public dmSpecVersion As Short
            Public dmDriverVersion As Short
            Public dmSize As Short
            Public dmDriverExtra As Short
            Public dmFields As Integer
            Public dmPositionX As Integer
            Public dmPositionY As Integer
            Public dmDisplayOrientation As Integer
            Public dmDisplayFixedOutput As Integer
            Public dmColor As Short
            Public dmDuplex As Short
            Public dmYResolution As Short
            Public dmTTOption As Short
            Public dmCollate As Short
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmFormName As String
            Public dmLogPixels As Short
            Public dmBitsPerPel As Integer
            Public dmPelsWidth As Integer
            Public dmPelsHeight As Integer
            Public dmDisplayFlags As Integer
            Public dmDisplayFrequency As Integer
            Public dmICMMethod As Integer
            Public dmICMIntent As Integer
            Public dmMediaType As Integer
            Public dmDitherType As Integer
            Public dmReserved1 As Integer
            Public dmReserved2 As Integer
            Public dmPanningWidth As Integer
            Public dmPanningHeight As Integer
        End Structure

        ''' <summary>
        ''' Asks for the mode in use now rather than an entry of the display's mode list.
        ''' </summary>
        Private Const ENUM_CURRENT_SETTINGS As Integer = -1
        ''' <summary>
        ''' Applies the mode at once and also stores it, so it remains after a restart.
        ''' </summary>
        Private Const CDS_UPDATEREGISTRY As Integer = 1
        ''' <summary>
        ''' These bits go into dmFields to tell the API which members to read; members without a bit
        ''' are ignored.
        ''' </summary>
        Private Const DM_PELSWIDTH As Integer = &H80000
        Private Const DM_PELSHEIGHT As Integer = &H100000
        Private Const DM_DISPLAYFREQUENCY As Integer = &H400000

        ''' <summary>
        ''' The A entry points match CharSet.Ansi on DEVMODE. ByRef lets the API fill the structure
        ''' in place.
        ''' </summary>
        Private Declare Ansi Function EnumDisplaySettings Lib "user32" Alias "EnumDisplaySettingsA" (ByVal lpszDeviceName As String, ByVal iModeNum As Integer, ByRef lpDevMode As DEVMODE) As Integer
        Private Declare Ansi Function ChangeDisplaySettings Lib "user32" Alias "ChangeDisplaySettingsA" (ByRef lpDevMode As DEVMODE, ByVal dwFlags As Integer) As Integer

        ''' <summary>
        ''' Returns the API's result (0 = changed), or -1 when the mode cannot be read or the call
        ''' cannot run.
        ''' </summary>
        Public Shared Function ChangeScreenResolution(ByVal width As Integer, ByVal height As Integer, ByVal hz As Integer) As Integer
            Dim dm As New DEVMODE
            ' The API reads dmSize to learn how large a structure it was given, so it must be set
            ' before the first call.
            dm.dmSize = CShort(Marshal.SizeOf(GetType(DEVMODE)))
            Try
                ' A zero result means failure. Starting from the current mode keeps the bit depth
                ' and the position as they are.
                If EnumDisplaySettings(Nothing, ENUM_CURRENT_SETTINGS, dm) = 0 Then Return -1
                dm.dmPelsWidth = width
                dm.dmPelsHeight = height
                dm.dmDisplayFrequency = hz
                ' Only these three bits are set, so the other members filled by
                ' EnumDisplaySettings are not applied.
                dm.dmFields = DM_PELSWIDTH Or DM_PELSHEIGHT Or DM_DISPLAYFREQUENCY
                Return ChangeDisplaySettings(dm, CDS_UPDATEREGISTRY)
            Catch ex As Exception
                ' DllNotFoundException or EntryPointNotFoundException: there is no user32 here.
                Return -1
            End Try
        End Function

    End Class

End Namespace
