''' <summary>
''' The Tarot Telling window: the reading of the chosen cards as CombineOpenedTarotCardsData builds
''' it, their hidden advice on request, saving the reading to a file and copying it for the
''' Reader's insert. While it is open the Spread window does not deal again.
''' </summary>
Public Class FrmTarotTell

    Private Sub FrmTarotTell_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsFrmTarotTellLoaded = True
        FrmTarotTellWindow = Me

        RichTextBox1.Text = TarotCards.CombineOpenedTarotCardsData()
    End Sub

    Private Sub FrmTarotTell_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        IsFrmTarotTellLoaded = False
        FrmTarotTellWindow = Nothing
        BringNavWindowInFront()
    End Sub

    Private Sub ButtonAdvice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvice.Click
        Dim iChosenCards() As Integer = {OpenedCard1Number, OpenedCard2Number, OpenedCard3Number, OpenedCard4Number, _
                                         OpenedCard5Number, OpenedCard6Number, OpenedCard7Number}
        Dim i As Integer

        RichTextBox2.Clear()
        For i = 0 To iTotalSelectableCards - 1
            Dim strReading As String = ""
            Dim strTitle As String = ""
            Dim strAdvice As String = ""
            Simple_Tarot_MDB.GetTarotCardInfoFromDB(iChosenCards(i), strReading, strTitle, strAdvice)
            RichTextBox2.AppendText("Card " & CStr(i + 1) & ": " & strTitle & vbCrLf & vbCrLf & _
                                    "Hidden advice: " & strAdvice & vbCrLf & vbCrLf)
        Next i
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        SaveFileDialog1.FileName = "Tarot reading " & GetFullTimeDateString()
        SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        If TarotCards.SaveChosenCardSelectionDataToWriteFileOrReturnString(SaveFileDialog1.FileName, True, False) <> 1 Then
            MsgBox("The reading could not be saved to the file: " & SaveFileDialog1.FileName, MsgBoxStyle.Critical, "WeldaVio Quarodor Oracle")
        End If
    End Sub

    Private Sub ButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopy.Click
        ' Stored the same way as the Reader's Copy all, for its Insert stored Tarot data.
        strTarotInformationStorage = RichTextBox1.Text
        IsTarotInformationStorageFilled = True
        MessageBox.Show("The reading was copied into the Applications Memory Clipboard! Insert it in the Reader.", "Text copied to Application Memory", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
