''' <summary>
''' "Please wait" window. DisplayFormPleaseWaitWindow (Module2.vb) creates it and runs ShowDialog
''' on a worker thread; the UI thread closes it by raising isPleaseWaitFormDisposeRequired and
''' calling ThisThreadCloseWaitWindow. A timer on the window's own thread also watches that flag,
''' so a close asked for before the window was shown still closes it once it is up.
''' </summary>
Public Class FrmPleaseWait

    ' Set on the window's thread when it has closed; read from the UI thread.
    Private isWindowClosed As Boolean = False

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The module raises the flag to close a window and never lowers it. It raises
        ' IsFormPleaseWaitWindowOpened only after this constructor, so no close request for this
        ' window can come before this line.
        isPleaseWaitFormDisposeRequired = False
    End Sub

    Private Sub FrmPleaseWait_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TimerCloseCheck.Start()
    End Sub

    Private Sub TimerCloseCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCloseCheck.Tick
        If isPleaseWaitFormDisposeRequired = True Then
            CloseOnOwnThread()
        End If
    End Sub

    ''' <summary>
    ''' Called from the UI thread: closes the window on its own thread and waits (at most a few
    ''' seconds) until that is done. A window not shown yet is left to the timer; a closed or
    ''' disposed one is ignored.
    ''' </summary>
    Public Sub ThisThreadCloseWaitWindow()
        If isWindowClosed OrElse Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Exit Sub
        End If
        Try
            If Me.InvokeRequired Then
                ' Invoke with a time limit: if the window's thread ends before it runs the call,
                ' the caller is not blocked for good.
                Dim ar As IAsyncResult = Me.BeginInvoke(New MethodInvoker(AddressOf CloseOnOwnThread))
                ar.AsyncWaitHandle.WaitOne(3000, False)
            Else
                CloseOnOwnThread()
            End If
        Catch ex As ObjectDisposedException
            ' disposed between the check and the call
        Catch ex As InvalidOperationException
            ' handle destroyed between the check and the call
        End Try
    End Sub

    Private Sub CloseOnOwnThread()
        TimerCloseCheck.Stop()
        If isWindowClosed = False AndAlso Not Me.IsDisposed Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmPleaseWait_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TimerCloseCheck.Stop()
        isWindowClosed = True
        ' A newer please-wait window may already own the globals.
        If tmpFrmPleaseWait Is Me Then
            IsFormPleaseWaitWindowOpened = False
        End If
    End Sub

End Class
