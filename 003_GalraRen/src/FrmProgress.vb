''' <summary>
''' Modeless progress window (DisplayFormProgressWindow / DisposeProgressWindow in Module2.vb).
''' Callers drive ProgressBar1 directly. The window keeps isProgressWindowDisplayed in step with
''' its lifetime.
''' </summary>
Public Class FrmProgress

    Private Sub FrmProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        isProgressWindowDisplayed = True
    End Sub

    Private Sub FrmProgress_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A newer progress window may already own the globals.
        If tmpFormProgressWindow Is Nothing OrElse tmpFormProgressWindow Is Me Then
            isProgressWindowDisplayed = False
        End If
    End Sub

    ''' <summary>
    ''' Closes (and so disposes) the window; a second call does nothing.
    ''' </summary>
    Public Sub CloseProgressWindow()
        If Me.IsDisposed Then
            Exit Sub
        End If
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf CloseProgressWindow))
        Else
            Me.Close()
        End If
    End Sub

End Class
