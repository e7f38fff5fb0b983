''' <summary>
''' Tests what the main window does when it starts and when it updates. StartMainWindow disposes the
''' default instance and shows a new one, so each start runs the window's opening code again. That
''' opening code reads the licence folder and the saved settings file. The tests prepare the global
''' settings, licence folder and spot tables, which are shared with the program, before a start or
''' before pressing Update, and then read the grids and labels back on the UI thread.
''' </summary>
Public Class MainWindowTests

    Private Function StartMainWindow() As Frm_WSPRextract
        Return Run(Function()
                       Program.Forms.Frm_WSPRextract.Close()
                       ' Setting the default form to Nothing disposes it, so the next access
                       ' builds and shows a new instance.
                       Program.Forms.Frm_WSPRextract = Nothing
                       Program.Forms.Frm_WSPRextract.Show()
                       Return Program.Forms.Frm_WSPRextract
                   End Function)
    End Function

    <Fact>
    Public Sub StartsInDemoModeWithoutAValidLicenceFile()
        Run(Sub() LoadINI())
        ' The licence folder is deleted with its contents, so no licence file exists when the
        ' window starts.
        If Directory.Exists(licenseFolder) Then Directory.Delete(licenseFolder, True)
        Dim main = StartMainWindow()
        Assert.False(LicenseStatus)
        Assert.Equal("DEMO", Run(Function() main.lbl_licStatus.Text))

        ' A licence made as LicenseCoding makes it, but for another machine's board.
        Dim LIC As New Class_Licensing
        Directory.CreateDirectory(licenseFolder)
        ' The licence is coded from another board's lower-cased id, so it does not match this
        ' machine and demo mode is expected to stay.
        File.WriteAllText(Path.Combine(licenseFolder, "wspr_license_other.txt"), LIC.CodeMyMB(LCase("OTHER-BOARD-4711")))
        main = StartMainWindow()
        Assert.False(LicenseStatus)
        Assert.Equal("DEMO", Run(Function() main.lbl_licStatus.Text))
    End Sub

    <Fact>
    Public Sub StartShowsTheSavedCallsAndLocator()
        Run(Sub()
                LoadINI()
                sysSet.MainCall = "PA1ABC" : sysSet.MainQRA = "JO22NC" : sysSet.CompCall = "PA2XYZ"
                sysSet.doCompare = True : sysSet.minKMtoRep = 500
                ' The settings are written as record 1 of the random-access file with record
                ' length RecLenSysFile, which is the record read when the window starts. File
                ' number 1 must not already be open.
                FileOpen(1, iniFile, OpenMode.Random, , , RecLenSysFile)
                FilePut(1, sysSet, 1)
                FileClose(1)
            End Sub)
        Dim main = StartMainWindow()
        Assert.Equal({"PA1ABC", "PA2XYZ", "JO22NC"}, Run(Function() {main.lbl_MainCall.Text, main.lbl_CompCall.Text, main.ts_QRA.Text}))
        ' A non-zero minimum distance (500 km) is expected to show the minimum-km label.
        Assert.True(Run(Function() main.lbl_minKmON.Visible))
    End Sub

    ''' <summary>
    ''' Every column is filled by name, so the table must have each of these columns or the row
    ''' assignment throws. The mark tells main rows ("M") from compare rows ("C") in the grid.
    ''' </summary>
    Private Sub AddSpot(table As DataTable, mark As String, reporter As String, snr As Integer)
        Dim row = table.NewRow()
        row("TXSPOTS") = mark : row("Date") = "31-Dec-25" : row("Time") = "07:02" : row("Band") = 7
        row("Reporter") = reporter : row("Rep.QRA") = "JO31AA" : row("SNR") = snr : row("QRG") = "7.040100"
        row("Call") = "PA1ABC" : row("QRA") = "JO22NC" : row("TX dBm") = 23 : row("Drift") = 0
        row("Distance") = 120 : row("Heading") = "090" & Chr(176)
        table.Rows.Add(row)
    End Sub

    <Fact>
    Public Sub UpdateShowsSpotsAndReportersWithCompareRowsOnlyWhenCompareIsOn()
        Dim main = StartMainWindow()
        Run(Sub()
                WSPR_Table_Main.Clear() : WSPR_Table_Comp.Clear() : Reporter_Table_Main.Clear()
                AddSpot(WSPR_Table_Main, "M", "DL1AAA", -25)
                AddSpot(WSPR_Table_Main, "M", "G4BBB", 5)
                AddSpot(WSPR_Table_Comp, "C", "DL1AAA", -12)
                Dim rep = Reporter_Table_Main.NewRow()
                rep("Sel") = True : rep("New") = True : rep("Reporter") = "DL1AAA" : rep("Spots") = 2
                Reporter_Table_Main.Rows.Add(rep)
                sysSet.doCompare = False
                sysSet.dgvSNRcolor = True
                main.btn_Update.PerformClick()
            End Sub)
        ' Each grid keeps its empty new-entry row at the end.
        Assert.Equal(3, Run(Function() main.DGV_spots.Rows.Count))
        Assert.Equal(2, Run(Function() main.DGV_reporters.Rows.Count))
        Assert.True(Run(Function() main.DGV_reporters.Columns.Contains("New")))
        ' With SNR colouring on, column 6 of the first spot row is expected to take colour 1 of
        ' DGV_SNRColors.
        Assert.Equal(DGV_SNRColors(1), Run(Function() main.DGV_spots.Rows(0).Cells(6).Style.BackColor))
        Assert.Contains("1", Run(Function() main.TS_ReportersTot.Text))

        Run(Sub()
                sysSet.doCompare = True
                main.btn_Update.PerformClick()
            End Sub)
        ' With compare on, the compare spot follows the two main spots, so the marks read M, M, C.
        Assert.Equal({"M", "M", "C"}, Run(Function() Enumerable.Range(0, 3).Select(Function(i) CStr(main.DGV_spots.Rows(i).Cells("TXSPOTS").Value)).ToArray()))
        ' The compare table holds one spot, and the loaded-records box shows that count as text.
        Assert.Equal("1", Run(Function() main.txt_recordsLoadedCOMP.Text))
    End Sub
End Class
