' Lists other WSPR transmitters heard on the configured band within a chosen power range and date
' span, fetched as CSV from the wspr.live database. On load, and whenever either power bound
' changes after the first result, allOtherTXStations builds the query, awaits it and refills the
' shared allActiveTX_Table that the grid is bound to. Double-clicking a row makes that station the
' comparison station in settings and other forms, saves the settings file and closes this form.
Imports System.Text.RegularExpressions

Public Class AllActiveTX
    Private WC As New Class_WSPR_Calculations
    Private RQ As New Class_Run_WSPR_Queries
    ''' <summary>
    ''' Stays False until the first query result arrives, so ValueChanged events raised by the power
    ''' controls while the form is set up do not start extra queries.
    ''' </summary>
    Private frmLoaded As Boolean = False
    ' Counts the station queries sent, so only the answer to the latest is shown.
    Private queryCount As Integer = 0

    Private Sub AllActiveTX_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim b As String 'band frequency
        b = WC.bandIdxToFreq(Config_Queries.lst_HamBands.SelectedIndex)
        cbo_Distance.SelectedIndex = 0
        ToolTip1.AutomaticDelay = 100
        ToolTip1.AutoPopDelay = 60000
        ToolTip1.ReshowDelay = 10
        Me.Text = "WSPR TX " & b & "MHz"
        DGV_allTX.DataSource = allActiveTX_Table
        ' The grid is bound before the table is cleared, so rows left over from an earlier opening
        ' of the form never show in the new list.
        allActiveTX_Table.Clear()
        allOtherTXStations()
        DGV_allTX.ShowCellToolTips = True
    End Sub

    Private Sub DGV_allTX_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_allTX.CellDoubleClick

        If DGV_allTX.CurrentCell Is Nothing Then Exit Sub
        Dim rowIdx As Integer = DGV_allTX.CurrentCell.RowIndex
        If DGV_allTX.Rows(rowIdx).IsNewRow Then Exit Sub

        Dim call1 As String = DGV_allTX.Rows(rowIdx).Cells("Callsign").Value.ToString
        Dim qra1 As String = DGV_allTX.Rows(rowIdx).Cells("QRA").Value.ToString

        Config_Queries.txt_CompareCallSign.Text = call1
        Frm_WSPRextract.lbl_CompCall.Text = call1
        Config_Queries.txt_qraComp.Text = qra1
        ' These settings change in memory first, and SaveINI then writes them to disk.
        sysSet.CompCall = call1
        sysSet.CompQRA = qra1
        CompCall = call1
        CompQRA = qra1
        SaveINI()
        Config_Queries.btn_Swap.Enabled = True
        RetrieveData.pb_XsecondsRequery.Value = 1
        Me.Close()

    End Sub
    Private Sub SaveINI()

        FileNumber = FreeFile()
        ' The settings file is opened as random-access records of length RecLenSysFile, and the
        ' whole sysSet structure is written as record 1, replacing what was stored there.
        FileOpen(FileNumber, iniFile, OpenMode.Random, , , RecLenSysFile)
        FilePut(FileNumber, sysSet, 1)
        FileClose(FileNumber)
        FileNumber = 0

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ud_PowerLow_ValueChanged(sender As Object, e As EventArgs) Handles ud_PowerLow.ValueChanged
        ' check if the form is loaded 
        If Not frmLoaded Then
            Exit Sub
        End If
        allOtherTXStations()
        DGV_allTX.Refresh()
    End Sub

    Private Sub ud_PowerHigh_ValueChanged(sender As Object, e As EventArgs) Handles ud_PowerHigh.ValueChanged

        ' check if the form is loaded
        If Not frmLoaded Then
            Exit Sub
        End If
        allOtherTXStations()
        DGV_allTX.Refresh()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick flips the label's visibility, which makes it blink at the timer's interval.
        Select Case lbl_info.Visible
            Case True
                lbl_info.Visible = False
            Case False
                lbl_info.Visible = True
        End Select

    End Sub

    Private Async Sub allOtherTXStations()

        Me.Cursor = Cursors.WaitCursor
        Dim band As Integer = WC.bandIdxToFreq(sysSet.BandIndex) 'band frequency
        Dim retVal As String 'return values from http request
        ' Backslashes and single quotes in the main callsign are escaped so it stays inside the
        ' quoted SQL literal.
        Dim mainCall As String = Replace(Replace(Trim(sysSet.MainCall), "\", "\\"), "'", "''")
        ' Counts spots per callsign, locator and power for six-character locators only, leaving
        ' out the main callsign, from the start date at 00:00:00 to the end date at 23:59:59,
        ' sorted by callsign.
        Dim Str_Query As String = "http://db1.wspr.live/?query=SELECT tx_sign, UPPER(tx_loc) as QRA,power, COUNT(tx_sign) as Nspots FROM wspr.rx WHERE (tx_sign<> '" & mainCall & "') AND (LENGTH(tx_loc)='6') AND (band='" & band & "') AND (power>='" & ud_PowerLow.Value & "') AND (power<='" & ud_PowerHigh.Value & "') AND (time >= '" & Format(sysSet.startDate, "yyyy-MM-dd") & " 00:00:00') AND (time <= '" & Format(sysSet.endDate, "yyyy-MM-dd") & " 23:59:59') GROUP BY tx_sign,QRA,power ORDER BY tx_sign ASC FORMAT csv;"
        queryCount += 1
        ' Keeps this call's number so it can be compared with queryCount once the await returns.
        Dim thisQuery As Integer = queryCount
        retVal = Await RQ.runQuery(Str_Query)
        ' An answer to an older query, overtaken by a newer one, is dropped.
        If thisQuery <> queryCount Then Exit Sub

        If allActiveTX_Table.Rows.Count <> 0 Then
            allActiveTX_Table.Clear()
        End If

        ' An empty answer ends the form with a message instead of showing an empty grid.
        If retVal = "" Then
            MsgBox("No reporters available")
            Me.Close()

        Else

            Dim r As String
            ' Double quotes are removed from the CSV, so each field is split out as bare text.
            retVal = Replace(retVal, Chr(34), "")
            r = "^.*$"
            ' With Multiline, the pattern matches one line of the answer at a time, and empty
            ' matches are skipped below.
            For Each m As Match In Regex.Matches(retVal, r, RegexOptions.Multiline)
                Dim toParse As String = m.Value ' the line to parse
                If toParse <> "" Then
                    ' Fields come in the order of the SELECT: callsign, locator, power, spot
                    ' count. A line with fewer than four fields raises an index error.
                    Dim xdata() As String = toParse.Split(",")
                    Dim nr As DataRow
                    nr = allActiveTX_Table.NewRow
                    nr("Callsign") = xdata(0)
                    nr("QRA") = xdata(1)
                    nr("dBm") = xdata(2)
                    nr("Nspots") = xdata(3)


                    allActiveTX_Table.Rows.Add(nr)
                End If
            Next

            ' Mono sizes the columns to their headers only, so they are sized to the values here.
            DGV_allTX.AutoResizeColumns()
            DGV_allTX.Refresh()
            lbl_CountStations.Text = allActiveTX_Table.Rows.Count & " stations"
            ' This is the only place frmLoaded is set, so the power controls start queries only
            ' after one result has been shown.
            frmLoaded = True
            Me.Cursor = Cursors.Default
        End If

    End Sub

End Class
