Imports ZedGraph

''' <summary>
''' Graphs of the retrieved tables: spots per slot with their running total, the azimuth tables as
''' polar plots and the reporters sorted by spot count. The compare call is shown with compare on.
''' </summary>
Public Class Graph_Analysis
    Dim WC As New Class_WSPR_Calculations

    ''' <summary>
    ''' RetrieveData and btn_Graph enable the timer when fresh tables are ready; it draws them once.
    ''' </summary>
    Private Sub timer_Refresh_Tick(sender As Object, e As EventArgs) Handles timer_Refresh.Tick
        timer_Refresh.Enabled = False
        drawSlots()
        drawAzimuth()
        dgv_SortSptCnt.DataSource = RepTbl_SortSptCnt
        dgv_SortSptCnt.Refresh()
    End Sub

    Private Sub drawSlots()
        Dim GP As GraphPane
        Dim fs As Integer = 9

        GP = zg_Slots.GraphPane
        GP.CurveList.Clear()

        GP.Title.Text = "Spots per slot"
        GP.Title.FontSpec.Size = fs
        GP.Legend.FontSpec.Size = fs
        GP.XAxis.Title.Text = "Date & time"
        GP.YAxis.Title.Text = "Spots per slot"
        GP.Y2Axis.Title.Text = "Total spots"

        GP.XAxis.Type = AxisType.Date
        GP.XAxis.Scale.Format = "dd-MMM HH:mm"
        GP.XAxis.Scale.FontSpec.Size = fs
        GP.XAxis.Title.FontSpec.Size = fs
        GP.YAxis.Scale.FontSpec.Size = fs
        GP.YAxis.Title.FontSpec.Size = fs
        GP.Y2Axis.IsVisible = True
        GP.Y2Axis.Scale.FontSpec.Size = fs
        GP.Y2Axis.Title.FontSpec.Size = fs

        GP.Fill.Color = Color.AntiqueWhite
        GP.Chart.Fill.Color = Color.LightGray

        addSlotCurves(spotsPerSlotMain, MainCall, Color.Blue)
        If sysSet.doCompare Then addSlotCurves(spotsPerSlotComp, CompCall, Color.Red)

        zg_Slots.GraphPane.AxisChange()
        zg_Slots.Refresh()
    End Sub

    ''' <summary>
    ''' One point per slot row: the spots of the slot as squares, their running total as a line on Y2.
    ''' </summary>
    Private Sub addSlotCurves(slots As DataTable, callSign As String, curveColor As Color)
        Dim PP As New PointPairList
        Dim PPcum As New PointPairList
        For Each row As DataRow In slots.Rows
            Dim sTime = WC.calculateFromTime(row("Time")).ToOADate
            PP.Add(sTime, row("Nspots"))
            PPcum.Add(sTime, row("Ncum"))
        Next

        Dim LI As LineItem = zg_Slots.GraphPane.AddCurve("Spots " + callSign, PP, curveColor, SymbolType.Square)
        LI.Symbol.Size = 3
        LI.Symbol.Fill = New Fill(curveColor)
        LI.Line.IsVisible = False

        LI = zg_Slots.GraphPane.AddCurve("Total " + callSign, PPcum, curveColor, SymbolType.None)
        LI.IsY2Axis = True
    End Sub

    ''' <summary>
    ''' Main and compare plots share their scales: distance in whole 1000 km, spot count in whole
    ''' tens (ten rings), SNR -30 to 20 dB as the rings of DrawPolarGrid.
    ''' </summary>
    Private Sub drawAzimuth()
        Dim maxD As Integer = 0
        Dim maxN As Integer = 0
        Dim tables As New List(Of DataTable) From {azimuth_Table_Main}
        If sysSet.doCompare Then tables.Add(azimuth_Table_Comp)
        For Each tbl In tables
            For Each row As DataRow In tbl.Rows
                maxD = Math.Max(maxD, row("Distance"))
                maxN = Math.Max(maxN, row("Spotcount"))
            Next
        Next
        maxD = Math.Ceiling(maxD / 1000) * 1000
        maxN = Math.Ceiling(maxN / 10) * 10

        plotAzimuth(azimuth_Table_Main, MainCall, pb_DistAzim, pb_SNRAzim, pb_NspotsAzim, maxD, maxN)
        pb_DistAzimComp.Visible = sysSet.doCompare
        pb_SNRAzimComp.Visible = sysSet.doCompare
        pb_NspotsAzimComp.Visible = sysSet.doCompare
        If sysSet.doCompare Then plotAzimuth(azimuth_Table_Comp, CompCall, pb_DistAzimComp, pb_SNRAzimComp, pb_NspotsAzimComp, maxD, maxN)
    End Sub

    ''' <summary>
    ''' The plot functions draw on the PictureBox's screen, so each grid is painted first.
    ''' </summary>
    Private Sub plotAzimuth(tbl As DataTable, callSign As String, pbDist As PictureBox, pbSNR As PictureBox, pbN As PictureBox, maxD As Integer, maxN As Integer)
        showGrid(pbDist, "Distance " + callSign, 0, maxD, " km", Color.Red)
        showGrid(pbSNR, "SNR avg " + callSign, -30, 20, " dB", Color.Blue)
        showGrid(pbN, "Spots " + callSign, 0, maxN, "", Color.Green)
        For Each row As DataRow In tbl.Rows
            WC.plotDistAzimGraph(pbDist, 0, maxD, row("Distance"), row("Azimuth"))
            WC.plotSNRAzimGraph(pbSNR, -30, 20, row("SNRavg"), row("Azimuth"))
            WC.plotNPLOTSAzimGraph(pbN, 0, maxN, row("Spotcount"), row("Azimuth"))
        Next
    End Sub

    Private Sub showGrid(pb As PictureBox, title As String, scaleMin As Integer, scaleMax As Integer, units As String, textColor As Color)
        If pb.Image IsNot Nothing Then pb.Image.Dispose()
        pb.Image = WC.DrawPolarGrid(pb.Width, pb.Height, title, scaleMin, scaleMax, units, textColor)
        pb.Refresh()
    End Sub
End Class
