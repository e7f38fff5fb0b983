Imports ZedGraph
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Globalization

Public Class LongTerm
    Dim WC As New Class_WSPR_Calculations
    Dim RQ As New Class_Run_WSPR_Queries
    Dim Col As DataColumn
    ''' <summary>
    ''' One row per spot, with the columns made by DefineLongTermTable; getData clears it and
    ''' splitLine refills it on each refresh.
    ''' </summary>
    Dim longTermTable As New DataTable
    Dim reportersTable As New DataTable
    Dim queryURL, resultStr, spotsStr As String
    Dim reportersStr As String
    Dim resultInt As Integer
    ''' <summary>
    ''' A daily sunspot value; both places that build one set SmoothedSSN to 0.
    ''' </summary>
    Public Class SunspotRecord
        Public Property DateUTC As DateTime
        Public Property SSN As Integer
        Public Property SmoothedSSN As Double
    End Class

    ''' <summary>
    ''' Holds the merged, date-sorted result of GetSunspotsAsync from the last refresh; the overlay
    ''' itself is drawn from SSNnumbers.
    ''' </summary>
    Private SunSpotDataList As New List(Of SunspotRecord)
    ' The space weather fetch of the last refresh; getData awaits it before drawing the overlay.
    Private spaceWeather As Task = Task.CompletedTask
    Dim dr As DataRow
    Dim LI, LIssn, LIkp, LIap As LineItem
    ''' <summary>
    ''' Point lists for the reporter curve being built and for the three overlays; selection
    ''' handlers clear all four before the next refresh.
    ''' </summary>
    Dim PP, PPssn, PPkp, PPap As New PointPairList
    Dim SpotColor As Color
    Dim spotLine As String
    Dim pattern As String
    ''' <summary>
    ''' Shared loop counter: plotReporterCurves advances it and getData resets it and reuses it as
    ''' its For variable.
    ''' </summary>
    Dim i As Integer = 0
    ''' <summary>
    ''' Stays False until the end of LongTerm_Load, so the SelectedIndexChanged and ValueChanged
    ''' handlers fired while Load sets the controls neither clear the graph nor save settings.
    ''' </summary>
    Dim LTformReady As Boolean
    ''' <summary>
    ''' GetKpAp downloads this file.
    ''' </summary>
    Const GFZ_URL As String = "https://www-app3.gfz-potsdam.de/kp_index/Kp_ap_since_1932.txt"
    Private Shared SILSO_URL As String = "https://www.sidc.be/SILSO/DATA/SN_d_tot_V2.0.txt"
    Private Shared SWPC_SUNSPOT_URL As String = "https://services.swpc.noaa.gov/json/solar-cycle/swpc_observed_ssn.json"
    ''' <summary>
    ''' GetHistoricAp downloads this file.
    ''' </summary>
    Private Shared GFZ_KA_URL As String = "https://kp.gfz-potsdam.de/fileadmin/kp-ap-data/Kp_ap_since_1932.txt"

    ''' <summary>
    ''' One Kp/Ap sample; Definitive is True only when the tenth field of the source line is "1".
    ''' </summary>
    Public Class KpRecord
        Public Property TimeUTC As DateTime
        Public Property Kp As Double
        Public Property Ap As Integer
        Public Property Definitive As Boolean
    End Class


    Public Class ApRecord
        Public Property DateUTC As DateTime
        Public Property Ap As Integer
    End Class


    ''' <summary>
    ''' Maps the JSON keys "Obsdate" and "swpc_ssn" onto these properties when GetSunspotsAsync
    ''' deserializes the observed sunspot list.
    ''' </summary>
    Public Class SWPCSunspot
        <JsonProperty("Obsdate")>
        Public Property ObsDate() As DateTime

        <JsonProperty("swpc_ssn")>
        Public Property SSN() As Integer


    End Class

    ''' <summary>
    ''' Closes the log window together with this form, but only if it is showing.
    ''' </summary>
    Private Sub LongTerm_Closing(sender As Object, e As EventArgs) Handles MyBase.Closing
        If LTlog.Visible = True Then
            LTlog.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds the controls and restores the saved selections, but never queries the web service;
    ''' the first data only arrives when Refresh is pressed.
    ''' </summary>
    Private Sub LongTerm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LTformReady = False

        cbo_CallSign.Items.Add(MainCall)
        cbo_CallSign.Items.Add(CompCall)
        prepareGraph()
        DefineLongTermTable()

        fillBandsList()
        cbo_HamBands.SelectedIndex = 3

        ' The "m" interval of DateAdd is months, so the range defaults to the last month up to
        ' now.
        DTP_startDate.Value = DateAdd("m", -1, Now)
        DTP_endDate.Value = Now


        btn_Refresh.BackColor = Color.LightGreen
        ' don't do initial refresh here. This is to prevent accidentally hitting the web service.
        Try
            ' A stored index that no longer fits a list throws, and the empty Catch then leaves
            ' the defaults set above (band index 3, start one month back).
            cbo_2Yaxis.SelectedIndex = sysSet.LT_selSunData
            cbo_CallSign.SelectedIndex = sysSet.LT_selCallSign
            cbo_HamBands.SelectedIndex = sysSet.LT_band     ' must be called before DTP
            ' A start date that was never stored has a year far below 1990 and is ignored, so the
            ' one-month default stays.
            If Year(sysSet.LT_selStartDate) > 1990 Then
                DTP_startDate.Value = sysSet.LT_selStartDate
            End If
        Catch ex As Exception

        End Try

        ' Matches the Y2 scale to the restored overlay: 500 for sunspot number and Ap, 20 for Kp;
        ' index 0 keeps the 500 set in prepareGraph.
        Select Case cbo_2Yaxis.SelectedIndex
            Case 1  'Sunspot number
                ZGLT.GraphPane.Y2Axis.Scale.Max = 500
            Case 2  'K number
                ZGLT.GraphPane.Y2Axis.Scale.Max = 20
            Case 3  'A number
                ZGLT.GraphPane.Y2Axis.Scale.Max = 500
            Case Else

        End Select


        ZGLT.GraphPane.Title.Text = "Long term propagation for : " + cbo_CallSign.Text + " on " & cbo_HamBands.SelectedItem
        ZGLT.GraphPane.AxisChange()
        ZGLT.Refresh()
        Application.DoEvents()
        LTformReady = True
    End Sub

    ''' <summary>
    ''' Item order is significant: getData turns the selected index into a band number by position,
    ''' so adding or moving an item shifts every band.
    ''' </summary>
    Private Sub fillBandsList()
        cbo_HamBands.Items.Add("Low Freq")
        cbo_HamBands.Items.Add("Mid Freq")
        cbo_HamBands.Items.Add("160 mtr.")
        cbo_HamBands.Items.Add("80 mtr.")
        cbo_HamBands.Items.Add("60 mtr.")
        cbo_HamBands.Items.Add("40 mtr.")
        cbo_HamBands.Items.Add("30 mtr.")
        cbo_HamBands.Items.Add("20 mtr.")
        cbo_HamBands.Items.Add("17 mtr.")
        cbo_HamBands.Items.Add("15 mtr.")
        cbo_HamBands.Items.Add("12 mtr.")
        cbo_HamBands.Items.Add("10 mtr.")
        cbo_HamBands.Items.Add("6 mtr.")
        cbo_HamBands.Items.Add("4 mtr.")
        cbo_HamBands.Items.Add("2 mtr.")
        cbo_HamBands.Items.Add("70 cm")
        cbo_HamBands.Items.Add("23 cm")
    End Sub


    ''' <summary>
    ''' Scans every row of longTermTable for the given reporter. The match is exact and case-sensitive,
    ''' and the result is empty when nothing matches.
    ''' </summary>
    Public Function GetCheckedRowsNR(reporter As String) As PointPairList
        Dim P As New PointPairList
        Dim dr As DataRow

        Dim timeStr As String
        Dim spotTime As DateTime
        Dim spotTimeOADate As Double
        Dim spotSNR As Integer

        ' The For uses the class field i rather than a local variable.
        For i = 0 To longTermTable.Rows.Count - 1
            dr = longTermTable.Rows(i)
            If dr.Item("Reporter") = reporter Then
                ' Joins the stored date and time strings back into a single timestamp, e.g.
                ' "05-Mar-24" and "13:02:00" give "05-Mar-24 13:02:00".
                timeStr = dr.Item("Date") & " " & dr.Item("time")
                spotTime = DateTime.Parse(timeStr, cultureInfo)
                ' The X value is the OLE Automation date, the same scale XDate uses on the date
                ' axis set up in prepareGraph.
                spotTimeOADate = spotTime.ToOADate

                spotSNR = dr.Item("SNR")

                P.Add(spotTimeOADate, spotSNR)

            End If
        Next

        Return P

    End Function

    ''' <summary>
    ''' Gives each reporter curve a random colour whose channels are kept between 20 and 249, so no
    ''' curve is near black or white.
    ''' </summary>
    Private Function makeRGB() As Color
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer

        Dim iBegin As Integer = 20
        Dim iEnd As Integer = 250

        Randomize()
        ' Rnd returns a value from 0 up to but not including 1, so this is 230 * Rnd + 20
        ' truncated; for example, Rnd = 0.5 gives 135.
        r = Int((iEnd - iBegin) * Rnd() + iBegin)
        Randomize()
        g = Int((iEnd - iBegin) * Rnd() + iBegin)
        Randomize()
        b = Int((iEnd - iBegin) * Rnd() + iBegin)

        makeRGB = Color.FromArgb(r, g, b)

    End Function
    ''' <summary>
    ''' Parses one CSV spot line in the field order of the spot query: reporter, date, time, SNR.
    ''' </summary>
    Private Sub splitLine(L As String)
        Dim dr As DataRow
        Dim lAR() As String

        ' A line with fewer than four comma-separated fields makes the lAR indexing below throw.
        lAR = L.Split(",")
        dr = longTermTable.NewRow
        dr.Item("Reporter") = lAR(0)
        dr.Item("Date") = lAR(1)
        dr.Item("Time") = lAR(2)
        dr.Item("SNR") = lAR(3)
        longTermTable.Rows.Add(dr)

    End Sub
    ''' <summary>
    ''' Creates the four columns of longTermTable once, at load; every column is read-only and not
    ''' unique, so the same reporter or time can appear in many rows.
    ''' </summary>
    Private Sub DefineLongTermTable()


        Col = New DataColumn()
        Col.DataType = Type.GetType("System.String")
        Col.ColumnName = "Date"
        Col.ReadOnly = True
        Col.Unique = False
        longTermTable.Columns.Add(Col)

        Col = New DataColumn()
        Col.DataType = Type.GetType("System.String")
        Col.ColumnName = "Time"
        Col.ReadOnly = True
        Col.Unique = False
        longTermTable.Columns.Add(Col)

        Col = New DataColumn()
        Col.DataType = Type.GetType("System.String")
        Col.ColumnName = "Reporter"
        Col.ReadOnly = True
        Col.Unique = False
        longTermTable.Columns.Add(Col)

        Col = New DataColumn()
        Col.DataType = Type.GetType("System.Int32")
        Col.ColumnName = "SNR"
        Col.ReadOnly = True
        Col.Unique = False
        longTermTable.Columns.Add(Col)

    End Sub
    ''' <summary>
    ''' Sets the initial look of the graph and its time window from the start and end date/time
    ''' stored in sysSet; Refresh later replaces the window with the date picker range.
    ''' </summary>
    Private Sub prepareGraph()
        Dim GP As GraphPane
        Dim fs As Integer

        ' TimeFromStr, TimeToStr, TimeFrom and TimeTo are shared values; btn_Refresh_Click
        ' overwrites them with the picked dates.
        TimeFromStr = Format(sysSet.startDate, "yyyy-MM-dd") + " " + sysSet.startTimeStr
        TimeToStr = Format(sysSet.endDate, "yyyy-MM-dd") + " " + sysSet.endTimeStr
        TimeFrom = WC.calculateFromTime(TimeFromStr)
        TimeTo = WC.calculateToTime(TimeToStr)

        fs = 7

        GP = ZGLT.GraphPane

        GP.Title.Text = "Long term propagation for : " + cbo_CallSign.Text + " on " & cbo_HamBands.SelectedItem
        GP.Title.FontSpec.Size = fs
        GP.Legend.FontSpec.Size = fs
        GP.XAxis.Title.Text = "Date & time"
        GP.YAxis.Title.Text = "SNR in dB"


        GP.XAxis.Type = AxisType.Date
        GP.XAxis.Scale.FontSpec.Size = fs
        GP.XAxis.Scale.FontSpec.Angle = 90
        GP.XAxis.Type = AxisType.Date
        GP.XAxis.Scale.Format = "dd-MMM-yy HH:mm:ss"

        ' One major tick per hour; ZedGraph's AxisChange may widen this for long ranges.
        GP.XAxis.Scale.MajorUnit = DateUnit.Hour
        GP.XAxis.Scale.MajorStep = 1

        GP.XAxis.Scale.Min = New XDate(TimeFrom)
        GP.XAxis.Scale.Max = New XDate(TimeTo)

        GP.YAxis.Type = AxisType.Linear
        ' The SNR axis runs from -70 to +30 dB; the second axis holds the space weather overlay,
        ' from 0 to 500 unless a selection handler lowers the maximum.
        GP.YAxis.Scale.Max = 30
        GP.YAxis.Scale.Min = -70
        GP.YAxis.Scale.FontSpec.Size = fs
        GP.YAxis.Title.FontSpec.Size = fs

        GP.XAxis.Scale.FontSpec.Size = fs
        GP.XAxis.Title.FontSpec.Size = fs

        GP.Y2Axis.Type = AxisType.Linear
        GP.Y2Axis.Scale.Max = 500
        GP.Y2Axis.Scale.Min = 0
        GP.Y2Axis.IsVisible = True
        GP.Y2Axis.Title.FontSpec.Size = fs
        GP.Y2Axis.Scale.FontSpec.Size = fs
        GP.Y2Axis.Title.FontSpec.Size = fs

        GP.XAxis.Scale.FontSpec.Size = fs
        GP.XAxis.Title.FontSpec.Size = fs

        GP.YAxis.Scale.FontSpec.Size = fs
        GP.YAxis.Title.FontSpec.Size = fs

        GP.Fill.Color = Color.AntiqueWhite


        GP.Chart.Fill.Color = Color.LightGray

        ZGLT.GraphPane.AxisChange()
        ZGLT.Refresh()

        GP = ZGLT.GraphPane
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Drives one full refresh: it clears the shared space weather tables, starts their download,
    ''' widens the X axis to whole days and hands off to getData.
    ''' </summary>
    Private Sub btn_Refresh_Click(sender As Object, e As EventArgs) Handles btn_Refresh.Click
        ' These tables must be emptied before GetSpaceWeather adds rows, or each refresh would
        ' append to the last.
        SSNnumbers.Clear()
        KAnumbers.Clear()

        ' Not awaited here; the task is stored so that getData can await it just before it draws
        ' the overlay, while the two spot queries run meanwhile. The historic sunspot file is
        ' still downloaded before this line returns, because an Async function runs synchronously
        ' up to its first Await.
        spaceWeather = GetSpaceWeather()
        ' Whole days are taken, e.g. picking the 1st to the 3rd gives 00:00:00 on the 1st through
        ' 23:59:59 on the 3rd, the same bounds the spot queries use.
        TimeFromStr = Format(DTP_startDate.Value, "yyyy-MM-dd") + " 00:00:00"
        TimeToStr = Format(DTP_endDate.Value, "yyyy-MM-dd") + " 23:59:59"

        TimeFrom = WC.calculateFromTime(TimeFromStr)
        TimeTo = WC.calculateToTime(TimeToStr)
        ZGLT.GraphPane.XAxis.Scale.Min = New XDate(TimeFrom)
        ZGLT.GraphPane.XAxis.Scale.Max = New XDate(TimeTo)

        ZGLT.GraphPane.AxisChange()
        ZGLT.Refresh()

        lst_Reporters.Items.Clear()

        Call LTlog.Show()

        ' getData is an Async Sub, so this call returns at its first Await and the button text
        ' shows progress.
        getData()


    End Sub

    Private Sub cbo_CallSign_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_CallSign.SelectedIndexChanged
        ' The GoTo skips everything, including the settings save, while the form is still loading.
        If LTformReady = False Then GoTo jump2
        ZGLT.GraphPane.Title.Text = "Long term propagation for : " + cbo_CallSign.Text + " on " & cbo_HamBands.SelectedItem
        ZGLT.GraphPane.AxisChange()
        ZGLT.Refresh()
        sysSet.LT_selCallSign = cbo_CallSign.SelectedIndex
        Call SaveINI()
