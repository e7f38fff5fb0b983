' Fetches two sets of WSPR spot reports as comma-separated text over HTTP, parses each line into a
' row of WSPRComp_Table_Main or WSPRComp_Table_Comp, and shows them side by side in a grid grouped
' by time slot. getCompareSpotsMain and getCompareSpotsComp fill the two tables, tagging each row
' "M" or "C". createCompareData runs when the form loads; it retags as "D" each pair of rows with
' the same reporter and time, then lays out ShortTermCompare. Within a slot the grid lists
' main-only rows, then paired rows, then comp-only rows, followed by a green count row, and a
' yellow cumulative row closes the table. Both tables must already hold rows when the form loads,
' because createCompareData reads their first rows without checking the counts.
Imports System.Text.RegularExpressions
Imports System.Security.Permissions
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Compare_Spots
    Dim WQ As New Class_Create_WSPR_queries
    Dim WC As New Class_WSPR_Calculations

    Dim queryStartTime As DateTime
    Dim queryendTime As DateTime

    Dim startTime As DateTime
    Dim startTimeStr As String
    Dim endTime As DateTime
    Dim endTimeStr As String
    Dim endTimeMinute As Integer
    Dim endTimeSecond As Integer

    Dim spotTime As DateTime
    Dim spotMoment As String

    Dim restMin As Integer
    Dim restSec As Integer
    Dim drMain As DataRow
    Dim drComp As DataRow
    Dim ptrMain As Integer = 0
    Dim ptrComp As Integer = 0
    ''' <summary>
    ''' Scratch rows and trimmed reporter and time strings for createCompareData, reused by both its
    ''' pairing pass and its layout pass.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow

    Dim repCall1 As String
    Dim repCall2 As String
    Dim spotTime1 As String
    Dim spotTime2 As String


    ''' <summary>
    ''' Stays False until Load has built the grid, so ud_HoursLookBack_ValueChanged does nothing
    ''' while the form is still being set up.
    ''' </summary>
    Dim formReady As Boolean = False
    ''' <summary>
    ''' Unbinds the grid from ShortTermCompare as the form closes; any error from the grid is
    ''' swallowed so that closing still goes ahead.
    ''' </summary>
    Private Sub Compare_Spots_Closing(sender As Object, e As EventArgs) Handles Me.Closing
        Try
            DGV_TX_Spots.DataSource = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The width is reset to frmCompMaxWidth on every resize, so only the height can change.
    ''' </summary>
    Private Sub Compare_Spots_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Not ((Size.Width = frmCompMaxWidth)) Then
            Width = frmCompMaxWidth
        End If
    End Sub
    ''' <summary>
    ''' The font is set before createCompareData so that the rows it adds use it, and formReady is
    ''' raised only after the grid is built.
    ''' </summary>
    Private Sub Compare_Spots_Load(sender As Object, e As EventArgs) Handles Me.Load

        DGV_TX_Spots.DefaultCellStyle.Font = New Font("Tahoma", 8)
        createCompareData()
        formReady = True
    End Sub
    ''' <summary>
    ''' Works in two phases: a pairing pass over every Main and Comp combination, then a
    ''' slot-by-slot layout that appends rows to ShortTermCompare and colours the grid row at index
    ''' spot-1 straight after each add.
    ''' </summary>
    Private Sub createCompareData()

        Dim dr As DataRow = ShortTermCompare.NewRow
        Dim spot As Integer = 0
        Dim col As Integer

        ' Binding first makes each Rows.Add below show up at once in DGV_TX_Spots, so grid row
        ' spot-1 is always the row just added.
        DGV_TX_Spots.DataSource = ShortTermCompare
        DGV_TX_Spots.Refresh()
        Dim main As Integer
        Dim comp As Integer

        main = 0
        ' Every Main row is tested against every Comp row, so the cost grows with the product of
        ' the two counts. Both tables must be non-empty because Rows(0) is read before any count
        ' test. If one Main row matches several Comp rows, Crecord keeps the last matching index.
        Do
            dr1 = WSPRComp_Table_Main.Rows(main)
            repCall1 = Trim(dr1("Reporter"))
            spotTime1 = Trim(dr1("Time"))
            comp = 0
            Do
                ' Lets the UI process messages during the nested loops, which can run long on big
                ' tables.
                Application.DoEvents()
                dr2 = WSPRComp_Table_Comp.Rows(comp)
                repCall2 = Trim(dr2("Reporter"))
                spotTime2 = Trim(dr2("Time"))
                ' A pair needs the same trimmed reporter and the same five-character time text.
                ' Crecord stores the partner's index on the Main row, so the layout can fetch that
                ' partner directly without searching.
                If spotTime1 = spotTime2 And repCall1 = repCall2 Then
                    WSPRComp_Table_Main.Rows(main)("TXSPOTS") = "D"
                    WSPRComp_Table_Comp.Rows(comp)("TXSPOTS") = "D"
                    WSPRComp_Table_Main.Rows(main)("Crecord") = comp
                End If
                comp = comp + 1
            Loop While comp < WSPRComp_Table_Comp.Rows.Count
            main = main + 1
        Loop While main < WSPRComp_Table_Main.Rows.Count
        Application.DoEvents()

        Dim spotTimeStr As String
        '---------------------------------
        Dim iMain As Integer
        Dim iComp As Integer
        Dim iMainStart As Integer
        Dim iCompStart As Integer
        ' The first row of each table not yet shown, -1 once all are.
        Dim mainNext As Integer = 0
        Dim compNext As Integer = 0
        Dim nSpotsMainOnly As Integer = 0
        Dim nSpotsPaired As Integer = 0
        Dim nSpotsCompOnly As Integer = 0

        Dim nSpotsMainCum As Integer = 0
        Dim nSpotsPairedCum As Integer = 0
        Dim nSpotsCompCum As Integer = 0

        ' spot is still 0 at this point, which keeps it equal to the number of grid rows as rows
        ' are added.
        ShortTermCompare.Rows.Clear()   'remove all rows
        iMain = 0
        iMainStart = 0
        iCompStart = 0
        dr1 = WSPRComp_Table_Main.Rows(iMain)
        ' The first slot is the later of the first Main row and the first Comp row.
        spotTimeStr = dr1("Time")
        If WSPRComp_Table_Comp.Rows(0)("Time") > spotTimeStr Then spotTimeStr = WSPRComp_Table_Comp.Rows(0)("Time")
        Debug.Print(WSPRComp_Table_Main.Rows.Count & vbTab & WSPRComp_Table_Comp.Rows.Count)
        ' Each pass handles one slot, spotTimeStr. It scans for main-only rows, then paired rows,
        ' then comp-only rows, and then adds the slot's count row.
        Do
            iMain = iMainStart

            iComp = iCompStart
            dr1 = WSPRComp_Table_Main.Rows(iMain)
            spotTime1 = dr1("Time")
            ' A Do...Loop While body runs before its test, so the row at iMainStart is always
            ' examined. The scan stops at the first row whose time differs from the slot, or at
            ' the last row.
            Do
                Application.DoEvents()
                ' "M" rows have no partner, so the comp-side cells are filled with empty strings.
                If dr1("TXSPOTS") = "M" And spotTime1 = spotTimeStr Then
                    dr = ShortTermCompare.NewRow
                    dr("Time") = dr1("Time")
                    dr(MainCall) = dr1("Reporter")
                    dr("SNR-1") = dr1("SNR")
                    dr("QRA") = dr1("Rep.QRA")
                    dr("Head-1") = dr1("Heading")
                    dr("Dis-1") = dr1("Distance")
                    dr(CompCall) = ""
                    dr("SNR-2") = ""
                    dr("Head-2") = ""
                    dr("Dis-2") = ""
                    ShortTermCompare.Rows.Add(dr)
                    spot = spot + 1
                    ' Data cells 1 to 4 and 6 to 9 are tinted yellow and blue to mark a
                    ' single-station row.
                    For col = 1 To 4
                        DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.LightYellow
                    Next col
                    For col = 6 To 9
                        DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.LightSkyBlue
                    Next col
                    nSpotsMainOnly = nSpotsMainOnly + 1
                    nSpotsMainCum = nSpotsMainCum + 1

                End If
                If iMain = WSPRComp_Table_Main.Rows.Count - 1 Then Exit Do
                iMain = iMain + 1
                dr1 = WSPRComp_Table_Main.Rows(iMain)
                spotTime1 = dr1("Time")
            Loop While spotTime1 = spotTimeStr

            ' The same Main range is scanned a second time, so that paired rows follow all
            ' main-only rows of the slot.
            iMain = iMainStart
            dr1 = WSPRComp_Table_Main.Rows(iMain)
            spotTime1 = dr1("Time")
            Do
                If dr1("TXSPOTS") = "D" And spotTime1 = spotTimeStr Then
                    Application.DoEvents()
                    ' Crecord, set in the pairing pass, is the index of the partner row in
                    ' WSPRComp_Table_Comp.
                    dr2 = WSPRComp_Table_Comp.Rows(dr1("Crecord"))
                    dr = ShortTermCompare.NewRow
                    dr("Time") = dr1("Time")
                    dr(MainCall) = dr1("Reporter")
                    dr("SNR-1") = dr1("SNR")
                    dr("QRA") = dr1("Rep.QRA")
                    dr("Head-1") = dr1("Heading")
                    dr("Dis-1") = dr1("Distance")
                    dr(CompCall) = dr2("Reporter")
                    dr("SNR-2") = dr2("SNR")
                    dr("Head-2") = dr2("Heading")
                    dr("Dis-2") = dr2("Distance")
                    ShortTermCompare.Rows.Add(dr)
                    spot = spot + 1
                    For col = 1 To 4
                        DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.LightSalmon
                    Next col
                    For col = 6 To 9
                        DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.LightSalmon
                    Next col
                    nSpotsPaired = nSpotsPaired + 1
                    nSpotsPairedCum = nSpotsPairedCum + 1
                End If
                If iMain = WSPRComp_Table_Main.Rows.Count - 1 Then Exit Do
                iMain = iMain + 1
                dr1 = WSPRComp_Table_Main.Rows(iMain)
                spotTime1 = dr1("Time")
            Loop While spotTime1 = spotTimeStr
            ' Where Main has rows in this slot, its next row not yet shown is the row that ended
            ' the loop above, or none when the loop ran out within this slot. The next pass starts
            ' there.
            If WSPRComp_Table_Main.Rows(iMainStart)("Time") = spotTimeStr Then
                If spotTime1 = spotTimeStr Then mainNext = -1 Else mainNext = iMain
            End If
            ' While mainNext is -1, the start is held at the last Main row, so later passes still
            ' index a row that exists.
            If mainNext = -1 Then iMainStart = WSPRComp_Table_Main.Rows.Count - 1 Else iMainStart = mainNext

            ' Comp rows tagged "D" are skipped here because they were already shown beside their
            ' Main partner.
            iComp = iCompStart
            dr2 = WSPRComp_Table_Comp.Rows(iComp)
            spotTime2 = dr2("Time")
            Do
                If dr2("TXSPOTS") = "C" And spotTime2 = spotTimeStr Then
                    Application.DoEvents()
                    dr = ShortTermCompare.NewRow
                    dr("Time") = dr2("Time")
                    dr(MainCall) = ""
                    dr("SNR-1") = ""
                    dr("QRA") = dr2("Rep.QRA")
                    dr("Head-1") = ""
                    dr("Dis-1") = ""
                    dr(CompCall) = dr2("Reporter")
                    dr("SNR-2") = dr2("SNR")
                    dr("Head-2") = dr2("Heading")
                    dr("Dis-2") = dr2("Distance")
                    ShortTermCompare.Rows.Add(dr)
                    spot = spot + 1
                    For col = 1 To 4
                        DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.LightYellow
                    Next col
                    For col = 6 To 9
                        DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.LightSkyBlue
                    Next col
                    nSpotsCompOnly = nSpotsCompOnly + 1
                    nSpotsCompCum = nSpotsCompCum + 1
                End If
                If iComp = WSPRComp_Table_Comp.Rows.Count - 1 Then Exit Do
                iComp = iComp + 1
                dr2 = WSPRComp_Table_Comp.Rows(iComp)
                spotTime2 = dr2("Time")
            Loop While spotTime2 = spotTimeStr
            ' Mirrors the Main bookkeeping: compNext becomes the first Comp row past this slot, or
            ' -1 when the scan hit the last row while still inside the slot.
            If WSPRComp_Table_Comp.Rows(iCompStart)("Time") = spotTimeStr Then
                If spotTime2 = spotTimeStr Then compNext = -1 Else compNext = iComp
            End If
            If compNext = -1 Then iCompStart = WSPRComp_Table_Comp.Rows.Count - 1 Else iCompStart = compNext
            ' The next slot is the later of the next Main and Comp rows not yet shown, so a slot
            ' that only one table has is not passed over.
            If compNext = -1 Then
                If mainNext <> -1 Then spotTimeStr = WSPRComp_Table_Main.Rows(mainNext)("Time")
            ElseIf mainNext <> -1 AndAlso WSPRComp_Table_Main.Rows(mainNext)("Time") > WSPRComp_Table_Comp.Rows(compNext)("Time") Then
                spotTimeStr = WSPRComp_Table_Main.Rows(mainNext)("Time")
            Else
                spotTimeStr = WSPRComp_Table_Comp.Rows(compNext)("Time")
            End If
            Debug.Print("check" & vbTab & iMain & vbTab & iComp)


            ' Closes the slot with a green row that holds each side's total. The per-slot counters
            ' are then reset, while the cumulative counters keep adding up.
            dr = ShortTermCompare.NewRow
            dr("Time") = ""
            dr(MainCall) = "^ " & (nSpotsMainOnly + nSpotsPaired).ToString & " spots ^"
            dr("SNR-1") = ""
            ' A paired report counts for both stations, so each side's total is its own unpaired
            ' spots plus nSpotsPaired. The arrows point to the larger side and "< < > >"
            ' marks a tie. For example, 3 main-only, 2 paired and 1 comp-only gives 5 against 3
            ' and "< < < <".
            If nSpotsMainOnly + nSpotsPaired > nSpotsCompOnly + nSpotsPaired Then dr("QRA") = "< < < <"
            If nSpotsMainOnly + nSpotsPaired = nSpotsCompOnly + nSpotsPaired Then dr("QRA") = "< < > >"
            If nSpotsMainOnly + nSpotsPaired < nSpotsCompOnly + nSpotsPaired Then dr("QRA") = "> > > >"
            dr("Head-1") = ""
            dr("Dis-1") = ""
            dr(CompCall) = "^ " & (nSpotsCompOnly + nSpotsPaired).ToString & " spots ^"
            dr("SNR-2") = ""
            dr("Head-2") = ""
            dr("Dis-2") = ""
            ShortTermCompare.Rows.Add(dr)
            spot = spot + 1
            For col = 0 To 9
                DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.LightGreen
            Next col
            DGV_TX_Spots.Rows(spot - 1).Height = 17


            nSpotsMainOnly = 0
            nSpotsPaired = 0
            nSpotsCompOnly = 0

        Loop Until mainNext = -1 And compNext = -1
        DGV_TX_Spots.Refresh()
        'add empty row and summary
        dr = ShortTermCompare.NewRow
        dr("Time") = ""
        dr(MainCall) = ""
        dr("SNR-1") = ""
        dr("QRA") = ""
        dr("Head-1") = ""
        dr("Dis-1") = ""
        dr(CompCall) = ""
        dr("SNR-2") = ""
        dr("Head-2") = ""
        dr("Dis-2") = ""
        ShortTermCompare.Rows.Add(dr)
        spot = spot + 1
        For col = 0 To 9
            DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.White
        Next col

        ' The cumulative row follows the same rule as the slot rows. For example, 10 main-only, 4
        ' paired and 12 comp-only give "14 spots" against "16 spots", and "> > > >" because 14 <
        ' 16.
        dr = ShortTermCompare.NewRow
        dr("Time") = ""
        dr(MainCall) = (nSpotsMainCum + nSpotsPairedCum).ToString & " spots"
        dr("SNR-1") = "cumulative"
        dr("Head-1") = ""
        dr("Dis-1") = ""
        dr(CompCall) = (nSpotsCompCum + nSpotsPairedCum).ToString & " spots"
        dr("SNR-2") = "cumulative"
        dr("Head-2") = ""
        dr("Dis-2") = ""
        If nSpotsMainCum + nSpotsPairedCum > nSpotsCompCum + nSpotsPairedCum Then dr("QRA") = "< < < <"
        If nSpotsMainCum + nSpotsPairedCum = nSpotsCompCum + nSpotsPairedCum Then dr("QRA") = "< < > >"
        If nSpotsMainCum + nSpotsPairedCum < nSpotsCompCum + nSpotsPairedCum Then dr("QRA") = "> > > >"
        ShortTermCompare.Rows.Add(dr)
        spot = spot + 1
        For col = 0 To 9
            DGV_TX_Spots.Rows(spot - 1).Cells(col).Style.BackColor = Color.Yellow
        Next col
        DGV_TX_Spots.Rows(spot - 1).Height = 17

    End Sub
    ''' <summary>
    ''' Each match is one record: a run of eleven digits, then the shortest text up to and including
    ''' the next newline. Text before the digit run is dropped, lines without such a run are
    ''' skipped, and a last line with no trailing newline is not matched.
    ''' </summary>
    Private Sub csvToRowsMain(ByVal lStr As String)

        Dim PatternLines As String = "\d\d\d\d\d\d\d\d\d\d\d(.+?)\n"
        Dim lineStr As String
        Dim cnt As Integer = 0

        ' Parse Input, line by line
        For Each M As Match In Regex.Matches(lStr, PatternLines, RegexOptions.Multiline)
            lineStr = M.Value
            cnt = cnt + 1
            splitSpotLineMain(lineStr)
        Next
    End Sub
    ''' <summary>
    ''' Fields are taken by position after a comma split, so a line needs at least 14 fields, and
    ''' field 0 is not stored. CInt and CDbl throw on non-numeric text; that exception reaches the
    ''' Catch in getCompareSpotsMain.
    ''' </summary>
    Private Sub splitSpotLineMain(ByVal L As String)
        Dim splitStrings() As String = L.Split(",")
        Dim dr As DataRow = WSPRComp_Table_Main.NewRow
        ' "M" marks the row as seen only in the main query until the pairing pass in
        ' createCompareData changes it to "D".
        dr("TXSPOTS") = "M"
        dr("Date") = splitStrings(1)
        ' Only the first five characters of the time field are kept. This text is the key for both
        ' pairing and slotting.
        dr("Time") = Mid(splitStrings(2), 1, 5)
        dr("Band") = CInt(splitStrings(3))
        dr("Reporter") = UCase(splitStrings(4))
        dr("Rep.QRA") = UCase(splitStrings(5))
        dr("SNR") = CInt(splitStrings(12))
        dr("QRG") = splitStrings(10)
        dr("Call") = UCase(splitStrings(6))
        dr("QRA") = UCase(splitStrings(7))
        dr("TX dBm") = CInt(splitStrings(11))
        dr("Drift") = CDbl(splitStrings(13))
        dr("Distance") = CInt(splitStrings(8))
        Dim head As Integer = CInt(splitStrings(9))
        ' The heading is stored as text, padded to three digits and followed by a degree sign, so
        ' 45 becomes "045°".
        dr("Heading") = Format(head, "000") & Chr(176)
        WSPRComp_Table_Main.Rows.Add(dr)

    End Sub
    ''' <summary>
    ''' Uses the same line pattern as csvToRowsMain, but hands each match to splitSpotLineComp,
    ''' which fills WSPRComp_Table_Comp.
    ''' </summary>
    Private Sub csvToRowsComp(ByVal lStr As String)

        Dim PatternLines As String = "\d\d\d\d\d\d\d\d\d\d\d(.+?)\n"
        Dim lineStr As String
        Dim cnt As Integer = 0

        ' Parse Input, line by line
        For Each M As Match In Regex.Matches(lStr, PatternLines, RegexOptions.Multiline)
            lineStr = M.Value
            cnt = cnt + 1
            splitSpotLineComp(lineStr)
        Next
    End Sub
    Private Sub splitSpotLineComp(ByVal L As String)
        Dim splitStrings() As String = L.Split(",")
        Dim dr As DataRow = WSPRComp_Table_Comp.NewRow
        ' "C" marks the row as seen only in the comp query until the pairing pass changes it to
        ' "D".
        dr("TXSPOTS") = "C"
        dr("Date") = splitStrings(1)
        dr("Time") = Mid(splitStrings(2), 1, 5)
        dr("Band") = CInt(splitStrings(3))
        dr("Reporter") = UCase(splitStrings(4))
        dr("Rep.QRA") = UCase(splitStrings(5))
        dr("SNR") = CInt(splitStrings(12))
        dr("QRG") = splitStrings(10)
        dr("Call") = UCase(splitStrings(6))
        dr("QRA") = UCase(splitStrings(7))
        dr("TX dBm") = CInt(splitStrings(11))
        dr("Drift") = CDbl(splitStrings(13))
        dr("Distance") = CInt(splitStrings(8))
        Dim head As Integer = CInt(splitStrings(9))
        dr("Heading") = Format(head, "000") & Chr(176)
        WSPRComp_Table_Comp.Rows.Add(dr)
    End Sub



    ''' <summary>
    ''' Once the form is ready, a change of value unbinds and clears the grid; it does not rebuild
    ''' it.
    ''' </summary>
    Private Sub ud_HoursLookBack_ValueChanged(sender As Object, e As EventArgs)
        If Not formReady Then Exit Sub
        DGV_TX_Spots.DataSource = Nothing
        DGV_TX_Spots.Refresh()
        Application.DoEvents()
    End Sub

    Private Sub chk_lvl4030_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub chk_lvl3020_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub chk_lvl2010_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub chk_lvl100_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub chk_lvl010_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub chk_lvl1020_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub chk_lvl2030_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub pb_Color_1020_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub pb_Color_010_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub pb_Color_100_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub pb_Color_2010_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub pb_Color_3020_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub pb_Color_4030_Click(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Being Async Sub, this returns to its caller at the first Await. Rows are added to
    ''' WSPRComp_Table_Main only when the response arrives; a failed request is shown in a message
    ''' box.
    ''' </summary>
    Public Async Sub getCompareSpotsMain(ByVal queryStr As String)

        '---------------------------------------------------------------------
        ' send API query to WSPRnet server
        Dim responseString As String
        Application.DoEvents()

        Try
            Using client = New HttpClient
                Using response As HttpResponseMessage = Await client.GetAsync(queryStr)
                    Using content As HttpContent = response.Content
                        ' The second await
                        responseString = Await content.ReadAsStringAsync()
                        ' Every double quote is removed, so the fields reach the comma split in
                        ' splitSpotLineMain as bare text.
                        responseString = Regex.Replace(responseString, """", "")
                        ' A body of five characters or fewer is treated as having no spots and
                        ' adds no rows.
                        If responseString IsNot Nothing And responseString.Length > 5 Then
                            csvToRowsMain(responseString)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' This also catches parse errors raised while rows are added, and any rows added
            ' before the error stay in the table.
            MsgBox("The spots could not be retrieved: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Makes the same request and does the same parsing as getCompareSpotsMain, but fills
    ''' WSPRComp_Table_Comp. It also returns at its first Await, so a caller gets no sign of when
    ''' the rows are in.
    ''' </summary>
    Public Async Sub getCompareSpotsComp(ByVal queryStr As String)

        '---------------------------------------------------------------------
        ' send API query to WSPRnet server
        Dim responseString As String
        Application.DoEvents()

        Try
            Using client = New HttpClient
                Using response As HttpResponseMessage = Await client.GetAsync(queryStr)
                    Using content As HttpContent = response.Content
                        ' The second await
                        responseString = Await content.ReadAsStringAsync()
                        ' Every double quote is removed, so the fields reach the comma split in
                        ' splitSpotLineComp as bare text.
                        responseString = Regex.Replace(responseString, """", "")
                        If responseString IsNot Nothing And responseString.Length > 5 Then
                            csvToRowsComp(responseString)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Parse errors from csvToRowsComp end here too, and any rows already added stay in
            ' WSPRComp_Table_Comp.
            MsgBox("The spots could not be retrieved: " & ex.Message)
        End Try

    End Sub
End Class
