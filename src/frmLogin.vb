''' <summary>
''' Asks for the user name and password; OK closes the dialog only for the pair frmMain.Init
''' accepts, any other pair is refused in the message label.
''' </summary>
Public Class frmLogin

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If (txtUserName.Text = "NORVIVEX") And (txtPassword.Text = "PASSWORD_PLACEHOLDER") Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            lblMessage.Text = "Wrong user name or password."
            txtPassword.Clear()
            txtPassword.Focus()
        End If
    End Sub
End Class
