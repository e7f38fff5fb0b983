''' <summary>
''' Shows a table of spot statistics from the wspr.live database for the main callsign and, when one
''' is set, a comparison callsign, on the band chosen by BandIdx and over the sysSet date range. On
''' load, the form builds the string columns of statsTable once, binds it to DGV and calls F_init,
''' which clears the rows, resets the countdown bar and awaits RefreshData. RefreshData sends a
''' chain of SQL queries over HTTP through RQ and keeps each answer in a per-callsign string field.
''' It then adds one row per callsign and colours that row's first cell. A refresh runs from the
''' refresh button, the minimum-distance box, Timer_Update, and Timer_PB when its bar reaches zero.
''' Query text, raw results and the stats fields are form-level fields that each refresh overwrites.
''' </summary>
Public Class Stats
    ''' <summary>
    ''' Runs each query URL and hands back the response body as text; every statistic below is read
    ''' from that text.
    ''' </summary>
    Dim RQ As New Class_Run_WSPR_Queries
    Dim WC As New Class_WSPR_Calculations
    ''' <summary>
    ''' Band value from WC.bandIdxToFreq, set once on load and used both in the title and as the
    ''' band filter of every query.
    ''' </summary>
    Dim Frequency As Integer
    ''' <summary>
    ''' Each stats pair holds one value for the Main row and one for the Comp row, kept as text so
    ''' the "- - -" placeholder can sit in the same field as a number.
    ''' </summary>
    Dim stats_Nspots_Main, stats_Nspots_Comp As String
    Dim stats_Nreporters_Main, stats_Nreporters_Comp As String
    Dim stats_MaxDist_Main, stats_MaxDist_Comp As String
    Dim stats_Azim_Main, stats_Azim_Comp As String
    Dim stats_SNR_Main, stats_SNR_Comp As String
    Dim stats_DBM_Main, stats_DBM_Comp As String
    Dim stats_BESTDX_Main, stats_BESTDX_Comp As String
    Dim statsTable As New DataTable
    Dim Col As DataColumn
    ''' <summary>
    ''' queryURL and resultStr are reused by every query step, so each step must rebuild queryURL
    ''' from the base address before appending its own clause.
    ''' </summary>
    Dim queryURL, Type, CallSign, QRA, resultStr As String
    Dim resultInt As Integer
    Dim lastUpdate As String

    Private Sub Stats_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows the current sysSet.minKMtoRep in the checkbox text so the user sees the threshold
        ' the filtered queries will apply.
        chk_MinDistance.Text = "Use the minimum distance of " & sysSet.minKMtoRep.ToString & " kms"
        lbl_LastUpdate.Text = "Last update : " & Format(Now, "dd-MMM-yyyy    HH:mm:ss")
        ' Frequency must be set before F_init, because RefreshData puts it into every band clause.
        Frequency = WC.bandIdxToFreq(BandIdx)
        lbl_Title.Text = "Statistics overview current day from 00:00 to 23:59 on " & Frequency.ToString & " MHz"
        ' Columns must exist before binding. statsTable is built once here, and later refreshes only clear
        ' its rows.
        CreateLocalDataTable()
        DGV.DataSource = statsTable
        F_init()
    End Sub

    ''' <summary>
    ''' 360000 ms is six minutes; the tick starts a refresh without awaiting it, so the handler
    ''' returns while the queries run.
    ''' </summary>
    Private Sub Timer_Update_Tick(sender As Object, e As EventArgs) Handles Timer_Update.Tick
        F_init()
        Timer_Update.Interval = 360000
    End Sub
    ''' <summary>
    ''' Adds ten writable, non-unique string columns; the row-filling code in RefreshData addresses
    ''' them by these exact names, so a rename here must be matched there.
    ''' </summary>
    Private Sub CreateLocalDataTable()
        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "CallSign"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "Main-Comp"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "QRA"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "TX-dBm"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "N-Spots"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "N-Reporters"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "SNR-max"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "KMmax"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "@Azimuth"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)

        Col = New DataColumn
        Col.DataType = System.Type.GetType("System.String")
        Col.ColumnName = "BestDX"
        Col.ReadOnly = False
        Col.Unique = False
        statsTable.Columns.Add(Col)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggling the box re-runs the full refresh through the button handler, so the table switches
    ''' between filtered and unfiltered results at once.
    ''' </summary>
    Private Sub chk_MinDistance_CheckedChanged(sender As Object, e As EventArgs) Handles chk_MinDistance.CheckedChanged
        btn_Refresh.PerformClick()
    End Sub

    ''' <summary>
    ''' Counts the progress bar down by one per tick; on reaching zero it refills the bar and starts
    ''' a refresh that is not awaited.
    ''' </summary>
    Private Sub Timer_PB_Tick(sender As Object, e As EventArgs) Handles Timer_PB.Tick
        pb_Timer.Value -= 1
        If pb_Timer.Value = 0 Then
            pb_Timer.Value = pb_Timer.Maximum
            F_init()
        End If
    End Sub

    ''' <summary>
    ''' Clears the old rows, sets the countdown bar to 360 and full, then awaits RefreshData and
    ''' returns the timestamp it produced.
    ''' </summary>
    Private Async Function F_init() As Task(Of String)
        statsTable.Clear()
        DGV.Refresh()
        pb_Timer.Maximum = 360
        pb_Timer.Value = pb_Timer.Maximum
        lastUpdate = Await RefreshData
        Return lastUpdate
    End Function

    ''' <summary>
    ''' Same refresh as F_init but leaves the countdown bar as it is.
    ''' </summary>
    Private Async Sub S_init()
        statsTable.Clear()
        DGV.Refresh()
        lastUpdate = Await RefreshData
    End Sub

    Private Async Sub btn_Refresh_Click(sender As Object, e As EventArgs) Handles btn_Refresh.Click
        Await F_init()
    End Sub

    ''' <summary>
    ''' Escapes backslashes first and quotes second so the backslash added before a quote is not
    ''' doubled; for example a'b\c becomes a\'b\\c, while doing quotes first would turn a'b into
    ''' a\\'b.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "\'")
    End Function

    ''' <summary>
    ''' Builds the Main row from a fixed sequence of queries, then, when a comparison callsign is
    ''' set, builds the Comp row the same way, and finally adjusts the grid's rows, current cell and
    ''' column widths.
    ''' </summary>
    Private Async Function RefreshData() As Task(Of String)
        Dim stats_ArrayString() As String
        Dim recordsCount As Integer
        Dim stats_DR As DataRow

        ' Re-arms the six-minute interval and starts the countdown timer, so each refresh starts a
        ' fresh cycle.
        Timer_Update.Interval = 360000
        Timer_PB.Enabled = True
        ' Each query is sent as a GET to the HTTP endpoint with the SQL in the query string and
        ' asks for CSV output, so results come back as plain text lines.
        queryURL = "http://db1.wspr.live/?query="
        queryURL = queryURL & "SELECT power FROM wspr.rx "
        ' Fetches one power value for MainCall within the date range, from startDate at 00:00:00
        ' to endDate at 23:59:59; an empty reply means no spots at all in that window.
        queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') LIMIT 1 FORMAT csv;"

        resultStr = Await RQ.runQuery(queryURL)
        ' With no spots every Main statistic becomes "- - -", and all the follow-up queries are
        ' skipped.
        If resultStr = "" Then
            stats_DBM_Main = "- - -"
            stats_Nspots_Main = "- - -"
            stats_Nreporters_Main = "- - -"
            stats_SNR_Main = "- - -"
            stats_MaxDist_Main = "- - -"
            stats_Azim_Main = "- - -"
            stats_BESTDX_Main = "- - -"
        Else
            stats_DBM_Main = resultStr
            '*** Nspots
            queryURL = "http://db1.wspr.live/?query="
            queryURL = queryURL & "SELECT COUNT(tx_sign) FROM wspr.rx "
            If chk_MinDistance.Checked = True Then
                ' With the box checked, only spots at or beyond minKMtoRep kilometres are counted.
                queryURL = queryURL & "WHERE (distance>='" & sysSet.minKMtoRep.ToString & "') AND (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY tx_sign FORMAT csv;"
                Debug.Print(queryURL)
                resultStr = Await RQ.runQuery(queryURL)
                ' A count of zero, or a reply Val cannot read as a number, is shown as "- - -"
                ' instead of 0.
                If Val(resultStr) = 0 Then
                    stats_Nspots_Main = "- - -"
                Else
                    stats_Nspots_Main = resultStr
                End If
            Else
                queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY tx_sign FORMAT csv;"
                resultStr = Await RQ.runQuery(queryURL)
                ' The unfiltered count is stored as the raw reply text, with no numeric check.
                stats_Nspots_Main = resultStr
            End If
            Debug.Print("Main Nspots " & stats_Nspots_Main)
            '*** Nreporters
            queryURL = "http://db1.wspr.live/?query="
            ' Grouping by rx_sign gives one CSV line per distinct receiver, so the count of lines,
            ' not the value in them, is the number of reporters.
            queryURL = queryURL & "SELECT COUNT(DISTINCT rx_sign) as counts FROM wspr.rx "
            If chk_MinDistance.Checked = True Then
                queryURL = queryURL & "WHERE (distance>='" & sysSet.minKMtoRep.ToString & "') AND (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY rx_sign FORMAT csv;"
                resultStr = Await RQ.runQuery(queryURL)
                ' RemoveEmptyEntries drops the empty piece after the closing line feed; for
                ' example "1\n1\n1\n" splits into three entries, giving 3 reporters.
                stats_ArrayString = resultStr.Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)
                recordsCount = stats_ArrayString.Length
                If recordsCount = 0 Then
                    stats_Nreporters_Main = "- - -"
                Else
                    stats_Nreporters_Main = recordsCount.ToString
                End If
            Else
                queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY rx_sign FORMAT csv;"
                resultStr = Await RQ.runQuery(queryURL)
                stats_ArrayString = resultStr.Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)
                recordsCount = stats_ArrayString.Length
                ' Unlike the filtered branch, zero receivers is shown as "0" rather than "- - -".
                stats_Nreporters_Main = recordsCount.ToString
            End If
            '*** SNR
            queryURL = "http://db1.wspr.live/?query="
            queryURL = queryURL & "SELECT MAX(snr) FROM wspr.rx "
            If chk_MinDistance.Checked = True Then
                queryURL = queryURL & "WHERE (distance>='" & sysSet.minKMtoRep.ToString & "') AND  (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') FORMAT csv;"
            Else
                queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') FORMAT csv;"
            End If
            resultStr = Await RQ.runQuery(queryURL)
            ' Val reads the numeric value of the reply, so an empty reply shows as "0" and "-14"
            ' followed by a line feed shows as "-14".
            stats_SNR_Main = Val(resultStr).ToString
            '*** Max dist
            queryURL = "http://db1.wspr.live/?query="
            queryURL = queryURL & "SELECT MAX(distance) FROM wspr.rx "
            If chk_MinDistance.Checked = True Then
                queryURL = queryURL & "WHERE (distance>='" & sysSet.minKMtoRep & "') AND   (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59')  FORMAT csv;"
            Else
                queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59')  FORMAT csv;"
            End If
            resultStr = Await RQ.runQuery(queryURL)
            ' A maximum distance of zero is treated as no usable distance and becomes "- - -",
            ' which in turn switches off the azimuth and best-DX queries below.
            If Val(resultStr) = 0 Then
                stats_MaxDist_Main = "- - -"
            Else
                ' Val returns a Double that is stored as its text, so a reply of "8123" followed
                ' by a line feed is kept as "8123" and reused verbatim in the equality clauses
                ' below.
                stats_MaxDist_Main = Val(resultStr)
            End If
            '*** azim
            queryURL = "http://db1.wspr.live/?query="
            queryURL = queryURL & "SELECT azimuth FROM wspr.rx "
            ' The azimuth is taken from the spot or spots whose distance equals the maximum found
            ' above, so it depends on the previous step having run first.
            If stats_MaxDist_Main = "- - -" Then
                stats_Azim_Main = "- - -"
            Else
                ' This lookup carries no minimum-distance clause; any spot matching the maximum
                ' distance already meets the threshold when the box is checked.
                queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (distance='" & stats_MaxDist_Main & "')  AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY azimuth FORMAT csv;"
                resultStr = Await RQ.runQuery(queryURL)
                stats_Azim_Main = Val(resultStr).ToString
            End If
            '*** rx_sign (BEST DX)
            queryURL = "http://db1.wspr.live/?query="
            ' The best DX receiver is the rx_sign of the spot at the maximum distance; GROUP BY
            ' returns each such receiver once.
            queryURL = queryURL & "SELECT rx_sign FROM wspr.rx "
            If stats_MaxDist_Main = "- - -" Then
                stats_BESTDX_Main = "- - -"
            Else
                queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (distance='" & stats_MaxDist_Main & "')  AND (tx_sign='" & SqlText(MainCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY rx_sign FORMAT csv;"
                resultStr = Await RQ.runQuery(queryURL)
                ' CSV output wraps text values in double quotes, which are stripped so only the
                ' callsign is shown.
                resultStr = Replace(resultStr, """", "")
                stats_BESTDX_Main = resultStr
            End If
        End If

        ' Fields are set by column name, so the order of these assignments does not matter.
        stats_DR = statsTable.NewRow
        stats_DR.Item("BestDX") = stats_BESTDX_Main
        stats_DR.Item("CallSign") = MainCall
        stats_DR.Item("Main-Comp") = "Main"
        stats_DR.Item("QRA") = MainQRA
        stats_DR.Item("TX-dBm") = stats_DBM_Main
        stats_DR.Item("N-Spots") = stats_Nspots_Main
        stats_DR.Item("N-Reporters") = stats_Nreporters_Main
        stats_DR.Item("SNR-max") = stats_SNR_Main
        stats_DR.Item("KMmax") = stats_MaxDist_Main
        stats_DR.Item("@Azimuth") = stats_Azim_Main
        statsTable.Rows.Add(stats_DR)
        ' The first cell of the row is red on yellow when the callsign had no spots in the window,
        ' and light green otherwise.
        If stats_DBM_Main = "- - -" Then
            ' Row 0 is the Main row because the table was cleared before this refresh and the Main
            ' row is added first.
            DGV.Rows.Item(0).Cells.Item(0).Style.BackColor = Color.Red
            DGV.Rows.Item(0).Cells.Item(0).Style.ForeColor = Color.Yellow
        Else
            DGV.Rows.Item(0).Cells.Item(0).Style.BackColor = Color.LightGreen
            DGV.Rows.Item(0).Cells.Item(0).Style.ForeColor = Color.Black
        End If
        DGV.Refresh()

        ' "?" in sysSet.CompCall marks that no comparison callsign is set, and then only the Main
        ' row is built.
        If sysSet.CompCall <> "?" Then
            queryURL = "http://db1.wspr.live/?query="
            queryURL = queryURL & "SELECT power FROM wspr.rx "
            ' From here the Comp steps repeat the Main ones with CompCall, writing the _Comp
            ' fields instead.
            queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') LIMIT 1 FORMAT csv;"

            resultStr = Await RQ.runQuery(queryURL)
            ' No spots for the comparison callsign fills every Comp statistic with "- - -" and
            ' skips its follow-up queries.
            If resultStr = "" Then
                stats_DBM_Comp = "- - -"
                stats_Nspots_Comp = "- - -"
                stats_Nreporters_Comp = "- - -"
                stats_SNR_Comp = "- - -"
                stats_MaxDist_Comp = "- - -"
                stats_Azim_Comp = "- - -"
                stats_BESTDX_Comp = "- - -"
            Else
                stats_DBM_Comp = resultStr
                '*** Nspots
                queryURL = "http://db1.wspr.live/?query="
                queryURL = queryURL & "SELECT COUNT(tx_sign) FROM wspr.rx "
                If chk_MinDistance.Checked = True Then
                    queryURL = queryURL & "WHERE (distance>='" & sysSet.minKMtoRep & "') AND (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY tx_sign FORMAT csv;"
                    Debug.Print(queryURL)
                    resultStr = Await RQ.runQuery(queryURL)
                    ' As for Main, a filtered count of zero or an unreadable reply is shown as "-
                    ' - -".
                    If Val(resultStr) = 0 Then
                        stats_Nspots_Comp = "- - -"
                    Else
                        stats_Nspots_Comp = resultStr
                    End If
                Else
                    queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY tx_sign FORMAT csv;"
                    resultStr = Await RQ.runQuery(queryURL)
                    stats_Nspots_Comp = resultStr
                End If
                Debug.Print("Comp Nspots " & stats_Nspots_Comp)
                '*** Nreporters
                queryURL = "http://db1.wspr.live/?query="
                queryURL = queryURL & "SELECT COUNT(DISTINCT rx_sign) as counts FROM wspr.rx "
                If chk_MinDistance.Checked = True Then
                    queryURL = queryURL & "WHERE (distance>='" & sysSet.minKMtoRep & "') AND (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY rx_sign FORMAT csv;"
                    resultStr = Await RQ.runQuery(queryURL)
                    ' Each non-empty line is one distinct receiver of the comparison callsign.
                    stats_ArrayString = resultStr.Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    recordsCount = stats_ArrayString.Length
                    If recordsCount = 0 Then
                        stats_Nreporters_Comp = "- - -"
                    Else
                        stats_Nreporters_Comp = recordsCount.ToString
                    End If
                Else
                    queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY rx_sign FORMAT csv;"
                    resultStr = Await RQ.runQuery(queryURL)
                    stats_ArrayString = resultStr.Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    recordsCount = stats_ArrayString.Length
                    stats_Nreporters_Comp = recordsCount.ToString
                End If
                '*** SNR
                queryURL = "http://db1.wspr.live/?query="
                queryURL = queryURL & "SELECT MAX(snr) FROM wspr.rx "
                If chk_MinDistance.Checked = True Then
                    queryURL = queryURL & "WHERE (distance>='" & sysSet.minKMtoRep & "') AND  (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') FORMAT csv;"
                Else
                    queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') FORMAT csv;"
                End If
                resultStr = Await RQ.runQuery(queryURL)
                ' An empty reply yields "0" here, the same as for Main.
                stats_SNR_Comp = Val(resultStr).ToString
                '*** Max dist
                queryURL = "http://db1.wspr.live/?query="
                queryURL = queryURL & "SELECT MAX(distance) FROM wspr.rx "
                If chk_MinDistance.Checked = True Then
                    queryURL = queryURL & "WHERE (distance>='" & sysSet.minKMtoRep & "') AND   (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59')  FORMAT csv;"
                Else
                    queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59')  FORMAT csv;"
                End If
                resultStr = Await RQ.runQuery(queryURL)
                ' Zero here makes the azimuth and best-DX lookups below fall back to "- - -".
                If Val(resultStr) = 0 Then
                    stats_MaxDist_Comp = "- - -"
                Else
                    stats_MaxDist_Comp = Val(resultStr)
                End If
                '*** azim
                queryURL = "http://db1.wspr.live/?query="
                queryURL = queryURL & "SELECT azimuth FROM wspr.rx "
                If stats_MaxDist_Comp = "- - -" Then
                    stats_Azim_Comp = "- - -"
                Else
                    ' Matches spots at exactly the comparison callsign's maximum distance, found
                    ' in the previous step.
                    queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (distance='" & stats_MaxDist_Comp & "')  AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY azimuth FORMAT csv;"
                    resultStr = Await RQ.runQuery(queryURL)
                    stats_Azim_Comp = Val(resultStr).ToString
                End If
                '*** rx_sign (BEST DX)
                queryURL = "http://db1.wspr.live/?query="
                queryURL = queryURL & "SELECT rx_sign FROM wspr.rx "
                If stats_MaxDist_Comp = "- - -" Then
                    stats_BESTDX_Comp = "- - -"
                Else
                    queryURL = queryURL & "WHERE (band='" & Frequency & "') AND (distance='" & stats_MaxDist_Comp & "')  AND (tx_sign='" & SqlText(CompCall) & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY rx_sign FORMAT csv;"
                    resultStr = Await RQ.runQuery(queryURL)
                    ' Removes the CSV quotes around the receiver callsign.
                    resultStr = Replace(resultStr, """", "")
                    stats_BESTDX_Comp = resultStr
                End If
            End If

            ' Builds the Comp row with the same column names as the Main row.
            stats_DR = statsTable.NewRow
            stats_DR.Item("BestDX") = stats_BESTDX_Comp
            stats_DR.Item("CallSign") = CompCall
            stats_DR.Item("Main-Comp") = "Comp"
            stats_DR.Item("QRA") = CompQRA
            stats_DR.Item("TX-dBm") = stats_DBM_Comp
            stats_DR.Item("N-Spots") = stats_Nspots_Comp
            stats_DR.Item("N-Reporters") = stats_Nreporters_Comp
            stats_DR.Item("SNR-max") = stats_SNR_Comp
            stats_DR.Item("KMmax") = stats_MaxDist_Comp
            stats_DR.Item("@Azimuth") = stats_Azim_Comp
            statsTable.Rows.Add(stats_DR)
            If stats_DBM_Comp = "- - -" Then
                ' Row 1 is the Comp row because statsTable was cleared and the Main row was added before
                ' it.
                DGV.Rows.Item(1).Cells.Item(0).Style.BackColor = Color.Red
                DGV.Rows.Item(1).Cells.Item(0).Style.ForeColor = Color.Yellow
            Else
                DGV.Rows.Item(1).Cells.Item(0).Style.BackColor = Color.LightGreen
                DGV.Rows.Item(1).Cells.Item(0).Style.ForeColor = Color.Black
            End If
            DGV.Refresh()
        End If

        ' A grid count of 4 has the second-to-last row removed before the current cell is set.
        Select Case DGV.Rows.Count
            Case 4
                DGV.Rows.RemoveAt(DGV.Rows.Count - 2)
        End Select
        DGV.Refresh()
        Select Case DGV.Rows.Count
            Case 3
        End Select
        DGV.Refresh()
        Debug.Print(DGV.Rows.Count)
        ' For a count of 2, 3 or 4 the current cell is moved to row 0, column 4, which is N-Spots
        ' when the grid columns follow statsTable's order.
        Select Case DGV.Rows.Count
            Case 2
                DGV.CurrentCell = DGV.Rows.Item(0).Cells.Item(4)
            Case 3
                DGV.CurrentCell = DGV.Rows.Item(0).Cells.Item(4)
            Case 4
                DGV.CurrentCell = DGV.Rows.Item(0).Cells.Item(4)
        End Select

        ' Mono sizes the columns to their headers only, so they are sized to the values here.
        DGV.AutoResizeColumns()
        ' The label and the returned text use the same format, and F_init stores the returned
        ' value in lastUpdate.
        lbl_LastUpdate.Text = "Last update : " & Format(Now, "dd-MMM-yyyy    HH:mm:ss")
        Return Format(Now, "dd-MMM-yyyy    HH:mm:ss")
    End Function
End Class
