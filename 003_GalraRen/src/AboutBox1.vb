Public NotInheritable Class AboutBox1
    ''' <summary>
    ''' Set only by Load and cleared after the release block, so that block runs at most once per
    ''' load even when both the OK click and FormClosing reach CloseAboutBox1.
    ''' </summary>
    Public isAboutBox1Opened As Boolean = False

    Public Sub ReleaseAllControls()
        If Me.isAboutBox1Opened = True Then
            Me.LogoPictureBox.Image.Dispose()
            Me.LogoPictureBox.Image = Nothing
            Me.LogoPictureBox.Dispose()
            Me.TextBoxDescription.Text = ""
            Me.TextBoxDescription.Dispose()
            Me.LabelProductName.Dispose()
            Me.LabelVersion.Dispose()
            Me.LabelCopyright.Dispose()
            Me.LogoPictureBox = Nothing
            Me.TextBoxDescription = Nothing
            Me.TextBoxDescription = Nothing
            Me.LabelProductName = Nothing
            Me.LabelVersion = Nothing
            Me.LabelCopyright = Nothing
            GC.Collect()
            Me.isAboutBox1Opened = False
        End If
        ' Runs whether or not the flag was set, so the remaining controls still get this call on a
        ' second close.
        DisposeAllFormControls(Me)
    End Sub

    Public Sub CloseAboutBox1()
        Me.ReleaseAllControls()
        Me.Dispose()
        GC.Collect()
        BringNavWindowInFront()
    End Sub

    Private Sub AboutBox1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.CloseAboutBox1()
    End Sub

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.TextBoxDescription.Focus()
        Me.isAboutBox1Opened = True
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.CloseAboutBox1()
    End Sub

End Class
