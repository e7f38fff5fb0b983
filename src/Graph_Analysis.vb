Public Class Graph_Analysis

    Private Sub timer_Refresh_Tick(sender As Object, e As EventArgs) Handles timer_Refresh.Tick
        timer_Refresh.Enabled = False
    End Sub
End Class
