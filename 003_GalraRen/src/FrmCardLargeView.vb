''' <summary>
''' Shows one card of the active deck at a large size. The window is reused while it is open.
''' </summary>
Public Class FrmCardLargeView

    Public Sub ShowCardImage(ByVal iCardNumber As Integer)
        ' The previous image is disposed so its deck file is not held open.
        If Not (PictureBox1.Image Is Nothing) Then
            PictureBox1.Image.Dispose()
        End If
        PictureBox1.Image = TarotDecks.GetTarotDeckCardImageByCardNumber(iCardNumber)
        Me.Text = "Card" & iCardNumber & ": " & Simple_Tarot_MDB.GetTarotCardTitleFromDB(iCardNumber)
    End Sub

    Public Sub CloseCardLargeViewWindow()
        If IsCardLargeViewWindowOpened Then
            If Not (PictureBox1.Image Is Nothing) Then
                PictureBox1.Image.Dispose()
                PictureBox1.Image = Nothing
            End If
        End If
        Dispose()
        IsCardLargeViewWindowOpened = False
    End Sub

    Private Sub FrmCardLargeView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        IsCardLargeViewWindowOpened = True
    End Sub

    Private Sub FrmCardLargeView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseCardLargeViewWindow()
    End Sub

End Class

Module CardLargeView

    ''' <summary>
    ''' Shows card iCardNumber in the large view, opening the window when it is not open yet.
    ''' </summary>
    Public Sub ShowCardImageInLargeViewForm(ByVal iCardNumber As Integer)
        If IsCardLargeViewWindowOpened = False Then
            TmpFrmCardLargeViewWindow = New FrmCardLargeView
            TmpFrmCardLargeViewWindow.Show()
        End If
        TmpFrmCardLargeViewWindow.ShowCardImage(iCardNumber)
        TmpFrmCardLargeViewWindow.Activate()
        TmpFrmCardLargeViewWindow.BringToFront()
    End Sub

End Module
