Imports SelbeBex.GardeLia

''' <summary>
''' Turns on the administrator view when the password matches the tblParameter 'Password' row.
''' </summary>
Public Class frmSignIn

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Parameter As New clstblParameter
        If Parameter.RetrieveByName("Password") AndAlso txtPassword.Text = Parameter.Value Then
            gAdminMode = "Yes"
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show("Invalid password.")
        End If
    End Sub
End Class
