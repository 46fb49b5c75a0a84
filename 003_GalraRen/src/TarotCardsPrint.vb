Imports System.Drawing.Printing
Imports System.Drawing
''' <summary>
''' Prints an optional opening text first, then one page per card with its picture centred at the
''' top and its text below. Text that does not fit continues on further pages that use the whole
''' printable area.
''' </summary>
Public Class TarotCardsPrint

    Inherits PrintDocument

    Private fntPrintFont As Font
    Private arrayCardTexts As Collections.ArrayList = New Collections.ArrayList
    Public arrayCardPictures As Collections.ArrayList = New Collections.ArrayList
    Public strInitialText As String = ""
    Public boolIsPrintingPages As Boolean = False
    Public intCurrentCard As Integer = 0
    ''' <summary>
    ''' Sizes are in hundredths of an inch, the unit of PaperSize, Margins and the default printer
    ''' Graphics, so 290 by 450 is a 2.9 by 4.5 inch card.
    ''' </summary>
    Public iCardDefaultWidth As Integer = 290
    Public iCardDefaultHeight As Integer = 450
    Public iGapBetweenCardAndText As Integer = 40

    Public Sub New()
        MyBase.new()

        intCurrentCard = 0
        strInitialText = ""
        boolIsPrintingPages = False

    End Sub

    Sub AddNewCardText(ByVal strText As String)
        arrayCardTexts.Add(strText)
    End Sub

    Sub AddNewCardPicture(ByVal objCardImage As Image)
        arrayCardPictures.Add(objCardImage)
    End Sub

    Sub SetInitialPageText(ByVal strText As String)
        strInitialText = strText
    End Sub

    ' PREPARE TO PRINT THE DOCUMENT
    Protected Overrides Sub OnBeginPrint(ByVal ev As  _
        Printing.PrintEventArgs)

        MyBase.OnBeginPrint(ev)

        ' SELECT A FONT TO USE IF A FONT ISN'T SELECTED.
        If (fntPrintFont Is Nothing) Then fntPrintFont = _
            New Font("Times New Roman", 12)
    End Sub

    Public Property Font() As Font
        Get
            Return fntPrintFont
        End Get
        Set(ByVal NewValue As Font)
            fntPrintFont = NewValue
        End Set
    End Property

    Public Sub DisposeAllArrayResources()

        '*************************************************************Dispose all array resources
        For Each objImage As Image In arrayCardPictures
            If Not objImage Is Nothing Then
                objImage.Dispose()
                objImage = Nothing
            End If
        Next

        ' Fresh empty lists replace the old ones so the object can be filled and printed again.
        arrayCardPictures.Clear()
        arrayCardPictures = Nothing

        arrayCardTexts.Clear()
        arrayCardTexts = Nothing

        arrayCardPictures = New Collections.ArrayList
        arrayCardTexts = New Collections.ArrayList

    End Sub

    Protected Overrides Sub OnPrintPage(ByVal ev As Printing.PrintPageEventArgs)

        MyBase.OnPrintPage(ev)

        Dim objDefaultPageSettings As System.Drawing.Printing.PageSettings
        objDefaultPageSettings = Me.DefaultPageSettings

        Dim iHeight As Integer
        Dim iWidth As Integer
        Dim iLeft As Integer
        Dim iTop As Integer

        Dim iCardWidth As Integer
        Dim iCardHeight As Integer

        ' Example: Letter paper 850 by 1100 with 100 margins gives iWidth 650 and iHeight 900.
        iHeight = objDefaultPageSettings.PaperSize.Height - objDefaultPageSettings.Margins.Top - objDefaultPageSettings.Margins.Bottom
        iWidth = objDefaultPageSettings.PaperSize.Width - objDefaultPageSettings.Margins.Left - objDefaultPageSettings.Margins.Right
        iLeft = objDefaultPageSettings.Margins.Left
        iTop = objDefaultPageSettings.Margins.Top

        objDefaultPageSettings = Nothing

        ' PaperSize keeps portrait dimensions, so width and height are swapped for landscape.
        If Me.DefaultPageSettings.Landscape() Then
            Dim iTempValue As Integer = iHeight
            iHeight = iWidth
            iWidth = iTempValue
        End If

        Dim rectCardPressPrint As RectangleF = New RectangleF
        Dim iCardAvailableSize As Integer = 0

        ' Centres the card: with iWidth 650 and iLeft 100, 325 + 100 - 145 = 280.
        Dim iLeftCardPicture As Integer = CInt((iWidth / 2)) + iLeft - CInt((iCardDefaultWidth / 2))

        'print the initial text first if it exists, a single time, to the page
        If strInitialText.Length <= 0 Then

            If boolIsPrintingPages = False Then 'not printing the pages so display card as printing mode is default

                'partially draw on this sheet, leave space for displaying card meaning/interpretation
                'put the card in the middle top portion of the sheet
                If (Not arrayCardPictures(intCurrentCard) Is Nothing) Then
                    ev.Graphics.DrawImage(arrayCardPictures(intCurrentCard), iLeftCardPicture, iTop, iCardDefaultWidth, iCardDefaultHeight)

                    ' With iHeight 900 this leaves 900 - 450 - 40 = 410 for text under the
                    ' picture. On a page shorter than 490 the value is not positive, and the check
                    ' below gives the text the full page.
                    iCardAvailableSize = (iHeight - iCardDefaultHeight - iGapBetweenCardAndText)
                    rectCardPressPrint = New RectangleF(iLeft, iTop + iCardDefaultHeight + iGapBetweenCardAndText, iWidth, iCardAvailableSize)
                End If
            Else 'boolIsPrintingPages = True
                'OK do nothing so the default vars values are maintained
            End If

            'it is the card meanings so sure to maximize the size of the rectangle
            If rectCardPressPrint.Height <= 0 Then
                iCardAvailableSize = iHeight
                rectCardPressPrint = New RectangleF(iLeft, iTop, iWidth, iCardAvailableSize)
            End If

            'display card meanings with the available size/area on this sheet of paper
            Dim intAllLines As Integer = (CInt(iHeight / Me.Font.Height))
            ' LineLimit lays out only whole lines, so intCharsFitted counts just what is fully
            ' visible.
            Dim fmt As New StringFormat(StringFormatFlags.LineLimit)
            Dim intCharsFitted As Integer
            Dim intLinesFilled As Integer

            ev.Graphics.MeasureString(Mid(arrayCardTexts(intCurrentCard), UpgradeZeros(intTextPosition)), Font, New SizeF(iWidth, iCardAvailableSize), fmt, intCharsFitted, intLinesFilled)

            ev.Graphics.DrawString(Mid(arrayCardTexts(intCurrentCard), UpgradeZeros(intTextPosition)), Font, Brushes.Black, rectCardPressPrint, fmt)
            fmt.Dispose()

            ' intTextPosition becomes the 1-based Mid start of the next unprinted character; e.g. 300
            ' characters fitted on the first page gives intTextPosition = 301, and 200 more on the
            ' next page intTextPosition = 501.
            intTextPosition = UpgradeZeros(intTextPosition) + intCharsFitted

            If intTextPosition <= arrayCardTexts(intCurrentCard).Length Then
                ev.HasMorePages = True
                boolIsPrintingPages = True
            Else

                ' After the last card the state is reset to card 0 so the same document can be
                ' printed again.
                If intCurrentCard >= arrayCardTexts.Count - 1 Then 'all the image and text has been properly printed to this page so ignore further pages for printing
                    ev.HasMorePages = False
                    boolIsPrintingPages = False 'reset the variable so all objects written to page/s and only a single time for each object(text/image)
                    intTextPosition = 0
                    intCurrentCard = 0 'put current card back to first one
                Else
                    ev.HasMorePages = True 'printing multiple pages
                    boolIsPrintingPages = False 'start a new page for the writing of the card image
                    intTextPosition = 0 'new text and not refer to old text
                    intCurrentCard = intCurrentCard + 1 'write the next card information
                End If
            End If
        Else
            'the initial text has to be printed on a page
            rectCardPressPrint = New RectangleF(iLeft, iTop, iWidth, iHeight)

            'display card meanings with the available size/area on this sheet of paper
            Dim intAllLines As Integer = (CInt(iHeight / Me.Font.Height))
            Dim fmt As New StringFormat(StringFormatFlags.LineLimit)
            Dim intCharsFitted As Integer
            Dim intLinesFilled As Integer

            ev.Graphics.MeasureString(Mid(strInitialText, UpgradeZeros(intTextPosition)), Font, New SizeF(iWidth, iHeight), fmt, intCharsFitted, intLinesFilled)

            ev.Graphics.DrawString(Mid(strInitialText, UpgradeZeros(intTextPosition)), Font, Brushes.Black, rectCardPressPrint, fmt)
            fmt.Dispose()

            ' As for the cards, intTextPosition becomes the 1-based Mid start of the next unprinted
            ' character.
            intTextPosition = UpgradeZeros(intTextPosition) + intCharsFitted

            If intTextPosition <= strInitialText.Length Then
                ev.HasMorePages = True
            Else

                ' With no cards added, printing stops after the opening text.
                If arrayCardTexts.Count <= 0 Then
                    ev.HasMorePages = False
                Else
                    ev.HasMorePages = True
                End If

                ' Clearing the text sends all later pages to the card branch. Call
                ' SetInitialPageText again before reprinting to repeat it.
                strInitialText = ""
                intTextPosition = 0

            End If

        End If

    End Sub

    Private intTextPosition As Integer

    ''' <summary>
    ''' Mid is 1-based and rejects a start of 0, so the initial offset 0 maps to position 1.
    ''' </summary>
    Public Function UpgradeZeros(ByVal Input As Integer) As Integer
        If Input = 0 Then
            Return (1)
        Else
            Return (Input)
        End If
    End Function

End Class
