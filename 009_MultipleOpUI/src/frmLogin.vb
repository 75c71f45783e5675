Option Strict Off
Option Explicit On

''' <summary>Logs an operator in to the test executive.</summary>
Friend Class frmLogin
    Inherits System.Windows.Forms.Form

    Public txtUserName As New TextBox With {.Location = New Point(90, 12), .Width = 150}
    ''' <summary>
    ''' The password is masked with the system password character.
    ''' </summary>
    Public txtPassword As New TextBox With {.Location = New Point(90, 40), .Width = 150, .UseSystemPasswordChar = True}
    Public WithEvents cmdOK As New Button With {.Location = New Point(90, 72)}
    Public WithEvents cmdCancel As New Button With {.Location = New Point(170, 72)}

    Public Sub New()
        Text = LangLookup(cyrelinLangIndex.gnLogIn)
        ClientSize = New Size(260, 105)
        StartPosition = FormStartPosition.CenterScreen
        cmdOK.Text = LangLookup(cyrelinLangIndex.gnOK)
        cmdCancel.Text = LangLookup(cyrelinLangIndex.gnCancel)
        Controls.AddRange(New Control() {New Label With {.AutoSize = True, .Location = New Point(8, 15), .Text = LangLookup(cyrelinLangIndex.gnName)}, txtUserName, New Label With {.AutoSize = True, .Location = New Point(8, 43), .Text = LangLookup(cyrelinLangIndex.gnPassword)}, txtPassword, cmdOK, cmdCancel})
        ' Enter acts as OK and Escape acts as Cancel.
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If frmMain.TestExecSL1.Security.Login(txtUserName.Text, txtPassword.Text) Then
            ' The password is cleared only on success. After a failed attempt both fields keep
            ' their text for a retry.
            txtPassword.Text = ""
            ' The form is hidden before AfterSuccessfulLogin runs, so it is already gone while the
            ' main form reacts to the login.
            Hide()
            frmMain.AfterSuccessfulLogin()
        Else
            ' After a failed login the error dialog shows error 45101 and this form stays visible.
            frmErrorDialog.ErrorHandler(45101, ":" & Name & ":cmdOK_Click", "The user name or the password is not valid.")
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Cancel only hides the form, so the same instance and its user name are shown again by
        ' the next login request.
        Hide()
    End Sub

End Class
