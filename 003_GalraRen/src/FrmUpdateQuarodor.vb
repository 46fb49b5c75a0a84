Imports GalraRen.Simple_Tarot_MDB

Public Class FrmUpdateQuarodor

    ''' <summary>
    ''' The flag check makes a repeated call only bring the navigation window forward, with no
    ''' second Dispose.
    ''' </summary>
    Public Sub CloseUpdateQuarodorWindow()
        If (IsFrmUpdateQuarodorOpened = True) Then
            Me.Dispose()
            GC.Collect()
            IsFrmUpdateQuarodorOpened = False
        End If
        BringNavWindowInFront()
    End Sub

    Private Sub FrmUpdateQuarodor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call CloseUpdateQuarodorWindow()
    End Sub

    Private Sub FrmUpdateQuarodor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CloseUpdateQuarodorWindow checks this flag before it disposes the window.
        IsFrmUpdateQuarodorOpened = True
        FrmUpdateQuarodorWindow = Me
        Me.Label1.Text = String.Format("This program: version {0}", My.Application.Info.Version.ToString)
        ' The program's version comes from its assembly information, while the database version
        ' comes from GetDatabaseVersionFromDB in the imported Simple_Tarot_MDB, so the two labels
        ' can differ.
        Me.Label2.Text = "Active database: version " & GetDatabaseVersionFromDB()
    End Sub

    ''' <summary>
    ''' Updates are published on the website; it opens in the default browser.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' STRMYWEBSITE is passed to Process.Start as is.
        System.Diagnostics.Process.Start(STRMYWEBSITE)
    End Sub

End Class
