''' <summary>
''' Splash shown by the application framework (My/MyApplication.Designer.vb) on a thread of its
''' own. The framework disposes it after the main form has loaded; "Dispose All" may call
''' ThisThreadCloseSplashScreen afterwards, so closing twice is harmless.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TmpSplashScreen1 = Me
        IsSplashScreenLoaded = True

        LabelTitle.Text = My.Application.Info.ProductName

        With My.Application.Info.Version
            LabelVersion.Text = "Version " & .Major & "." & .Minor & "." & .Build
        End With
    End Sub

    ' Thin frame around the borderless window.
    Private Sub SplashScreen1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.Maroon, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Closes the splash from any thread: the close runs on the splash's own thread through
    ''' Invoke. Does nothing when the splash is already closed or disposed.
    ''' </summary>
    Public Sub ThisThreadCloseSplashScreen()
        Try
            If Me.IsDisposed OrElse Me.Disposing OrElse Not Me.IsHandleCreated Then
                Exit Try
            End If
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(AddressOf CloseOnOwnThread))
            Else
                CloseOnOwnThread()
            End If
        Catch ex As ObjectDisposedException
            ' disposed between the check and the call
        Catch ex As InvalidOperationException
            ' handle destroyed between the check and the call
        End Try
        IsSplashScreenLoaded = False
    End Sub

    Private Sub CloseOnOwnThread()
        If Not Me.IsDisposed Then Me.Close()
        ' Mono ignores Close while a modal dialog (the login) disables this window; the
        ' framework itself removes the splash with Dispose, so finish the same way.
        If Not Me.IsDisposed Then Me.Dispose()
    End Sub

    ' The framework disposes the splash without closing it, so both ends clear the flag.
    Private Sub SplashScreen1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        IsSplashScreenLoaded = False
    End Sub

    Private Sub SplashScreen1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        IsSplashScreenLoaded = False
    End Sub

End Class
