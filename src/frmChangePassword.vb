''' <summary>
''' Lets the user choose a new password and, on OK, stores it in DB.Password and closes with a
''' DialogResult the caller can read. ValidateForm runs its checks in a fixed order (not empty, at
''' least 4 characters, confirmation matches), and the first failure focuses the offending box,
''' shows a message and returns False, so btnOK_Click exits without storing anything. Cancel closes
''' with a Cancel result and stores nothing.
''' </summary>
Public Class frmChangePassword


#Region " Form Load "

    Private Sub frmChangePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

#End Region

#Region " Form Validation "

    Private Function ValidateForm() As Boolean

        If Len(txtNewPassword.Text) = 0 Then
            txtNewPassword.Focus()
            MsgBox("Please enter a new password.", MsgBoxStyle.Exclamation, "New Password Required")
            Return False

        ElseIf Len(txtNewPassword.Text) < 4 Then
            txtNewPassword.SelectAll()
            txtNewPassword.Focus()
            MsgBox("Please enter a new password of at least 4 characters.", MsgBoxStyle.Exclamation, "New Password Too Short")
            Return False

        ElseIf txtConfirmPassword.Text <> txtNewPassword.Text Then
            txtConfirmPassword.SelectAll()
            txtConfirmPassword.Focus()
            MsgBox("New password and confirm password do not match.  Please try again.", MsgBoxStyle.Exclamation, "Password Mismatch")
            Return False

        End If

        Return True

    End Function

#End Region

#Region " Button Press "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If Not ValidateForm() Then Exit Sub

        DB.Password = txtNewPassword.Text
        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

#End Region

End Class