jump2:

    End Sub

    ''' <summary>
    ''' A new band makes the plotted curves and overlay lists stale, so all of them are cleared
    ''' until the next refresh.
    ''' </summary>
    Private Sub cbo_HamBands_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_HamBands.SelectedIndexChanged
        If LTformReady = False Then GoTo jump1

        ZGLT.GraphPane.CurveList.Clear()
        PPap.Clear()
        PPkp.Clear()
        PPssn.Clear()
        PP.Clear()

        ZGLT.GraphPane.Title.Text = "Long term propagation for : " + cbo_CallSign.Text + " on " & cbo_HamBands.SelectedItem
        ZGLT.GraphPane.AxisChange()
        ZGLT.Refresh()
        sysSet.LT_band = cbo_HamBands.SelectedIndex
        Call SaveINI()
jump1:
    End Sub


    Private Sub EarlyWSPRStationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EarlyWSPRStationsToolStripMenuItem.Click
        EarlyTX.Show()

    End Sub


    ''' <summary>
    ''' Reads the daily sunspot text file and keeps the days between startTime and endTime, adding
    ''' each kept day both to the shared SSNnumbers table and to the returned list.
    ''' </summary>
    Private Shared Function GetHistoricSunspots(startTime As DateTime, endTime As DateTime) As List(Of SunspotRecord)
        Dim sunspotDataList As New List(Of SunspotRecord)
        Dim SSNrecord As DataRow

        Dim webclient As New WebClient()
        Dim sunspotData As String = webclient.DownloadString(SILSO_URL)

        ' Splits on line feeds only; lines starting with "#" are skipped as headers.
        Dim lines As String() = sunspotData.Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)


        For Each line As String In lines
            If line.StartsWith("#") Then ' Skip comments and header lines
                Continue For
            End If

            ' Fields are separated by any run of spaces or tabs; fields 0 to 2 give the date and
            ' field 4 gives the value.
            Dim entries As String() = line.Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)

            If entries.Length < 5 Then ' Skip lines with insufficient data
                Continue For
            End If

            Dim year As Integer = Integer.Parse(entries(0))
            Dim month As Integer = Integer.Parse(entries(1))
            Dim day As Integer = Integer.Parse(entries(2))

            Dim SSN As String = entries(4)
            ' A value of "-1" marks a day with no number and is skipped before Integer.Parse.
            If SSN = "-1" Then
                Continue For ' SSN value is not defined
            End If

            Dim sunSpot As Integer = Integer.Parse(SSN)

            ' DateTime comparisons ignore Kind, so the UTC midnight built here is compared by
            ' ticks with the picker values it is tested against.
            Dim dateUTC As New DateTime(year, month, day, 0, 0, 0, DateTimeKind.Utc)

            ' Check if sunspot data is within the specified time window
            If dateUTC >= startTime AndAlso dateUTC <= endTime Then

                ' The SSN column receives the original string; the overlay code reads it back
                ' through Val.
                SSNrecord = SSNnumbers.NewRow
                SSNrecord.Item("DateTime") = dateUTC
                SSNrecord.Item("SSN") = SSN
                SSNnumbers.Rows.Add(SSNrecord)

                sunspotDataList.Add(New SunspotRecord With {
                    .DateUTC = dateUTC,
                    .SSN = sunSpot,
                    .SmoothedSSN = 0 ' Set smoothed SSN to 0 as it is not provided in this data source
                })
            End If
        Next

        Return sunspotDataList
    End Function


    ''' <summary>
    ''' Downloads the Kp/Ap text file and keeps the samples inside the window, adding each to
    ''' KAnumbers as a side effect and returning them sorted by time.
    ''' </summary>
    Public Shared Function GetKpAp(startTime As DateTime, endTime As DateTime) As List(Of KpRecord)
        Dim result As New List(Of KpRecord)

        ' Download the GFZ Kp and Ap data
        Dim webclient As New WebClient()
        Dim GFZAppData As String = webclient.DownloadString(GFZ_URL)

        ' Split the data into lines and skip comments and header lines
        Dim lines As String() = GFZAppData.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)

        For Each line As String In lines
            ' ignore the rest of the header
            If line.StartsWith("#") Then
                Continue For
            End If

            Dim entries As String() = line.Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)

            ' Lines with fewer than ten whitespace-separated fields are skipped, since fields up
            ' to index 9 are read below.
            If entries.Length < 10 Then ' Skip lines with insufficient data

                Continue For
            End If

            Dim year As Integer = Integer.Parse(entries(0))
            Dim month As Integer = Integer.Parse(entries(1))
            Dim day As Integer = Integer.Parse(entries(2))
            ' The hour field is parsed with the invariant culture so a decimal point is read the
            ' same on every system locale.
            Dim hourFraction As Double = Double.Parse(entries(3), CultureInfo.InvariantCulture)
            Dim Kp As Double = Double.Parse(entries(7), CultureInfo.InvariantCulture)
            Dim Ap As Integer = Integer.Parse(entries(8))
            Dim definitive As Boolean = entries(9) = "1"

            ' Negative values, such as -1 placeholders, are dropped before they can reach the
            ' table.
            If Kp < 0 OrElse Ap < 0 Then ' Skip lines with negative Kp or Ap values
                Continue For
            End If

            ' CInt rounds to the nearest whole hour with halves going to the even number, so an
            ' hour field of 1.5 gives 02:00 and 4.5 gives 04:00.
            Dim timeUTC As New DateTime(year, month, day, CInt(hourFraction), 0, 0, DateTimeKind.Utc)

            ' Check if data is within the specified time window
            If timeUTC >= startTime AndAlso timeUTC <= endTime Then
                Dim dr As DataRow = KAnumbers.NewRow()
                dr.Item("DateTime") = timeUTC
                dr.Item("Kp") = Kp
                dr.Item("Ap") = Ap
                KAnumbers.Rows.Add(dr)


                result.Add(New KpRecord With {
                    .TimeUTC = timeUTC,
                    .Kp = Kp,
                    .Ap = Ap,
                    .Definitive = definitive
                })
            End If
        Next

        ' Sorted by time, although KAnumbers keeps the order of the file.
        Return result.OrderBy(Function(k) k.TimeUTC).ToList()

    End Function

    ''' <summary>
    ''' Reads daily Ap values by fixed column positions rather than by splitting on whitespace; the
    ''' result is sorted by date.
    ''' </summary>
    Public Shared Function GetHistoricAp(startTime As DateTime, endTime As DateTime) As List(Of ApRecord)
        Dim apDataList As New List(Of ApRecord)

        Dim webclient As New WebClient()
        Dim apData As String = webclient.DownloadString(GFZ_KA_URL)

        Dim lines As String() = apData.Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)

        For Each line As String In lines
            ' Lines shorter than 58 characters are skipped so that the Substring at index 55 with
            ' length 3 stays in range; a line of exactly 58 characters gives positions 55 to 57.
            If line.Length < 58 Then ' Skip lines with insufficient data
                Continue For
            End If

            ' The first eight characters must be a yyyyMMdd date, or ParseExact throws.
            Dim dateStr As String = line.Substring(0, 8)
            Dim dateUTC As DateTime = DateTime.ParseExact(dateStr, "yyyyMMdd", Nothing, DateTimeStyles.AssumeUniversal)

            ' A blank Ap field becomes the empty string after Trim and is skipped.
            Dim apStr As String = line.Substring(55, 3).Trim()
            If apStr = "" Then
                Continue For ' Ap value is not defined
            End If

            Dim Ap As Integer = Integer.Parse(apStr)
            ' Check if data is within the specified time window
            If dateUTC >= startTime.Date AndAlso dateUTC <= endTime.Date Then
                ' Only the date parts of the window are compared, so any value from the start day
                ' or the end day is kept whatever time the bounds carry.
                apDataList.Add(New ApRecord With {
                .DateUTC = dateUTC,
                .Ap = Ap
            })
            End If
        Next

        Return apDataList.OrderBy(Function(a) a.DateUTC).ToList()

    End Function


    ''' <summary>
    ''' Saves the new start date so that LongTerm_Load can restore it next time.
    ''' </summary>
    Private Sub DTP_startDate_ValueChanged(sender As Object, e As EventArgs) Handles DTP_startDate.ValueChanged
        If LTformReady = False Then GoTo jump3
        ZGLT.GraphPane.CurveList.Clear()
        PPap.Clear()
        PPkp.Clear()
        PPssn.Clear()
        PP.Clear()
        sysSet.LT_selStartDate = DTP_startDate.Value
        Call SaveINI()
jump3:
    End Sub


    ''' <summary>
    ''' Clears the stale curves; the end date is not saved to sysSet.
    ''' </summary>
    Private Sub DTP_endDate_ValueChanged(sender As Object, e As EventArgs) Handles DTP_endDate.ValueChanged
        If LTformReady = False Then GoTo jump4
        ZGLT.GraphPane.CurveList.Clear()
        PPap.Clear()
        PPkp.Clear()
        PPssn.Clear()
        PP.Clear()

