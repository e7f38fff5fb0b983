' Runs the data retrieval window. Each cycle builds query strings from sysSet, clears the result
' tables and starts one getAsyncData retrieval per table. A timer then polls per-table ready flags
' and, once all are set, refreshes Graph_Analysis and Frm_WSPRextract. The order matters: the
' query strings must be built and the tables cleared before btn_Run_Click starts any query, and
' the flags are reset before the checking timer is enabled. A countdown bar reruns the cycle every
' refresh period, and a second countdown can minimize the window. In Historical mode the activity
' queries are skipped and the window closes itself after the first complete load.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Threading
Imports System.Runtime.CompilerServices
Imports System.Xml.XPath

Partial Public Class RetrieveData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' btn_Run_Click starts a query only for a table whose Rows.Count is zero, so emptying every
    ''' table here makes each run query everything again instead of keeping the old rows.
    ''' </summary>
    Private Sub clearAllDataTables()
        'before a new query we clear the table first. That has to be done BEFORE the query is running
        '-------------------------------------------------------------------------------------------
        WSPR_Table_Main.Clear()
        WSPR_Table_Comp.Clear()
        Reporter_Table_Main.Clear()
        Reporter_Table_Comp.Clear()
        azimuth_Table_Main.Clear()
        azimuth_Table_Comp.Clear()
        spotsPerSlotMain.Clear()
        spotsPerSlotComp.Clear()
        RepTbl_SortSptCnt.Clear()
        Tbl_Activity_LF_RX.Clear()
        Tbl_Activity_LF_TX.Clear()
        Tbl_Activity_MF_RX.Clear()
        Tbl_Activity_MF_TX.Clear()
        Tbl_Activity_160m_RX.Clear()
        Tbl_Activity_160m_TX.Clear()
        Tbl_Activity_80m_RX.Clear()
        Tbl_Activity_80m_TX.Clear()
        Tbl_Activity_60m_RX.Clear()
        Tbl_Activity_60m_TX.Clear()
        Tbl_Activity_40m_RX.Clear()
        Tbl_Activity_40m_TX.Clear()
        Tbl_Activity_30m_RX.Clear()
        Tbl_Activity_30m_TX.Clear()
        Tbl_Activity_20m_RX.Clear()
        Tbl_Activity_20m_TX.Clear()
        Tbl_Activity_17m_RX.Clear()
        Tbl_Activity_17m_TX.Clear()
        Tbl_Activity_15m_RX.Clear()
        Tbl_Activity_15m_TX.Clear()
        Tbl_Activity_12m_RX.Clear()
        Tbl_Activity_12m_TX.Clear()
        Tbl_Activity_10m_RX.Clear()
        Tbl_Activity_10m_TX.Clear()
        Tbl_Activity_6m_RX.Clear()
        Tbl_Activity_6m_TX.Clear()
        Tbl_Activity_4m_RX.Clear()
        Tbl_Activity_4m_TX.Clear()
        Tbl_Activity_2m_RX.Clear()
        Tbl_Activity_2m_TX.Clear()
        Tbl_Activity_70cm_RX.Clear()
        Tbl_Activity_70cm_TX.Clear()
        Tbl_Activity_23cm_RX.Clear()
        Tbl_Activity_23cm_TX.Clear()
    End Sub

    ''' <summary>
    ''' Shows the queried band and window, sets the refresh countdown and runs the first retrieval.
    ''' </summary>
    Private Sub RetrieveData_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' convertQRGtoBAND pads its text with spaces, so it is trimmed here. An index outside 0 to
        ' 16 gives an empty box.
        txt_hamBand.Text = Trim(convertQRGtoBAND(sysSet.BandIndex))
        txt_Startdate.Text = Format(sysSet.startDate, "yyyy-MM-dd")
        txt_EndDate.Text = Format(sysSet.endDate, "yyyy-MM-dd")
        txt_Starttime.Text = Trim(sysSet.startTimeStr)
        txt_Endtime.Text = Trim(sysSet.endTimeStr)
        ' The refresh rate is entered in minutes and the bar counts down one step per tick of
        ' Timer_PBXsec. For example, a rate of 5 gives a maximum and starting value of 300.
        pb_XsecondsRequery.Maximum = 60 * ud_refreshRate.Value
        pb_XsecondsRequery.Value = 60 * ud_refreshRate.Value
        btn_AutoMinimizeOn.Visible = Not sysSet.WsprDataRetrieveMinimizeAuto
        ' A new source is needed on each load because OnFormClosing cancels and disposes the
        ' previous one.
        cts = New CancellationTokenSource
        ' PerformClick does nothing before the window is visible, so the handler is called directly.
        btn_Run_Click(btn_Run, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Builds every query string from sysSet before each run, so a compare call picked in
    ''' AllActiveTX (which then sets the countdown to 1) is queried without reopening the window.
    ''' </summary>
    Private Sub createQueryStrings()
        ' Every query uses the same yyyy-MM-dd dates and trimmed times, so the main and compare
        ' calls cover exactly the same window.
        Dim Dstart As String = Format(sysSet.startDate, "yyyy-MM-dd")
        Dim Dend As String = Format(sysSet.endDate, "yyyy-MM-dd")
        Dim Tstart As String = Trim(sysSet.startTimeStr)
        Dim Tend As String = Trim(sysSet.endTimeStr)
        Dim MainC As String = Trim(sysSet.MainCall)
        Dim CompC As String = Trim(sysSet.CompCall)
        Dim SNRmax As String = Trim(sysSet.SNRmax)
        Dim SNRmin As String = Trim(sysSet.SNRmin)
        Dim B As Integer = sysSet.BandIndex
        Dim minKm As Integer = sysSet.minKMtoRep

        ' Each spots and reporter query is a base query followed by an appended conditional clause
        ' for SNR and band, so the appended part must fit after whatever the base query ends with.
        wsprSpotsQStrMain = WQ.createSpotsQuery(MainC, Dstart, Tstart, Dend, Tend, minKm) & WQ.addAllConditionals_NEW(SNRmax, SNRmin, B)
        wsprSpotsQStrComp = WQ.createSpotsQuery(CompC, Dstart, Tstart, Dend, Tend, minKm) & WQ.addAllConditionals_NEW(SNRmax, SNRmin, B)
        wsprRepQStrMain = WQ.createReportersQuery(MainC, Dstart, Tstart, Dend, Tend, minKm) & WQ.addRepConditionals_NEW(SNRmax, SNRmin, B)
        wsprRepQStrComp = WQ.createReportersQuery(CompC, Dstart, Tstart, Dend, Tend, minKm) & WQ.addRepConditionals_NEW(SNRmax, SNRmin, B)
        wsprRepQStrMainSrtCnt = WQ.createReportersQuery(MainC, Dstart, Tstart, Dend, Tend, minKm) & WQ.addRepConditionalsSptCnt_NEW(SNRmax, SNRmin, B)
        wsprTXSPOTSMainCall = WQ.createCompareSpotsQuery_NEW(MainC, Dstart, Tstart, Dend, Tend, SNRmax, SNRmin, B, minKm)
        wsprTXSPOTSCompCall = WQ.createCompareSpotsQuery_NEW(CompC, Dstart, Tstart, Dend, Tend, SNRmax, SNRmin, B, minKm)
        MainAzimSqlStr = WQ.createAzimuthQuery(MainC, Dstart, Tstart, Dend, Tend, SNRmax, SNRmin, B, minKm)
        CompAzimSqlStr = WQ.createAzimuthQuery(CompC, Dstart, Tstart, Dend, Tend, SNRmax, SNRmin, B, minKm)

        ' The band activity covers the same window on every band; WSPR_Activity shows it.
        periodStartStr = Dstart & " " & Tstart
        periodEndStr = Dend & " " & Tend
        ' The second argument is the band index. It follows the same 0 to 16 order as
        ' convertQRGtoBAND, so 2 is the 160 meters band and 16 is the 23 centimeters band.
        Q_LF_RX = WQ.createActivityQuery("RX", 0, periodStartStr, periodEndStr)
        Q_LF_TX = WQ.createActivityQuery("TX", 0, periodStartStr, periodEndStr)
        Q_MF_RX = WQ.createActivityQuery("RX", 1, periodStartStr, periodEndStr)
        Q_MF_TX = WQ.createActivityQuery("TX", 1, periodStartStr, periodEndStr)
        Q_160m_RX = WQ.createActivityQuery("RX", 2, periodStartStr, periodEndStr)
        Q_160m_TX = WQ.createActivityQuery("TX", 2, periodStartStr, periodEndStr)
        Q_80m_RX = WQ.createActivityQuery("RX", 3, periodStartStr, periodEndStr)
        Q_80m_TX = WQ.createActivityQuery("TX", 3, periodStartStr, periodEndStr)
        Q_60m_RX = WQ.createActivityQuery("RX", 4, periodStartStr, periodEndStr)
        Q_60m_TX = WQ.createActivityQuery("TX", 4, periodStartStr, periodEndStr)
        Q_40m_RX = WQ.createActivityQuery("RX", 5, periodStartStr, periodEndStr)
        Q_40m_TX = WQ.createActivityQuery("TX", 5, periodStartStr, periodEndStr)
        Q_30m_RX = WQ.createActivityQuery("RX", 6, periodStartStr, periodEndStr)
        Q_30m_TX = WQ.createActivityQuery("TX", 6, periodStartStr, periodEndStr)
        Q_20m_RX = WQ.createActivityQuery("RX", 7, periodStartStr, periodEndStr)
        Q_20m_TX = WQ.createActivityQuery("TX", 7, periodStartStr, periodEndStr)
        Q_17m_RX = WQ.createActivityQuery("RX", 8, periodStartStr, periodEndStr)
        Q_17m_TX = WQ.createActivityQuery("TX", 8, periodStartStr, periodEndStr)
        Q_15m_RX = WQ.createActivityQuery("RX", 9, periodStartStr, periodEndStr)
        Q_15m_TX = WQ.createActivityQuery("TX", 9, periodStartStr, periodEndStr)
        Q_12m_RX = WQ.createActivityQuery("RX", 10, periodStartStr, periodEndStr)
        Q_12m_TX = WQ.createActivityQuery("TX", 10, periodStartStr, periodEndStr)
        Q_10m_RX = WQ.createActivityQuery("RX", 11, periodStartStr, periodEndStr)
        Q_10m_TX = WQ.createActivityQuery("TX", 11, periodStartStr, periodEndStr)
        Q_6m_RX = WQ.createActivityQuery("RX", 12, periodStartStr, periodEndStr)
        Q_6m_TX = WQ.createActivityQuery("TX", 12, periodStartStr, periodEndStr)
        Q_4m_RX = WQ.createActivityQuery("RX", 13, periodStartStr, periodEndStr)
        Q_4m_TX = WQ.createActivityQuery("TX", 13, periodStartStr, periodEndStr)
        Q_2m_RX = WQ.createActivityQuery("RX", 14, periodStartStr, periodEndStr)
        Q_2m_TX = WQ.createActivityQuery("TX", 14, periodStartStr, periodEndStr)
        Q_70cm_RX = WQ.createActivityQuery("RX", 15, periodStartStr, periodEndStr)
        Q_70cm_TX = WQ.createActivityQuery("TX", 15, periodStartStr, periodEndStr)
        Q_23cm_RX = WQ.createActivityQuery("RX", 16, periodStartStr, periodEndStr)
        Q_23cm_TX = WQ.createActivityQuery("TX", 16, periodStartStr, periodEndStr)
    End Sub

    Private Sub btn_Run_Click(sender As Object, e As EventArgs) Handles btn_Run.Click
        ' QueryTask only keeps the last task started and nothing awaits it. The queries run
        ' alongside each other, and completion is seen only through the ready flags checked by
        ' Timer_checkAllTablesReady.
        Dim QueryTask As Task
        Debug.Print("btn_RUN procedure is started:" & vbTab & Now)
        createQueryStrings()

        'before a new query we clear the table first. That has to be done BEFORE the query is running
        '-------------------------------------------------------------------------------------------
        clearAllDataTables()

        'we set all query completions to false. The Timer_checkAllTablesReady will now survey if all queries are
        'completed. That is done by checking if all allReady flags (on module level) turned TRUE
        '-------------------------------------------------------------------------------------------

        allReadyFalse()

        ' Because the tables were just cleared, this test holds on every run. A red bar marks a
        ' table whose data is still pending.
        If WSPR_Table_Main.Rows.Count = 0 Then
            pb_MainSpots.BackColor = Color.Red
            ' The first argument is the key that getAsyncData receives for this table. The pattern
            ' takes each response line that has eleven digits in a row and captures the rest of
            ' that line up to the newline.
            QueryTask = getAsyncData("1", "\d\d\d\d\d\d\d\d\d\d\d(.+?)\n", wsprSpotsQStrMain)
        End If

        ' Compare-call tables are queried only when doCompare is set. The checking timer also
        ' skips their flags in that case, so they cannot block completion.
        If sysSet.doCompare = True And WSPR_Table_Comp.Rows.Count = 0 Then
            pb_CompSpots.BackColor = Color.Red
            ' DoEvents lets the red bar repaint before the next query is started from this UI
            ' thread.
            Application.DoEvents()
            QueryTask = getAsyncData("2", "\d\d\d\d\d\d\d\d\d\d\d(.+?)\n", wsprSpotsQStrComp)
        End If

        If Reporter_Table_Main.Rows.Count = 0 Then
            pb_MainReporters.BackColor = Color.Red
            Application.DoEvents()
            ' Anchored pattern: each line must start with two capital letters and two digits,
            ' followed by zero to two lowercase letters.
            QueryTask = getAsyncData("3", "^[A-Z]{2}\d{2}[a-z]{0,2}.*$", wsprRepQStrMain)
        End If

        If sysSet.doCompare = True And Reporter_Table_Comp.Rows.Count = 0 Then
            pb_CompReporters.BackColor = Color.Red
            Application.DoEvents()
            QueryTask = getAsyncData("4", "^[A-Z]{2}\d{2}[a-z]{0,2}.*$", wsprRepQStrComp)
        End If

        If azimuth_Table_Main.Rows.Count = 0 Then
            pb_MainAzimData.BackColor = Color.Red
            Application.DoEvents()
            ' Each line must hold exactly six comma-separated numbers, each optionally negative
            ' and optionally decimal, with only whitespace allowed around the whole line.
            QueryTask = getAsyncData("5", "^\s*(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?)\s*$", MainAzimSqlStr)
        End If
        If sysSet.doCompare = True And azimuth_Table_Comp.Rows.Count = 0 Then
            pb_CompAzimData.BackColor = Color.Red
            Application.DoEvents()
            QueryTask = getAsyncData("6", "^\s*(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?),(-?\d+(?:\.\d+)?)\s*$", CompAzimSqlStr)
        End If

        If spotsPerSlotMain.Rows.Count = 0 Then
            pb_SpotsPerSlotMain.BackColor = Color.Red
            Application.DoEvents()
            ' Captures what follows an hh:mm:ss time on each line, up to the newline.
            QueryTask = getAsyncData("7", "\d\d:\d\d:\d\d(.+?)\n", wsprTXSPOTSMainCall)
        End If

        If sysSet.doCompare = True And spotsPerSlotComp.Rows.Count = 0 Then
            pb_SpotsPerSlotComp.BackColor = Color.Red
            Application.DoEvents()
            QueryTask = getAsyncData("8", "\d\d:\d\d:\d\d(.+?)\n", wsprTXSPOTSCompCall)
        End If


        If RepTbl_SortSptCnt.Rows.Count = 0 Then
            pb_MainSortSpotCount.BackColor = Color.Red
            Application.DoEvents()
            ' Unanchored: matches two capitals, two digits and two lowercase letters anywhere in a
            ' line, then captures the rest of that line.
            QueryTask = getAsyncData("9", "[A-Z][A-Z]\d\d[a-z][a-z](.+?)\n", wsprRepQStrMainSrtCnt)
        End If

        ' In historical mode no activity tables are fetched, so the menu item that shows them is
        ' disabled.
        If Historical = True Then
            Frm_WSPRextract.ActivityToolStripMenuItem.Enabled = False
        Else
            ' Each pattern captures every non-empty line of the response. The first argument is
            ' the key passed to getAsyncData for each band and direction.
            QueryTask = getAsyncData("10LFRX", "([^\r\n]+)", Q_LF_RX)
            QueryTask = getAsyncData("10LFTX", "([^\r\n]+)", Q_LF_TX)
            QueryTask = getAsyncData("10MFRX", "([^\r\n]+)", Q_MF_RX)
            QueryTask = getAsyncData("10MFTX", "([^\r\n]+)", Q_MF_TX)
            QueryTask = getAsyncData("1001RX", "([^\r\n]+)", Q_160m_RX)
            QueryTask = getAsyncData("1001TX", "([^\r\n]+)", Q_160m_TX)
            QueryTask = getAsyncData("1003RX", "([^\r\n]+)", Q_80m_RX)
            QueryTask = getAsyncData("1003TX", "([^\r\n]+)", Q_80m_TX)
            QueryTask = getAsyncData("1005RX", "([^\r\n]+)", Q_60m_RX)
            QueryTask = getAsyncData("1005TX", "([^\r\n]+)", Q_60m_TX)
            QueryTask = getAsyncData("1007RX", "([^\r\n]+)", Q_40m_RX)
            QueryTask = getAsyncData("1007TX", "([^\r\n]+)", Q_40m_TX)
            QueryTask = getAsyncData("1010RX", "([^\r\n]+)", Q_30m_RX)
            QueryTask = getAsyncData("1010TX", "([^\r\n]+)", Q_30m_TX)
            QueryTask = getAsyncData("1014RX", "([^\r\n]+)", Q_20m_RX)
            QueryTask = getAsyncData("1014TX", "([^\r\n]+)", Q_20m_TX)
            QueryTask = getAsyncData("1018RX", "([^\r\n]+)", Q_17m_RX)
            QueryTask = getAsyncData("1018TX", "([^\r\n]+)", Q_17m_TX)
            QueryTask = getAsyncData("1021RX", "([^\r\n]+)", Q_15m_RX)
            QueryTask = getAsyncData("1021TX", "([^\r\n]+)", Q_15m_TX)
            QueryTask = getAsyncData("1024RX", "([^\r\n]+)", Q_12m_RX)
            QueryTask = getAsyncData("1024TX", "([^\r\n]+)", Q_12m_TX)
            QueryTask = getAsyncData("1028RX", "([^\r\n]+)", Q_10m_RX)
            QueryTask = getAsyncData("1028TX", "([^\r\n]+)", Q_10m_TX)
            QueryTask = getAsyncData("1050RX", "([^\r\n]+)", Q_6m_RX)
            QueryTask = getAsyncData("1050TX", "([^\r\n]+)", Q_6m_TX)
            QueryTask = getAsyncData("1070RX", "([^\r\n]+)", Q_4m_RX)
            QueryTask = getAsyncData("1070TX", "([^\r\n]+)", Q_4m_TX)
            QueryTask = getAsyncData("1144RX", "([^\r\n]+)", Q_2m_RX)
            QueryTask = getAsyncData("1144TX", "([^\r\n]+)", Q_2m_TX)
            QueryTask = getAsyncData("1432RX", "([^\r\n]+)", Q_70cm_RX)
            QueryTask = getAsyncData("1432TX", "([^\r\n]+)", Q_70cm_TX)
            QueryTask = getAsyncData("1296RX", "([^\r\n]+)", Q_23cm_RX)
            QueryTask = getAsyncData("1296TX", "([^\r\n]+)", Q_23cm_TX)
        End If

        Debug.Print("btn_RUN procedure fired all queries")

        ' The checking timer gets ten ticks. Each tick that still finds a table not ready lowers
        ' maxTry, and at zero the timer stops, so data that arrives later does not trigger the
        ' downstream refresh.
        maxTry = 10
        Timer_checkAllTablesReady.Enabled = True

        ' The minimize countdown is shown only with auto-minimize on, and it restarts from full at
        ' every run.
        lbl_Minimizing.Visible = sysSet.WsprDataRetrieveMinimizeAuto
        pb_Minimizing.Visible = sysSet.WsprDataRetrieveMinimizeAuto
        pb_Minimizing.Value = pb_Minimizing.Maximum
    End Sub

    ''' <summary>
    ''' Writes the whole sysSet as record 1 of a random-access file whose record length is
    ''' RecLenSysFile, replacing the stored settings. FreeFile supplies an unused file number for
    ''' the duration of the write.
    ''' </summary>
    Private Sub SaveINI()
        FileNumber = FreeFile()
        FileOpen(FileNumber, iniFile, OpenMode.Random, OpenAccess.Default, OpenShare.Default, RecLenSysFile)
        FilePut(FileNumber, sysSet, 1)
        FileClose(FileNumber)
        FileNumber = Nothing
    End Sub
    ''' <summary>
    ''' Cancel runs before Dispose so that pending retrievals observing the token are signalled
    ''' first. After this the source cannot be used again until the next Load.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)

        ' Cancel async processes
        cts.Cancel()
        cts.Dispose()

        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>
    ''' Changing the rate restarts the countdown at the full new period. It does not keep the time
    ''' already elapsed.
    ''' </summary>
    Private Sub ud_refreshRate_ValueChanged(sender As Object, e As EventArgs) Handles ud_refreshRate.ValueChanged
        pb_XsecondsRequery.Maximum = 60 * ud_refreshRate.Value
        pb_XsecondsRequery.Value = 60 * ud_refreshRate.Value
    End Sub

    ''' <summary>
    ''' The clamp keeps the bar from being set below zero. If the bar was already at zero, it stays
    ''' there and the run below fires again.
    ''' </summary>
    Private Sub Timer_PBXsec_Tick(sender As Object, e As EventArgs) Handles Timer_PBXsec.Tick
        'decrease the timer on Timer_Frequency by 1
        If pb_XsecondsRequery.Value < 1 Then

        Else
            pb_XsecondsRequery.Value = pb_XsecondsRequery.Value - 1
        End If

        'Once zero perform the query and then reset the Timer to 60 times Refresh_Requery value
        If pb_XsecondsRequery.Value = 0 Then
            Me.btn_Run.PerformClick()
            Debug.Print(Format(Now(), "HH:mm:ss") & vbTab & "FORM: Retrieve      TIMER: Timer_PBXsec")
            pb_XsecondsRequery.Value = 60 * ud_refreshRate.Value
        End If

        ' The title is refreshed on every tick, so a change to the auto-minimize setting made
        ' elsewhere shows within one tick.
        If sysSet.WsprDataRetrieveMinimizeAuto Then
            Me.Text = "WSPR.NET data updater [AUTO WINDOW MINIMIZE]"
        Else
            Me.Text = "WSPR.NET data updater"
        End If
    End Sub

    ''' <summary>
    ''' With auto-minimize off, the timer turns itself off but still counts down once on this tick.
    ''' </summary>
    Private Sub Timer_MinimizePB_Tick(sender As Object, e As EventArgs) Handles Timer_MinimizePB.Tick

        If sysSet.WsprDataRetrieveMinimizeAuto Then
            Me.Text = "WSPR.NET data updater [AUTO WINDOW MINIMIZE]"
        Else
            Me.Text = "WSPR.NET data updater"
            Timer_MinimizePB.Enabled = False
        End If

        Debug.Print(Format(Now(), "HH:mm:ss") & vbTab & "FORM: Retrieve      TIMER: Timer_MinimizePB-1")
        If pb_Minimizing.Value < 1 Then

        Else
            pb_Minimizing.Value = pb_Minimizing.Value - 1
        End If

        ' At zero the window is minimized and the countdown is reset and stopped.
        ' RetrieveData_Resize enables it again when the window is restored to normal.
        If pb_Minimizing.Value = 0 Then
            pb_Minimizing.Value = pb_Minimizing.Maximum
            Me.WindowState = FormWindowState.Minimized
            Timer_MinimizePB.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped first because the message box is modal. While it is open, further ticks
    ''' would otherwise raise more boxes and more Close calls.
    ''' </summary>
    Private Sub Timer_Close_Tick(sender As Object, e As EventArgs) Handles Timer_Close.Tick
        Timer_Close.Enabled = False
        'show this MsgBox silently

        Dres = MessageBox.Show("All historical data has been loaded." & vbCrLf & vbCrLf &
                       "Data retrieve window is closed now. Once the historical data has been loaded the data is complete and regular data retrieval unnecessary." & vbCrLf & vbCrLf &
                       "Disregard any 'Operation is cancelled message'",
                       "Historical data view", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()

    End Sub

    ''' <summary>
    ''' The flag starts as true and any unset ready flag clears it. The activity tables have no flag
    ''' checked here, so they never delay completion.
    ''' </summary>
    Private Sub Timer_checkAllTablesReady_Tick(sender As Object, e As EventArgs) Handles Timer_checkAllTablesReady.Tick

        allTablesReady = True
        Debug.Print("Timer_checkAllTablesReady_Tick")

        If sysSet.doCompare = True Then
            If WSPR_Table_Comp_Ready = False Then allTablesReady = False
            If Reporter_Table_Comp_Ready = False Then allTablesReady = False
            If azimuth_Table_Comp_Ready = False Then allTablesReady = False
            If spotsPerSlotComp_Ready = False Then allTablesReady = False
        End If
        If WSPR_Table_Main_Ready = False Then allTablesReady = False
        If Reporter_Table_Main_Ready = False Then allTablesReady = False
        If azimuth_Table_Main_Ready = False Then allTablesReady = False
        If spotsPerSlotMain_Ready = False Then allTablesReady = False
        If RepTbl_SortSptCnt_Ready = False Then allTablesReady = False
        If RepTbl_SortSptCnt_Ready = False Then allTablesReady = False

        If allTablesReady = True Then
            Debug.Print("All tables loaded" & vbTab & Now())
            Timer_checkAllTablesReady.Enabled = False

            ' When all tables are loaded, the other forms are told to refresh only if they are
            ' currently shown.
            If Graph_Analysis.Visible() Then Graph_Analysis.timer_Refresh.Enabled = True

            If Frm_WSPRextract.Visible() Then
                Frm_WSPRextract.btn_Graph.Enabled = True
                ' Frm_WSPRextract redraws through its own Update button, and its Timer_DGV is
                ' stopped here.
                Frm_WSPRextract.btn_Update.PerformClick()
                Frm_WSPRextract.Timer_DGV.Enabled = False
            End If

            ' Historical data does not change any more: the window closes itself (Timer_Close).
            If Historical Then Timer_Close.Enabled = True

        Else
            Debug.Print("Tables not yet loaded")
            maxTry -= 1
            If maxTry = 0 Then
                Debug.Print("Max number of tries reached")
                Timer_checkAllTablesReady.Enabled = False
            Else
                'wait for the timer to check again
            End If
        End If
    End Sub

    Private Sub RetrieveData_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Restoring the window to normal starts the auto-minimize countdown again.
        ' Timer_MinimizePB turns itself off on its first tick if auto-minimize is off.
        If WindowState = FormWindowState.Normal Then
            Timer_MinimizePB.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Maps band index 0 to 16 to a label with surrounding spaces. Any other value returns an empty
    ''' string.
    ''' </summary>
    Private Function convertQRGtoBAND(qrg As Integer) As String
        convertQRGtoBAND = ""
        Select Case qrg
            Case 0
                convertQRGtoBAND = " low frequency "
            Case 1
                convertQRGtoBAND = " medium frequency "
            Case 2
                convertQRGtoBAND = " 160 meters "
            Case 3
                convertQRGtoBAND = " 80 meters "
            Case 4
                convertQRGtoBAND = " 60 meters "
            Case 5
                convertQRGtoBAND = " 40 meters "
            Case 6
                convertQRGtoBAND = " 30 meters "
            Case 7
                convertQRGtoBAND = " 20 meters "
            Case 8
                convertQRGtoBAND = " 17 meters "
            Case 9
                convertQRGtoBAND = " 15 meters "
            Case 10
                convertQRGtoBAND = " 12 meters "
            Case 11
                convertQRGtoBAND = " 10 meters "
            Case 12
                convertQRGtoBAND = " 6 meters "
            Case 13
                convertQRGtoBAND = " 4 meters "
            Case 14
                convertQRGtoBAND = " 2 meters "
            Case 15
                convertQRGtoBAND = " 70 centimeters "
            Case 16
                convertQRGtoBAND = " 23 centimeters "
        End Select
    End Function

    ''' <summary>
    ''' The setting is saved to the ini file at once, so it still holds on the next start, when Load
    ''' hides this button.
    ''' </summary>
    Private Sub btn_AutoMinimizeOn_Click(sender As Object, e As EventArgs) Handles btn_AutoMinimizeOn.Click
        sysSet.WsprDataRetrieveMinimizeAuto = True
        SaveINI()

        lbl_Minimizing.Visible = True
        pb_Minimizing.Visible = True
        Timer_MinimizePB.Enabled = True
        btn_AutoMinimizeOn.Visible = False
    End Sub

End Class
