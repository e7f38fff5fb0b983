' Hosts a WebView2 control that fills the form. Once a navigation completes, it sets
' BrowserIsLoaded and makes the BuyLicense request button green and ready. Closing this form also
' closes BuyLicense.
Imports Microsoft.Web.WebView2.Core

Public Class WebForm

    Private Sub WebForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Debug.Print("WebBrowser_StartRequest")
        WebView21.Dock = DockStyle.Fill

        ' Eindelijk runs on every completed navigation, so BuyLicense is updated again after each
        ' page load, not only the first.
        AddHandler WebView21.NavigationCompleted, AddressOf Eindelijk
    End Sub

    Public Event NavigationCompleted As EventHandler(Of CoreWebView2NavigationCompletedEventArgs)

    Private Sub Form_Closing(sender As Object, e As EventArgs) Handles Me.FormClosing
        BuyLicense.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub Eindelijk()
        BrowserIsLoaded = True
        WebView21.Visible = False
        WebView21.Visible = True
        Debug.Print("  ----------------   Contact page Welcome for start code loaded from vendor.example    ----------------------")

        ' Aktivér knappen, når siden er færdig med at indlæse
        If BuyLicense.IsHandleCreated Then
            ' Only runs if BuyLicense's window handle exists; otherwise only BrowserIsLoaded
            ' changes.
            BuyLicense.btn_SendRequest.BackColor = Color.LightGreen
            BuyLicense.btn_SendRequest.Text = "Request your start code"
            BuyLicense.UseWaitCursor = False
            BuyLicense.Cursor = Cursors.Default
            BuyLicense.Refresh()
            BuyLicense.grp_YourData.UseWaitCursor = False
            BuyLicense.btn_Start.UseWaitCursor = False

        End If

    End Sub

End Class
