''' <summary>
''' Asks for the parent password. The caller sets lblPassword.Text to say what the password is
''' for; the dialog closes with OK only when the parent password was entered.
''' </summary>
Public Class frmPassword

#Region " Button Press "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If txtPassword.Text <> DB.Password Then
            txtPassword.SelectAll()
            txtPassword.Focus()
            MsgBox("The password entered is not correct.  Please try again.", MsgBoxStyle.Exclamation, "Incorrect Password")
            Exit Sub
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

#End Region

End Class
