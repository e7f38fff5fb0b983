''' <summary>
''' Shows WSPR spot activity as dots on seventeen per-band world maps, with one PictureBox and one
''' count label per band. InitMaps loads a fresh copy of the map image into every box.
''' Timer_Activity_Update then calls processAll, which checks the RX and TX radio buttons, walks the
''' matching per-band DataTables, and passes each row's Lon and Lat through plotLonLat to
''' plotRectangle. Dots are painted onto the screen surface rather than into the images, so
''' reloading the maps wipes them. The radio handlers and btn_Update start the timer with a 250 ms
''' first tick, and each tick then resets it to 10 s.
''' </summary>
Public Class WSPR_Activity
    ''' <summary>
    ''' Scratch row shared by every plotting loop; it holds only the row currently being plotted and
    ''' carries nothing between calls.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Stays False until InitMaps has run once from Load, so CheckedChanged events raised while the
    ''' form is still being set up return before reloading any map.
    ''' </summary>
    Dim mapsReady As Boolean = False
    Private Sub WSPR_Activity_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Only blank maps are shown here; no dots appear until the timer ticks, and the radio
        ' handlers or btn_Update start it.
        InitMaps()

    End Sub

    ''' <summary>
    ''' Gives every band its own fresh map Image from currentMap, which also clears all dots drawn
    ''' so far. Image.FromFile keeps the file open while the Image lives, so the previous Images are
    ''' disposed first.
    ''' </summary>
    Private Sub InitMaps()
        ' On the first call the boxes have no Image yet, so the null check skips disposal.
        For Each pb In {pb_LF, pb_MF, pb_160m, pb_80m, pb_60m, pb_40m, pb_30m, pb_20m, pb_17m, pb_15m, pb_12m, pb_10m, pb_6m, pb_4m, pb_2m, pb_70cm, pb_23cm}
            If pb.Image IsNot Nothing Then pb.Image.Dispose()
        Next
        ' Each FromFile call opens currentMap separately, giving every band an independent Image.
        ' StretchImage makes the picture fill the control, which plotLonLat relies on because it
        ' scales by the control's size, not the image's.
        pb_LF.Image = Image.FromFile(currentMap)
        pb_LF.SizeMode = PictureBoxSizeMode.StretchImage
        pb_MF.Image = Image.FromFile(currentMap)
        pb_MF.SizeMode = PictureBoxSizeMode.StretchImage
        pb_160m.Image = Image.FromFile(currentMap)
        pb_160m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_80m.Image = Image.FromFile(currentMap)
        pb_80m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_60m.Image = Image.FromFile(currentMap)
        pb_60m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_40m.Image = Image.FromFile(currentMap)
        pb_40m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_30m.Image = Image.FromFile(currentMap)
        pb_30m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_20m.Image = Image.FromFile(currentMap)
        pb_20m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_17m.Image = Image.FromFile(currentMap)
        pb_17m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_15m.Image = Image.FromFile(currentMap)
        pb_15m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_12m.Image = Image.FromFile(currentMap)
        pb_12m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_10m.Image = Image.FromFile(currentMap)
        pb_10m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_6m.Image = Image.FromFile(currentMap)
        pb_6m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_4m.Image = Image.FromFile(currentMap)
        pb_4m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_2m.Image = Image.FromFile(currentMap)
        pb_2m.SizeMode = PictureBoxSizeMode.StretchImage
        pb_70cm.Image = Image.FromFile(currentMap)
        pb_70cm.SizeMode = PictureBoxSizeMode.StretchImage
        pb_23cm.Image = Image.FromFile(currentMap)
        pb_23cm.SizeMode = PictureBoxSizeMode.StretchImage
        ' The timer tick rewrites this label too, so later values of periodStartStr and
        ' periodEndStr show up without a reload.
        lbl_Period.Text = "Start time : " + periodStartStr + vbCrLf + "End time :  " + periodEndStr
        ' Set only after every map has loaded, so if a FromFile call throws, mapsReady keeps its
        ' previous value.
        mapsReady = True
    End Sub

    ''' <summary>
    ''' Nothing is cleared here; only InitMaps wipes dots, so repeated calls paint the same points
    ''' again on top of those already on screen.
    ''' </summary>
    Private Sub processAll()
        If Radio_RX.Checked Then
            plotMapRX()
        End If

        If Radio_TX.Checked Then
            plotMapTX()
        End If
    End Sub

    ''' <summary>
    ''' Plots every row of each band's RX table in red onto that band's map and puts the band name
    ''' and row count in its label. An empty table skips the loop (0 To -1), and the label shows 0.
    ''' A Lon or Lat that is DBNull or not convertible makes CType throw, which stops the remaining
    ''' bands for that call.
    ''' </summary>
    Private Sub plotMapRX()
        Dim i As Integer

        ' Rows are read by index into the shared dr field; the same block repeats for every band
        ' below, with only the table, box and label changing.
        For i = 0 To Tbl_Activity_LF_RX.Rows.Count - 1
            dr = Tbl_Activity_LF_RX.Rows.Item(i)
            plotLonLat(pb_LF, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_LF.Text = "LF" + vbCrLf + Tbl_Activity_LF_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_MF_RX.Rows.Count - 1
            dr = Tbl_Activity_MF_RX.Rows.Item(i)
            plotLonLat(pb_MF, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_MF.Text = "MF" + vbCrLf + Tbl_Activity_MF_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_160m_RX.Rows.Count - 1
            dr = Tbl_Activity_160m_RX.Rows.Item(i)
            plotLonLat(pb_160m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_160m.Text = "160m" + vbCrLf + Tbl_Activity_160m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_80m_RX.Rows.Count - 1
            dr = Tbl_Activity_80m_RX.Rows.Item(i)
            plotLonLat(pb_80m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_80m.Text = "80m" + vbCrLf + Tbl_Activity_80m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_60m_RX.Rows.Count - 1
            dr = Tbl_Activity_60m_RX.Rows.Item(i)
            plotLonLat(pb_60m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_60m.Text = "60m" + vbCrLf + Tbl_Activity_60m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_40m_RX.Rows.Count - 1
            dr = Tbl_Activity_40m_RX.Rows.Item(i)
            plotLonLat(pb_40m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_40m.Text = "40m" + vbCrLf + Tbl_Activity_40m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_30m_RX.Rows.Count - 1
            dr = Tbl_Activity_30m_RX.Rows.Item(i)
            plotLonLat(pb_30m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_30m.Text = "30m" + vbCrLf + Tbl_Activity_30m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_20m_RX.Rows.Count - 1
            dr = Tbl_Activity_20m_RX.Rows.Item(i)
            plotLonLat(pb_20m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_20m.Text = "20m" + vbCrLf + Tbl_Activity_20m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_17m_RX.Rows.Count - 1
            dr = Tbl_Activity_17m_RX.Rows.Item(i)
            plotLonLat(pb_17m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_17m.Text = "17m" + vbCrLf + Tbl_Activity_17m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_15m_RX.Rows.Count - 1
            dr = Tbl_Activity_15m_RX.Rows.Item(i)
            plotLonLat(pb_15m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_15m.Text = "15m" + vbCrLf + Tbl_Activity_15m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_12m_RX.Rows.Count - 1
            dr = Tbl_Activity_12m_RX.Rows.Item(i)
            plotLonLat(pb_12m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_12m.Text = "12m" + vbCrLf + Tbl_Activity_12m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_10m_RX.Rows.Count - 1
            dr = Tbl_Activity_10m_RX.Rows.Item(i)
            plotLonLat(pb_10m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_10m.Text = "10m" + vbCrLf + Tbl_Activity_10m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_6m_RX.Rows.Count - 1
            dr = Tbl_Activity_6m_RX.Rows.Item(i)
            plotLonLat(pb_6m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_6m.Text = "6m" + vbCrLf + Tbl_Activity_6m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_4m_RX.Rows.Count - 1
            dr = Tbl_Activity_4m_RX.Rows.Item(i)
            plotLonLat(pb_4m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_4m.Text = "4m" + vbCrLf + Tbl_Activity_4m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_2m_RX.Rows.Count - 1
            dr = Tbl_Activity_2m_RX.Rows.Item(i)
            plotLonLat(pb_2m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_2m.Text = "2m" + vbCrLf + Tbl_Activity_2m_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_70cm_RX.Rows.Count - 1
            dr = Tbl_Activity_70cm_RX.Rows.Item(i)
            plotLonLat(pb_70cm, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_70cm.Text = "70cm" + vbCrLf + Tbl_Activity_70cm_RX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_23cm_RX.Rows.Count - 1
            dr = Tbl_Activity_23cm_RX.Rows.Item(i)
            plotLonLat(pb_23cm, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "RX")
        Next
        lbl_23cm.Text = "23cm" + vbCrLf + Tbl_Activity_23cm_RX.Rows.Count.ToString
    End Sub

    ''' <summary>
    ''' Same as plotMapRX, but it reads the TX tables and draws light green dots. It writes the same
    ''' band labels, so the counts shown are from whichever mode ran last.
    ''' </summary>
    Private Sub plotMapTX()
        Dim i As Integer
        For i = 0 To Tbl_Activity_LF_TX.Rows.Count - 1
            dr = Tbl_Activity_LF_TX.Rows.Item(i)
            plotLonLat(pb_LF, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_LF.Text = "LF" + vbCrLf + Tbl_Activity_LF_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_MF_TX.Rows.Count - 1
            dr = Tbl_Activity_MF_TX.Rows.Item(i)
            plotLonLat(pb_MF, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_MF.Text = "MF" + vbCrLf + Tbl_Activity_MF_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_160m_TX.Rows.Count - 1
            dr = Tbl_Activity_160m_TX.Rows.Item(i)
            plotLonLat(pb_160m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_160m.Text = "160m" + vbCrLf + Tbl_Activity_160m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_80m_TX.Rows.Count - 1
            dr = Tbl_Activity_80m_TX.Rows.Item(i)
            plotLonLat(pb_80m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_80m.Text = "80m" + vbCrLf + Tbl_Activity_80m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_60m_TX.Rows.Count - 1
            dr = Tbl_Activity_60m_TX.Rows.Item(i)
            plotLonLat(pb_60m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_60m.Text = "60m" + vbCrLf + Tbl_Activity_60m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_40m_TX.Rows.Count - 1
            dr = Tbl_Activity_40m_TX.Rows.Item(i)
            plotLonLat(pb_40m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_40m.Text = "40m" + vbCrLf + Tbl_Activity_40m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_30m_TX.Rows.Count - 1
            dr = Tbl_Activity_30m_TX.Rows.Item(i)
            plotLonLat(pb_30m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_30m.Text = "30m" + vbCrLf + Tbl_Activity_30m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_20m_TX.Rows.Count - 1
            dr = Tbl_Activity_20m_TX.Rows.Item(i)
            plotLonLat(pb_20m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_20m.Text = "20m" + vbCrLf + Tbl_Activity_20m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_17m_TX.Rows.Count - 1
            dr = Tbl_Activity_17m_TX.Rows.Item(i)
            plotLonLat(pb_17m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_17m.Text = "17m" + vbCrLf + Tbl_Activity_17m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_15m_TX.Rows.Count - 1
            dr = Tbl_Activity_15m_TX.Rows.Item(i)
            plotLonLat(pb_15m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_15m.Text = "15m" + vbCrLf + Tbl_Activity_15m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_12m_TX.Rows.Count - 1
            dr = Tbl_Activity_12m_TX.Rows.Item(i)
            plotLonLat(pb_12m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_12m.Text = "12m" + vbCrLf + Tbl_Activity_12m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_10m_TX.Rows.Count - 1
            dr = Tbl_Activity_10m_TX.Rows.Item(i)
            plotLonLat(pb_10m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_10m.Text = "10m" + vbCrLf + Tbl_Activity_10m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_6m_TX.Rows.Count - 1
            dr = Tbl_Activity_6m_TX.Rows.Item(i)
            plotLonLat(pb_6m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_6m.Text = "6m" + vbCrLf + Tbl_Activity_6m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_4m_TX.Rows.Count - 1
            dr = Tbl_Activity_4m_TX.Rows.Item(i)
            plotLonLat(pb_4m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_4m.Text = "4m" + vbCrLf + Tbl_Activity_4m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_2m_TX.Rows.Count - 1
            dr = Tbl_Activity_2m_TX.Rows.Item(i)
            plotLonLat(pb_2m, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_2m.Text = "2m" + vbCrLf + Tbl_Activity_2m_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_70cm_TX.Rows.Count - 1
            dr = Tbl_Activity_70cm_TX.Rows.Item(i)
            plotLonLat(pb_70cm, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_70cm.Text = "70cm" + vbCrLf + Tbl_Activity_70cm_TX.Rows.Count.ToString

        For i = 0 To Tbl_Activity_23cm_TX.Rows.Count - 1
            dr = Tbl_Activity_23cm_TX.Rows.Item(i)
            plotLonLat(pb_23cm, CType(dr.Item("Lon"), Single), CType(dr.Item("Lat"), Single), "TX")
        Next
        lbl_23cm.Text = "23cm" + vbCrLf + Tbl_Activity_23cm_TX.Rows.Count.ToString
    End Sub

    ''' <summary>
    ''' Converts longitude and latitude to pixels with a plain equirectangular mapping over the
    ''' control's full size: longitude -180..180 spans 0..Width left to right, and latitude 90..-90
    ''' spans 0..Height top to bottom. For a 720x360 box, lon 0 gives x = 180/360*720 = 360, and lat
    ''' 45 gives y = 360 - 135/180*360 = 90.
    ''' </summary>
    Private Sub plotLonLat(ByVal Map As PictureBox, ByVal lon As Single, ByVal lat As Single, ByVal PlotType As String)
        ' CInt rounds to the nearest integer, ties to even; lon 180 yields x equal to Width, one
        ' pixel past the last column.
        Dim x As Integer = CInt((lon + 180.0F) / 360.0F * Map.Size.Width)
        ' Screen y grows downward, so the scaled latitude is subtracted from Height to put north
        ' at the top.
        Dim y As Integer = CInt(Map.Size.Height - ((lat + 90.0F) / 180.0F * Map.Size.Height))
        plotRectangle(Map, x, y, PlotType)
    End Sub

    ''' <summary>
    ''' Draws one dot whose colour is chosen by PT: red for RX, light green for TX, white for TXRX.
    ''' </summary>
    Private Sub plotRectangle(ByVal PlotMap As PictureBox, ByVal x As Integer, ByVal y As Integer,
                              ByVal PT As String)
        ' A 1x1 rectangle outlined with a 2-pixel pen and then filled gives a dot a few pixels
        ' across near (x, y).
        Dim bmpSize As Integer = 1
        ' CreateGraphics paints on the control's current screen surface, not into its Image.
        ' Anything that repaints the PictureBox, such as InitMaps assigning a new Image, erases
        ' these dots.
        Dim g As Graphics = PlotMap.CreateGraphics()
        Dim r As New Rectangle(x, y, bmpSize, bmpSize)
        Dim pl As Pen
        Dim kleur As Color
        Dim sBrush As SolidBrush
        ' Any other PT leaves kleur as the default Color, whose alpha is zero, so the dot is drawn
        ' fully transparent.
        Select Case PT
            Case "RX"
                kleur = Color.Red
            Case "TX"
                kleur = Color.LightGreen
            Case "TXRX"
                kleur = Color.White
        End Select
        pl = New Pen(kleur, 2)
        sBrush = New SolidBrush(kleur)
        g.DrawRectangle(pl, r)
        g.FillRectangle(sBrush, r)
        ' A new pen, brush and Graphics are created for every dot and wrap GDI+ resources, so each
        ' is disposed straight after use.
        pl.Dispose()
        sBrush.Dispose()
        g.Dispose()
    End Sub

    Private Sub Radio_RX_CheckedChanged(sender As Object, e As EventArgs) Handles Radio_RX.CheckedChanged
        ' Once the form is set up, a mode change clears all dots and schedules a redraw a quarter
        ' second later.
        If Not mapsReady Then Exit Sub
        InitMaps()
        ' The short 250 ms interval makes the first redraw come almost at once; the tick handler
        ' then stretches the interval to 10 s.
        Timer_Activity_Update.Interval = 250
        Timer_Activity_Update.Enabled = True
    End Sub

    Private Sub Radio_TX_CheckedChanged(sender As Object, e As EventArgs) Handles Radio_TX.CheckedChanged
        ' Same as the RX handler: wipe the maps and schedule a quick redraw for the new mode.
        If Not mapsReady Then Exit Sub
        InitMaps()
        Timer_Activity_Update.Interval = 250
        Timer_Activity_Update.Enabled = True
    End Sub

    Private Sub Radio_TXRX_CheckedChanged(sender As Object, e As EventArgs)
        If Not mapsReady Then Exit Sub
        InitMaps()
        Timer_Activity_Update.Interval = 250
        Timer_Activity_Update.Enabled = True
    End Sub

    Private Sub Timer_Activity_Update_Tick(sender As Object, e As EventArgs) Handles Timer_Activity_Update.Tick

        ' Redraws without clearing, so dots land on top of those already present; the period label
        ' is refreshed afterwards.
        processAll()

        lbl_Period.Text = "Start time : " + periodStartStr + vbCrLf + "End time :   " + periodEndStr

        ' After the quick first tick the timer settles into a 10-second redraw cycle until a
        ' handler sets 250 again.
        Timer_Activity_Update.Interval = 10000

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub btn_Update_Click(sender As Object, e As EventArgs) Handles btn_Update.Click
        ' Forces an early redraw without clearing the maps: the next tick comes after 250 ms, and
        ' then the tick handler returns the interval to 10 s.
        Timer_Activity_Update.Interval = 250
        Timer_Activity_Update.Enabled = True
    End Sub

End Class
