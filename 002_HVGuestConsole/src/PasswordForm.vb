''' <summary>
''' Checks the typed password against the configured administrator password. On a mismatch it shows
''' an error, reselects the text for retyping and sets DialogResult to None so the dialog is not
''' closed with a result.
''' </summary>
Public Class PasswordForm

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.txtPassword.Text <> HVGuestConsoleConfiguration.PasswordAdministrator Then
            Util.ShowError("Wrong password!", False)
            Me.txtPassword.SelectAll()
            Me.txtPassword.Focus()
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If
    End Sub

End Class
