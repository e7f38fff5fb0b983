Imports System.Threading

Public Class StartTests

    <Fact>
    Public Sub ProgramStartsWithSplashAndMainWindow()
        ' Mono posts every await continuation through one control, made on the first thread that runs a
        ' message loop; the test UI thread is started first, so it is that thread and not this test's.
        Run(Function() True)
        Dim mainShown As Boolean = False
        Dim failure As Exception = Nothing
        Dim thread As New Thread(New ThreadStart(Sub()
                                     Try
                                         Dim app As New WSPR_Extractor.My.MyApplication()
                                         ' The timer belongs to the new thread and polls every 200
                                         ' ms for the program's main window.
                                         Dim timer As New System.Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
                                         AddHandler timer.Tick, Sub()
                                                                    ' Not InvokeRequired picks the window owned by this
                                                                    ' thread, not one owned by the test UI thread.
                                                                    Dim main = Application.OpenForms.OfType(Of Frm_WSPRextract)().FirstOrDefault(Function(f) Not f.InvokeRequired)
                                                                    If main IsNot Nothing AndAlso main.Visible Then
                                                                        mainShown = main.lbl_licStatus.Text = "DEMO"
                                                                        timer.Enabled = False
                                                                        ' Closing the main window lets app.Run return, so
                                                                        ' the thread ends and Join succeeds.
                                                                        main.Close()
                                                                    End If
                                                                End Sub
                                         app.Run({})
                                     Catch ex As Exception
                                         ' The exception is kept and checked on the test thread,
                                         ' because one thrown on this thread would not fail the
                                         ' test.
                                         failure = ex
                                     End Try
                                 End Sub))
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Assert.True(thread.Join(TimeSpan.FromSeconds(60)), "the program did not end after its main window closed")
        Assert.Null(failure)
        Assert.True(mainShown)
    End Sub

    <Fact>
    Public Sub SettingsSavedByAWindowAreReadBackAtTheNextStart()
        Run(Sub()
                LoadINI()
                sysSet.readUpdates = False
                sysSet.MainCall = "PA1ABC"
                Program.Forms.Updates.Show()
                ' Checking the box is expected to save readUpdates to the settings file.
                Program.Forms.Updates.chk_NotShow.Checked = True
                ' A new SystemSettings discards the values held in memory, so LoadINI must read
                ' everything back from the file.
                sysSet = New SystemSettings()
                LoadINI()
            End Sub)
        Assert.True(sysSet.readUpdates)
        ' Trim drops any padding the stored call carries.
        Assert.Equal("PA1ABC", Trim(sysSet.MainCall))
    End Sub
End Class
