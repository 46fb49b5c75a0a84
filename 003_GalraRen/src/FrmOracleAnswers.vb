Imports GalraRen.Simple_Tarot_MDB

''' <summary>
''' Shows a random answer from the oracle answers table when the button is clicked; Load records the
''' window in IsOracleAnswerWindowOpened and TmpFrmOracleAnswersWindow, and closing disposes it,
''' clears the flag and brings the navigation window forward.
''' </summary>
Public Class FrmOracleAnswers

    Public Sub CloseOracleAnswersWindow()
        ' Only the first call, while the flag is set, disposes the window; later calls just bring
        ' the navigation window forward.
        If (IsOracleAnswerWindowOpened = True) Then
            Me.Dispose()
            GC.Collect()
            IsOracleAnswerWindowOpened = False
        End If
        BringNavWindowInFront()
    End Sub

    Private Sub FrmOracleAnswers_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call CloseOracleAnswersWindow()
    End Sub

    Private Sub FrmOracleAnswers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsOracleAnswerWindowOpened = True
        TmpFrmOracleAnswersWindow = Me
        Me.TextBox1.Text = STRORACLEANS_DEFAULTTEXT
    End Sub

    ''' <summary>
    ''' The answers are numbered 1 to their count, and one of them is picked at random.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim iTotalAnswers As Integer = GetTotalAnswersForOracleFromDB()
        ' The upper bound is count + 1, so with 5 answers the pick falls in 1 to 5.
        Me.RichTextBox1.Text = GetOracleAnswerFromDB(CInt(Random(1, iTotalAnswers + 1)))
    End Sub

End Class
