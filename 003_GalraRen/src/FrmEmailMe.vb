Public Class FrmEmailMe

    Public Sub CloseEmailMeWindow()
        If (IsFrmEmailMeOpened = True) Then
            Me.Dispose()
            GC.Collect()
            IsFrmEmailMeOpened = False
        End If
        BringNavWindowInFront()
    End Sub

    Private Sub FrmEmailMe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call CloseEmailMeWindow()
    End Sub

    Private Sub FrmEmailMe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsFrmEmailMeOpened = True
        FrmEmailMeOpenedWindow = Me
    End Sub

    ''' <summary>
    ''' Sends the message to the support address through the SMTP server and port of the
    ''' [Email Configuration] section of configuration.ini, and closes the window once it is sent.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strSmtpServer As String = ""
        Dim strSmtpPort As String = ""
        ReadEmailSettingsFromIniFile(strSmtpServer, strSmtpPort)

        Try
            Dim objMessage As New System.Net.Mail.MailMessage(Me.TextBox1.Text, "support@mail.example", Me.TextBox2.Text, Me.TextBox3.Text)
            Dim objSmtpClient As New System.Net.Mail.SmtpClient(strSmtpServer, CInt(strSmtpPort))
            objSmtpClient.Send(objMessage)
            objSmtpClient.Dispose()
            objMessage.Dispose()
        Catch ex As Exception
            MsgBox(ERROR_NOINTERNETCONNECTION, MsgBoxStyle.Critical, "Your e-mail was not sent")
            Exit Sub
        End Try

        MsgBox("Your e-mail was sent. Thank you for writing!", MsgBoxStyle.Information, "E-mail sent")
        ' Close, not a bare Dispose, ends the Reader's modal dialog so that Mono enables the other
        ' windows again; FormClosing then runs CloseEmailMeWindow.
        Close()
    End Sub

End Class
