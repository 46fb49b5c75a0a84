Imports GalraRen.Simple_Tarot_MDB

Public Class FrmTarotShuffle
    Public clsTarotShuffleStuff As ClassFormTarotShuffleStuff

    Public Sub CloseShuffleWindow()
        ' The card images are disposed here, so Settings can delete the deck's files after this.
        If (IsTarotShuffleWindowOpened = True) Then
            Me.PictureBox1.Image = Nothing
            clsTarotShuffleStuff.EraseAllBitmapsArray()
            Me.Dispose()
            GC.Collect()
            IsTarotShuffleWindowOpened = False
        End If
        BringNavWindowInFront()
    End Sub

    Private Sub FrmTarotShuffle_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call CloseShuffleWindow()
    End Sub

    Private Sub FrmTarotShuffle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsTarotShuffleWindowOpened = True
        FrmTarotShuffleWindow = Me
        clsTarotShuffleStuff = New ClassFormTarotShuffleStuff
        clsTarotShuffleStuff.initializeTarotShuffleStuffClassInstance(Me)
    End Sub

    ''' <summary>
    ''' Shuffles and draws one card of the 82: its image from the active deck and one of its six
    ''' readings from the database.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PlayWavSound(STRSOUND2)
        Dim iCardNumber As Integer = CInt(Random(0, iTarotCardsLimit))
        Me.PictureBox1.Image = clsTarotShuffleStuff.GetCardImageBitmapByCardNumber(iCardNumber)
        Me.RichTextBox1.Text = "Card" & iCardNumber & ": " & GetTarotCardTitleFromDB(iCardNumber) & vbCrLf & vbCrLf & GetShuffledCardReadingFromDatabase(iCardNumber)
    End Sub

End Class
