' Two print documents that lay out text carrying a small inline markup one character at a time,
' wrapping at word boundaries and spreading the text over as many pages as needed. The text is
' split into lines at carriage returns. For each line, checkBold turns <B>, </B> and <ST=n> tags
' into a table of characters, each with a font style and an optional absolute left position.
' OnPrintPage measures each character against the remaining width and holds the rectangles of the
' current word until a space or the end of the line lets it draw them. OnBeginPrint resets the
' resume position kept in varStart and varChar and supplies a default font; OnPrintPage updates
' that position when a page fills, so the next call continues where the last one stopped.
Option Strict Off
Option Explicit On 

Imports System.Decimal
Imports System.Double
Imports System.Drawing.Printing
Imports System.Drawing
''' <summary>
''' The base PrintDocument raises BeginPrint and then PrintPage once per page, so the fields below
''' carry the resume position from one page call to the next.
''' </summary>
Public Class TextPrint2
    Inherits Drawing.Printing.PrintDocument
    Private fntPrintFont As System.Drawing.Font
    Private strText As String
    ''' <summary>
    ''' With CR-LF text, every entry after the first starts with a line feed, so a blank line
    ''' becomes a one-character entry.
    ''' </summary>
    Private MySplitLine() As String
    ''' <summary>
    ''' Index in MySplitLine of the line the next page starts on.
    ''' </summary>
    Private varStart As Integer = 0
    ''' <summary>
    ''' Column in the checkBold table where line varStart resumes; only the first line of a page
    ''' uses it, and it is reset to 0 once a line finishes.
    ''' </summary>
    Private varChar As Integer = 0
    ''' <summary>
    ''' Class-level loop variable over lines in OnPrintPage; checkBold declares its own local i.
    ''' </summary>
    Private i As Integer

    Sub New(ByVal Text As String, ByVal pName As String)
        varStart = 0
        strText = Text
        ' The printer is chosen by name here. TextPrint3 starts on the default printer; its caller
        ' hands it the printer settings chosen in the print dialog.
        PrinterSettings.PrinterName = pName
        ' Splitting here and in the Text setter keeps MySplitLine in step with strText, and
        ' OnPrintPage reads only MySplitLine.
        MySplitLine = strText.Split(Chr(13))
    End Sub

    Public Property Text() As String
        Get
            Return strText
        End Get
        Set(ByVal Value As String)
            strText = Value
            MySplitLine = strText.Split(Chr(13))
        End Set
    End Property

    Protected Overrides Sub OnBeginPrint(ByVal ev As PrintEventArgs)
        MyBase.OnBeginPrint(ev)
        ' Each job, such as a preview and then the print, starts at the beginning of the text.
        varStart = 0
        varChar = 0

        ' A font set through Font before printing is kept; only a missing one is replaced.
        If fntPrintFont Is Nothing Then
            fntPrintFont = New System.Drawing.Font("Times New Roman", 12, FontStyle.Regular, GraphicsUnit.Point)
        End If
    End Sub

    Public Property Font() As System.Drawing.Font
        Get
            Return fntPrintFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            fntPrintFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Walks lines from varStart and characters from varChar, moving varLeft across the row and
    ''' varTop down the page, and stops when less than one font height remains above the bottom
    ''' margin.
    ''' </summary>
    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)

        MyBase.OnPrintPage(e)
        Dim varPagePrinted, varWrittenChars, varLongestLine As Integer
        Dim varMeasure As Drawing.SizeF
        Dim varFnt As Drawing.Font
        Dim varFormat As Drawing.StringFormat
        Dim varLayoutRec As Drawing.RectangleF, varX As Drawing.SizeF
        Dim j As Integer
        varFnt = fntPrintFont

        varFormat = New Drawing.StringFormat
        varFormat.Alignment = StringAlignment.Near
        ' LineLimit with word trimming lets MeasureString count zero characters fitted when a
        ' character cannot be placed whole in the remaining rectangle; that count drives the
        ' wrapping below.
        varFormat.FormatFlags = StringFormatFlags.LineLimit
        varFormat.Trimming = StringTrimming.Word

        Dim varTop As Integer = e.MarginBounds.Top
        ' The width of "W" sets how far each advance of varLeft is pulled back.
        varX = e.Graphics.MeasureString("W", varFnt)

        For i = varStart To MySplitLine.GetUpperBound(0)
            Dim varLeft As Integer = e.MarginBounds.Left
            ' varRecs buffers the rectangles of the current word; the next character goes in the
            ' slot at upper bound minus one, so with m characters buffered the upper bound is m+1.
            Dim varRecs(1) As Drawing.RectangleF
            varWrittenChars = 0
            Dim varCharsToWrite(,) As String
            ' Trim turns the length into text and Option Strict Off compares it with 1, so this
            ' holds for any one-character line, such as the lone line feed of a blank line; such a
            ' line skips checkBold and gets an extra font height.
            If Trim(Len(MySplitLine(i))) = 1 Then 'Only Paragraph
                ReDim varCharsToWrite(3, 1)
                varCharsToWrite(0, 0) = ""
                varCharsToWrite(1, 0) = 0
                varCharsToWrite(2, 0) = -1
                varTop += varFnt.Height
            Else
                ' Row 0 of each column is the character, row 1 its FontStyle stored as text, and
                ' row 2 an absolute left position or -1.
                varCharsToWrite = checkBold(Microsoft.VisualBasic.Trim(MySplitLine(i).ToString), fntPrintFont)
            End If

            ' checkBold always leaves the last column empty, hence the upper bound minus one.
            For j = varChar To varCharsToWrite.GetUpperBound(1) - 1
                ' Column 0 is always empty; Chr(0) gives it a first character for the Asc checks,
                ' and its code below 30 lets the overflow branch skip it.
                If varCharsToWrite(0, j).Length = 0 Then varCharsToWrite(0, j) = Chr(0)
                varFnt = New Drawing.Font(fntPrintFont.Name, fntPrintFont.Size, CInt(varCharsToWrite(1, j)), fntPrintFont.Unit)
                ' An <ST=n> position replaces the running x, and later characters continue from
                ' there.
                If CInt(varCharsToWrite(2, j)) > -1 Then varLeft = CInt(varCharsToWrite(2, j))
                varLayoutRec = New Drawing.RectangleF(varLeft, varTop, e.MarginBounds.Right - varLeft, varFnt.Height)
                If varLayoutRec.Height < 1 Then varLayoutRec.Height = 1
                ' varPagePrinted receives the number of characters fitted, which is 0 or 1 because
                ' only one character is measured.
                varMeasure = e.Graphics.MeasureString(varCharsToWrite(0, j).ToString, varFnt, New Drawing.SizeF(varLayoutRec.Width, varLayoutRec.Height), varFormat, varPagePrinted, varLongestLine)

                If varPagePrinted > 0 Then
                    varRecs(varRecs.GetUpperBound(0) - 1) = varLayoutRec
                    If Asc(varCharsToWrite(0, j)(0)) = 32 Or j = varCharsToWrite.GetUpperBound(1) - 1 Then
                        ' Slot 0 holds character j minus (upper bound minus one), so k - j +
                        ' (upper bound - 1) maps each character back to its slot. With upper bound
                        ' 3 and j = 12, columns 10 to 12 are drawn from slots 0 to 2.
                        For k = j - (varRecs.GetUpperBound(0) - 1) To j
                            varFnt = New Drawing.Font(fntPrintFont.Name, fntPrintFont.Size, CInt(varCharsToWrite(1, k)), fntPrintFont.Unit)
                            e.Graphics.DrawString(varCharsToWrite(0, k), varFnt, Brushes.Black, varRecs(k - j + (varRecs.GetUpperBound(0) - 1)), varFormat)
                        Next
                        ' Adds 4 units after each flushed word; varWrittenChars counts the words
                        ' placed on this row, so a later overflow knows whether the word can move
                        ' to a new row.
                        varLeft += 4
                        ReDim varRecs(0)
                        varWrittenChars += 1
                    End If
                    ' With a measured width of 10.6, rounded to 11, and a "W" 12 wide, x moves by
                    ' 11 - 3 = 8; Option Strict Off rounds the result into the Integer.
                    varLeft += CInt(varMeasure.Width) - varX.Width * 0.25
                    ' Opens the next free slot; after a flush this brings the upper bound back to
                    ' 1, with slot 0 free.
                    ReDim Preserve varRecs(varRecs.GetUpperBound(0) + 1)
                Else
                    ' Control characters, including the Chr(0) of column 0, are dropped instead of
                    ' causing a wrap.
                    If Asc(varCharsToWrite(0, j)(0)) < 30 Then
                        Continue For
                    Else
                        ' No word has been placed on this row, so the word is wider than the line;
                        ' its buffered characters and this one are drawn where they are, in the
                        ' current character's font, instead of being wrapped again.
                        If varWrittenChars = 0 Then
                            varRecs(varRecs.GetUpperBound(0) - 1) = varLayoutRec
                            For k = j - (varRecs.GetUpperBound(0) - 1) To j
                                e.Graphics.DrawString(varCharsToWrite(0, k), varFnt, Brushes.Black, varRecs(k - j + (varRecs.GetUpperBound(0) - 1)), varFormat)
                            Next
                            ReDim varRecs(0)
                        End If
                        varWrittenChars = 0
                        ' Moves j back so that Next resumes at the word's first character. With
                        ' characters 10 to 12 buffered and 13 overflowing, the upper bound is 4, j
                        ' becomes 9 and Next goes to 10. After a forced draw the upper bound is 0,
                        ' so j stays as it is.
                        j = j - varRecs.GetUpperBound(0)
                        ReDim varRecs(1)
                        varLeft = e.MarginBounds.Left
                        varTop += varFnt.Height
                    End If
                    ' Only a wrap can fill the page partway through a line; Exit For leaves j
                    ' where the resume step below expects it.
                    If e.MarginBounds.Bottom - varTop < varFnt.Height Then
                        Exit For
                    End If
                End If
            Next

            ' Every source line ends with a move down of one font height.
            varTop += varFnt.Height
            If e.MarginBounds.Bottom - varTop < varFnt.Height Then
                ' varStart and varChar are fields, so the next OnPrintPage call resumes from this
                ' line at the character after the last one handled (j is one before it after Exit
                ' For, and past the end when the line is finished), or from the next line.
                varChar = j + 1
                varStart = i
                ' A stop on the line's last column counts as a finished line, so the next page
                ' starts at column 0 of the following line.
                If varChar >= varCharsToWrite.GetUpperBound(1) Then
                    varChar = 0
                    varStart = i + 1
                End If
                ' No further page is asked for once the resume line is past the last line.
                e.HasMorePages = varStart <= MySplitLine.GetUpperBound(0)
                varFormat.Dispose()
                Exit Sub
            Else
                ' The saved column applies only to the first line of a page.
                varChar = 0
                e.HasMorePages = False
            End If
        Next
        varFormat.Dispose()
    End Sub

    ''' <summary>
    ''' Scans the line once from position 1. It consumes the tags and appends every other character
    ''' as a new column with the current style and any pending left position; that position applies
    ''' only to the next character. Example: "&lt;B&gt;ab&lt;/B&gt; c" gives "", bold a and b,
    ''' regular space and c, then an empty column.
    ''' </summary>
    Private Function checkBold(ByVal varString As String, ByVal startFont As Font) As String(,)
        Dim i As Integer
        Dim varCharsToWrite(3, 1) As String
        Dim FS As FontStyle = FontStyle.Regular
        Dim intStart As Integer = 1
        Dim intEnd As Integer = varString.Length
        Dim LD As Integer = -1
        varCharsToWrite(0, 0) = ""
        varCharsToWrite(1, 0) = FS
        varCharsToWrite(2, 0) = LD
        For i = intStart To intEnd
            If Mid(varString, i, 3) = "<B>" Then
                FS = FontStyle.Bold
                ' Jumps to the tag's last character, and Next then steps past the closing '>'.
                i += 2
            ElseIf Mid(varString, i, 4) = "</B>" Then
                FS = FontStyle.Regular
                i += 3
            ElseIf Mid(varString, i, 4) = "<ST=" Then
                ' For "<ST=150>x" at position 1, this reads the three digits starting at position
                ' 5, sets LD to 150 and moves i to the '>' at position 8.
                LD = CInt(Mid(varString, i + 4, InStr(i + 4, varString, ">") - (i + 4)))
                i += (4 + LD.ToString.Length)
            Else
                ' Each character adds a column and fills the one before the new last column, which
                ' keeps the last column empty.
                ReDim Preserve varCharsToWrite(3, varCharsToWrite.GetUpperBound(1) + 1)
                varCharsToWrite(0, varCharsToWrite.GetUpperBound(1) - 1) = Mid(varString, i, 1)
                varCharsToWrite(1, varCharsToWrite.GetUpperBound(1) - 1) = FS
                varCharsToWrite(2, varCharsToWrite.GetUpperBound(1) - 1) = LD
                LD = -1
            End If
        Next

        Return varCharsToWrite

    End Function
End Class

''' <summary>
''' Same layout as TextPrint2, but it takes no printer name (it starts on the default printer) and
''' tightens spacing by a fixed 4 units.
''' </summary>
Public Class TextPrint3
    Inherits Drawing.Printing.PrintDocument
    Private fntPrintFont As System.Drawing.Font
    Private strText As String
    Private MySplitLine() As String
    Private varStart As Integer = 0
    Private varChar As Integer = 0
    ''' <summary>
    ''' Class-level loop variable over lines; characters use the local i, the reverse of TextPrint2.
    ''' </summary>
    Private j As Integer

    Sub New(ByVal Text As String)
        varStart = 0
        strText = Text
        ' MySplitLine is refreshed here and in the Text setter, so OnPrintPage always sees the
        ' current text.
        MySplitLine = strText.Split(Chr(13))
    End Sub

    Public Property Text() As String
        Get
            Return strText
        End Get
        Set(ByVal Value As String)
            strText = Value
            MySplitLine = strText.Split(Chr(13))
        End Set
    End Property

    Protected Overrides Sub OnBeginPrint(ByVal ev As PrintEventArgs)
        MyBase.OnBeginPrint(ev)
        varStart = 0
        varChar = 0

        ' A font set through Font is kept; only a missing one gets the 12-point default.
        If fntPrintFont Is Nothing Then
            fntPrintFont = New System.Drawing.Font("Times New Roman", 12, FontStyle.Regular, GraphicsUnit.Point)
        End If
    End Sub

    Public Property Font() As System.Drawing.Font
        Get
            Return fntPrintFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            fntPrintFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Same page layout and resume rules as TextPrint2.OnPrintPage, with j running over lines and i
    ''' over characters.
    ''' </summary>
    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)

        MyBase.OnPrintPage(e)
        Dim varPagePrinted, varWrittenChars, varLongestLine As Integer
        Dim varMeasure As Drawing.SizeF
        Dim varFnt As Drawing.Font
        Dim varFormat As Drawing.StringFormat
        Dim varLayoutRec As Drawing.RectangleF
        Dim i As Integer
        varFnt = fntPrintFont

        varFormat = New Drawing.StringFormat
        varFormat.Alignment = StringAlignment.Near
        varFormat.FormatFlags = StringFormatFlags.LineLimit
        varFormat.Trimming = StringTrimming.Word

        Dim varTop As Integer = e.MarginBounds.Top
        For j = varStart To MySplitLine.GetUpperBound(0)
            Dim varLeft As Integer = e.MarginBounds.Left
            Dim varRecs(1) As Drawing.RectangleF
            varWrittenChars = 0
            Dim varCharsToWrite(,) As String
            ' A one-character line, such as a lone line feed, skips checkBold and only adds
            ' height.
            If Trim(Len(MySplitLine(j))) = 1 Then 'Only Paragraph
                ReDim varCharsToWrite(3, 1)
                varCharsToWrite(0, 0) = ""
                varCharsToWrite(1, 0) = 0
                varCharsToWrite(2, 0) = -1
                varTop += varFnt.Height
            Else
                varCharsToWrite = checkBold(Microsoft.VisualBasic.Trim(MySplitLine(j).ToString), fntPrintFont)
            End If

            For i = varChar To varCharsToWrite.GetUpperBound(1) - 1
                If varCharsToWrite(0, i).Length = 0 Then varCharsToWrite(0, i) = Chr(0)
                varFnt = New Drawing.Font(fntPrintFont.Name, fntPrintFont.Size, CInt(varCharsToWrite(1, i)), fntPrintFont.Unit)
                If CInt(varCharsToWrite(2, i)) > -1 Then varLeft = CInt(varCharsToWrite(2, i))
                varLayoutRec = New Drawing.RectangleF(varLeft, varTop, e.MarginBounds.Right - varLeft, varFnt.Height)
                If varLayoutRec.Height < 1 Then varLayoutRec.Height = 1
                varMeasure = e.Graphics.MeasureString(varCharsToWrite(0, i).ToString, varFnt, New Drawing.SizeF(varLayoutRec.Width, varLayoutRec.Height), varFormat, varPagePrinted, varLongestLine)

                If varPagePrinted > 0 Then
                    varRecs(varRecs.GetUpperBound(0) - 1) = varLayoutRec
                    If Asc(varCharsToWrite(0, i)(0)) = 32 Or i = varCharsToWrite.GetUpperBound(1) - 1 Then
                        For k = i - (varRecs.GetUpperBound(0) - 1) To i
                            varFnt = New Drawing.Font(fntPrintFont.Name, fntPrintFont.Size, CInt(varCharsToWrite(1, k)), fntPrintFont.Unit)
                            e.Graphics.DrawString(varCharsToWrite(0, k), varFnt, Brushes.Black, varRecs(k - i + (varRecs.GetUpperBound(0) - 1)), varFormat)
                        Next
                        varLeft += 4
                        ReDim varRecs(0)
                        varWrittenChars += 1
                    End If
                    ' A measured width of 10.6, rounded to 11, moves x by 7, on top of the 4 added
                    ' after each flushed word.
                    varLeft += CInt(varMeasure.Width) - 4
                    ReDim Preserve varRecs(varRecs.GetUpperBound(0) + 1)
                Else
                    If Asc(varCharsToWrite(0, i)(0)) < 30 Then
                        Continue For
                    Else
                        If varWrittenChars = 0 Then
                            varRecs(varRecs.GetUpperBound(0) - 1) = varLayoutRec
                            For k = i - (varRecs.GetUpperBound(0) - 1) To i
                                e.Graphics.DrawString(varCharsToWrite(0, k), varFnt, Brushes.Black, varRecs(k - i + (varRecs.GetUpperBound(0) - 1)), varFormat)
                            Next
                            ReDim varRecs(0)
                        End If
                        varWrittenChars = 0
                        ' Steps back so that the word's first buffered character is laid out again
                        ' on the new row.
                        i = i - varRecs.GetUpperBound(0)
                        ReDim varRecs(1)
                        varLeft = e.MarginBounds.Left
                        varTop += varFnt.Height
                    End If
                    If e.MarginBounds.Bottom - varTop < varFnt.Height Then
                        Exit For
                    End If
                End If
            Next

            varTop += varFnt.Height
            If e.MarginBounds.Bottom - varTop < varFnt.Height Then
                ' The line and the character after the last one handled are saved so that printing
                ' resumes there on the next page, or on the next line once this one is finished.
                varChar = i + 1
                varStart = j
                ' Finishing the line, or stopping on its last column, moves the resume point to
                ' the start of the next line.
                If varChar >= varCharsToWrite.GetUpperBound(1) Then
                    varChar = 0
                    varStart = j + 1
                End If
                e.HasMorePages = varStart <= MySplitLine.GetUpperBound(0)
                varFormat.Dispose()
                Exit Sub
            Else
                ' The resume column is used only once, for the first line of the page.
                varChar = 0
                e.HasMorePages = False
            End If
        Next
        varFormat.Dispose()
    End Sub

    ''' <summary>
    ''' Same tag parsing as TextPrint2.checkBold: a column per visible character with its style and
    ''' a one-shot left position, plus an empty first and last column.
    ''' </summary>
    Private Function checkBold(ByVal varString As String, ByVal startFont As Font) As String(,)
        Dim i As Integer
        Dim varCharsToWrite(3, 1) As String
        Dim FS As FontStyle = FontStyle.Regular
        Dim intStart As Integer = 1
        Dim intEnd As Integer = varString.Length
        Dim LD As Integer = -1
        varCharsToWrite(0, 0) = ""
        varCharsToWrite(1, 0) = FS
        varCharsToWrite(2, 0) = LD
        For i = intStart To intEnd
            If Mid(varString, i, 3) = "<B>" Then
                FS = FontStyle.Bold
                i += 2
            ElseIf Mid(varString, i, 4) = "</B>" Then
                FS = FontStyle.Regular
                i += 3
            ElseIf Mid(varString, i, 4) = "<ST=" Then
                LD = CInt(Mid(varString, i + 4, InStr(i + 4, varString, ">") - (i + 4)))
                i += (4 + LD.ToString.Length)
            Else
                ReDim Preserve varCharsToWrite(3, varCharsToWrite.GetUpperBound(1) + 1)
                varCharsToWrite(0, varCharsToWrite.GetUpperBound(1) - 1) = Mid(varString, i, 1)
                varCharsToWrite(1, varCharsToWrite.GetUpperBound(1) - 1) = FS
                varCharsToWrite(2, varCharsToWrite.GetUpperBound(1) - 1) = LD
                LD = -1
            End If
        Next

        Return varCharsToWrite

    End Function
End Class
