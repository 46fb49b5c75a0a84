Imports System.ComponentModel
Imports System.Drawing.Drawing2D

' Pending.vb: bare declarations of the types that later issues write, with exactly the members
' their callers use, so that GalraRen builds meanwhile. Each entry names the issue that writes it;
' that issue deletes the entry, and this file goes when it is empty. Nothing here counts as done.

' Issue "GalraRen's existing windows do their jobs"
Public Class FrmCardLargeView
    Inherits Form
End Class

' Issue "GalraRen's existing windows do their jobs"
Module PendingCardLargeView
    Public Sub ShowCardImageInLargeViewForm(ByVal iCardNumber As Integer)
    End Sub
End Module

' Issue "GalraRen's existing windows do their jobs"
Public Class RichTextBoxEx
    Inherits RichTextBox
    Public Function FormatRange(ByVal measureOnly As Boolean, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal charFrom As Integer, ByVal charTo As Integer) As Integer
        Return charTo
    End Function
    Public Sub FormatRangeDone()
    End Sub
End Class
