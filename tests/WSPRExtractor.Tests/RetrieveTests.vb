''' <summary>
''' Checks the data updater window against counts taken straight from the data file. DemoSpots reads
''' the file's spots inside the demo window, and Expected derives from them how many rows each table
''' of a call should hold. Held reads the row counts the program actually holds. OpenRetrieveData
''' must run first: it fixes the settings, call, band and window, then shows the updater. Each test
''' waits on the program's ready flags before comparing, and closes the window so the next test
''' starts with a new one.
''' </summary>
Public Class RetrieveTests

    ''' <summary>
    ''' The data file's spots in the demo window (2025-12-31, 07:00-19:00), split into fields:
    ''' id,time,band,rx_sign,rx_lat,rx_lon,rx_loc,tx_sign,tx_lat,tx_lon,tx_loc,distance,azimuth,...
    ''' </summary>
    Private Function DemoSpots() As String()()
        ' The search walks up from the test assembly's folder until a folder holding
        ' stubs/data/wspr_rx.csv is found.
        Dim dir As New DirectoryInfo(Path.GetDirectoryName(GetType(RetrieveTests).Assembly.Location))
        Do Until File.Exists(Path.Combine(dir.FullName, "stubs", "data", "wspr_rx.csv"))
            dir = dir.Parent
        Loop
        ' The header line is skipped. The timestamps compare as text because their "yyyy-MM-dd
        ' HH:mm:ss" form sorts in time order, and both ends of the window are included.
        Return File.ReadAllLines(Path.Combine(dir.FullName, "stubs", "data", "wspr_rx.csv")).Skip(1).
            Select(Function(l) l.Split(","c)).
            Where(Function(f) f(1) >= "2025-12-31 07:00:00" And f(1) <= "2025-12-31 19:00:00").ToArray()
    End Function

    Private Function Distinct(spots As IEnumerable(Of String()), ParamArray fields As Integer()) As Integer
        ' Each spot's chosen fields are joined into one key, and the distinct keys are counted.
        ' Two spots heard by the same reporter at different times give 1 for field 3.
        Return spots.Select(Function(f) String.Join(",", fields.Select(Function(i) f(i)))).Distinct().Count()
    End Function

    ''' <summary>
    ''' The row counts of the main call's tables (spots, reporters, azimuth, slots, sorted reporters) or the compare call's.
    ''' </summary>
    Private Function Held(main As Boolean) As Integer()
        If main Then
            Return {WSPR_Table_Main.Rows.Count, Reporter_Table_Main.Rows.Count, azimuth_Table_Main.Rows.Count,
                    spotsPerSlotMain.Rows.Count, RepTbl_SortSptCnt.Rows.Count}
        End If
        Return {WSPR_Table_Comp.Rows.Count, Reporter_Table_Comp.Rows.Count, azimuth_Table_Comp.Rows.Count, spotsPerSlotComp.Rows.Count}
    End Function

    Private Function Expected(spots As String()(), callSign As String, main As Boolean) As Integer()
        ' Field 7 is the transmitting call and field 2 the band. "7" is the 40 m band that
        ' BandIndex 5 selects.
        Dim own = spots.Where(Function(f) f(7) = callSign And f(2) = "7").ToArray()
        Dim reporters As Integer = Distinct(own, 3, 6, 11, 12, 4, 5)
        ' The order is spots, distinct reporters, distinct azimuths (field 12), distinct times
        ' (one per slot) and sorted reporters. Sorted reporters are counted the same as reporters.
        Dim counts = {own.Length, reporters, Distinct(own, 12), Distinct(own, 1), reporters}
        ' The compare call has no sorted-reporter table, so only the first four counts are
        ' expected for it.
        Return If(main, counts, counts.Take(4).ToArray())
    End Function

    ''' <summary>
    ''' Opens the data updater for PA1ABC on 40 m in the demo window, compared with compCall.
    ''' </summary>
    Private Sub OpenRetrieveData(compCall As String, Optional historicalData As Boolean = False)
        Run(Sub()
                LoadINI()
                sysSet.MainCall = "PA1ABC" : sysSet.CompCall = compCall : sysSet.doCompare = True
                sysSet.BandIndex = 5 : sysSet.minKMtoRep = 0 : sysSet.SNRmax = "n.a." : sysSet.SNRmin = "n.a."
                sysSet.startDate = #12/31/2025# : sysSet.endDate = #12/31/2025#
                sysSet.startTimeStr = "07:00:00" : sysSet.endTimeStr = "19:00:00"
                ' The Historical flag decides whether the window keeps requerying or closes itself
                ' once loaded.
                Historical = historicalData
                Program.Forms.RetrieveData.Show()
            End Sub)
    End Sub

    <Fact>
    Public Sub RetrievalFillsTheTablesOfMainAndCompareCall()
        Dim spots = DemoSpots()
        Dim band40 = spots.Where(Function(f) f(2) = "7").ToArray()
        Dim band20 = spots.Where(Function(f) f(2) = "14").ToArray()
        OpenRetrieveData("PA2XYZ")
        Try
            ' And evaluates every flag, so all nine tables must be ready and all four activity
            ' tables non-empty within the default 30 seconds.
            Assert.True(WaitFor(Function() WSPR_Table_Main_Ready And WSPR_Table_Comp_Ready And Reporter_Table_Main_Ready And
                                    Reporter_Table_Comp_Ready And azimuth_Table_Main_Ready And azimuth_Table_Comp_Ready And
                                    spotsPerSlotMain_Ready And spotsPerSlotComp_Ready And RepTbl_SortSptCnt_Ready And
                                    Tbl_Activity_40m_RX.Rows.Count > 0 And Tbl_Activity_40m_TX.Rows.Count > 0 And
                                    Tbl_Activity_20m_RX.Rows.Count > 0 And Tbl_Activity_20m_TX.Rows.Count > 0))
            Assert.Equal(Expected(spots, "PA1ABC", True), Run(Function() Held(True)))
            Assert.Equal(Expected(spots, "PA2XYZ", False), Run(Function() Held(False)))
            ' The activity tables should hold the distinct receivers (call, lat, lon) and the
            ' distinct transmitters of each band. The 160 m receiver table is expected to stay
            ' empty.
            Assert.Equal({Distinct(band40, 3, 4, 5), Distinct(band40, 7, 8, 9), Distinct(band20, 3, 4, 5), Distinct(band20, 7, 8, 9), 0},
                         Run(Function() {Tbl_Activity_40m_RX.Rows.Count, Tbl_Activity_40m_TX.Rows.Count,
                                         Tbl_Activity_20m_RX.Rows.Count, Tbl_Activity_20m_TX.Rows.Count, Tbl_Activity_160m_RX.Rows.Count}))
            Assert.Equal({Expected(spots, "PA1ABC", True)(0).ToString, Expected(spots, "PA2XYZ", False)(0).ToString},
                         Run(Function() {Program.Forms.RetrieveData.txt_RowCountMainSpots.Text, Program.Forms.RetrieveData.txt_RowCountCompSpots.Text}))
        Finally
            ' Closing in Finally disposes the window, so a later test opens a new one.
            Run(Sub() Program.Forms.RetrieveData.Close())
        End Try
    End Sub

    ''' <summary>
    ''' AllActiveTX picks a new compare call and sets the countdown to 1: the next tick queries it
    ''' without reopening the window. A call the data does not hold leaves its tables empty.
    ''' </summary>
    <Fact>
    Public Sub ACompareCallTheDataDoesNotHoldLeavesItsTablesEmptyAndNotReady()
        OpenRetrieveData("PA2XYZ")
        Try
            ' The window polls the ready flags until all tables are ready, or ten times in vain.
            Dim polling As Func(Of Boolean) = Function() Program.Forms.RetrieveData.Timer_checkAllTablesReady.Enabled
            Assert.True(WaitFor(Function() Not polling()))
            Assert.True(WSPR_Table_Comp_Ready And spotsPerSlotComp_Ready)
            Run(Sub()
                    sysSet.CompCall = "ZZ9ZZZ"
                    ' Setting the countdown to 1 makes the next tick query the new compare call.
                    Program.Forms.RetrieveData.pb_XsecondsRequery.Value = 1
                End Sub)
            ' The test waits first for polling to restart and then for it to stop, so the checks
            ' below see the end of the new query and not the earlier one.
            Assert.True(WaitFor(polling))
            Assert.True(WaitFor(Function() Not polling()))
            Assert.Equal({0, 0, 0, 0}, Run(Function() Held(False)))
            Assert.False(WSPR_Table_Comp_Ready Or Reporter_Table_Comp_Ready Or azimuth_Table_Comp_Ready Or spotsPerSlotComp_Ready)
            ' Changing the compare call leaves the main call's tables as they were.
            Assert.Equal(Expected(DemoSpots(), "PA1ABC", True), Run(Function() Held(True)))
        Finally
            Run(Sub() Program.Forms.RetrieveData.Close())
        End Try
    End Sub

    ''' <summary>
    ''' Historical data is complete once loaded: the window says so and closes itself.
    ''' </summary>
    <Fact>
    Public Sub HistoricalDataClosesTheWindowOnceAllTablesAreReady()
        OpenRetrieveData("PA2XYZ", True)
        ' With historical data, the window hides itself once every table is ready.
        Assert.True(WaitFor(Function() Not Program.Forms.RetrieveData.Visible))
        Assert.Contains("Historical data view", DialogCaptions)
        Assert.True(WSPR_Table_Comp_Ready And RepTbl_SortSptCnt_Ready)
    End Sub

    ''' <summary>
    ''' The spots-per-slot query as Class_Create_WSPR_queries builds it, sent by runQuery;
    ''' with no SNR bounds, and with only a maximum (the minimum left "n.a.").
    ''' </summary>
    <Theory>
    <InlineData("n.a.", 99)>
    <InlineData("-15", -15)>
    Public Async Function SpotsPerSlotQueryAnswersSlotsWithCountsAndRunningTotals(snrMax As String, highestSnr As Integer) As Task
        ' snrMax "n.a." sets no upper bound. The matching highestSnr of 99 lets every spot of the
        ' data file through in the expected count.
        Dim url As String = New Class_Create_WSPR_queries().createCompareSpotsQuery_NEW("PA1ABC", "2025-12-31", "07:00:00", "2025-12-31", "19:00:00", snrMax, "n.a.", 5, 0)
        Dim answer As String = Await New Class_Run_WSPR_Queries().runQuery(url)
        Dim slots = answer.Replace("""", "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).
            Select(Function(l) l.Split(","c)).Select(Function(f) String.Join(",", f(0), f(2), f(3))).ToList()
        Dim expectedSlots As New List(Of String)
        Dim total As Integer = 0
        ' Field 15 is compared with highestSnr. Spots are grouped by timestamp in time order, and
        ' Substring(11) keeps only the time. Slots of 3 spots and then 2 spots give "…,3,3" and
        ' "…,2,5".
        For Each slot In DemoSpots().Where(Function(f) f(7) = "PA1ABC" And f(2) = "7" And CInt(f(15)) <= highestSnr).GroupBy(Function(f) f(1)).OrderBy(Function(g) g.Key)
            total += slot.Count()
            expectedSlots.Add(String.Join(",", slot.Key.Substring(11), slot.Count(), total))
        Next
        ' A non-empty expectation stops two empty lists from passing as equal.
        Assert.NotEmpty(expectedSlots)
        Assert.Equal(expectedSlots, slots)
    End Function
End Class
