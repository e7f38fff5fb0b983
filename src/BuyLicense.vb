' Collects a name, call sign and email and pairs them with an encoded motherboard code obtained at
' load. The request goes out either by filling fields in a page hosted in WebForm, or as text the
' user pastes into a contact form. btn_Start must run first: it clears BrowserIsLoaded and opens
' WebForm minimized, and btn_SendRequest then waits for that flag before injecting values. Both
' paths build the same pipe-delimited request from the same fields.
Imports System.DirectoryServices
Imports Newtonsoft.Json

Public Class BuyLicense
    Dim LIC As New Class_Licensing
    Dim myMBcode As String
    ''' <summary>
    ''' Encoded motherboard code, set once at load and used as the last field of every request
    ''' string built here.
    ''' </summary>
    Dim MBcodeEncrypted As String
    Dim MsgTxt As String

    Private Sub BuyLicense_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.UseWaitCursor = False
        btn_Start.UseWaitCursor = False

        ' Set your tooltip's delay times
        ToolTip1.AutomaticDelay = 100
        ToolTip1.AutoPopDelay = 60000
        ToolTip1.ReshowDelay = 10

        ' Get the Motherboard code now
        myMBcode = LIC.GetMotherBoardSN()
        Debug.Print(myMBcode)
        MBcodeEncrypted = LIC.CodeMyMB(myMBcode)
        Debug.Print(MBcodeEncrypted)
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Writes sysSet as record 1 of iniFile, opened in random-access mode with record length
    ''' RecLenSysFile, then resets the shared FileNumber to 0.
    ''' </summary>
    Private Sub SaveINI()
        FileNumber = FreeFile() ' Get unused file number
        FileOpen(FileNumber, iniFile, OpenMode.Random, , , RecLenSysFile)
        FilePut(FileNumber, sysSet, 1)
        FileClose(FileNumber)
        FileNumber = 0
    End Sub

    Private Sub txt_FirstName_TextChanged(sender As Object, e As EventArgs) Handles txt_FirstName.TextChanged
        If CheckComplete() Then
            btn_SendRequest.Enabled = True
            btn_SendRequest.Text = "Request your start code"
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when first name, last name and email are all non-empty; otherwise it falls
    ''' through and returns the default False. Call sign is optional.
    ''' </summary>
    Private Function CheckComplete() As Boolean
        If txt_FirstName.Text <> "" And
            txt_LastName.Text <> "" And
            txt_EmailAddress.Text <> "" Then
            Return True
        End If
    End Function

    Private Sub txt_LastName_TextChanged(sender As Object, e As EventArgs) Handles txt_LastName.TextChanged
        If CheckComplete() Then btn_SendRequest.Enabled = True

    End Sub

    Private Sub txt_EmailAddress_TextChanged(sender As Object, e As EventArgs) Handles txt_EmailAddress.TextChanged
        If CheckComplete() Then
            ' The email path becomes available only once the required fields are filled; nothing
            ' here disables the buttons again if a field is later cleared.
            btn_ViaEmail.Enabled = True
            btn_SendRequest.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each click empties the field, discarding any address already typed.
    ''' </summary>
    Private Sub txt_EmailAddress_Click(sender As Object, e As EventArgs) Handles txt_EmailAddress.Click
        txt_EmailAddress.Text = ""
    End Sub

    ' Quoted and escaped JavaScript string literal for a value.
    Private Function JsString(value As String) As String
        Return JsonConvert.ToString(value)
    End Function

    Private Sub btn_SendRequest_Click(sender As Object, e As EventArgs) Handles btn_SendRequest.Click
        MsgTxt = "|" & Trim(txt_FirstName.Text) & "|" &
            Trim(txt_LastName.Text) & "|" &
            Trim(txt_CallSign.Text) & "|" &
            Trim(txt_EmailAddress.Text) & "|" &
            Replace(Application.ProductVersion, ".", "") & "|" &
            MBcodeEncrypted & "|"

        ' The loop exits only once BrowserIsLoaded turns True; DoEvents keeps pumping window
        ' messages so the page can finish loading meanwhile.
        If Not BrowserIsLoaded Then
            Cursor = Cursors.WaitCursor
            Do
                Application.DoEvents()
                Debug.Print("Browser NOT loaded")
            Loop Until BrowserIsLoaded
            Debug.Print("Browser is loaded")
            Cursor = Cursors.Default
            Me.Refresh()
        End If
        Debug.Print("Browser is loaded, filling in data now from Welcome form")

        ' Send the entered data to the Web Form to be filled in.
        WebForm.WebView21.ExecuteScriptAsync($"document.getElementById('form_1661598865685_2162795_value_message').value = {JsString(MsgTxt)};")
        WebForm.WebView21.ExecuteScriptAsync($"document.getElementById('form_1661598865685_2162795_value_firstname').value = {JsString(txt_FirstName.Text)};")
        WebForm.WebView21.ExecuteScriptAsync($"document.getElementById('form_1661598865685_2162795_value_lastname').value = {JsString(txt_LastName.Text)};")
        WebForm.WebView21.ExecuteScriptAsync($"document.getElementById('form_1661598865685_2162795_value_text0_44491107950737807').value = {JsString(txt_CallSign.Text)};")
        WebForm.WebView21.ExecuteScriptAsync($"document.getElementById('form_1661598865685_2162795_value_text0_4810734446756536').value = {JsString("Purchase license code for WSPR analyser V" & My.Application.Info.Version.ToString)};")
        WebForm.WebView21.ExecuteScriptAsync($"document.getElementById('form_1661598865685_2162795_value_email').value = {JsString(txt_EmailAddress.Text)};")
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabling first makes the timer fire once per send before WebForm is maximized.
        Timer1.Enabled = False
        WebForm.WindowState = FormWindowState.Maximized
        Exit Sub
    End Sub

    Private Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        grp_YourData.Enabled = True
        ' Clearing the flag makes a following send wait for this fresh load.
        BrowserIsLoaded = False
        WebForm.Show()
        WebForm.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub txt_CallSign_Validated(sender As Object, e As EventArgs) Handles txt_CallSign.Validated
        txt_CallSign.Text = UCase(txt_CallSign.Text)
    End Sub

    Private Sub btn_ViaEmail_Click(sender As Object, e As EventArgs) Handles btn_ViaEmail.Click
        Me.Cursor = Cursors.Default

        MsgTxt = MsgTxt

        ' Same layout as the web-path request string, shown so the user can copy it.
        txt_Request.Text = "|" & Trim(txt_FirstName.Text) & "|" &
            Trim(txt_LastName.Text) & "|" &
            Trim(txt_CallSign.Text) & "|" &
            Trim(txt_EmailAddress.Text) & "|" &
            Replace(Application.ProductVersion, ".", "") & "|" &
            MBcodeEncrypted & "|"

        txt_Request.Visible = True
    End Sub

    Private Sub btn_Copy_Click(sender As Object, e As EventArgs) Handles btn_Copy.Click
        ' Copy the text to the clipboard.
        Clipboard.SetText(txt_Request.Text)
        ' The dialog only informs; its result in Dres is not tested.
        Dres = MessageBox.Show("Paste the copy of the text above in the message box of the contact form." & vbCrLf & vbCrLf &
                       "Now the contact form on the web site will be opened",
                       "License request",
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Question)

        Dim url As String = "https://contact-site.example/Contact/"
        Try
            Dim psi As New System.Diagnostics.ProcessStartInfo()
            psi.FileName = url
            ' UseShellExecute lets the shell open the URL in the default browser; a failure is
            ' reported in a message box instead of being thrown.
            psi.UseShellExecute = True
            Process.Start(psi)
        Catch ex As Exception
            MessageBox.Show("Could not open browser: " & ex.Message)
        End Try

    End Sub

End Class
