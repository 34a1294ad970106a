Public Class PasswordForm
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtPassword.Text <> HVGuestConsoleSettingsDefaultProperty.HVGuestConsoleConfiguration.PasswordAdministrator Then
            Util.ShowError("Wrong password!", False)
            txtPassword.SelectAll()
            txtPassword.Focus()
            ' btnOK's DialogResult is OK, so without resetting it to None a wrong password would
            ' still close the dialog.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
    End Sub
End Class
