' Writes a byte array to a file, replacing any existing contents, and returns 1 on success or 0 on
' failure.
Option Strict On
Option Explicit On 

Imports System
Imports System.IO
Imports Microsoft.VisualBasic

Module fileio


Function SaveByteArrayToBinaryFile(ByVal strFilePath As String, ByVal bytesdata() As Byte) As Integer
    Dim fs As System.IO.FileStream = Nothing
    Try
        ' FileMode.Create truncates an existing file, and FileShare.None blocks other opens until
        ' it is closed.
        fs = New FileStream(strFilePath, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
        Dim tstream As BinaryWriter
        tstream = New BinaryWriter(fs)
        tstream.Write(bytesdata)
        ' Closing the writer flushes it and also closes the underlying stream.
        tstream.Close()
        fs.Close()
    Catch ioException As Exception
        ' Any exception, including a null array, returns 0 with the file closed.
        If fs IsNot Nothing Then fs.Close()
        Return 0
    End Try
    Return 1
End Function
End Module
