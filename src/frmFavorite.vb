''' <summary>
''' Adds or edits a favorite. The caller reads txtName.Text and cboURL.Text after OK; nothing is
''' written to DB here.
''' </summary>
Public Class frmFavorite

    ''' <summary>
    ''' The stored favorite being edited; Nothing for a new favorite or one added since Options
    ''' opened.
    ''' </summary>
    Public FavoriteID As Object

#Region " Form Validation "

    Private Function ValidateForm() As Boolean

        If Len(txtName.Text) = 0 Then
            txtName.Select()
            MsgBox("Please enter the name of the favorite.", MsgBoxStyle.Exclamation, "Name Required")
            Return False

        ElseIf Len(cboURL.Text) = 0 Then
            cboURL.Select()
            MsgBox("Please enter the URL of the favorite.", MsgBoxStyle.Exclamation, "URL Required")
            Return False

        ElseIf Not (cboURL.Text.ToLower.StartsWith("http://") Or _
            cboURL.Text.ToLower.StartsWith("https://")) Then
            cboURL.Text = "http://" & cboURL.Text
        End If

        Return True

    End Function

#End Region

#Region " Button Press "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If Not ValidateForm() Then Exit Sub

        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

#End Region

End Class
