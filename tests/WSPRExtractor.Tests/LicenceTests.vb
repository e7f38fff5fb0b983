Imports System.Net.Http

Public Class LicenceTests

    ''' <summary>A machine code: character i of the board serial, upper case, as Asc + 121 + 13 i.</summary>
    Private Shared Function RequestCode(serial As String) As String
        ' Each character's value is written as plain decimal with no separator. For example, "AB"
        ' gives 65+121=186 and 66+121+13=200, so the code is "186200".
        Return String.Concat(serial.ToUpperInvariant().Select(Function(c, i) (AscW(c) + 121 + 13 * i).ToString()))
    End Function

    <Fact>
    Public Sub RequestTextHoldsThisMachinesCode()
        Dim serial As String = ""
        ' Only the first of the two files that exists and is read sets the serial. If neither
        ' exists, the serial stays empty.
        For Each idFile As String In {"/sys/class/dmi/id/board_serial", "/etc/machine-id"}
            If serial = "" AndAlso File.Exists(idFile) Then serial = File.ReadAllText(idFile).Trim()
        Next
        Run(Sub()
                LoadINI()
                Program.Forms.Frm_WSPRextract.Show()
                Program.Forms.Frm_WSPRextract.BuyLicenseToolStripMenuItem.PerformClick()
                Program.Forms.BuyLicense.btn_Start.PerformClick()
            End Sub)
        ' The test takes the send button turning light green as the sign that the contact page is
        ' ready.
        Assert.True(WaitFor(Function() Program.Forms.BuyLicense.btn_SendRequest.BackColor = Color.LightGreen, 10), "the contact page did not finish loading")
        Dim request As String = Run(Function()
                                        With Program.Forms.BuyLicense
                                            .txt_FirstName.Text = "Jan"
                                            .txt_LastName.Text = "Jansen"
                                            .txt_CallSign.Text = "PA1ABC"
                                            .txt_EmailAddress.Text = "jan@example.org"
                                            .btn_ViaEmail.PerformClick()
                                            .btn_Copy.PerformClick()
                                            Return .txt_Request.Text
                                        End With
                                    End Function)
        Assert.Equal("|Jan|Jansen|PA1ABC|jan@example.org|" & Replace(Application.ProductVersion, ".", "") & "|" & RequestCode(serial) & "|", request)
        ' The clipboard is read on the UI thread, where Copy placed the text.
        Assert.Equal(request, Run(Function() Clipboard.GetText()))
        ' File > Exit of the contact page closes it and the licence window with it.
        Run(Sub() Program.Forms.WebForm.ExitToolStripMenuItem.PerformClick())
        Assert.False(Run(Function() Program.Forms.BuyLicense.Visible))
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordKeepsDemo()
        Run(Sub()
                LoadINI()
                Program.Forms.Frm_WSPRextract.Show()
            End Sub)
        ' WndProc is protected, so it is reached through reflection to hand the checkbox raw
        ' window messages.
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            ' Twice: each time a wrong password, then a mouse click on the box beside the field.
            For attempt As Integer = 1 To 2
                ' The dialog is modal, so the menu click is posted and the open dialog is driven.
                Run(Sub() Program.Forms.Frm_WSPRextract.BeginInvoke(New Action(AddressOf Program.Forms.Frm_WSPRextract.PassWordToolStripMenuItem.PerformClick)))
                ' The dialog opens from the posted click, so the test polls the open forms for up
                ' to 10 seconds.
                Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of enterPassWord)().Any(), 10), "the dialog did not open")
                Run(Sub()
                        ' Single expects exactly one password dialog and throws if a second one is
                        ' open.
                        Dim dialog = Application.OpenForms.OfType(Of enterPassWord)().Single()
                        Dim box = dialog.CheckBoxShowPassword
                        dialog.txt_PassWord.Text = "not the password"
                        ' The mouse button goes down and up on the box, as the window system hands it on.
                        wndProc.Invoke(box, {Message.Create(box.Handle, &H201, New IntPtr(1), New IntPtr(&H50005))})
                        wndProc.Invoke(box, {Message.Create(box.Handle, &H202, IntPtr.Zero, New IntPtr(&H50005))})
                    End Sub)
                ' The click on the box after a wrong password is expected to close the dialog
                ' before the next attempt.
                Assert.True(WaitFor(Function() Not Application.OpenForms.OfType(Of enterPassWord)().Any(), 10), "the dialog stayed open")
            Next
        Finally
            ' ToList copies the open dialogs first, because closing a form changes
            ' Application.OpenForms while it is being enumerated.
            Run(Sub() Application.OpenForms.OfType(Of enterPassWord)().ToList().ForEach(Sub(dialog) dialog.Close()))
        End Try
        Assert.False(LicenseStatus)
        Assert.Equal("DEMO", Run(Function() Program.Forms.Frm_WSPRextract.lbl_licStatus.Text))
    End Sub

    <Fact>
    Public Sub LicenceToolWritesTheLicenceForAnotherMachine()
        ' The vendor's share \\fileserver.example\SOURCECODE\WSPR_licenses as Mono maps it (test.sh makes it).
        Dim licence As String = "/fileserver.example/SOURCECODE/WSPR_licenses/wspr_license_user@other_example.txt"
        ' File.Delete does not throw when the file is absent. It removes any earlier licence, so
        ' only this run's output can satisfy the check.
        File.Delete(licence)
        Dim reply As String = Run(Function()
                                      Program.Forms.Frm_WSPRextract.LicenseCodingToolStripMenuItem.PerformClick()
                                      ' A request from a machine whose board serial is XYZ9.
                                      Program.Forms.LicenseCoding.txt_Received_Code.Text = RequestCode("XYZ9")
                                      Program.Forms.LicenseCoding.txt_email_address.Text = "user@other.example"
                                      Program.Forms.LicenseCoding.btn_CreateCode.PerformClick()
                                      Return Program.Forms.LicenseCoding.txt_reply.Text
                                  End Function)
        ' The code of "xyz9": 120+121, 121+134, 122+147, 57+160.
        Assert.Equal("241255269217", File.ReadAllText(licence))
        ' The reply text is expected to name the licence folder.
        Assert.Contains("WSPR\License", reply)
    End Sub

    <Fact>
    Public Sub DownloadWritesTheSpotsOfTheYear()
        ' downLoadFolder is used as a plain prefix, so it must already end with a path separator.
        Dim downloadFile As String = downLoadFolder & "PA1ABC_2025_WSPR.txt"
        Run(Sub()
                LoadINI()
                MainCall = "PA1ABC"
                Program.Forms.Frm_WSPRextract.DownloadsToolStripMenuItem.PerformClick()
                Program.Forms.Downloads.cbo_Year.SelectedItem = "2025"
                ' The Yes/No question is closed unanswered (Cancel), which is not No: the download goes on.
                Program.Forms.Downloads.btn_Start.PerformClick()
            End Sub)
        ' DialogCaptions holds the caption of each message box the Ui timer closed, which includes
        ' the download question.
        Assert.Contains("Download WSPR data", DialogCaptions)
        ' The button shows "Start" again once the download ends. The file's existence is also
        ' required, because the label alone could read Start before the download began.
        Assert.True(WaitFor(Function() Program.Forms.Downloads.btn_Start.Text = "Start" And File.Exists(downloadFile)), "the download did not end")
        Run(Sub() Program.Forms.Downloads.Close())
        Dim ids As String
        Using client As New HttpClient()
            ' The ids come straight from the database, ordered by id. This gives the expected
            ' sequence.
            ids = client.GetStringAsync("http://db1.wspr.live/?query=" & Uri.EscapeDataString("SELECT id FROM wspr.rx WHERE tx_sign = 'PA1ABC' AND year(time) = 2025 ORDER BY id")).Result
        End Using
        ' The first comma field of each non-empty line must match those ids one for one and in the
        ' same order. Missing, extra or reordered spots all fail the test.
        Assert.Equal(ids.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries),
                     File.ReadAllLines(downloadFile).Where(Function(l) l <> "").Select(Function(l) l.Split(","c)(0)))
    End Sub

    <Fact>
    Public Sub DownloadNeedsAMainCall()
        Dim yearsEnabled As Boolean = Run(Function()
                                              LoadINI()
                                              MainCall = ""
                                              Program.Forms.Frm_WSPRextract.DownloadsToolStripMenuItem.PerformClick()
                                              ' The enabled state is read and the window closed in
                                              ' the same UI call, so the window does not stay open
                                              ' for later tests.
                                              Dim enabled As Boolean = Program.Forms.Downloads.cbo_Year.Enabled
                                              Program.Forms.Downloads.Close()
                                              Return enabled
                                          End Function)
        Assert.False(yearsEnabled)
    End Sub
End Class
