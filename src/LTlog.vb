''' <summary>
''' Empties the RTB control's text when the clear button is clicked.
''' </summary>
Public Class LTlog

    Private Sub btn_Clear_Click(sender As Object, e As EventArgs) Handles btn_Clear.Click
        RTB.Text = ""
    End Sub
End Class
