''' <summary>
''' Login dialog shown by FrmNavigate_Load with ShowDialog. On success it sets the active user
''' globals (Module1) and isUserLoginCancelled = False; closing it any other way sets
''' isUserLoginCancelled = True, which ends the program.
''' </summary>
Public Class FrmUserLogin

    Private Const STRTITLE As String = "Quarodor - User Login"

    ' True once a user has logged on through this window.
    Private isLoginDone As Boolean = False

    Private Sub FrmUserLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmpFrmUserLoginWindow = Me
        IsFormUserLoginWindowOpened = True

        ' FrmNavigate shows this window from its Load, while the framework still shows the
        ' splash (it hides it only after Load); the splash would cover this window.
        If IsSplashScreenLoaded = True AndAlso TmpSplashScreen1 IsNot Nothing Then
            TmpSplashScreen1.ThisThreadCloseSplashScreen()
        End If
        isLoginDone = False
        TextBoxUserName.Text = strActiveUserName
        TextBoxPassword.Text = ""
        Me.ActiveControl = TextBoxUserName
    End Sub

    Private Sub FrmUserLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        IsFormUserLoginWindowOpened = False
        If isLoginDone = False Then
            isUserLoginCancelled = True
        End If
    End Sub

    Private Sub ButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLogin.Click
        Dim strUser As String = ""
        Dim strPasswd As String = ""
        If Not ReadInput(strUser, strPasswd) Then Exit Sub

        Dim iResult As Integer
        Try
            iResult = isUserAccountExistsInDB(strUser, strPasswd)
        Catch ex As Exception
            MsgBox("The user account could not be checked: " & ex.Message, MsgBoxStyle.Critical, STRTITLE)
            Exit Sub
        End Try

        If iResult = 1 Then
            LogOnUser(strUser, strPasswd)
        ElseIf iResult = 0 Then
            MsgBox("Wrong user name or password.", MsgBoxStyle.Exclamation, STRTITLE)
            TextBoxPassword.Focus()
            TextBoxPassword.SelectAll()
        Else
            MsgBox("The user account could not be checked in the database.", MsgBoxStyle.Critical, STRTITLE)
        End If
    End Sub

    Private Sub ButtonCreateAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCreateAccount.Click
        Dim strUser As String = ""
        Dim strPasswd As String = ""
        If Not ReadInput(strUser, strPasswd) Then Exit Sub

        Dim iResult As Integer
        Try
            iResult = CreateUserAccountInDB(strUser, strPasswd)
        Catch ex As Exception
            MsgBox("The user account could not be created: " & ex.Message, MsgBoxStyle.Critical, STRTITLE)
            Exit Sub
        End Try

        If iResult = 1 Then
            ' a new account logs on at once
            LogOnUser(strUser, strPasswd)
        ElseIf iResult = 0 Then
            MsgBox("The user name """ & strUser & """ is already taken. Please choose another name.", MsgBoxStyle.Exclamation, STRTITLE)
            TextBoxUserName.Focus()
            TextBoxUserName.SelectAll()
        Else
            MsgBox("The user account could not be created in the database.", MsgBoxStyle.Critical, STRTITLE)
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        isUserLoginCancelled = True
        Me.Close()
    End Sub

    ' Reads the boxes (user name trimmed); refuses an empty name or password.
    Private Function ReadInput(ByRef strUser As String, ByRef strPasswd As String) As Boolean
        strUser = TextBoxUserName.Text.Trim()
        strPasswd = TextBoxPassword.Text
        If strUser.Length = 0 Then
            MsgBox("Please enter a user name.", MsgBoxStyle.Exclamation, STRTITLE)
            TextBoxUserName.Focus()
            Return False
        End If
        If strPasswd.Length = 0 Then
            MsgBox("Please enter a password.", MsgBoxStyle.Exclamation, STRTITLE)
            TextBoxPassword.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub LogOnUser(ByVal strUser As String, ByVal strPasswd As String)
        strActiveUserName = strUser
        strActiveUserPasswd = strPasswd
        isUserLoggedOn = True
        isUserLoginCancelled = False
        isLoginDone = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