jump4:
    End Sub

    ''' <summary>
    ''' Besides clearing and saving, rescales the second Y axis for the newly chosen overlay; the
    ''' overlay itself is drawn only on the next refresh.
    ''' </summary>
    Private Sub cbo_2Yaxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_2Yaxis.SelectedIndexChanged
        If LTformReady = False Then GoTo jump5
        ZGLT.GraphPane.CurveList.Clear()
        PPap.Clear()
        PPkp.Clear()
        PPssn.Clear()
        PP.Clear()

        sysSet.LT_selSunData = cbo_2Yaxis.SelectedIndex
        Call SaveINI()

        ' The SSN Data is once a day.
        ' The NOAA Kp and Ap are every three hours.
        ' Don't add every three hours info day data, it is confusing.

        Select Case cbo_2Yaxis.SelectedIndex
            Case 1  'Sunspot number
                ZGLT.GraphPane.Y2Axis.Scale.Max = 500
            Case 2  'K number
                ZGLT.GraphPane.Y2Axis.Scale.Max = 20
            Case 3  'A number
                ZGLT.GraphPane.Y2Axis.Scale.Max = 500
            Case Else

        End Select
        ZGLT.GraphPane.AxisChange()
        ZGLT.Refresh()

jump5:

    End Sub


    ''' <summary>
    ''' Writes all of sysSet as record 1 of the random-access settings file, overwriting the
    ''' previous record on every call.
    ''' </summary>
    Private Sub SaveINI()
        ' save the contents of sysSet

        FileNumber = FreeFile()
        ' FreeFile supplies an unused file number; the record length must match the sysSet layout,
        ' or the saved record will not read back the same.
        FileOpen(FileNumber, iniFile, OpenMode.Random, , , RecLenSysFile)
        FilePut(FileNumber, sysSet, 1)    ' File containing the parameters
        FileClose(FileNumber)
        FileNumber = 0

    End Sub

    Private Sub ZGLT_Load(sender As Object, e As EventArgs) Handles ZGLT.Load

    End Sub


    ''' <summary>
    ''' Builds the sunspot series for the window from the historic daily file, then tops it up with
    ''' the recent observed values that come after the last historic day.
    ''' </summary>
    Public Async Function GetSunspotsAsync(startTime As DateTime, endTime As DateTime) As Task(Of List(Of SunspotRecord))

        ' startTime de startdate in UTC
        ' endTime de enddate in UTC

        ' Download historic data up to the start of the new data set.
        'Then query for the most recent SSN numbers after that date. (Max 30 days.)

        Dim sunspotList As List(Of SunspotRecord)
        sunspotList = New List(Of SunspotRecord)
        ' Download the historic data
        sunspotList.AddRange(GetHistoricSunspots(startTime, endTime))

        Dim lastHistoricSunspotDate As DateTime

        ' The newest historic day becomes the cut-off for the recent data, which stops the same
        ' day being added twice.
        If sunspotList.Count > 0 Then
            lastHistoricSunspotDate = sunspotList.Max(Function(s) s.DateUTC)
        Else
            ' With no historic days in range, the cut-off is one day before the start, so recent
            ' values from the start onward are accepted.
            lastHistoricSunspotDate = startTime.AddDays(-1)
        End If

        ' Query for SSNs that come after the last historical record
        Using httpClient As New HttpClient()
            Dim swpcData = Await httpClient.GetStringAsync(SWPC_SUNSPOT_URL)
            Dim JsonSunspots As List(Of SWPCSunspot) = JsonConvert.DeserializeObject(Of List(Of SWPCSunspot))(swpcData)

            For Each sunspot In JsonSunspots
                ' Marks the value as UTC without shifting its clock time.
                Dim dateUTC As DateTime = DateTime.SpecifyKind(sunspot.ObsDate, DateTimeKind.Utc)

                ' Check if sunspot data is within the specified time window and not a duplicate
                If dateUTC > lastHistoricSunspotDate AndAlso dateUTC <= endTime Then
                    ' Example: if the historic data ends on the 10th and the recent list covers
                    ' the 9th to the 14th, only the 11th to the 14th are added, and none later
                    ' than endTime.
                    Dim SSNrecord = SSNnumbers.NewRow
                    SSNrecord.Item("DateTime") = dateUTC
                    SSNrecord.Item("SSN") = sunspot.SSN
                    SSNnumbers.Rows.Add(SSNrecord)


                    sunspotList.Add(New SunspotRecord With {
                    .DateUTC = dateUTC,
                    .SSN = sunspot.SSN,
                    .SmoothedSSN = 0 ' Set smoothed SSN to 0 as it is not provided in this data source
                })
                End If
            Next
        End Using
        ' The merged list is sorted by date, so historic and recent days come out in one sequence.
        Return sunspotList.OrderBy(Function(s) s.DateUTC).ToList()
    End Function

    ''' <summary>
    ''' Fills SSNnumbers and KAnumbers for the picked date range; btn_Refresh_Click keeps the
    ''' returned task so getData can wait for both tables.
    ''' </summary>
    Public Async Function GetSpaceWeather() As Task
        Dim startTime = DTP_startDate.Value
        Dim endTime = DTP_endDate.Value

        ' The picker values are read before this Await, so changing the dates during the download
        ' does not change the window used.
        SunSpotDataList = Await GetSunspotsAsync(startTime, endTime)
        Debug.Print(SSNnumbers.Rows.Count.ToString)

        ' Only the rows this adds to KAnumbers are used; the returned list is not kept.
        GetKpAp(startTime, endTime)

    End Function
    ''' <summary>
    ''' Adds one scatter curve per reporter line in reportersStr; getData must set the pattern field
    ''' beforehand.
    ''' </summary>
    Private Sub plotReporterCurves()
        ' Each match is one reporter name followed by a line terminator, which TrimEnd removes
        ' before the name is used as a curve label and table key.
        For Each reporterMatch As Match In Regex.Matches(reportersStr, pattern, RegexOptions.Multiline)
            spotLine = reporterMatch.Value
            spotLine = spotLine.TrimEnd(vbCrLf.ToCharArray)
            i = i + 1

            LTlog.RTB.Text = Format(Now, "dd-MMM-yyyy") + " || " + Format(Now, "HH:mm:ss") + vbTab + "Processing reporter:" + spotLine + vbCrLf + LTlog.RTB.Text
            LTlog.RTB.Refresh()

            ' The name must equal the Reporter column exactly, which is why getData strips the
            ' quotes from both query results.
            PP = GetCheckedRowsNR(spotLine)
            SpotColor = makeRGB()

            ' Each curve is drawn as dots: size-1 squares with the connecting line hidden.
            LI = ZGLT.GraphPane.AddCurve(spotLine, PP, SpotColor, SymbolType.Square)

            LI.Symbol.Size = 1

            LI.Line.IsVisible = False
        Next

    End Sub

    ''' <summary>
    ''' Runs both wspr.live queries, turns the spots into curves and adds the space weather overlay;
    ''' the button shows "Working" in red from start to finish.
    ''' </summary>
    Private Async Sub getData()
        ZGLT.GraphPane.CurveList.Clear()

        LTlog.RTB.Text = Format(Now, "dd-MMM-yyyy") + " || " + Format(Now, "HH:mm:ss") + vbTab + "Start creating graph" + vbCrLf + LTlog.RTB.Text
        LTlog.RTB.Refresh()


        Dim queryStr As String
        Dim callSign As String

        btn_Refresh.BackColor = Color.Red
        btn_Refresh.ForeColor = Color.Yellow
        btn_Refresh.Text = "Working"
        longTermTable.Clear()
        reportersTable.Clear()
        ' Backslashes are doubled before quotes are escaped, so the backslash added for a quote is
        ' not doubled again: O'X becomes O\'X and A\ becomes A\\.
        callSign = cbo_CallSign.Text.Replace("\", "\\").Replace("'", "\'")
        queryStr = "http://db1.wspr.live/?query="

        ' The first query only lists the distinct receiving stations, which later name the curves
        ' and fill lst_Reporters.
        queryStr = queryStr + "SELECT rx_sign FROM wspr.rx "
        queryStr = queryStr + "WHERE (tx_sign='" + callSign +
            "') AND (time >= '" + Format(DTP_startDate.Value, "yyyy-MM-dd") + " 00:00" +
            ":00') AND (time <= '" + Format(DTP_endDate.Value, "yyyy-MM-dd") + " 23:59:59') " +
            "AND (distance >= '" + CStr(ud_MinKm.Value) + "')"

        ' The index follows the item order in fillBandsList, e.g. index 3 "80 mtr." sends band
        ' '3'. An index outside 0 to 16 adds no band filter. The same table is repeated for the
        ' spot query, and both must change together.
        Select Case cbo_HamBands.SelectedIndex
            Case 0
                queryStr = queryStr + " AND (band='-1')"
            Case 1
                queryStr = queryStr + " AND (band='0')"
            Case 2
                queryStr = queryStr + " AND (band='1')"
            Case 3
                queryStr = queryStr + " AND (band='3')"
            Case 4
                queryStr = queryStr + " AND (band='5')"
            Case 5
                queryStr = queryStr + " AND (band='7')"
            Case 6
                queryStr = queryStr + " AND (band='10')"
            Case 7
                queryStr = queryStr + " AND (band='14')"
            Case 8
                queryStr = queryStr + " AND (band='18')"
            Case 9
                queryStr = queryStr + " AND (band='21')"
            Case 10
                queryStr = queryStr + " AND (band='24')"
            Case 11
                queryStr = queryStr + " AND (band='28')"
            Case 12
                queryStr = queryStr + " AND (band='50')"
            Case 13
                queryStr = queryStr + " AND (band='70')"
            Case 14
                queryStr = queryStr + " AND (band='144')"
            Case 15
                queryStr = queryStr + " AND (band='432')"
            Case 16
                queryStr = queryStr + " AND (band='1296')"
        End Select
        ' GROUP BY gives each reporter once, sorted by name, as CSV with one name per line.
        queryStr = queryStr + " GROUP BY rx_sign ORDER BY rx_sign ASC FORMAT csv;"

        resultStr = Await RQ.runQuery(queryStr)
        ' Double quotes are stripped from both result sets, so reporter names here compare equal
        ' to the Reporter column in GetCheckedRowsNR. String.Replace keeps an empty answer (no
        ' spots) empty, where VB's Replace gives Nothing and the matching below throws.
        reportersStr = resultStr.Replace(Chr(34), "")

        queryStr = "http://db1.wspr.live/?query="

        ' The field order rx_sign, date, time, snr is what splitLine expects. The date and time
        ' formats are later joined and parsed with the invariant cultureInfo, as wspr.live writes
        ' English month names.
        queryStr = queryStr + "SELECT rx_sign,  DATE_FORMAT(time,'%d-%b-%y') AS spotdate,DATE_FORMAT(time,'%H:%i:%s') AS spottime,snr FROM wspr.rx "
        queryStr = queryStr + "WHERE (tx_sign='" + callSign +
            "') AND (time >= '" + Format(DTP_startDate.Value, "yyyy-MM-dd") + " 00:00" +
            ":00') AND (time <= '" + Format(DTP_endDate.Value, "yyyy-MM-dd") + " 23:59:59') " +
            "AND (distance >= '" + CStr(ud_MinKm.Value) + "')"

        Select Case cbo_HamBands.SelectedIndex
            Case 0
                queryStr = queryStr + " AND (band='-1')"
            Case 1
                queryStr = queryStr + " AND (band='0')"
            Case 2
                queryStr = queryStr + " AND (band='1')"
            Case 3
                queryStr = queryStr + " AND (band='3')"
            Case 4
                queryStr = queryStr + " AND (band='5')"
            Case 5
                queryStr = queryStr + " AND (band='7')"
            Case 6
                queryStr = queryStr + " AND (band='10')"
            Case 7
                queryStr = queryStr + " AND (band='14')"
            Case 8
                queryStr = queryStr + " AND (band='18')"
            Case 9
                queryStr = queryStr + " AND (band='21')"
            Case 10
                queryStr = queryStr + " AND (band='24')"
            Case 11
                queryStr = queryStr + " AND (band='28')"
            Case 12
                queryStr = queryStr + " AND (band='50')"
            Case 13
                queryStr = queryStr + " AND (band='70')"
            Case 14
                queryStr = queryStr + " AND (band='144')"
            Case 15
                queryStr = queryStr + " AND (band='432')"
            Case 16
                queryStr = queryStr + " AND (band='1296')"
        End Select
        ' Spots are returned in id order as CSV rows.
        queryStr = queryStr + " ORDER BY id ASC FORMAT csv;"

        resultStr = Await RQ.runQuery(queryStr)
        spotsStr = resultStr.Replace(Chr(34), "")

        ' build the table from SpotsStr
        pattern = "(.+?)\n"
        i = 0
        For Each spotMatch As Match In Regex.Matches(spotsStr, pattern, RegexOptions.Multiline)
            spotLine = spotMatch.Value
            i = i + 1
            splitLine(spotLine)
        Next
        LTlog.RTB.Text = Format(Now, "dd-MMM-yyyy") + " || " + Format(Now, "HH:mm:ss") + vbTab + "Retrieved number of spots:" + longTermTable.Rows.Count.ToString + vbCrLf + LTlog.RTB.Text
        LTlog.RTB.Refresh()


        ' Creating graph
        ZGLT.GraphPane.CurveList.Clear()
        ' The legend is hidden because there is one curve per reporter; lst_Reporters lists the
        ' names.
        ZGLT.GraphPane.Legend.IsVisible = False


        ' Reporter lines may end in either CR or LF; the character found is kept in the match and
        ' trimmed off by the loops that use it.
        pattern = "(.+?)[\r\n]"
        i = 0

        plotReporterCurves()
        ' The overlay below reads SSNnumbers and KAnumbers, so it must wait until the download
        ' started by Refresh has finished.
        Await spaceWeather

        ' Start with calculating the Sunspots numbers
        ' The Sunspots are only updated once a day.


        ' The SSNnumbers are once a day information.
        PPssn.Clear()
        ' A zero point is added before the first value and after the last so the filled area
        ' closes down to the axis. Rows 100, 110 and 120 at t0, t1 and t2 give (t0,0), (t0,100),
        ' (t1,110), (t2,120), (t2,0).
        For i = 0 To SSNnumbers.Rows.Count - 1
            Dim sTime = CDate(SSNnumbers.Rows(i).Item("DateTime")).ToOADate

            ' Select Case takes the first case that matches, so with a single row only Case 0 runs
            ' and the closing zero is not added.
            Select Case i
                Case 0
                    PPssn.Add(sTime, 0)
                    PPssn.Add(sTime, Val(SSNnumbers.Rows(i).Item("SSN")))
                Case SSNnumbers.Rows.Count - 1
                    PPssn.Add(sTime, Val(SSNnumbers.Rows(i).Item("SSN")))
                    PPssn.Add(sTime, 0)
                Case Else
                    PPssn.Add(sTime, Val(SSNnumbers.Rows(i).Item("SSN")))
            End Select
        Next

        'The AP and KP numbers are once per 3 hours
        PPkp.Clear()
        ' Built the same way as the sunspot series, from the three-hourly Kp column.
        For i = 0 To KAnumbers.Rows.Count - 1
            Dim sTime = CDate(KAnumbers.Rows(i).Item("DateTime")).ToOADate

            Select Case i
                Case 0
                    PPkp.Add(sTime, 0)
                    PPkp.Add(sTime, Val(KAnumbers.Rows(i).Item("Kp")))
                Case KAnumbers.Rows.Count - 1
                    PPkp.Add(sTime, Val(KAnumbers.Rows(i).Item("Kp")))
                    PPkp.Add(sTime, 0)
                Case Else
                    PPkp.Add(sTime, Val(KAnumbers.Rows(i).Item("Kp")))
            End Select
        Next

        PPap.Clear()
        ' Same rows again, this time reading the Ap column.
        For i = 0 To KAnumbers.Rows.Count - 1


            Dim sTime = CDate(KAnumbers.Rows(i).Item("DateTime")).ToOADate

            Select Case i
                Case 0
                    PPap.Add(sTime, 0)
                    PPap.Add(sTime, Val(KAnumbers.Rows(i).Item("Ap")))
                Case KAnumbers.Rows.Count - 1
                    PPap.Add(sTime, Val(KAnumbers.Rows(i).Item("Ap")))
                    PPap.Add(sTime, 0)
                Case Else
                    PPap.Add(sTime, Val(KAnumbers.Rows(i).Item("Ap")))
            End Select
        Next


        ' Only the selected overlay is added, on the second Y axis; index 0 adds none although all
        ' three lists were filled.
        Select Case cbo_2Yaxis.SelectedIndex
            Case 1  'Sunspot number
                LIssn = ZGLT.GraphPane.AddCurve("SSN", PPssn, Color.LightBlue, SymbolType.None)
                LIssn.Symbol.Size = 2
                LIssn.Line.IsVisible = True
                LIssn.IsY2Axis = True
                LIssn.Line.Fill = New Fill(Color.LightBlue)
            Case 2  'K number
                LIkp = ZGLT.GraphPane.AddCurve("Kp", PPkp, Color.LightBlue, SymbolType.None)
                LIkp.Symbol.Size = 2
                LIkp.Line.IsVisible = True
                LIkp.IsY2Axis = True
                LIkp.Line.Fill = New Fill(Color.LightBlue)
            Case 3  'A number
                LIap = ZGLT.GraphPane.AddCurve("Ap", PPap, Color.LightBlue, SymbolType.None)
                LIap.Symbol.Size = 2
                LIap.Line.IsVisible = True
                LIap.IsY2Axis = True
                LIap.Line.Fill = New Fill(Color.LightBlue)
            Case Else
        End Select

        ZGLT.GraphPane.AxisChange()
        ZGLT.Refresh()

        ' Fills the reporter list from the same matches plotReporterCurves used, so the list and
        ' the curves hold the same names.
        For Each reporterMatch As Match In Regex.Matches(reportersStr, pattern, RegexOptions.Multiline)
            spotLine = reporterMatch.Value
            spotLine = spotLine.TrimEnd(vbCrLf.ToCharArray)
            lst_Reporters.Items.Add(spotLine)
            lst_Reporters.Refresh()

        Next
        Debug.Print("READY")
        ' The button returns to its green idle state only after this point.
        btn_Refresh.BackColor = Color.LightGreen
        btn_Refresh.ForeColor = Color.Black
        btn_Refresh.Text = "Refresh"

        LTlog.RTB.Text = Format(Now, "dd-MMM-yyyy") + " || " + Format(Now, "HH:mm:ss") + vbTab + "Ready creating graph" + vbCrLf + LTlog.RTB.Text
        LTlog.RTB.Refresh()

    End Sub

End Class
