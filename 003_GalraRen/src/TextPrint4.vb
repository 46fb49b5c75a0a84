''' <summary>
''' Prints text as a PrintDocument and honours inline &lt;B&gt;…&lt;/B&gt; bold markers and
''' &lt;ST=n&gt; markers, which place the next character at x position n. checkBold turns each line
''' into per-character columns. OnPrintPage places the characters one by one. It draws each word
''' when a space or the line end arrives, and wraps when a character does not fit. varStart and
''' varChar carry the resume point from page to page, and OnBeginPrint resets them.
''' </summary>
Public Class TextPrint4
	Inherits System.Drawing.Printing.PrintDocument

	Private fntPrintFont As Font
	Private strText As String
	Private MySplitLine() As String
	''' <summary>
	''' These hold the line index and the character column where the next page resumes; OnPrintPage
	''' sets them when a page fills.
	''' </summary>
	Dim varStart As Integer = 0
	Dim varChar As Integer = 0


	Public Sub New(ByVal Text As String, ByVal pName As String)
		MyBase.New()
		varStart = 0
		strText = Text
		Me.PrinterSettings.PrinterName = pName
		MySplitLine = strText.Split(vbCrLf)
	End Sub
	Public Property Text() As String
		Get
			Return strText
		End Get
		Set(ByVal Value As String)
			strText = Value
			MySplitLine = strText.Split(vbCrLf)
		End Set
	End Property
	''' <summary>
	''' Resets the resume point so each print job starts at the top; an unset font defaults to
	''' 12-point Times New Roman.
	''' </summary>
	Protected Overrides Sub OnBeginPrint(ByVal ev As System.Drawing.Printing.PrintEventArgs)
		MyBase.OnBeginPrint(ev)
		varStart = 0
		varChar = 0
		If fntPrintFont Is Nothing Then
			fntPrintFont = New Font("Times New Roman", 12, FontStyle.Regular, GraphicsUnit.Point)
		End If
	End Sub

	Public Property Font() As Font
		Get
			Return fntPrintFont
		End Get
		Set(ByVal Value As Font)
			fntPrintFont = Value
		End Set
	End Property
	Protected Overrides Sub OnPrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
		MyBase.OnPrintPage(e)

		Dim iCharsFitted As Integer
		Dim iLinesFilled As Integer
		Dim fntToPrint As Font = fntPrintFont
		Dim strFormat As New StringFormat()
		strFormat.Alignment = StringAlignment.Near
		strFormat.FormatFlags = StringFormatFlags.LineLimit
		strFormat.Trimming = StringTrimming.Word

		Dim nTop As Integer = e.MarginBounds.Top
		Dim szMeasure As SizeF = e.Graphics.MeasureString("W", fntToPrint)

		For k As Integer = varStart To MySplitLine.GetUpperBound(0)

			Dim nLeft As Integer = e.MarginBounds.Left
			Dim rgArea(1) As System.Drawing.RectangleF
			Dim nCount As Integer = 0

			Dim varString(,) As String
			Dim rfMargin As RectangleF 
			
			' A line one character long prints blank: it gets a single placeholder column with no
			' text, regular style and no start, plus an extra line height.
			If Trim(Len(MySplitLine(k))) = 1 Then
				ReDim varString(3, 1)
				varString(0, 0) = "" '  Text
				varString(1, 0) = 0 ' Style
				varString(2, 0) = -1  'Start
				nTop = nTop + fntToPrint.Height
			Else
				varString = checkBold(Trim(MySplitLine(k).ToString), fntPrintFont)
			End If
			Dim i As Integer
			' checkBold leaves the last column empty, hence the bound minus one; starting at
			' varChar resumes a line that was split across pages.
			For i = varChar To varString.GetUpperBound(1) - 1
				If varString(0, i).Length = 0 Then varString(0, i) = Chr(0)
				fntToPrint = New Font(fntPrintFont.Name, fntPrintFont.Size, varString(1, i), fntPrintFont.Unit)

				If CInt(varString(2, i)) > -1 Then nLeft = varString(2, i)

				rfMargin = New RectangleF(nLeft, nTop, e.MarginBounds.Right - nLeft, fntToPrint.Height)
				If rfMargin.Height < 1 Then rfMargin.Height = 1
				Dim szLine As SizeF = e.Graphics.MeasureString(varString(0, i).ToString, fntToPrint, New SizeF(rfMargin.Width, rfMargin.Height), strFormat, _
														  iCharsFitted, iLinesFilled)

				If iCharsFitted > 0 Then
					' rgArea holds one rectangle for each character of the pending word; the slot
					' before its upper bound is the current character.
					rgArea(rgArea.GetUpperBound(0) - 1) = rfMargin

					If Asc(varString(0, i)(0)) = 32 Or i = varString.GetUpperBound(1) - 1 Then
						For i1 As Integer = i - (rgArea.GetUpperBound(0) - 1) To i
							fntToPrint = New Font(fntPrintFont.Name, fntPrintFont.Size, varString(1, i1), fntPrintFont.Unit)
							e.Graphics.DrawString(varString(0, i1), fntToPrint, System.Drawing.Brushes.Black, _
												  rgArea(i1 - i + (rgArea.GetUpperBound(0) - 1)), strFormat)
						Next i1
						nLeft = nLeft + 4

						ReDim rgArea(0)
						nCount = nCount + 1
					End If

					' Characters are measured one at a time, so a quarter of the "W" width is
					' taken off to pack them closer.
					nLeft = CInt(nLeft + (CInt(szLine.Width) - (szMeasure.Width * 0.25)))
					ReDim Preserve rgArea(rgArea.GetUpperBound(0) + 1)

				Else
					If Asc(varString(0, i)(0)) < 30 Then Continue For
					If nCount = 0 Then
						rgArea(rgArea.GetUpperBound(0) - 1) = rfMargin
						For i1 As Integer = i - (rgArea.GetUpperBound(0) - 1) To i
							e.Graphics.DrawString(varString(0, i1), fntToPrint, System.Drawing.Brushes.Black, _
												  rgArea(i1 - i + (rgArea.GetUpperBound(0) - 1)), strFormat)
						Next i1
						ReDim rgArea(0)
					End If

					nCount = 0
					' Steps i back to the word's first character so the word moves to the next
					' line. With pending characters at 7 to 9 and the overflow at 10, the upper
					' bound is 4. i becomes 6, and Next resumes at 7.
					i = i - rgArea.GetUpperBound(0)
					ReDim rgArea(1)

					nLeft = e.MarginBounds.Left

					nTop = nTop + fntToPrint.Height

					If e.MarginBounds.Bottom - nTop < fntToPrint.Height Then
						Exit For
					End If
				End If
			Next i

			nTop = nTop + fntToPrint.Height

			' When the page is full and the loop ended normally, i+1 is past the last column, so
			' printing moves to the next line. After the page-full exit, i+1 is the first
			' unprinted character.
			If e.MarginBounds.Bottom - nTop < fntToPrint.Height Then
				varChar = i + 1
				varStart = k
				If varChar >= varString.GetUpperBound(1) Then
					varChar = 0
					varStart = k + 1
				End If
				e.HasMorePages = varStart <= MySplitLine.GetUpperBound(0)
				strFormat.Dispose()
				Return
			Else
				varChar = 0
				e.HasMorePages = False
			End If
		Next k
		strFormat.Dispose()
	End Sub

	''' <summary>
	''' Rows 0 to 2 hold each character, its style and its start, or -1 for no start. Column 0 is an
	''' empty placeholder, and the last column stays empty. "&lt;B&gt;Hi" yields "", bold H, bold i,
	''' empty. &lt;ST=120&gt; sets 120 on the next character only.
	''' </summary>
	Private Function checkBold(ByVal varString As String, ByVal startFont As Font) As String(,)

		Dim varReturn(3, 1) As String
		Dim varBold As FontStyle = FontStyle.Regular
		Dim varStart As Integer = -1
		varReturn(0, 0) = "" '  Text
		varReturn(1, 0) = varBold ' Style
		varReturn(2, 0) = varStart  'Start


		Dim i As Integer = 0
		For i = 1 To varString.Length
			If Mid(varString, i, 3) = "<B>" Then
				varBold = FontStyle.Bold
				i += 2
			ElseIf Mid(varString, i, 4) = "</B>" Then
				varBold = FontStyle.Regular
				i += 3
			ElseIf Mid(varString, i, 4) = "<ST=" Then
				varStart = CInt(Mid(varString, i + 4, InStr(i + 4, varString, ">") - (i + 4)))
				i = i + (4 + varStart.ToString.Length)
			Else
				ReDim Preserve varReturn(3, varReturn.GetUpperBound(1) + 1)
				varReturn(0, varReturn.GetUpperBound(1) - 1) = Mid(varString, i, 1)
				varReturn(1, varReturn.GetUpperBound(1) - 1) = varBold
				varReturn(2, varReturn.GetUpperBound(1) - 1) = varStart
				varStart = -1
			End If
		Next i
		Return varReturn
	End Function

End Class 'TextPrint4
