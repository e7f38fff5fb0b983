
''' <summary>
''' The analysis windows (long term, statistics, compare spots, active transmitters) run from the
''' main window against the stand-ins; expected values come from independent queries.
''' </summary>
Public Class AnalysisTests

    ''' <summary>Opens the main window (which reads the settings file) and sets the query settings.</summary>
    Private Shared Sub Settings(doCompare As Boolean)
        ' LoadINI runs first, so the values below override the settings file rather than being
        ' overwritten by it.
        LoadINI()
        Program.Forms.Frm_WSPRextract.Show()
        sysSet.MainCall = "PA1ABC" : sysSet.MainQRA = "JO22NC"
        sysSet.CompCall = If(doCompare, "PA2XYZ", "?") : sysSet.CompQRA = If(doCompare, "JO21EX", "?")
        sysSet.doCompare = doCompare
        sysSet.BandIndex = 5
        ' The query covers one day from 07:00 to 19:00. The "n.a." SNR bounds and a zero minimum
        ' distance leave the spots unfiltered, which matters because the expected queries filter
        ' only by call, band and time.
        sysSet.startDate = #12/31/2025# : sysSet.endDate = #12/31/2025#
        sysSet.startTimeStr = "07:00:00" : sysSet.endTimeStr = "19:00:00"
        sysSet.SNRmax = "n.a." : sysSet.SNRmin = "n.a." : sysSet.minKMtoRep = 0
        ' The module-level values are set alongside sysSet so both agree; BandIndex and BandIdx 5
        ' go with band=7 in the expected queries.
        MainCall = Trim(sysSet.MainCall) : CompCall = Trim(sysSet.CompCall)
        MainQRA = sysSet.MainQRA : CompQRA = sysSet.CompQRA : BandIdx = 5
    End Sub

    <Fact>
    Public Sub LongTermDrawsOneCurvePerReporterWithSunspotOverlay()
        Dim lt As LongTerm = Nothing
        Run(Sub()
                Settings(True)
                Program.Forms.Frm_WSPRextract.LongTermToolStripMenuItem.PerformClick()
                lt = Program.Forms.LongTerm
                ' These choices are saved when the window closes: band index 5, the first call
                ' sign and second-axis index 1, all checked again at the end after LoadINI.
                lt.cbo_HamBands.SelectedIndex = 5
                lt.cbo_CallSign.SelectedIndex = 0
                lt.cbo_2Yaxis.SelectedIndex = 1
                lt.DTP_startDate.Value = #12/1/2025#
                lt.DTP_endDate.Value = #12/31/2025#
                lt.btn_Refresh.PerformClick()
            End Sub)
        ' The button text goes back to "Refresh" when the run ends, and requiring a non-empty
        ' reporter list keeps the wait from passing before the run has started.
        Assert.True(WaitFor(Function() lt.btn_Refresh.Text = "Refresh" AndAlso lt.lst_Reporters.Items.Count > 0, 60))
        ' The expected curves are the spot count per reporter over the whole chosen date range,
        ' from 00:00 of the first day to 23:59:59 of the last, with the window's own minimum
        ' distance.
        Dim expected = Db("SELECT rx_sign, count(*) FROM wspr.rx WHERE tx_sign='PA1ABC' AND band=7 AND distance >= " & Run(Function() lt.ud_MinKm.Value) & " AND time >= '2025-12-01 00:00:00' AND time <= '2025-12-31 23:59:59' GROUP BY rx_sign ORDER BY rx_sign")
        Dim curves = Run(Function() lt.ZGLT.GraphPane.CurveList.Select(Function(c) c.Label.Text & vbTab & c.Points.Count).ToArray())
        ' There is one curve per reporter, in call-sign order, with one point per spot, followed
        ' by the sunspot curve with 31 + 2 = 33 points for the 31-day range.
        Assert.Equal(expected.Concat({"SSN" & vbTab & (31 + 2)}), curves)
        Assert.Equal(expected.Select(Function(l) l.Split(vbTab)(0)), Run(Function() lt.lst_Reporters.Items.Cast(Of String)().ToArray()))
        Dim log = Run(Function() Program.Forms.LTlog.RTB.Text)
        Assert.Contains("Ready creating graph", log)
        ' Splitting on the marker gives one piece more than it has occurrences, so n reporters
        ' give n + 1 pieces.
        Assert.Equal(expected.Length, log.Split({"Processing reporter:"}, StringSplitOptions.None).Length - 1)
        ' The early stations list, from the window's File menu: every transmitter in the database.
        Run(Sub() lt.EarlyWSPRStationsToolStripMenuItem.PerformClick())
        Assert.True(WaitFor(Function() Program.Forms.EarlyTX.lst_ET.Items.Count > 0))
        ' The expected list is every distinct transmitter in the database, sorted, whatever its
        ' band or date.
        Assert.Equal(Db("SELECT tx_sign FROM wspr.rx GROUP BY tx_sign ORDER BY tx_sign"), Run(Function() Program.Forms.EarlyTX.lst_ET.Items.Cast(Of String)().ToArray()))
        Run(Sub()
                Program.Forms.EarlyTX.Close()
                lt.Close()
                LoadINI()
            End Sub)
        ' After closing and LoadINI, the saved choices come back as band 5, call sign 0 and sun
        ' data 1, matching the selections made above.
        Assert.Equal({5, 0, 1}, {sysSet.LT_band, sysSet.LT_selCallSign, sysSet.LT_selSunData})
        Assert.Equal(#12/1/2025#, sysSet.LT_selStartDate.Date)
    End Sub

    <Fact>
    Public Sub LongTermOnABandWithoutSpotsFinishesWithoutCurves()
        Dim lt As LongTerm = Nothing
        Run(Sub()
                Settings(True)
                lt = Program.Forms.LongTerm
                lt.Show()
                lt.cbo_HamBands.SelectedIndex = 3
                lt.cbo_2Yaxis.SelectedIndex = 0
                lt.btn_Refresh.PerformClick()
            End Sub)
        ' 80 m: the data file holds no spots there.
        Assert.True(WaitFor(Function() lt.btn_Refresh.Text = "Refresh"))
        ' The sum is zero only if both the graph and the reporter list are empty.
        Assert.Equal(0, Run(Function() lt.ZGLT.GraphPane.CurveList.Count + lt.lst_Reporters.Items.Count))
        ' The log still reports the retrieval, with a count of zero, so the run went to its end.
        Assert.Contains("Retrieved number of spots:0", Run(Function() Program.Forms.LTlog.RTB.Text))
        Run(Sub() lt.Close())
    End Sub

    <Fact>
    Public Sub SpaceWeatherFetchFillsSunspotAndKpApTables()
        Run(Sub()
                Settings(False)
                Program.Forms.LongTerm.Show()
                Program.Forms.LongTerm.DTP_startDate.Value = #12/19/2025#
                Program.Forms.LongTerm.DTP_endDate.Value = #12/22/2025#
                ' Both tables are emptied so that every row counted below comes from this fetch.
                SSNnumbers.Clear()
                KAnumbers.Clear()
                Program.Forms.LongTerm.GetSpaceWeather()
            End Sub)
        ' Only KAnumbers is waited for, so SSNnumbers must already be complete once the Kp rows
        ' arrive.
        Assert.True(WaitFor(Function() KAnumbers.Rows.Count > 0))
        ' SILSO gives 19 and 20 December, the NOAA SWPC file the days after the last SILSO day.
        Assert.Equal({83.0, 82.0, 76.0, 69.0}, SSNnumbers.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("SSN"))))
        ' GFZ: 3-hourly values from 19 December 00:00 to 22 December 00:00.
        Assert.Equal(25, KAnumbers.Rows.Count)
        Assert.Equal({2.333, 9.0, 4.0, 27.0}, {KAnumbers.Rows(0)("Kp"), KAnumbers.Rows(0)("Ap"), KAnumbers.Rows(24)("Kp"), KAnumbers.Rows(24)("Ap")})
        Run(Sub() Program.Forms.LongTerm.Close())
    End Sub

    <Fact>
    Public Sub StatsShowsARowForTheMainAndTheCompareCall()
        Dim grid As DataGridView = Nothing
        Run(Sub()
                Settings(True)
                Program.Forms.Frm_WSPRextract.StatsToolStripMenuItem.PerformClick()
                grid = Program.Forms.Stats.DGV
            End Sub)
        Assert.True(WaitFor(Function() grid.Rows.Cast(Of DataGridViewRow).Any(Function(r) "Comp".Equals(r.Cells("Main-Comp").Value))))
        Dim columns = {"CallSign", "TX-dBm", "N-Spots", "N-Reporters", "SNR-max", "KMmax", "@Azimuth", "BestDX"}
        Dim rows = Run(Function() grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(vbTab, columns.Select(Function(c) CStr(r.Cells(c).Value).Trim()))).ToArray())
        ' There is one expected line per call, in the grid's column order: lowest power, spot
        ' count, distinct reporters, best SNR, longest distance, then the azimuth and reporter of
        ' that longest spot. The day runs from 00:00 to 23:59:59, not over the 07:00 to 19:00 set
        ' in Settings.
        Dim expected = {"PA1ABC", "PA2XYZ"}.Select(Function(c) Db("SELECT '" & c & "', min(power), count(*), count(DISTINCT rx_sign), max(snr), max(distance), arg_max(azimuth, distance), arg_max(rx_sign, distance) FROM wspr.rx WHERE tx_sign='" & c & "' AND band=7 AND time >= '2025-12-31 00:00:00' AND time <= '2025-12-31 23:59:59'")(0))
        ' Order matters here: the main row must come before the compare row.
        Assert.Equal(expected, rows)
        ' A compare call without spots in the period shows the no-data marker in every column.
        Run(Sub()
                Program.Forms.Stats.Close()
                ' Both the setting and the module-level copy change before the window is opened
                ' again.
                sysSet.CompCall = "ZZ9ZZZ" : CompCall = "ZZ9ZZZ"
                Program.Forms.Frm_WSPRextract.StatsToolStripMenuItem.PerformClick()
                grid = Program.Forms.Stats.DGV
            End Sub)
        Assert.True(WaitFor(Function() grid.Rows.Cast(Of DataGridViewRow).Any(Function(r) "Comp".Equals(r.Cells("Main-Comp").Value))))
        Dim comp = Run(Function() grid.Rows.Cast(Of DataGridViewRow).First(Function(r) "Comp".Equals(r.Cells("Main-Comp").Value)))
        ' Seven "- - -" cells follow the call sign, one for each column after CallSign.
        Assert.Equal("ZZ9ZZZ" & String.Concat(Enumerable.Repeat(vbTab & "- - -", 7)), Run(Function() String.Join(vbTab, columns.Select(Function(c) CStr(comp.Cells(c).Value).Trim()))))
        Run(Sub() Program.Forms.Stats.Close())
    End Sub

    ''' <summary>
    ''' Over the whole demo window; one where the compare call alone has the first slot and its last
    ''' slot holds one spot; one where the main call alone has the last slot.
    ''' </summary>
    <Theory>
    <InlineData("07:00", "19:00")>
    <InlineData("08:10", "13:00")>
    <InlineData("08:50", "19:00")>
    Public Sub CompareSpotsPairsTheSpotsOfBothCallsPerSlot(startTime As String, endTime As String)
        Run(Sub()
                Settings(True)
                sysSet.startTimeStr = startTime & ":00" : sysSet.endTimeStr = endTime & ":00"
                Program.Forms.Frm_WSPRextract.CompareSpotsToolStripMenuItem.PerformClick()
            End Sub)
        Assert.True(Run(Function() Program.Forms.Compare_Spots.Visible))
        ' Rows with an empty Time are left out, and the rest become tab-joined lines sorted like
        ' the expected ones, so the order of the table does not matter.
        Dim actual = Run(Function() ShortTermCompare.Rows.Cast(Of DataRow).Where(Function(r) r("Time") <> "").Select(Function(r) String.Join(vbTab, r("Time"), r("PA1ABC"), r("SNR-1"), r("PA2XYZ"), r("SNR-2"))).OrderBy(Function(l) l).ToArray())
        Dim period = $" FROM wspr.rx WHERE band=7 AND time >= '2025-12-31 {startTime}:00' AND time <= '2025-12-31 {endTime}:00' AND tx_sign="
        Dim slots = "SELECT rx_sign, snr, strftime(time, '%H:%M') AS slot" & period
        ' Spots of the two calls pair up when they share the reporter and the minute. A spot with
        ' no partner keeps empty strings on the other side, which is what the FULL OUTER JOIN with
        ' coalesce gives.
        Dim expected = Db("SELECT coalesce(a.slot, b.slot), coalesce(a.rx_sign, ''), coalesce(CAST(a.snr AS VARCHAR), ''), coalesce(b.rx_sign, ''), coalesce(CAST(b.snr AS VARCHAR), '') FROM (" & slots & "'PA1ABC') a FULL OUTER JOIN (" & slots & "'PA2XYZ') b ON a.slot = b.slot AND a.rx_sign = b.rx_sign").OrderBy(Function(l) l).ToArray()
        Assert.Equal(expected, actual)
        Run(Sub() Program.Forms.Frm_WSPRextract.TwoTablesToolStripMenuItem.PerformClick())
        ' The two-tables window labels each side with its own spot count for the same period,
        ' prefixed with "MAIN:" and "COMP:".
        Assert.Equal({"MAIN:" & Db("SELECT count(*)" & period & "'PA1ABC'")(0), "COMP:" & Db("SELECT count(*)" & period & "'PA2XYZ'")(0)},
                     Run(Function() {Program.Forms.twoTables.lbl_Main.Text, Program.Forms.twoTables.lbl_Comp.Text}))
        Run(Sub()
                Program.Forms.twoTables.Close()
                Program.Forms.Compare_Spots.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AllActiveTXListsTheOtherTransmittersAndPicksTheCompareCall()
        Run(Sub()
                Settings(True)
                Program.Forms.Frm_WSPRextract.btn_ConfigSQL.PerformClick()
                ' The other-stations button of the query window is what fills allActiveTX_Table,
                ' hence the wait below.
                Program.Forms.Config_Queries.btn_OtherStations.PerformClick()
            End Sub)
        Assert.True(WaitFor(Function() allActiveTX_Table.Rows.Count > 0))
        Dim form = Run(Function() Program.Forms.AllActiveTX)
        ' Up to 30 dBm instead of 20; the list is fetched anew.
        Run(Sub() form.ud_PowerHigh.Value = 30)
        ' More than two rows marks the list fetched with the wider power range.
        Assert.True(WaitFor(Function() allActiveTX_Table.Rows.Count > 2))
        Dim listed = Run(Function() form.DGV_allTX.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(vbTab, r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray())
        Dim power = Run(Function() " AND power >= " & form.ud_PowerLow.Value & " AND power <= " & form.ud_PowerHigh.Value)
        ' The expected rows are the other transmitters with six-character locators on band 7 over
        ' the whole day, one row per call, locator and power with its spot count, sorted by call
        ' and then by power. The power limits are read back from the window.
        Assert.Equal(Db("SELECT tx_sign, upper(tx_loc), power, count(*) FROM wspr.rx WHERE tx_sign <> 'PA1ABC' AND length(tx_loc) = 6 AND band=7" & power & " AND time >= '2025-12-31 00:00:00' AND time <= '2025-12-31 23:59:59' GROUP BY 1, 2, 3 ORDER BY 1, 3"), listed)
        Dim row = Array.FindIndex(listed, Function(l) l.StartsWith("G3TXB" & vbTab))
        Run(Sub()
                form.DGV_allTX.CurrentCell = form.DGV_allTX.Rows(row).Cells(0)
                ' The double-click handler is private, so reflection calls it with the row index;
                ' setting CurrentCell first gives it the same selection a real double-click would.
                GetType(AllActiveTX).GetMethod("DGV_allTX_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {form.DGV_allTX, New DataGridViewCellEventArgs(0, row)})
            End Sub)
        ' Picking G3TXB fills five places: the call in the setting, the module-level call, the
        ' query window's text box, and the locator in both the setting and the module.
        Assert.Equal({"G3TXB", "G3TXB", "G3TXB", "IO83QM", "IO83QM"}, Run(Function() {Trim(sysSet.CompCall), CompCall, Program.Forms.Config_Queries.txt_CompareCallSign.Text, Trim(sysSet.CompQRA), CompQRA}))
        ' After the pick the window hides itself.
        Assert.False(Run(Function() form.Visible))
        ' The pick also asks RetrieveData (made here, not shown) for a new retrieval soon.
        Run(Sub()
                Program.Forms.Config_Queries.Close()
                Program.Forms.RetrieveData = Nothing
            End Sub)
    End Sub
End Class
