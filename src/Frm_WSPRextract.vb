Imports System.IO

''' <summary>
''' Main window. On load it reads the settings and checks the licence. Start opens RetrieveData and
''' turns on a timer that keeps rebinding the grids. The menu items open the other forms.
''' </summary>
Public Class Frm_WSPRextract
    ''' <summary>
    ''' Used only by LicenseFileFound, to turn this machine's board serial into the code that is
    ''' compared with the licence files.
    ''' </summary>
    Dim LIC As New Class_Licensing

    Private Sub Frm_WSPRextract_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must run first, because the labels below read MainCall, CompCall, MainQRA and sysSet,
        ' which LoadINI fills.
        LoadINI()
        lbl_MainCall.Text = If(MainCall = "", "?", MainCall)
        ' The compare call is shown only when compare is on and a call is set. With doCompare True
        ' and CompCall "", the label shows "?".
        lbl_CompCall.Text = If(sysSet.doCompare And CompCall <> "", CompCall, "?")
        ts_QRA.Text = MainQRA
        ' A minimum distance of 0 means no distance filter, so the label is hidden.
        lbl_minKmON.Visible = sysSet.minKMtoRep <> 0
        ' Stored in the global LicenseStatus, so other forms can read the result without repeating
        ' the file scan.
        LicenseStatus = LicenseFileFound()
        lbl_licStatus.Text = If(LicenseStatus, "LICENSED", "DEMO")
        ' Until readUpdates is set, the Updates form opens at every start.
        If Not sysSet.readUpdates Then Updates.Show()
    End Sub

    ''' <summary>
    ''' A licence is a file in the License folder that holds the code LicenseCoding makes from
    ''' this machine's board serial.
    ''' </summary>
    Public Function LicenseFileFound() As Boolean
        ' The serial is lower-cased before coding, so the same board always gives the same code
        ' whatever case the serial is reported in.
        Dim myCode As String = Trim(LIC.CodeMyMB(LCase(LIC.GetMotherBoardSN())))
        ' An empty code never counts as a match. A missing folder gives False here instead of
        ' letting Directory.GetFiles throw.
        If myCode = "" Or Not Directory.Exists(licenseFolder) Then Return False
        ' Every file directly in the folder is checked, whatever its name. Subfolders are not
        ' searched.
        For Each fileName In Directory.GetFiles(licenseFolder)
            ' Both sides are trimmed, so a trailing line break in the file does not stop the
            ' match.
            If Trim(File.ReadAllText(fileName)) = myCode Then Return True
        Next
        Return False
    End Function

    Private Sub btn_ConfigSQL_Click(sender As Object, e As EventArgs) Handles btn_ConfigSQL.Click
        Config_Queries.Show()
    End Sub

    Private Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        btn_Start.Text = "RUNNING"
        btn_Start.BackColor = Color.LightGreen
        ' Update is enabled only after Start, since the tables it binds are filled by
        ' RetrieveData.
        btn_Update.Enabled = True
        ' From now on each tick rebinds the grids while the main spots table has rows.
        Timer_DGV.Enabled = True
        RetrieveData.Show()
    End Sub

    ''' <summary>
    ''' Binds the retrieved tables to the grids. With compare on, the spots grid shows the spots
    ''' of both calls, marked M and C in the TXSPOTS column.
    ''' </summary>
    Private Sub btn_Update_Click(sender As Object, e As EventArgs) Handles btn_Update.Click
        ' A copy is bound, so merging the compare rows never adds rows to the global
        ' WSPR_Table_Main. Both tables use spotColumns, so Merge appends the compare rows without
        ' adding columns.
        Dim spots As DataTable = WSPR_Table_Main.Copy()
        If sysSet.doCompare Then
            spots.Merge(WSPR_Table_Comp)
            ' Only the compare count is written here, and only with compare on.
            txt_recordsLoadedCOMP.Text = WSPR_Table_Comp.Rows.Count.ToString
        End If
        DGV_spots.DataSource = spots
        ' Runs after binding, so it works on the rows just bound.
        AddColors()
        DGV_spots.Refresh()
        ' Bound to the global table itself, not a copy, so the grid shows whatever RetrieveData
        ' last put in it.
        DGV_reporters.DataSource = Reporter_Table_Main
        DGV_reporters.Refresh()
        TS_ReportersTot.Text = "Number of reporters counted: " & Reporter_Table_Main.Rows.Count & " | "
    End Sub

    Private Sub btn_Graph_Click(sender As Object, e As EventArgs) Handles btn_Graph.Click
        Graph_Analysis.Show()
        ' The timer is enabled after Show. Its tick draws the graphs once and then turns itself
        ' off.
        Graph_Analysis.timer_Refresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the tables as they fill, until RetrieveData or a spoken alarm stops the timer.
    ''' </summary>
    Private Sub Timer_DGV_Tick(sender As Object, e As EventArgs) Handles Timer_DGV.Tick
        ' Nothing refreshes while the main table is empty, even if compare rows exist.
        If WSPR_Table_Main.Rows.Count > 0 Then btn_Update.PerformClick()
    End Sub

    Private Sub ActivityToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivityToolStripMenuItem.Click
        WSPR_Activity.Show()
    End Sub

    Private Sub LongTermToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LongTermToolStripMenuItem.Click
        LongTerm.Show()
    End Sub

    Private Sub StatsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatsToolStripMenuItem.Click
        Stats.Show()
    End Sub

    ''' <summary>
    ''' Fetches the spots of both calls for the set period and opens Compare_Spots once both
    ''' tables are filled (the fetchers return at their first await), or after 30 seconds.
    ''' </summary>
    Private Sub CompareSpotsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompareSpotsToolStripMenuItem.Click
        Dim WQ As New Class_Create_WSPR_queries
        Dim WC As New Class_WSPR_Calculations
        ' The date is formatted as "yyyy-MM-dd" and joined to the time string with a space. A
        ' start time of "07:00:00" therefore gives "yyyy-MM-dd 07:00:00".
        Dim fromTime As Date = WC.calculateFromTime(Format(sysSet.startDate, "yyyy-MM-dd") & " " & sysSet.startTimeStr)
        Dim toTime As Date = WC.calculateToTime(Format(sysSet.endDate, "yyyy-MM-dd") & " " & sysSet.endTimeStr)
        ' The same conditions are appended to both queries, so both calls are filtered by the same
        ' SNR limits and band.
        Dim conditionals As String = WQ.addAllConditionals_NEW(sysSet.SNRmax, sysSet.SNRmin, sysSet.BandIndex)
        ' An open Compare_Spots is closed before the tables it shows are cleared.
        If Compare_Spots.Visible Then Compare_Spots.Close()
        ' Both tables are emptied so that the wait below reacts only to rows from these requests.
        ' Clear keeps the columns.
        WSPRComp_Table_Main.Clear()
        WSPRComp_Table_Comp.Clear()
        ' Rebuilt here because its column names are the current calls.
        NewShortTermCompare()
        ' Both requests are started before the wait, so they run at the same time.
        Compare_Spots.getCompareSpotsMain(WQ.createSpotsQuery_Comp(MainCall, fromTime, toTime, sysSet.minKMtoRep) & conditionals)
        Compare_Spots.getCompareSpotsComp(WQ.createSpotsQuery_Comp(CompCall, fromTime, toTime, sysSet.minKMtoRep) & conditionals)
        Dim deadline As Date = Now.AddSeconds(30)
        ' The loop ends as soon as each table has at least one row, or at the deadline. DoEvents
        ' lets the UI thread run the code after the fetchers' awaits, which fills the tables, and
        ' the 50 ms sleep keeps the loop from spinning.
        Do While (WSPRComp_Table_Main.Rows.Count = 0 Or WSPRComp_Table_Comp.Rows.Count = 0) And Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        ' A call with no spots in the period and a fetch that takes longer than 30 seconds both
        ' lead to this message.
        If WSPRComp_Table_Main.Rows.Count = 0 Or WSPRComp_Table_Comp.Rows.Count = 0 Then
            MsgBox("No spots of both call signs to compare")
        Else
            Compare_Spots.Show()
        End If
    End Sub

    Private Sub TwoTablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TwoTablesToolStripMenuItem.Click
        twoTables.Show()
    End Sub

    Private Sub MapTransformToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MapTransformToolStripMenuItem.Click
        MapTransform.Show()
    End Sub

    Private Sub BandScanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BandScanToolStripMenuItem.Click
        BandScan.Show()
    End Sub

    Private Sub AlarmSettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlarmSettingToolStripMenuItem.Click
        Alarm_Setting.Show()
    End Sub

    Private Sub AudioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AudioToolStripMenuItem.Click
        Audio.Show()
    End Sub

    Private Sub DownloadsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadsToolStripMenuItem.Click
        Downloads.Show()
    End Sub

    Private Sub UpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdatesToolStripMenuItem.Click
        Updates.Show()
    End Sub

    Private Sub BuyLicenseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuyLicenseToolStripMenuItem.Click
        BuyLicense.Show()
    End Sub

    Private Sub PassWordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PassWordToolStripMenuItem.Click
        ' The dialog is modal and is disposed once it closes. Its result is not read.
        Using passWordDialog As New enterPassWord
            passWordDialog.ShowDialog()
        End Using
    End Sub

    Private Sub LicenseCodingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LicenseCodingToolStripMenuItem.Click
        LicenseCoding.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub
End Class
