''' <summary>
''' Shows a bundled text resource in a text box with its tabs turned into spaces, and lets the user
''' print it, swap in a second text resource, or close the window. Load sets the
''' IsTenAngelicCommandmentsWindowOpened flag. Closing, from Button2 or FormClosing, frees the
''' images and controls, disposes the form, reactivates the navigation window if it is open, clears
''' the flag and calls BringNavWindowInFront. The isNavWindowInFront field limits
''' BringNavWindowInFront to one call per activation.
''' </summary>
Public Class FrmTenAngelicCommandments

    ''' <summary>
    ''' Set by the first Activated event and cleared by Deactivate, so the navigation window is
    ''' brought forward once each time this window regains focus.
    ''' </summary>
    Public isNavWindowInFront As Boolean = False

    Public Sub ReleaseAllControls()
        ' The explicit image and control disposals run only while Load's open flag is set; the
        ' general DisposeAllFormControls pass below runs either way.
        If (IsTenAngelicCommandmentsWindowOpened) Then
            TextBox1.Text = ""
            TextBox1.Dispose()
            TextBox1 = Nothing
            Label1.Dispose()
            Label1 = Nothing
            Button1.Image.Dispose()
            Button1.Image = Nothing
            Button2.Image.Dispose()
            Button2.Image = Nothing
            Button3.Image.Dispose()
            Button3.Image = Nothing
            Button1 = Nothing
            Button2 = Nothing
            Button3 = Nothing
            Me.BackgroundImage.Dispose()
            Me.BackgroundImage = Nothing
            PrintDialog1.Dispose()
            PrintDialog1 = Nothing
        End If
        DisposeAllFormControls(Me)
    End Sub


    Public Sub CloseFrmTenAngelicCommandmentsWindow()
        ReleaseAllControls()
        Dispose()
        If (IsNavigationWindowOpened) Then FrmNavigationWindow.Activate()
        GC.Collect()
        ' The flag is cleared only after ReleaseAllControls, which needs it still set to free the
        ' images.
        IsTenAngelicCommandmentsWindowOpened = False
        BringNavWindowInFront()
    End Sub


    Private Sub FrmTenAngelicCommandments_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If (Me.isNavWindowInFront = False) Then
            BringNavWindowInFront()
            Me.isNavWindowInFront = True
        End If
    End Sub


    Private Sub FrmTenAngelicCommandments_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.isNavWindowInFront = False
    End Sub

    Private Sub FrmTenAngelicCommandments_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseFrmTenAngelicCommandmentsWindow()
    End Sub

    Private Sub FrmTenAngelicCommandments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        IsTenAngelicCommandmentsWindowOpened = True
        Dim strCommandmentsText As String = My.Resources.StringMyTenAngelicCommandments
        ' Tabs become spaces before display, and Button3 does the same for its text.
        strCommandmentsText = RegexFunctions.ConvertAllTabsToSpaces(strCommandmentsText)
        TextBox1.Text = strCommandmentsText
        strCommandmentsText = ""
        strCommandmentsText = Nothing
        ' Puts the caret at the start with nothing selected, then gives the box focus.
        TextBox1.Select(0, 0)
        TextBox1.Select()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click


        CloseFrmTenAngelicCommandmentsWindow()

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click


        ' Printing needs a confirmed dialog, a non-empty printer name and non-empty text. The
        ' product-info constant is prepended to the text as a header, and it is printed in Verdana
        ' 11 with the chosen printer settings.
        If (PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            If PrintDialog1.PrinterSettings.PrinterName.Length > 0 Then
                If TextBox1.Text.Length > 0 Then
                    Dim strPrintText As String = STRPRODUCTINFO1_VBCRLF
                    'Printing...
                    strPrintText &= TextBox1.Text
                    Dim textpr As New GalraRen.TextPrint3("")
                    textpr.PrinterSettings = PrintDialog1.PrinterSettings
                    textpr.Text = strPrintText
                    textpr.Font = New Font("Verdana", 11)
                    textpr.Print()
                End If
            End If
        End If


    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click


        ' Replaces the shown text until the window is reopened.
        Dim strCommandmentsText As String = My.Resources._89_commandments
        strCommandmentsText = RegexFunctions.ConvertAllTabsToSpaces(strCommandmentsText)
        TextBox1.Text = strCommandmentsText


    End Sub
End Class
