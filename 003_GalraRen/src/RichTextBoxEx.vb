Imports System.Drawing.Printing

''' <summary>
''' A RichTextBox that lays its text out on printed pages. There is no user32 (EM_FORMATRANGE)
''' under Mono, so the text is measured and drawn here with the box's own font and colour.
''' </summary>
Public Class RichTextBoxEx
    Inherits RichTextBox

    ''' <summary>
    ''' Lays out the characters charFrom to charTo - 1 within e.MarginBounds, in whole lines, and
    ''' draws them on e.Graphics unless measureOnly is set. Returns the index of the first character
    ''' that did not fit on the page, or charTo when all of them did.
    ''' </summary>
    Public Function FormatRange(ByVal measureOnly As Boolean, ByVal e As PrintPageEventArgs, ByVal charFrom As Integer, ByVal charTo As Integer) As Integer
        Dim strRange As String = Text.Substring(charFrom, charTo - charFrom)
        Dim fmt As New StringFormat(StringFormatFlags.LineLimit)
        Dim intCharsFitted As Integer
        Dim intLinesFilled As Integer

        e.Graphics.MeasureString(strRange, Font, New SizeF(e.MarginBounds.Width, e.MarginBounds.Height), fmt, intCharsFitted, intLinesFilled)

        If Not measureOnly Then
            Using brText As New SolidBrush(ForeColor)
                e.Graphics.DrawString(strRange.Substring(0, intCharsFitted), Font, brText, e.MarginBounds, fmt)
            End Using
        End If

        Return charFrom + intCharsFitted
    End Function

    ''' <summary>
    ''' Ends a print job. FormatRange keeps nothing between pages, so there is nothing to release.
    ''' </summary>
    Public Sub FormatRangeDone()
    End Sub

End Class
