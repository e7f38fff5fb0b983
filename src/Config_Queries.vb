Imports System.IO
Imports System.IO.Stream
Imports ZedGraph
Imports System.Math
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Public Class Config_Queries
    Dim WC As New Class_WSPR_Calculations
    Dim WQ As New Class_Create_WSPR_queries
    Dim frmLoaded As Boolean = False
    Dim tmpCall As String
    Dim tmpQra As String

    Private Sub Config_Queries_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception

        End Try

        'get any call-sign use the one currently in the setup settings
        If isAdmin Then
            ' At 560 pixels the form cuts off GroupBox3, which starts at y 583 and holds the
            ' generated query boxes, so only admins see them.
            Me.Height = 900
        Else
            Me.Height = 560
        End If
        btn_createQuery.BackColor = Color.LightGreen
        TopMost = sysSet.QueryConfigOnTop

        ' This is set before the lists and pickers are filled. Handlers that test frmLoaded then
        ' return early instead of saving or validating a half-loaded state.
        frmLoaded = False

        ' Get a tooltip up.
        ToolTip1.AutomaticDelay = 100
        ToolTip1.AutoPopDelay = 60000
        ToolTip1.ReshowDelay = 10

        ' set the start 
        ' date and times
        lst_startTime.Items.Add("00:00:00")
        lst_startTime.Items.Add("01:00:00")
        lst_startTime.Items.Add("02:00:00")
        lst_startTime.Items.Add("03:00:00")
        lst_startTime.Items.Add("04:00:00")
        lst_startTime.Items.Add("05:00:00")
        lst_startTime.Items.Add("06:00:00")
        lst_startTime.Items.Add("07:00:00")
        lst_startTime.Items.Add("08:00:00")
        lst_startTime.Items.Add("09:00:00")
        lst_startTime.Items.Add("10:00:00")
        lst_startTime.Items.Add("11:00:00")
        lst_startTime.Items.Add("12:00:00")
        lst_startTime.Items.Add("13:00:00")
        lst_startTime.Items.Add("14:00:00")
        lst_startTime.Items.Add("15:00:00")
        lst_startTime.Items.Add("16:00:00")
        lst_startTime.Items.Add("17:00:00")
        lst_startTime.Items.Add("18:00:00")
        lst_startTime.Items.Add("19:00:00")
        lst_startTime.Items.Add("20:00:00")
        lst_startTime.Items.Add("21:00:00")
        lst_startTime.Items.Add("22:00:00")
        lst_startTime.Items.Add("23:00:00")
        ' The extra 23:59:59 entry lets Items.Count - 1 stand for the end of the day.
        lst_startTime.Items.Add("23:59:59")
        ' Without a license each time list holds one fixed hour. Index 0 and Items.Count - 1 then
        ' both select that one item.
        If Not LicenseStatus Then
            lst_startTime.Items.Clear()
            lst_startTime.Items.Add("07:00:00")
        End If

        lst_endTime.Items.Add("00:00:00")
        lst_endTime.Items.Add("01:00:00")
        lst_endTime.Items.Add("02:00:00")
        lst_endTime.Items.Add("03:00:00")
        lst_endTime.Items.Add("04:00:00")
        lst_endTime.Items.Add("05:00:00")
        lst_endTime.Items.Add("06:00:00")
        lst_endTime.Items.Add("07:00:00")
        lst_endTime.Items.Add("08:00:00")
        lst_endTime.Items.Add("09:00:00")
        lst_endTime.Items.Add("10:00:00")
        lst_endTime.Items.Add("11:00:00")
        lst_endTime.Items.Add("12:00:00")
        lst_endTime.Items.Add("13:00:00")
        lst_endTime.Items.Add("14:00:00")
        lst_endTime.Items.Add("15:00:00")
        lst_endTime.Items.Add("16:00:00")
        lst_endTime.Items.Add("17:00:00")
        lst_endTime.Items.Add("18:00:00")
        lst_endTime.Items.Add("19:00:00")
        lst_endTime.Items.Add("20:00:00")
        lst_endTime.Items.Add("21:00:00")
        lst_endTime.Items.Add("22:00:00")
        lst_endTime.Items.Add("23:00:00")
        lst_endTime.Items.Add("23:59:59")
        If Not LicenseStatus Then
            lst_endTime.Items.Clear()
            lst_endTime.Items.Add("19:00:00")
        End If

        '---------Xpand with 60 and 23 ranges -------------
        lst_HamBands.Items.Add("Low Freq")
        ' The position of each entry is what sysSet.BandIndex and BandIdx store. Inserting or
        ' reordering entries changes the meaning of saved indexes.
        lst_HamBands.Items.Add("Mid Freq")
        lst_HamBands.Items.Add("160 mtr.")
        lst_HamBands.Items.Add("80 mtr.")
        lst_HamBands.Items.Add("60 mtr.")
        lst_HamBands.Items.Add("40 mtr.")
        lst_HamBands.Items.Add("30 mtr.")
        lst_HamBands.Items.Add("20 mtr.")
        lst_HamBands.Items.Add("17 mtr.")
        lst_HamBands.Items.Add("15 mtr.")
        lst_HamBands.Items.Add("12 mtr.")
        lst_HamBands.Items.Add("10 mtr.")
        lst_HamBands.Items.Add("6 mtr.")
        lst_HamBands.Items.Add("4 mtr.")
        lst_HamBands.Items.Add("2 mtr.")
        lst_HamBands.Items.Add("70 cm")
        lst_HamBands.Items.Add("23 cm")
        '----------------------------------------------------

        lst_HamBands.SelectedIndex = sysSet.BandIndex

        ' check if we need to reload the latest dates.....
        If LicenseStatus Then
            chk_LastDates.Enabled = True

            If sysSet.reloadDates = True Then
                DTP_endDate.Value = sysSet.endDate
                DTP_startDate.Value = sysSet.startDate
                chk_LastDates.ForeColor = Color.Red
            End If
        End If

        ' The start time always opens at the first entry. The saved end index is applied only when
        ' licensed, because demo lists hold a single item and a larger saved index would be out of
        ' range for SelectedIndex.
        lst_startTime.SelectedIndex = 0
        ' read last time used from the config file
        lst_endTime.SelectedIndex = lst_endTime.Items.Count - 1
        If LicenseStatus Then
            lst_endTime.SelectedIndex = sysSet.endTimeIdx
        End If

        ' Saved indexes must lie within the 18 designer entries, 0 to 17. Index 0 is "n.a.",
        ' meaning no SNR limit.
        lst_maxSNR.SelectedIndex = sysSet.maxSnrIdx
        lst_minSNR.SelectedIndex = sysSet.minSnrIdx


        ' The last grid row is left out of the count when rows exist. This matches the Count - 2
        ' bound of the reset loop in btn_createQuery_Click.
        If Frm_WSPRextract.DGV_reporters.Rows.Count = 0 Then
            Frm_WSPRextract.TS_ReportersTot.Text = "Number of reporters counted: " & CStr(Frm_WSPRextract.DGV_reporters.Rows.Count) & " | "
        Else
            Frm_WSPRextract.TS_ReportersTot.Text = "Number of reporters counted: " & CStr(Frm_WSPRextract.DGV_reporters.Rows.Count - 1) & " | "
        End If


        chk_Compare_CallSign.Checked = sysSet.doCompare


        If chk_Compare_CallSign.Checked = True Then
            txt_CompareCallSign.Visible = True
            txt_qraComp.Visible = True
        Else
            txt_CompareCallSign.Visible = False
            txt_qraComp.Visible = False
        End If

        MainCall = Trim(sysSet.MainCall)
        If MainCall = "" Then
            txt_MainCallSign.Text = "?"
        End If
        txt_MainCallSign.Text = MainCall

        MainQRA = Trim(sysSet.MainQRA)
        txt_qraMain.Text = MainQRA
        If MainQRA <> "" Then
            txt_qraMain.Enabled = True
        End If

        CompCall = Trim(sysSet.CompCall)
        If CompCall = "" Then
            txt_CompareCallSign.Text = "?"
        End If
        txt_CompareCallSign.Text = CompCall
        CompQRA = Trim(sysSet.CompQRA)
        txt_qraComp.Text = CompQRA
        ' "?" is the placeholder written when comparison is switched off, so it counts as no
        ' compare station.
        If CompCall = "" Or CompCall = "?" Then
            btn_Swap.Enabled = False
        Else
            btn_Swap.Enabled = True
        End If


        If DTP_startDate.Value < "01-01-1950" Or DTP_endDate.Value < "01-01-1950" Then
            Dres = MessageBox.Show("Check your start-and end date settings.", "Dates error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


        ' we will always start with todays spots starting at 00:00 to the hour set in LST_endtime

        Call btn_Today.PerformClick()

        ' spot file data loaded into the grid.....
        '-----------------------------------------
        For Each column As DataGridViewColumn In Frm_WSPRextract.DGV_spots.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' sysSet.minKMtoRep must lie within the control's range of 0 to 1000, or assigning Value
        ' throws.
        ud_MinKm.Value = sysSet.minKMtoRep

        chk_txPWR.Checked = sysSet.txPowerSelected
        ' ud_txPwr keeps the NumericUpDown default range of 0 to 100, so a saved txPower outside
        ' it throws here.
        ud_txPwr.Value = sysSet.txPower

        ' This is set while frmLoaded is False, so chk_GetQraFrmDatabase_CheckedChanged does not
        ' untick chk_DataBaseCheck here.
        chk_GetQraFrmDatabase.Checked = True

        If Not LicenseStatus Then
            btn_Today.Enabled = False
            btn_Yesterday.Enabled = False
            btn_Last2days.Enabled = False
            btn_Last3days.Enabled = False
            btn_LastWeek.Enabled = False
            btn_LastTwoWeeks.Enabled = False
            btn_LastMonth.Enabled = False
            grp_SNR.Enabled = False
            Me.Text = "Query configuration window [DEMO-MODE]"
            chk_DataBaseCheck.Checked = False
            chk_GetQraFrmDatabase.Enabled = False
            chk_DataBaseCheck.Enabled = False

            DTP_startDate.Value = "12/31/2025"
            DTP_startDate.Refresh()
            DTP_endDate.Value = "12/31/2025"
            DTP_endDate.Refresh()
            ' The pickers were changed while frmLoaded is False, so the DTP handlers skipped
            ' saving. The demo dates are written to sysSet directly.
            sysSet.startDate = DTP_startDate.Value
            sysSet.endDate = DTP_endDate.Value
            SaveINI()
        Else

            If sysSet.QueryConfigOnTop Then
                Me.Text = "Query configuration window [ON TOP]"
            Else
                Me.Text = "Query configuration window"
            End If
        End If

        ' Historical is True only when both the start and the end date are before today. For
        ' example, on 15 May a range of 10 to 14 May, or of 20 to 30 April, counts as historical.
        If (DTP_startDate.Value.Date < Today) And (DTP_endDate.Value.Date < Today) Then
            Historical = True
        Else
            Historical = False
        End If

        frmLoaded = True

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Exit takes the same path as Confirm and Close. With an empty MainCall the form stays
        ' open, and ControlBox is False, so there is no other close button.
        btn_createQuery.PerformClick()
    End Sub

    Private Sub btn_Swap_Click(sender As Object, e As EventArgs) Handles btn_Swap.Click

        'Swap the  "MAIN" with the "COMP" group details.....
        If Not LicenseStatus Then
            DialogResult = MessageBox.Show("This function is disabled in DEMO mode", "No license", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The call and locator pairs are swapped through tmpQra and tmpCall. The module variables,
        ' the text boxes and sysSet are all updated so they stay in step.
        tmpQra = MainQRA
        MainQRA = CompQRA
        txt_qraMain.Text = MainQRA
        CompQRA = tmpQra
        txt_qraComp.Text = CompQRA
        sysSet.MainQRA = MainQRA
        sysSet.CompQRA = CompQRA

        tmpCall = MainCall
        MainCall = CompCall
        txt_MainCallSign.Text = MainCall
        CompCall = tmpCall
        txt_CompareCallSign.Text = CompCall
        sysSet.MainCall = MainCall
        sysSet.CompCall = CompCall

        'disable queries
        Frm_WSPRextract.btn_Update.Enabled = False


        ' remove the Query strings 

        txt_QMain.Text = ""
        ' Existing queries were built for the old Main and Compare assignment, so they are
        ' discarded.
        txt_QComp.Text = ""

        SaveINI()

        Frm_WSPRextract.lbl_MainCall.Text = sysSet.MainCall
        Frm_WSPRextract.lbl_CompCall.Text = sysSet.CompCall

    End Sub

    ''' <summary>
    ''' Writes the whole sysSet structure as record 1 of a random-access file with record length
    ''' RecLenSysFile, replacing the previous record each time. If sysSet grows beyond
    ''' RecLenSysFile, FilePut fails with a bad record length error.
    ''' </summary>
    Private Sub SaveINI()
        FileNumber = FreeFile()

        ' FreeFile supplies an unused file number. FileNumber is reset to 0 after the close.
        FileOpen(FileNumber, iniFile, OpenMode.Random, , , RecLenSysFile)
        FilePut(FileNumber, sysSet, 1)
        FileClose(FileNumber)
        FileNumber = 0

    End Sub

    Private Sub btn_createQuery_Click(sender As Object, e As EventArgs) Handles btn_createQuery.Click
        ' create the Query  of the MAIN and COMP call.
        ' 
        ' get MAIN and COMP call-sign/locator
        ' create the query with or without the locator.
        BandIdx = lst_HamBands.SelectedIndex
        sysSet.BandIndex = lst_HamBands.SelectedIndex
        ' These store the item text, such as "n.a." or "-12", not the index. If nothing is
        ' selected they receive Nothing.
        sysSet.SNRmax = lst_maxSNR.SelectedItem
        sysSet.SNRmin = lst_minSNR.SelectedItem

        sysSet.MainCall = txt_MainCallSign.Text
        MainCall = sysSet.MainCall
        sysSet.CompCall = txt_CompareCallSign.Text
        CompCall = sysSet.CompCall
        sysSet.doCompare = chk_Compare_CallSign.Checked
        ' The save happens before the MainCall check, so an empty main call is still written to
        ' the file.
        SaveINI()


        ' just to be  shure : close the graph window ( if open )
        ' this form will be opened during a new analysis
        Try
            ' Any exception from closing the graph window is ignored.
            Graph_Analysis.Close()
        Catch ex As Exception
        End Try


        'If the main call-sign has not been entered manually,
        ' than ask the user to do the config no spot updates are possible
        If MainCall = "" Then
            Dres = MessageBox.Show("Missing MAIN call-sign", "Incomplete information", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The form closes on the first Timer1 tick, after the rest of this handler has run. Timer1
        ' keeps the default 100 ms interval.
        Me.TopMost = True
        Frm_WSPRextract.btn_ConfigSQL.Enabled = True
        ' close this window by the timer
        Timer1.Enabled = True
        ' switch off the reporters window if open
        If AllActiveTX.Visible = True Then
            AllActiveTX.Close()
        End If


        ' show whether the minimum distance to reporters is active
        If sysSet.minKMtoRep <> 0 Then
            Frm_WSPRextract.lbl_minKmON.Visible = True
        Else
            Frm_WSPRextract.lbl_minKmON.Visible = False
        End If

        If chk_Compare_CallSign.Checked = False Then
            'set the compcall to blank.....
            Frm_WSPRextract.lbl_CompCall.Text = "?"
            Frm_WSPRextract.txt_recordsLoadedCOMP.Text = "?"
            Frm_WSPRextract.txt_recordsLoadedCOMP.BackColor = Color.White
        End If

        'for each record in the Reporter_Table table
        'the original data table is safeguarded in a copy...
        Try
            ' Adding an existing column throws. The Try lets later runs reuse the Reporter column
            ' already present.
            Reporter_Table_Main_Copy.Columns.Add("Reporter", GetType(String))
        Catch ex As Exception

        End Try

        ' The copy is rebuilt on every confirm and holds only the Reporter values of
        ' Reporter_Table_Main.
        Reporter_Table_Main_Copy.Clear()
        Dim dRow As DataRow
        For Each dRow In Reporter_Table_Main.Rows
            ' a new row is created and added to the table in the dataset
            Dim nRow As DataRow = Reporter_Table_Main_Copy.NewRow
            nRow("Reporter") = dRow("Reporter")
            Reporter_Table_Main_Copy.Rows.Add(nRow)

        Next

        ' The "New" column is helping in showing the new reporting
        ' stations in a different color row.....
        ' This has to do with the fact that some reporters do not send
        ' spots every hour. therefor, each spot to check if it is
        ' a new reporter, woul slow the check down. we just make a 
        ' quick list of all stations spotting and if not in the list 
        ' than put it in a different color to be able to see the new
        ' reporting stations week by week...
        ' first put them all the tags to false as we start with a 
        ' new batch of stations every run hour.....02-jul-25
        '=================================================
        Dim row As DataGridViewRow
        ' The loop stops one row before the end, so the last grid row keeps its New value. An
        ' empty grid runs zero iterations.
        For i = 0 To Frm_WSPRextract.DGV_reporters.Rows.Count - 2
            row = Frm_WSPRextract.DGV_reporters.Rows(i)

            row.Cells("New").Value = False

        Next


        ' is a start date before a certain date ? than use also the Historical spot data
        ' -------------------------------------------------------------------
        If (sysSet.startDate.Date < Today) And (sysSet.endDate.Date < Today) Then
            ' This uses the same date rule as Load, but reads the dates from sysSet
            ' instead of the pickers.
            Historical = True
        Else
            Historical = False
        End If
        ' close the retrieve window if open
        If RetrieveData.Visible = True Then
            RetrieveData.Close()
        End If

    End Sub

    Private Sub txt_MainCallSign_Validated(sender As Object, e As EventArgs) Handles txt_MainCallSign.Validated
        txt_MainCallSign.Text = UCase(txt_MainCallSign.Text)
        sysSet.MainCall = txt_MainCallSign.Text
        MainCall = txt_MainCallSign.Text
        ' retrieve the QRA of the entered CallSign
        ' ----------------------------------------------
        If chk_GetQraFrmDatabase.Checked Then

            ' The lookup is not awaited. The SaveINI below runs before the locator arrives.
            getMainStationQRA(MainCall)

        End If

        SaveINI()
        txt_qraMain.Enabled = True

        txt_QMain.Text = ""
        txt_QComp.Text = ""

        btn_createQuery.Enabled = True

        Frm_WSPRextract.lbl_MainCall.Text = MainCall

    End Sub

    Private Sub chk_Compare_CallSign_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Compare_CallSign.CheckedChanged

        ' There is no frmLoaded check. When Load sets Checked to True this handler runs, saves and
        ' shows btn_OtherStations.
        sysSet.doCompare = chk_Compare_CallSign.Checked
        SaveINI()
        If chk_Compare_CallSign.Checked Then
            txt_CompareCallSign.Visible = True
            txt_qraComp.Visible = True
            btn_OtherStations.Visible = True
        Else
            ' "?" marks the compare station as absent for Load and for the Swap button.
            sysSet.CompCall = "?"
            sysSet.CompQRA = "?"
            btn_Swap.Enabled = False
            SaveINI()
            txt_CompareCallSign.Text = sysSet.CompCall
            txt_qraComp.Text = sysSet.CompQRA
            txt_CompareCallSign.Visible = False
            txt_qraComp.Visible = False
            btn_OtherStations.Visible = False
        End If
    End Sub

    Private Sub txt_CompareCallSign_Click(sender As Object, e As EventArgs) Handles txt_CompareCallSign.Click
        txt_CompareCallSign.Text = ""
    End Sub

    Private Sub txt_CompareCall_Validated(sender As Object, e As EventArgs) Handles txt_CompareCallSign.Validated
        ' The compare entry is rejected while the main call box is empty.
        If txt_MainCallSign.Text = "" Then
            txt_CompareCallSign.Text = ""
            MsgBox("Please enter a call-sign to compare spots with")
            Exit Sub
        End If

        txt_CompareCallSign.Text = UCase(txt_CompareCallSign.Text)
        ' CompCall is set before the lookup, because getCompStationQRA receives the call by value.
        CompCall = txt_CompareCallSign.Text

        ' retrieve the QRA of the entered CallSign
        ' ----------------------------------------------
        If chk_GetQraFrmDatabase.Checked Then

            getCompStationQRA(CompCall)

        End If


        If txt_CompareCallSign.Text = "" Then

            btn_Swap.Enabled = False

        Else

            btn_Swap.Enabled = True

        End If

        txt_CompareCallSign.Text = UCase(txt_CompareCallSign.Text)
        sysSet.CompCall = txt_CompareCallSign.Text
        CompCall = txt_CompareCallSign.Text
        SaveINI()

        txt_QMain.Text = ""
        txt_QComp.Text = ""

        Frm_WSPRextract.lbl_CompCall.Text = CompCall

    End Sub

    Private Sub lst_maxSNR_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_maxSNR.SelectedIndexChanged

        ' to avoid exceptions in the DGV_spot which is filled with the 
        ' data from the spot file retrieval to a specific call-sign
        ' we first clean the data view
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()
        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        txt_QComp.Text = ""
        txt_QMain.Text = ""

        ' Grid and query clearing happen before this check, so they also run when Load sets the
        ' index.
        If frmLoaded = False Then Exit Sub
        If lst_maxSNR.Items.Count = 0 Then Exit Sub
        If lst_maxSNR.SelectedIndex = 0 Then
            ' "n.a." on the maximum also switches the minimum off.
            lst_minSNR.SelectedIndex = 0
        End If

        ' if MIN snr >= MAX snr
        If Val(lst_minSNR.SelectedItem) >= Val(lst_maxSNR.SelectedItem) And lst_minSNR.SelectedIndex <> 0 Then
            ' error and exit
            Dres = MessageBox.Show("The MIN snr value must always be smaller than the MAX snr value", "SNR range error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Val("n.a.") is 0, so the SelectedIndex <> 0 term keeps a disabled minimum out of the
            ' test. For example, a maximum of -3 with a minimum of 0 fails, because 0 >= -3. A
            ' rejected selection stays on screen but is not saved.
            Exit Sub
        End If


        sysSet.maxSnrIdx = lst_maxSNR.SelectedIndex
        SaveINI()

        ' This re-enables the minimum list after btn_snrOFF or any valid maximum.
        lst_minSNR.Enabled = True


    End Sub

    Private Sub lst_minSNR_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_minSNR.SelectedIndexChanged


        ' to avoid exceptions in the DGV_spot which is filled with the 
        ' data from the spot file retrieval to a specific call-sign
        ' we first clean the data view
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()
        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        If frmLoaded = False Then Exit Sub
        ' if MIN snr >= MAX snr
        If Val(lst_minSNR.SelectedItem) >= Val(lst_maxSNR.SelectedItem) And lst_minSNR.SelectedIndex <> 0 Then
            ' error and exit
            Dres = MessageBox.Show("The MIN snr value must always be smaller than the MAX snr value", "SNR range error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If lst_minSNR.SelectedIndex = 0 Then
            ' "n.a." on the minimum also switches the maximum off. That raises the maximum
            ' handler, which finds the minimum already at 0.
            lst_maxSNR.SelectedIndex = 0

        End If

        'disable queries
        Frm_WSPRextract.btn_Update.Enabled = False

        sysSet.minSnrIdx = lst_minSNR.SelectedIndex
        SaveINI()

        txt_QComp.Text = ""
        txt_QMain.Text = ""

    End Sub

    Private Sub btn_snrOFF_Click(sender As Object, e As EventArgs) Handles btn_snrOFF.Click
        ' restore snr min and max = zero
        lst_maxSNR.SelectedIndex = 0
        lst_minSNR.SelectedIndex = 0
        ' The disable comes last. Setting the maximum index runs its handler, which re-enables
        ' lst_minSNR.
        lst_minSNR.Enabled = False
    End Sub

    ''' <summary>
    ''' The early exit keeps fixed dates intact, including when Load calls PerformClick.
    ''' </summary>
    Private Sub btn_Today_Click(sender As Object, e As EventArgs) Handles btn_Today.Click

        ' -------------------------------
        ' are dates reloaded ? than do noting
        If sysSet.reloadDates Then Exit Sub

        'ensure that the grid is locked and empty.....
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()

        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        DTP_endDate.Value = DateAdd("d", +0, Now())
        DTP_startDate.Value = DateAdd("d", +0, Now())

        lst_startTime.SelectedIndex = 0
        lst_endTime.SelectedIndex = lst_endTime.Items.Count - 1


        txt_QMain.Text = ""
        txt_QComp.Text = ""

        Frm_WSPRextract.btn_Update.Enabled = False
        ' todaysSpots is set True only by this button. Every other range sets it False.
        todaysSpots = True

        sysSet.startDate = DTP_startDate.Value
        sysSet.endDate = DTP_endDate.Value
        sysSet.startTimeIdx = lst_startTime.SelectedIndex
        sysSet.startTimeStr = lst_startTime.SelectedItem
        sysSet.endTimeIdx = lst_endTime.SelectedIndex
        sysSet.endTimeStr = lst_endTime.SelectedItem

        SaveINI()

    End Sub

    Private Sub btn_Yesterday_Click(sender As Object, e As EventArgs) Handles btn_Yesterday.Click

        ' -------------------------------
        ' are dates reloaded ? than do noting
        If sysSet.reloadDates Then Exit Sub
        'ensure that the grid is locked and empty.....
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()

        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        DTP_startDate.Value = DateAdd("d", -1, Now())
        DTP_endDate.Value = DateAdd("d", -1, Now())

        lst_startTime.SelectedIndex = 0
        lst_endTime.SelectedIndex = lst_endTime.Items.Count - 1

        txt_QMain.Text = ""
        txt_QComp.Text = ""

        Frm_WSPRextract.btn_Update.Enabled = False
        todaysSpots = False

        sysSet.startDate = DTP_startDate.Value
        sysSet.endDate = DTP_endDate.Value
        sysSet.startTimeIdx = lst_startTime.SelectedIndex
        sysSet.startTimeStr = lst_startTime.SelectedItem
        sysSet.endTimeIdx = lst_endTime.SelectedIndex
        sysSet.endTimeStr = lst_endTime.SelectedItem

        SaveINI()


    End Sub

    Private Sub btn_Last2days_Click(sender As Object, e As EventArgs) Handles btn_Last2days.Click

        ' -------------------------------
        ' are dates reloaded ? than do noting
        If sysSet.reloadDates Then Exit Sub

        'ensure that the grid is locked and empty.....
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()

        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        ' The start is three days back and the end is today. On day 10 the range is day 7 to day
        ' 10.
        DTP_startDate.Value = DateAdd("d", -3, Now())
        DTP_endDate.Value = DateAdd("d", 0, Now())

        lst_startTime.SelectedIndex = 0
        lst_endTime.SelectedIndex = lst_endTime.Items.Count - 1

        txt_QMain.Text = ""
        txt_QComp.Text = ""

        Frm_WSPRextract.btn_Update.Enabled = False
        todaysSpots = False

        sysSet.startDate = DTP_startDate.Value
        sysSet.endDate = DTP_endDate.Value
        sysSet.startTimeIdx = lst_startTime.SelectedIndex
        sysSet.startTimeStr = lst_startTime.SelectedItem
        sysSet.endTimeIdx = lst_endTime.SelectedIndex
        sysSet.endTimeStr = lst_endTime.SelectedItem

        SaveINI()
    End Sub

    Private Sub btn_Last3days_Click(sender As Object, e As EventArgs) Handles btn_Last3days.Click

        ' -------------------------------
        ' are dates reloaded ? than do noting
        If sysSet.reloadDates Then Exit Sub

        'ensure that the grid is locked and empty.....
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()

        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        ' The start is four days back and the end is today. On day 10 the range is day 6 to day
        ' 10.
        DTP_startDate.Value = DateAdd("d", -4, Now())
        DTP_endDate.Value = DateAdd("d", 0, Now())

        lst_startTime.SelectedIndex = 0
        lst_endTime.SelectedIndex = lst_endTime.Items.Count - 1

        txt_QMain.Text = ""
        txt_QComp.Text = ""

        Frm_WSPRextract.btn_Update.Enabled = False
        todaysSpots = False

        sysSet.startDate = DTP_startDate.Value
        sysSet.endDate = DTP_endDate.Value
        sysSet.startTimeIdx = lst_startTime.SelectedIndex
        sysSet.startTimeStr = lst_startTime.SelectedItem
        sysSet.endTimeIdx = lst_endTime.SelectedIndex
        sysSet.endTimeStr = lst_endTime.SelectedItem

        SaveINI()
    End Sub

    Private Sub btn_LastWeek_Click(sender As Object, e As EventArgs) Handles btn_LastWeek.Click

        ' -------------------------------
        ' are dates reloaded ? than do noting
        If sysSet.reloadDates Then Exit Sub
        'ensure that the grid is locked and empty.....
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()

        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        ' On day 10 the range is day 2 to day 9.
        DTP_startDate.Value = DateAdd("d", -8, Now())
        DTP_endDate.Value = DateAdd("d", -1, Now())

        lst_startTime.SelectedIndex = 0
        lst_endTime.SelectedIndex = lst_endTime.Items.Count - 1

        txt_QMain.Text = ""
        txt_QComp.Text = ""

        Frm_WSPRextract.btn_Update.Enabled = False
        todaysSpots = False

        sysSet.startDate = DTP_startDate.Value
        sysSet.endDate = DTP_endDate.Value
        sysSet.startTimeIdx = lst_startTime.SelectedIndex
        sysSet.startTimeStr = lst_startTime.SelectedItem
        sysSet.endTimeIdx = lst_endTime.SelectedIndex
        sysSet.endTimeStr = lst_endTime.SelectedItem

        SaveINI()
    End Sub

    Private Sub btn_LastTwoWeeks_Click(sender As Object, e As EventArgs) Handles btn_LastTwoWeeks.Click
        ' -------------------------------
        ' are dates reloaded ? than do noting
        If sysSet.reloadDates Then Exit Sub
        'ensure that the grid is locked and empty.....
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()

        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        ' On day 20 the range is day 4 to day 19.
        DTP_startDate.Value = DateAdd("d", -16, Now())
        DTP_endDate.Value = DateAdd("d", -1, Now())

        lst_startTime.SelectedIndex = 0
        lst_endTime.SelectedIndex = lst_endTime.Items.Count - 1

        txt_QMain.Text = ""
        txt_QComp.Text = ""

        Frm_WSPRextract.btn_Update.Enabled = False
        todaysSpots = False

        sysSet.startDate = DTP_startDate.Value
        sysSet.endDate = DTP_endDate.Value
        sysSet.startTimeIdx = lst_startTime.SelectedIndex
        sysSet.startTimeStr = lst_startTime.SelectedItem
        sysSet.endTimeIdx = lst_endTime.SelectedIndex
        sysSet.endTimeStr = lst_endTime.SelectedItem


        SaveINI()
    End Sub

    Private Sub btn_LastMonth_Click(sender As Object, e As EventArgs) Handles btn_LastMonth.Click
        ' -------------------------------
        ' are dates reloaded ? than do noting
        If sysSet.reloadDates Then Exit Sub

        'ensure that the grid is locked and empty..... 
        Frm_WSPRextract.DGV_spots.DataSource = Nothing
        Frm_WSPRextract.DGV_spots.Refresh()

        Frm_WSPRextract.DGV_reporters.DataSource = Nothing
        Frm_WSPRextract.DGV_reporters.Refresh()

        ' The range starts 31 days back and ends yesterday.
        DTP_startDate.Value = DateAdd("d", -31, Now())
        DTP_endDate.Value = DateAdd("d", -1, Now())

        lst_startTime.SelectedIndex = 0
        lst_endTime.SelectedIndex = lst_endTime.Items.Count - 1

        txt_QMain.Text = ""
        txt_QComp.Text = ""

        Frm_WSPRextract.btn_Update.Enabled = False
        todaysSpots = False

        sysSet.startDate = DTP_startDate.Value
        sysSet.endDate = DTP_endDate.Value
        sysSet.startTimeIdx = lst_startTime.SelectedIndex
        sysSet.startTimeStr = lst_startTime.SelectedItem
        sysSet.endTimeIdx = lst_endTime.SelectedIndex
        sysSet.endTimeStr = lst_endTime.SelectedItem


        SaveINI()
    End Sub

    Private Sub DTP_endDate_ValueChanged(sender As Object, e As EventArgs) Handles DTP_endDate.ValueChanged
        If frmLoaded = False Then Exit Sub
        ' check if end date > start date
        ' ----------------------
        If DTP_endDate.Value < DTP_startDate.Value Then
            Dres = MessageBox.Show("The end-date must be later than the start-date. Making the dates equal", "Date check", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Assigning the value raises this handler again. The dates are now equal, so the
            ' second pass goes on to the save branch.
            DTP_endDate.Value = DTP_startDate.Value
        End If

        ' in demo-mode the maximum end date is  12/31/2025
        If LicenseStatus = False And (DateDiff("d", DTP_endDate.Value, "12/31/2025") < 0) Then
            ' DateDiff("d", end, limit) is negative only when the end date falls after the demo
            ' limit.
            Dres = MessageBox.Show("In demo mode you can only select dates before 31 December 2025", "Date check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DTP_endDate.Value = "12/31/2025"
            sysSet.endDate = DTP_endDate.Value
            SaveINI()

        Else

            txt_QMain.Text = ""
            txt_QComp.Text = ""
            ' This only has an effect when the box was ticked. Unticking it runs
            ' chk_LastDates_CheckedChanged, which moves both pickers to Now. Any manual date
            ' change therefore cancels the fixed dates and brings both dates back to today.
            chk_LastDates.Checked = False
            sysSet.reloadDates = False
            SaveINI()
        End If

    End Sub

    Private Sub DTP_startDate_ValueChanged(sender As Object, e As EventArgs) Handles DTP_startDate.ValueChanged

        If frmLoaded = False Then Exit Sub
        ' in demo-mode the maximum end date is  12/31/2025
        If LicenseStatus = False And DateDiff("d", DTP_startDate.Value, "12/31/2025") < 0 Then
            Dres = MessageBox.Show("In demo mode you can only select dates before 31 December 2025", "Date check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DTP_startDate.Value = "12/31/2025"
            sysSet.startDate = DTP_startDate.Value
            SaveINI()
        Else

            ' copy the selected start date into the startDate datetime field
            sysSet.startDate = DTP_startDate.Value
            SaveINI()

            txt_QMain.Text = ""
            txt_QComp.Text = ""
            chk_LastDates.Checked = False
            sysSet.reloadDates = False
            SaveINI()

        End If
    End Sub

    Private Sub lst_startTime_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_startTime.SelectedIndexChanged

        If frmLoaded = False Then Exit Sub
        txt_QMain.Text = ""
        txt_QComp.Text = ""


        sysSet.startTimeIdx = lst_startTime.SelectedIndex
        sysSet.startTimeStr = lst_startTime.SelectedItem
        SaveINI()


    End Sub

    Private Sub lst_endTime_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_endTime.SelectedIndexChanged

        If frmLoaded = False Then Exit Sub

        If LicenseStatus Then

            ' This check runs only when licensed. After the message, the selection is still saved.
            If lst_endTime.SelectedIndex <= lst_startTime.SelectedIndex Then

                Dres = MessageBox.Show("The end-time can not be the same or earlier than the start-time1", "End time error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If
        txt_QMain.Text = ""
        txt_QComp.Text = ""
        Frm_WSPRextract.btn_Update.Enabled = False

        sysSet.endTimeIdx = lst_endTime.SelectedIndex
        sysSet.endTimeStr = lst_endTime.SelectedItem
        SaveINI()

    End Sub

    Private Sub lst_HamBands_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_HamBands.SelectedIndexChanged
        ' There is no frmLoaded check, so the index set during Load is saved at once.
        sysSet.BandIndex = lst_HamBands.SelectedIndex
        SaveINI()

    End Sub


    Private Sub lst_HamBands_Validated(sender As Object, e As EventArgs) Handles lst_HamBands.Validated

        ' The compare call is saved as typed here and is not uppercased.
        txt_MainCallSign.Text = UCase(txt_MainCallSign.Text)
        sysSet.CompCall = txt_CompareCallSign.Text
        sysSet.MainCall = txt_MainCallSign.Text
        MainCall = txt_MainCallSign.Text
        Frm_WSPRextract.btn_Update.Enabled = False
        SaveINI()

        txt_QMain.Text = ""
        txt_QComp.Text = ""
        btn_createQuery.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub

    Private Sub txt_MainCallSign_Click(sender As Object, e As EventArgs) Handles txt_MainCallSign.Click
        txt_MainCallSign.Text = ""

    End Sub

    Private Sub ud_MinKm_ValueChanged(sender As Object, e As EventArgs) Handles ud_MinKm.ValueChanged
        If frmLoaded = False Then Exit Sub

        sysSet.minKMtoRep = Convert.ToInt32(ud_MinKm.Value)
        SaveINI()
    End Sub


    Private Sub txt_qraMain_Click(sender As Object, e As EventArgs) Handles txt_qraMain.Click

        txt_qraMain.Text = ""

    End Sub

    Private Sub txt_qraMain_Validated(sender As Object, e As EventArgs) Handles txt_qraMain.Validated

        Dim TestQuery As String
        ' Check format of value entered in this config page
        ' ------------------------------------------------
        If Len(txt_qraMain.Text) <> 6 Then
            ' Only the length is checked. Any length other than six clears the box and skips
            ' saving.
            Dres = MessageBox.Show("The QRA locator has six characters", "QRA format error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txt_qraMain.Text = ""
            Exit Sub
        Else
            txt_qraMain.Text = UCase(txt_qraMain.Text)
            sysSet.MainQRA = txt_qraMain.Text
            MainQRA = txt_qraMain.Text
            SaveINI()


            ' empty the query fields
            txt_QMain.Text = ""
            txt_QComp.Text = ""

            btn_createQuery.Enabled = True

            TestQuery = WQ.createCheckCallQraQuery(MainCall, MainQRA, Format(Now(), "yyyy-MM-dd"))
            ' The combination check for the main station runs only when chk_DataBaseCheck is
            ' ticked.
            If chk_DataBaseCheck.Checked = True Then
                checkCQcombination(TestQuery, MainCall, MainQRA, "Main")

            End If

            WC.setSysSetLatLon(txt_qraMain.Text, "Main")


            ' The main window's QRA field is updated only while that window is visible.
            If Frm_WSPRextract.Visible Then
                Frm_WSPRextract.ts_QRA.Text = txt_qraMain.Text
            End If

        End If

    End Sub

    Private Sub txt_qraComp_Validated(sender As Object, e As EventArgs) Handles txt_qraComp.Validated
        Dim TestQuery As String
        ' Check format of value entered in this config page
        ' ------------------------------------------------
        If Len(txt_qraComp.Text) <> 6 Then
            Dres = MessageBox.Show("The QRA locator has six characters", "QRA format error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txt_qraComp.Text = ""
            Exit Sub
        Else
            txt_qraComp.Text = UCase(txt_qraComp.Text)
            sysSet.CompQRA = txt_qraComp.Text
            CompQRA = txt_qraComp.Text
            SaveINI()

            ' empty the query fields
            txt_QMain.Text = ""
            txt_QComp.Text = ""
            btn_createQuery.Enabled = True

            TestQuery = WQ.createCheckCallQraQuery(CompCall, CompQRA, Format(Now(), "yyyy-MM-dd"))

            ' Unlike the main locator, the compare combination is always checked.
            checkCQcombination(TestQuery, CompCall, CompQRA, "Comp")

            WC.setSysSetLatLon(txt_qraComp.Text, "Comp")

        End If

    End Sub


    Private Sub txt_qraComp_Click(sender As Object, e As EventArgs) Handles txt_qraComp.Click
        txt_qraComp.Text = ""

    End Sub

    Private Sub btn_OtherStations_Click(sender As Object, e As EventArgs) Handles btn_OtherStations.Click
        AllActiveTX.Show()

    End Sub

    Private Sub chk_txPWR_CheckedChanged(sender As Object, e As EventArgs) Handles chk_txPWR.CheckedChanged

        MsgBox("Under development")

    End Sub


    Private Sub ud_txPwr_ValueChanged(sender As Object, e As EventArgs) Handles ud_txPwr.ValueChanged
        If frmLoaded = False Then Exit Sub
        sysSet.txPower = Convert.ToInt32(ud_txPwr.Value)
        SaveINI()
    End Sub

    Private Sub chk_DataBaseCheck_CheckedChanged(sender As Object, e As EventArgs) Handles chk_DataBaseCheck.CheckedChanged
        If frmLoaded = False Then Exit Sub
        If chk_DataBaseCheck.Checked Then
            ' The two database options exclude each other once the form is loaded. Ticking one
            ' unticks the other, and that handler does nothing when unticked.
            If chk_GetQraFrmDatabase.Checked Then
                chk_GetQraFrmDatabase.Checked = False
            End If
        End If
    End Sub


    Private Sub chk_GetQraFrmDatabase_CheckedChanged(sender As Object, e As EventArgs) Handles chk_GetQraFrmDatabase.CheckedChanged
        If frmLoaded = False Then Exit Sub
        If chk_GetQraFrmDatabase.Checked Then
            If chk_DataBaseCheck.Checked Then
                chk_DataBaseCheck.Checked = False
            End If
        End If
    End Sub


    Private Sub chk_LastDates_CheckedChanged(sender As Object, e As EventArgs) Handles chk_LastDates.CheckedChanged
        If frmLoaded = False Then Exit Sub

        sysSet.reloadDates = chk_LastDates.Checked

        ' Moving the pickers to Now raises both DTP handlers, because frmLoaded is True. Those
        ' handlers set reloadDates False again and leave chk_LastDates unticked, so this handler
        ' is not re-entered.
        If chk_LastDates.Checked = False Then
            chk_LastDates.ForeColor = Color.Black
            DTP_startDate.Value = Now()
            DTP_endDate.Value = Now()
            Frm_WSPRextract.NVISToolStripMenuItem.Enabled = True
            sysSet.startDate = Now()
            sysSet.endDate = Now()
            Historical = False
        Else
            ' Fixing the dates stores the current picker values. btn_Today and the other range
            ' buttons then exit early, because they check sysSet.reloadDates.
            sysSet.startDate = DTP_startDate.Value
            sysSet.endDate = DTP_endDate.Value
            SaveINI()
            chk_LastDates.ForeColor = Color.Red
            Frm_WSPRextract.NVISToolStripMenuItem.Enabled = False
            If (DTP_startDate.Value.Date < Today) And (DTP_endDate.Value.Date < Today) Then
                Historical = True
            Else
                Historical = False
            End If

        End If

        SaveINI()
    End Sub

    ''' <summary>
    ''' Backslashes are doubled before quotes are escaped. In the other order, the backslash added
    ''' in front of a quote would itself be doubled and the quote would end the literal. For
    ''' example, a'b\c becomes a\'b\\c.
    ''' </summary>
    Private Function QueryText(ByVal value As String) As String
        ' escape a value for use inside a quoted query literal
        Return Replace(Replace(value, "\", "\\"), "'", "\'")
    End Function

    ''' <summary>
    ''' This is an Async Sub, so callers return before the lookup finishes and cannot await it. A
    ''' failed lookup is shown in a message box and leaves the locator box as it was.
    ''' </summary>
    Public Async Sub getMainStationQRA(ByVal C As String)

        ' async http request to get the QRA from the radio call-sign
        '
        'get station's QRA for the MAIN or COMP stations while in the config window or SPOT check
        Dim dataString As String
        Dim request As String


        ' create db1.wspr.live query
        request = "http://db1.wspr.live/?query=" & Uri.EscapeDataString("SELECT tx_loc FROM wspr.rx WHERE (tx_sign='" & QueryText(C) & "') LIMIT 1;")

        ' create HTTP client
        ' use httpresponse to get the server response
        ' use httpcontent to get the server response content for the http request

        Try
            Using client As New HttpClient()
                Using response As HttpResponseMessage = Await client.GetAsync(request)
                    ' An error answer is no locator.
                    response.EnsureSuccessStatusCode()
                    Using content As HttpContent = response.Content
                        dataString = Await content.ReadAsStringAsync

                        ' Quotes are removed and the first six characters are uppercased. For example,
                        ' a body of ab12cd followed by a newline gives AB12CD. An empty body blanks
                        ' the box. A body shorter than six characters is used as it is.
                        dataString = Replace(dataString, Chr(34), "")
                        dataString = UCase(Mid(dataString, 1, 6))
                        ' Setting Text from code does not raise Validated. sysSet.MainQRA keeps its
                        ' old value until the user leaves txt_qraMain, and txt_MainCallSign_Validated
                        ' has already run SaveINI before this line.
                        txt_qraMain.Text = dataString
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Dres = MessageBox.Show("The WSPR database could not be asked about " & C & ": " & ex.Message, "WSPR database error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Async Sub getCompStationQRA(ByVal C As String)

        ' async http request to get the QRA from the radio call-sign
        '
        'get station's QRA for the MAIN or COMP stations while in the config window or SPOT check
        Dim dataString As String
        Dim request As String


        ' create db1.wspr.live query
        request = "http://db1.wspr.live/?query=" & Uri.EscapeDataString("SELECT tx_loc FROM wspr.rx WHERE (tx_sign='" & QueryText(C) & "') LIMIT 1;")

        ' create HTTP client
        ' use httpresponse to get the server response
        ' use httpcontent to get the server response content for the http request

        Try
            Using client As New HttpClient()
                Using response As HttpResponseMessage = Await client.GetAsync(request)
                    ' An error answer is no locator.
                    response.EnsureSuccessStatusCode()
                    Using content As HttpContent = response.Content
                        dataString = Await content.ReadAsStringAsync

                        dataString = Replace(dataString, Chr(34), "")
                        dataString = UCase(Mid(dataString, 1, 6))
                        ' As in getMainStationQRA, sysSet.CompQRA is not updated here. It is only
                        ' updated when txt_qraComp is validated.
                        txt_qraComp.Text = dataString
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Dres = MessageBox.Show("The WSPR database could not be asked about " & C & ": " & ex.Message, "WSPR database error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The call and locator are escaped with QueryText. The date range spans whole days of the
    ''' current picker values, 00:00:00 to 23:59:59, so a station that was not active in that range
    ''' is reported as unknown.
    ''' </summary>
    Public Async Sub checkCQcombination(ByVal queryStr As String, ByVal C As String, ByVal Q As String, ByVal type As String)
        'check if  the call-sign and qra combination is known in the wspr db

        Dim dataString As String
        'build the query string
        ' as we are working with JSON data it seems there is no other option
        ' as to build the query in the  url and not in the json string
        queryStr = "http://db1.wspr.live/?query=" & Uri.EscapeDataString("SELECT id,tx_sign,UPPER(tx_loc) as QRA ,time FROM wspr.rx WHERE (tx_sign='" & QueryText(C) & "') " & " AND (QRA = '" & QueryText(Q) & "') AND (time >= '" & (Format(DTP_startDate.Value, "yyyy-MM-dd")) & " 00:00:00') AND (time <= '" & (Format(DTP_endDate.Value, "yyyy-MM-dd")) & " 23:59:59') LIMIT 1;")

        ' create HTTP client
        ' use httpresponse to get the server response
        ' use httpcontent to get the server response content for the http request

        Try
            Using client As New HttpClient()
                Using response As HttpResponseMessage = Await client.GetAsync(queryStr)
                    ' An error answer confirms nothing.
                    response.EnsureSuccessStatusCode()
                    Using content As HttpContent = response.Content
                        dataString = Await content.ReadAsStringAsync

                        ' The combination counts as confirmed when both C and Q occur anywhere in the
                        ' response text, compared without regard to case.
                        dataString = Replace(dataString, Chr(34), "")
                        ' check if the call exists in the base
                        If InStr(dataString, C, CompareMethod.Text) > 0 And InStr(dataString, Q, CompareMethod.Text) > 0 Then
                            Dres = MessageBox.Show("The Call-Sign // QRA locator combination is confirmed from the WSPR database.", "CallSign-QRA check " & vbTab & C & " in " & Q, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Dres = MessageBox.Show("The Call-Sign // QRA locator combination is UNKNOWN in the WSPR database. Please check the data you have entered." & vbCrLf & vbCrLf & "The station must (have been/be) active in the selected Date/Time range", "CallSign-QRA check " & vbTab & C & " in " & Q, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' Unticking chk_Compare_CallSign runs its CheckedChanged handler, which
                            ' sets CompCall and CompQRA in sysSet to "?" and saves. The Main branch
                            ' only clears the boxes and leaves sysSet as it was.
                            If type = "Comp" Then
                                txt_CompareCallSign.Text = ""
                                txt_qraComp.Text = ""
                                chk_Compare_CallSign.Checked = False
                            Else
                                txt_MainCallSign.Text = ""
                                txt_qraMain.Text = ""
                            End If

                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Dres = MessageBox.Show("The WSPR database could not be asked about " & C & ": " & ex.Message, "WSPR database error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
