' Closes this form from the Exit menu item, and whenever it closes, resets Frm_WSPRextract's start
' button to read START on an orange background.
Partial Public Class RetrieveData
    Inherits System.Windows.Forms.Form

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()

    End Sub

    Private Sub RetrieveData_Closing(sender As Object, e As EventArgs) Handles Me.Closing
        Frm_WSPRextract.btn_Start.Text = "START"
        Frm_WSPRextract.btn_Start.BackColor = Color.Orange
    End Sub


End Class
