''' <summary>
''' A dialog that compares the typed text with an expected value that depends on the date. On a
''' match it sets the license flag and updates the main form's status label.
''' </summary>
Public Class enterPassWord
    Dim pw As String

    Private Sub enterPassWord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The expected text is rebuilt on each load from a fixed prefix plus the current month
        ' abbreviation and day, so it changes daily.
        pw = "<ADMIN_PASSWORD_PREFIX>" & Format(Now, "MMM") & Format(Now, "dd")
        CheckBoxShowPassword.Checked = False
        txt_PassWord.UseSystemPasswordChar = Not CheckBoxShowPassword.Checked
    End Sub
    Private Sub txt_PassWord_Validated(sender As Object, e As EventArgs) Handles txt_PassWord.Validated
        If txt_PassWord.Text = pw Then
            LicenseStatus = True
            Frm_WSPRextract.lbl_licStatus.Text = "LICENSED"
            ' If the query configuration form is open, it is closed and shown again so that it
            ' reloads after the license flag is set.
            If Config_Queries.Visible Then
                Config_Queries.Close()
                Config_Queries.Show()
                Close()
            End If
        Else
            ' A mismatch leaves the dialog open so another attempt can be made.
            Exit Sub
        End If
        Close()
    End Sub

    Private Sub btn_InspectPW_Click(sender As Object, e As EventArgs)
        Select Case txt_PassWord.PasswordChar
            Case vbNullChar
                txt_PassWord.PasswordChar = "*"
            Case "*"
                txt_PassWord.PasswordChar = vbNullChar
        End Select
        txt_PassWord.Refresh()
    End Sub

    Private Sub CheckBoxShowPassword_GotFocus(sender As Object, e As EventArgs) Handles CheckBoxShowPassword.GotFocus
        Close()
    End Sub

    ''' <summary>
    ''' The box starts unchecked at load, so the text stays masked until the user checks it.
    ''' </summary>
    Private Sub CheckBoxShowPassword_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxShowPassword.CheckedChanged
        txt_PassWord.UseSystemPasswordChar = Not CheckBoxShowPassword.Checked
    End Sub
End Class
