''' <summary>
''' A form whose Exit menu item closes it; loading it does no setup.
''' </summary>
Public Class Compare
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub Compare_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
