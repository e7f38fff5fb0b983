''' <summary>
''' Builds a reply message and a license file from a code a user sends. The code is decoded back to
''' the board serial, lowercased and encoded again with the same shift scheme. The result is then
''' written to a share as a text file named after the email address.
''' </summary>
Public Class LicenseCoding
    Dim LIC As New Class_Licensing

    Private Sub btn_CreateCode_Click(sender As Object, e As EventArgs) Handles btn_CreateCode.Click
        txt_reply.Text = "Dear user," + vbCrLf + vbCrLf
        txt_reply.Text += "Thanks for purchasing a license for WSPR analyser" + vbCrLf
        txt_reply.Text += "Place the attached text file to the following directory : " + vbCrLf + vbCrLf + "C:\Users\Public\Documents\WSPR\License" + vbCrLf + vbCrLf
        txt_reply.Text += "Good luck with the program." + vbCrLf + vbCrLf + "Check the webpage on a regular basis for program updates."

        Dim MBS As String = LIC.DeCodeMyMB(txt_Received_Code.Text)
        Debug.Print("Lcase MBSN " + MBS)
        Dim MBS_LC = LCase(MBS)
        Dim MY_LIC As String = Trim(LIC.CodeMyMB(MBS_LC))
        Debug.Print("License code " + MY_LIC)

        ' Dots become underscores before the address goes into the file name, and writing replaces
        ' any earlier file for the same address.
        Dim email As String = Replace(txt_email_address.Text, ".", "_")

        Dim UNC_filename As String = "\\fileserver.example\SOURCECODE\WSPR_licenses\wspr_license_" + email + ".txt"
        IO.File.WriteAllText(UNC_filename, MY_LIC)
    End Sub
End Class
