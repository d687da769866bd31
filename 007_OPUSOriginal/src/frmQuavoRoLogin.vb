''' <summary>
''' Passes the entered username and password back through Tag as a string array, at indexes 1 and 2.
''' </summary>
Public Class frmQuavoRoLogin

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim loginDetails(2) As String
        loginDetails(1) = Me.txtUsername.Text
        loginDetails(2) = Me.txtPassword.Text
        Me.Tag = loginDetails
        Me.Close()
    End Sub

End Class
