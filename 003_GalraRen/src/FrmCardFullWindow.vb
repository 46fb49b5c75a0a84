''' <summary>
''' Modal window showing one card: the card in iCurrentCardToReadNumber, its title and its text.
''' The daily card brings its own image in DailyTarotCardBitmap; IsDailyAdviceTarotCard is reset
''' when the window closes.
''' </summary>
Public Class FrmCardFullWindow

    Private Sub FrmCardFullWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsDailyAdviceTarotCard = True Then
            Me.Text = "Your daily Tarot card"
            PictureBox1.Image = DailyTarotCardBitmap
        Else
            PictureBox1.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(iCurrentCardToReadNumber)
        End If

        Label1.Text = "Card" & CStr(iCurrentCardToReadNumber) & ": " & strTarotCardToReadTitle
        RichTextBox1.Text = strCurrentCardToReadText
    End Sub

    Private Sub FrmCardFullWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        IsDailyAdviceTarotCard = False
    End Sub

End Class
