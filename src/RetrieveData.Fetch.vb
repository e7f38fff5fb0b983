' Fetches text for a query, strips its double quotes, and parses each regex match as one
' comma-separated record into a shared DataTable chosen by the request code. Every branch clears
' its table first, then adds one row per match, converting some fields to numbers and normalising
' QRA and Heading values. The spot, reporter, azimuth, slot and sorted-reporter branches lower a
' ready flag while loading. They raise it again, with a green indicator, a row count and a time of
' day on the form, only when at least one row arrived. The per-band activity branches fill
' three-column RX or TX tables and set no flag or control. The unquoted text goes back to the
' caller, or Nothing after an error, which is shown in a message box.
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Public Class RetrieveData
    Inherits Form

    ''' <summary>
    ''' requestCode picks the branch and target table, regexPattern decides what counts as one
    ''' record, and queryStr goes unchanged to SafeGetAsync. The result is the response with its
    ''' double quotes removed. A code that matches no Case still gets that text back, and then no
    ''' table, flag or control changes.
    ''' </summary>
    Private Async Function getAsyncData(requestCode As String, regexPattern As String, queryStr As String) As Task(Of String)
        Dim Answer As String
        Dim spotCount As Integer
        ' Every call puts a new CancellationTokenSource in the form's cts field, and its token
        ' goes to the fetch below. Other code that cancels through cts therefore reaches only the
        ' most recent request.
        Me.cts = New CancellationTokenSource
        Answer = ""
        spotCount = 0
        ' Debug.Print is compiled only into builds with DEBUG defined, so release builds write
        ' nothing here. The line pairs the request code with its query, separated by tabs.
        Debug.Print(requestCode & vbTab & "Request : " & vbTab & queryStr)
        Try
            ' When this is called on the UI thread, Await resumes on that thread, so the table and
            ' control updates below run there. An exception from the fetch jumps straight to the
            ' Catch and skips all parsing.
            Answer = Await SafeGetAsync(queryStr, cts.Token)
            ' Removing every Chr(34) double quote first lets the comma split below return bare
            ' values, so a field sent as "K1ABC" arrives as K1ABC. A comma that sat inside quotes
            ' still splits that field in two and shifts every later index.
            Answer = Replace(Answer, Chr(34), "")
            ' Codes are compared as exact strings, so "10lfrx" does not select the "10LFRX"
            ' branch. An unlisted code changes no table.
            Select Case requestCode

                ' Code "1" fills WSPR_Table_Main and writes "M" into TXSPOTS on every row. Code
                ' "2" writes "C" into WSPR_Table_Comp, so each row carries a mark of which table
                ' it was loaded into.
                Case "1"
                    ' The table is cleared before the empty-answer test. An empty response
                    ' therefore leaves it empty, while the indicator, count and time controls
                    ' still show the previous load.
                    WSPR_Table_Main.Clear()
                    ' The flag stays False for the whole parse, so code that checks it won't use a
                    ' half-filled table. It turns True below only when rows exist.
                    WSPR_Table_Main_Ready = False
                    ' With VB's <> operator, Nothing compares equal to "", so a Nothing answer
                    ' also skips parsing.
                    If Answer <> "" Then
                        ' RegexOptions.Multiline makes ^ and $ match at the start and end of each
                        ' line. A pattern anchored that way yields one match per response line,
                        ' and each Match.Value is one record.
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            ' Indexes used for codes 1 and 2: 1 Date, 2 Time, 3 Band, 4 Reporter,
                            ' 5 Rep.QRA, 6 Call, 7 QRA, 8 Distance, 9 Heading, 10 QRG, 11 TX dBm,
                            ' 12 SNR and 13 Drift; field 0 is not read. A record with fewer than
                            ' 14 fields throws IndexOutOfRangeException, which ends the whole
                            ' parse in the Catch, and the rows added so far stay in the table.
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.WSPR_Table_Main.NewRow()
                            NewRow("TXSPOTS") = "M"
                            NewRow("Date") = vector(1)
                            ' Mid keeps the first five characters, so "14:32:00" becomes "14:32".
                            ' A shorter value is kept whole.
                            NewRow("Time") = Mid(vector(2), 1, 5)
                            ' CInt rounds to the nearest integer with ties going to the even value
                            ' ("7.5" gives 8, "6.5" gives 6). It throws InvalidCastException on
                            ' text that isn't numeric, which also ends in the Catch.
                            NewRow("Band") = CInt(vector(3))
                            NewRow("Reporter") = UCase(vector(4))
                            ' Trim is used only for the length test. "jo31" becomes "JO31LL" and a
                            ' six-character value is stored unchanged. " JO31", with a leading
                            ' space, passes the test and is stored as " JO31LL" with the space
                            ' kept.
                            If Len(Trim(UCase(vector(5)))) = 4 Then
                                NewRow("Rep.QRA") = UCase(vector(5)) + "LL"
                            Else
                                NewRow("Rep.QRA") = UCase(vector(5))
                            End If
                            ' SNR, TX dBm and Distance go through CInt and Drift through CDbl, so
                            ' "-23" is stored as the number -23. QRG is passed as text, leaving
                            ' any conversion to its column's type.
                            NewRow("SNR") = CInt(vector(12))
                            NewRow("QRG") = vector(10)
                            NewRow("Call") = UCase(vector(6))
                            NewRow("QRA") = UCase(vector(7))
                            NewRow("TX dBm") = CInt(vector(11))
                            NewRow("Drift") = CDbl(vector(13))
                            NewRow("Distance") = CInt(vector(8))
                            ' Heading is stored as three-digit, zero-padded text followed by the
                            ' degree sign Chr(176). A value of 7 becomes "007°", 245 becomes
                            ' "245°", and "359.6" rounds to 360 and becomes "360°".
                            Dim HdgInt As Integer = CInt(vector(9))
                            NewRow("Heading") = Format(HdgInt, "000") + Chr(176)
                            ' Rows.Add checks the row against the table's constraints. A rejected
                            ' row throws into the Catch like any other parse error.
                            Module_Globals.WSPR_Table_Main.Rows.Add(NewRow)
                        Next Match
                        ' Only a non-empty table counts as success. If no line matched the
                        ' pattern, the table stays empty, the flag stays False and the controls
                        ' are not touched.
                        If WSPR_Table_Main.Rows.Count <> 0 Then
                            pb_MainSpots.BackColor = Color.LightGreen
                            txt_RowCountMainSpots.Text = WSPR_Table_Main.Rows.Count.ToString
                            ' The "HH:mm:ss" format gives the local time on a 24-hour clock, such
                            ' as "21:05:09".
                            lbl_TimeMainCallSpots.Text = Format(Now, "HH:mm:ss")
                            WSPR_Table_Main_Ready = True
                        End If
                    End If
                ' Code "2" parses each record exactly as code "1" does. It differs only in its
                ' target table, its "C" mark and the Comp controls it updates.
                Case "2"
                    WSPR_Table_Comp.Clear()
                    WSPR_Table_Comp_Ready = False
                    ' An empty or Nothing answer skips parsing here too and leaves WSPR_Table_Comp
                    ' cleared.
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.WSPR_Table_Comp.NewRow()
                            NewRow("TXSPOTS") = "C"
                            NewRow("Date") = vector(1)
                            NewRow("Time") = Mid(vector(2), 1, 5)
                            NewRow("Band") = CInt(vector(3))
                            NewRow("Reporter") = UCase(vector(4))
                            ' This is the same QRA rule as code 1: only a trimmed length of
                            ' exactly four gets "LL" appended.
                            If Len(Trim(UCase(vector(5)))) = 4 Then
                                NewRow("Rep.QRA") = UCase(vector(5)) + "LL"
                            Else
                                NewRow("Rep.QRA") = UCase(vector(5))
                            End If
                            NewRow("SNR") = CInt(vector(12))
                            NewRow("QRG") = vector(10)
                            NewRow("Call") = UCase(vector(6))
                            NewRow("QRA") = UCase(vector(7))
                            NewRow("TX dBm") = CInt(vector(11))
                            NewRow("Drift") = CDbl(vector(13))
                            NewRow("Distance") = CInt(vector(8))
                            Dim HdgInt As Integer = CInt(vector(9))
                            NewRow("Heading") = Format(HdgInt, "000") + Chr(176)
                            WSPR_Table_Comp.Rows.Add(NewRow)
                        Next Match
                        ' These are the same success conditions as code 1, applied to the Comp
                        ' table and controls.
                        If WSPR_Table_Comp.Rows.Count <> 0 Then
                            Me.pb_CompSpots.BackColor = Color.LightGreen
                            Me.txt_RowCountCompSpots.Text = WSPR_Table_Comp.Rows.Count.ToString
                            Me.lbl_TimeCompCallSpots.Text = Format(Now, "HH:mm:ss")
                            WSPR_Table_Comp_Ready = True
                        End If

                    End If
                ' Code "3" fills Reporter_Table_Main. Indexes: 0 QRA, 1 Spots, 3 Reporter, 4
                ' Distance, 5 Heading, 6 SNR-avg, 7 SNRmin, 8 SNRmax, 9 Lon and 10 Lat; field 2 is
                ' not read. A record with fewer than 11 fields ends the parse in the Catch.
                Case "3"
                    Reporter_Table_Main.Clear()
                    Reporter_Table_Main_Ready = False
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Reporter_Table_Main.NewRow()
                            ' Every loaded row starts with both Sel and New set to True.
                            NewRow("Sel") = True
                            NewRow("New") = True
                            ' The test here is the reverse of codes 1 and 2: only a trimmed length
                            ' of exactly six is kept as it is. Any other length gets "LL"
                            ' appended, so "jo31" gives "JO31LL" and an eight-character value
                            ' grows to ten.
                            If Len(Trim(UCase(vector(0)))) = 6 Then
                                NewRow("QRA") = UCase(vector(0))
                            Else
                                NewRow("QRA") = UCase(vector(0)) + "LL"
                            End If
                            ' Spots, Reporter, Distance, SNRmin, SNRmax, Lon and Lat are assigned
                            ' as text, and each column's type decides the conversion. A value the
                            ' column can't hold throws into the Catch.
                            NewRow("Spots") = vector(1)
                            NewRow("Reporter") = vector(3)
                            NewRow("Distance") = vector(4)
                            Dim HdgInt As Integer = CInt(vector(5))
                            NewRow("Heading") = Format(HdgInt, "000") + Chr(176)
                            ' Int reads the text as a number and rounds toward negative infinity,
                            ' so "-12.3" gives -13 and "4.9" gives 4. CInt would give -12 and 5.
                            NewRow("SNR-avg") = Int(vector(6))
                            NewRow("SNRmin") = vector(7)
                            NewRow("SNRmax") = vector(8)
                            ' Lon comes from index 9 and Lat from index 10. The activity tables
                            ' below use the opposite order, with Lat at index 1 and Lon at index
                            ' 2.
                            NewRow("Lon") = vector(9)
                            NewRow("Lat") = vector(10)
                            Reporter_Table_Main.Rows.Add(NewRow)
                        Next Match
                        ' The flag, indicator, row count and time change only when at least one
                        ' reporter row was added.
                        If Reporter_Table_Main.Rows.Count <> 0 Then
                            Me.pb_MainReporters.BackColor = Color.LightGreen
                            Me.txt_RowCountMainReporters.Text = Reporter_Table_Main.Rows.Count.ToString
                            Me.lbl_TimeMainCallReporters.Text = Format(Now, "HH:mm:ss")
                            Reporter_Table_Main_Ready = True
                        End If
                    End If
                ' Code "4" uses code 3's layout and QRA rule to fill Reporter_Table_Comp. It sets
                ' only Sel, so New keeps whatever default the column has.
                Case "4"
                    Reporter_Table_Comp.Clear()
                    Reporter_Table_Comp_Ready = False
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Reporter_Table_Comp.NewRow()
                            NewRow("Sel") = True
                            If Len(Trim(UCase(vector(0)))) = 6 Then
                                NewRow("QRA") = UCase(vector(0))
                            Else
                                NewRow("QRA") = UCase(vector(0)) + "LL"
                            End If
                            NewRow("Spots") = vector(1)
                            NewRow("Reporter") = vector(3)
                            NewRow("Distance") = vector(4)
                            Dim HdgInt As Integer = CInt(vector(5))
                            NewRow("Heading") = Format(HdgInt, "000") + Chr(176)
                            ' Int rounds SNR-avg down here as well, so "-8.5" becomes -9.
                            NewRow("SNR-avg") = Int(vector(6))
                            NewRow("SNRmin") = vector(7)
                            NewRow("SNRmax") = vector(8)
                            NewRow("Lon") = vector(9)
                            NewRow("Lat") = vector(10)
                            Reporter_Table_Comp.Rows.Add(NewRow)

                        Next Match
                        ' Here the flag is raised before the controls are updated. Codes 1 to 3
                        ' raise it after.
                        If Reporter_Table_Comp.Rows.Count <> 0 Then
                            Reporter_Table_Comp_Ready = True
                            Me.pb_CompReporters.BackColor = Color.LightGreen
                            Me.txt_RowCountCompReporters.Text = Reporter_Table_Comp.Rows.Count.ToString
                            Me.lbl_TimeCompCallReporters.Text = Format(Now, "HH:mm:ss")
                        End If

                    End If
                ' Code "5" fills azimuth_Table_Main from six-field records: 0 Azimuth, 1 Distance,
                ' 2 Spotcount, 3 SNRavg, 4 SNRmin and 5 SNRmax. A record with fewer fields ends
                ' the parse in the Catch.
                Case "5"
                    azimuth_Table_Main.Clear()
                    azimuth_Table_Main_Ready = False
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.azimuth_Table_Main.NewRow()
                            NewRow("Azimuth") = vector(0)
                            NewRow("Distance") = vector(1)
                            NewRow("Spotcount") = vector(2)
                            ' Int rounds SNRavg toward negative infinity, as it does for the
                            ' reporter tables.
                            NewRow("SNRavg") = Int(vector(3))
                            NewRow("SNRmin") = vector(4)
                            NewRow("SNRmax") = vector(5)
                            azimuth_Table_Main.Rows.Add(NewRow)
                        Next Match
                        If azimuth_Table_Main.Rows.Count <> 0 Then
                            azimuth_Table_Main_Ready = True
                            Me.pb_MainAzimData.BackColor = Color.LightGreen
                            Me.txt_RowCountMainAzimData.Text = azimuth_Table_Main.Rows.Count.ToString
                            Me.lbl_TimeMainCallAzimData.Text = Format(Now, "HH:mm:ss")
                        End If
                    End If
                ' Code "6" parses exactly as code "5" does, but fills azimuth_Table_Comp and
                ' updates the Comp azimuth controls.
                Case "6"
                    azimuth_Table_Comp.Clear()
                    azimuth_Table_Comp_Ready = False
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.azimuth_Table_Comp.NewRow()
                            NewRow("Azimuth") = vector(0)
                            NewRow("Distance") = vector(1)
                            NewRow("Spotcount") = vector(2)
                            NewRow("SNRavg") = Int(vector(3))
                            NewRow("SNRmin") = vector(4)
                            NewRow("SNRmax") = vector(5)
                            azimuth_Table_Comp.Rows.Add(NewRow)
                        Next Match
                        If azimuth_Table_Comp.Rows.Count <> 0 Then
                            azimuth_Table_Comp_Ready = True
                            Me.pb_CompAzimData.BackColor = Color.LightGreen
                            Me.txt_RowCountCompAzimData.Text = azimuth_Table_Comp.Rows.Count.ToString
                            Me.lbl_TimeCompCallAzimData.Text = Format(Now, "HH:mm:ss")
                        End If
                    End If
                ' Code "7" reads fields 1 to 3 as Time, Nspots and Ncum and ignores field 0. The
                ' values stay text for the columns to convert. A record with fewer than four
                ' fields ends the parse in the Catch.
                Case "7" ' spots per slot (all)
                    spotsPerSlotMain.Clear()
                    spotsPerSlotMain_Ready = False
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.spotsPerSlotMain.NewRow()
                            NewRow("Time") = vector(1)
                            NewRow("Nspots") = vector(2)
                            NewRow("Ncum") = vector(3)
                            spotsPerSlotMain.Rows.Add(NewRow)
                        Next Match
                        If spotsPerSlotMain.Rows.Count <> 0 Then
                            spotsPerSlotMain_Ready = True
                            Me.pb_SpotsPerSlotMain.BackColor = Color.LightGreen
                            ' This shows how many slot rows were loaded, not the sum of the Nspots
                            ' values.
                            Me.txt_SpotsPerSlotMain.Text = spotsPerSlotMain.Rows.Count.ToString
                            Me.lbl_TimeSpotsPerSlotMain.Text = Format(Now, "HH:mm:ss")
                        End If
                    End If
                ' Code "8" parses exactly as code "7" does, but fills spotsPerSlotComp and updates
                ' the Comp slot controls.
                Case "8" ' spots per slot - comp
                    spotsPerSlotComp.Clear()
                    spotsPerSlotComp_Ready = False
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.spotsPerSlotComp.NewRow()
                            NewRow("Time") = vector(1)
                            NewRow("Nspots") = vector(2)
                            NewRow("Ncum") = vector(3)
                            spotsPerSlotComp.Rows.Add(NewRow)
                        Next Match
                        If spotsPerSlotComp.Rows.Count <> 0 Then
                            spotsPerSlotComp_Ready = True
                            Me.pb_SpotsPerSlotComp.BackColor = Color.LightGreen
                            Me.txt_SpotsPerSlotComp.Text = spotsPerSlotComp.Rows.Count.ToString
                            Me.lbl_TimeSpotsPerSlotComp.Text = Format(Now, "HH:mm:ss")
                        End If

                    End If

                ' Code "9" fills RepTbl_SortSptCnt using the same eleven-field layout and
                ' six-character QRA rule as codes 3 and 4, and sets only Sel. Nothing here sorts
                ' the rows, so they stay in the order the lines arrived.
                Case "9"
                    RepTbl_SortSptCnt.Clear()
                    RepTbl_SortSptCnt_Ready = False
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.RepTbl_SortSptCnt.NewRow()
                            NewRow("Sel") = True
                            ' Only a trimmed length of six escapes the appended "LL", as in codes
                            ' 3 and 4.
                            If Len(Trim(UCase(vector(0)))) = 6 Then
                                NewRow("QRA") = UCase(vector(0))
                            Else
                                NewRow("QRA") = UCase(vector(0)) + "LL"
                            End If
                            NewRow("Spots") = vector(1)
                            NewRow("Reporter") = vector(3)
                            NewRow("Distance") = vector(4)
                            Dim HdgInt As Integer = CInt(vector(5))
                            NewRow("Heading") = Format(HdgInt, "000") + Chr(176)
                            NewRow("SNR-avg") = Int(vector(6))
                            NewRow("SNRmin") = vector(7)
                            NewRow("SNRmax") = vector(8)
                            NewRow("Lon") = vector(9)
                            NewRow("Lat") = vector(10)
                            RepTbl_SortSptCnt.Rows.Add(NewRow)
                        Next Match
                        ' Success sets the flag and updates the three sorted-reporter controls,
                        ' just like the other reporter branches.
                        If RepTbl_SortSptCnt.Rows.Count <> 0 Then
                            RepTbl_SortSptCnt_Ready = True
                            Me.pb_MainSortSpotCount.BackColor = Color.LightGreen
                            Me.txt_MainSortSpotCount.Text = RepTbl_SortSptCnt.Rows.Count.ToString
                            Me.lbl_MainReprSortSpotCount.Text = Format(Now, "HH:mm:ss")
                        End If
                    End If

                ' From here on, each activity code clears one band table and adds one row per
                ' match, taking Lat from field 1 and Lon from field 2. RX codes store field 0 in
                ' Reporter, and TX codes store it in Call. None of these branches sets a ready
                ' flag or touches a control, so their results can only be seen through the tables.
                Case "10LFRX"
                    Tbl_Activity_LF_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_LF_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_LF_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' TX branches write field 0 into Call instead of Reporter. Otherwise the parse
                ' matches "10LFRX".
                Case "10LFTX"
                    Tbl_Activity_LF_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_LF_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_LF_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_MF_RX. Fields after index 2 are ignored, so longer
                ' records still load.
                Case "10MFRX"
                    Tbl_Activity_MF_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_MF_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_MF_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_MF_TX. An empty answer leaves the table cleared and
                ' signals nothing.
                Case "10MFTX"
                    Tbl_Activity_MF_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_MF_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_MF_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_160m_RX. A record with fewer than three fields ends the
                ' whole call in the Catch and leaves this table partly filled.
                Case "1001RX"
                    Tbl_Activity_160m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_160m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_160m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_160m_TX, with field 0 in Call.
                Case "1001TX"
                    Tbl_Activity_160m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_160m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_160m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_80m_RX. Lat and Lon are assigned as text, so the column
                ' types decide the conversion.
                Case "1003RX"
                    Tbl_Activity_80m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_80m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_80m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_80m_TX, with field 0 in Call.
                Case "1003TX"
                    Tbl_Activity_80m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_80m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_80m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_60m_RX, with field 0 in Reporter.
                Case "1005RX"
                    Tbl_Activity_60m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_60m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_60m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_60m_TX, with field 0 in Call.
                Case "1005TX"
                    Tbl_Activity_60m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_60m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_60m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_40m_RX, with field 0 in Reporter.
                Case "1007RX"
                    Tbl_Activity_40m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_40m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_40m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_40m_TX, with field 0 in Call.
                Case "1007TX"
                    Tbl_Activity_40m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_40m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_40m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' The TX case is listed before the RX case here. Select Case picks by exact value,
                ' and each code is distinct, so the order has no effect.
                Case "1010TX" '30m
                    Tbl_Activity_30m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_30m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_30m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_30m_RX, with field 0 in Reporter.
                Case "1010RX"
                    Tbl_Activity_30m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_30m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_30m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_20m_RX, with field 0 in Reporter.
                Case "1014RX"
                    Tbl_Activity_20m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_20m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_20m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_20m_TX, with field 0 in Call.
                Case "1014TX"
                    Tbl_Activity_20m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_20m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_20m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_17m_RX, with field 0 in Reporter.
                Case "1018RX"
                    Tbl_Activity_17m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_17m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_17m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_17m_TX, with field 0 in Call.
                Case "1018TX"
                    Tbl_Activity_17m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_17m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_17m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_15m_RX, with field 0 in Reporter.
                Case "1021RX"
                    Tbl_Activity_15m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_15m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_15m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_15m_TX, with field 0 in Call.
                Case "1021TX"
                    Tbl_Activity_15m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_15m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_15m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_12m_RX, with field 0 in Reporter.
                Case "1024RX"
                    Tbl_Activity_12m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_12m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_12m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_12m_TX, with field 0 in Call.
                Case "1024TX"
                    Tbl_Activity_12m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_12m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_12m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_10m_RX, with field 0 in Reporter.
                Case "1028RX"
                    Tbl_Activity_10m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_10m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_10m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_10m_TX, with field 0 in Call.
                Case "1028TX"
                    Tbl_Activity_10m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_10m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_10m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_6m_RX, with field 0 in Reporter.
                Case "1050RX"
                    Tbl_Activity_6m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_6m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_6m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_6m_TX, with field 0 in Call.
                Case "1050TX"
                    Tbl_Activity_6m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_6m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_6m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_4m_RX, with field 0 in Reporter.
                Case "1070RX"
                    Tbl_Activity_4m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_4m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_4m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_4m_TX, with field 0 in Call.
                Case "1070TX"
                    Tbl_Activity_4m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_4m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_4m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_2m_RX, with field 0 in Reporter.
                Case "1144RX"
                    Tbl_Activity_2m_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_2m_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_2m_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_2m_TX, with field 0 in Call.
                Case "1144TX"
                    Tbl_Activity_2m_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_2m_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_2m_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_70cm_RX, with field 0 in Reporter.
                Case "1432RX"
                    Tbl_Activity_70cm_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_70cm_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_70cm_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_70cm_TX, with field 0 in Call.
                Case "1432TX"
                    Tbl_Activity_70cm_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_70cm_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_70cm_TX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_23cm_RX, with field 0 in Reporter. It is listed after
                ' the 70cm codes, which doesn't matter because Case values are compared exactly.
                Case "1296RX"
                    Tbl_Activity_23cm_RX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_23cm_RX.NewRow()
                            NewRow("Reporter") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_23cm_RX.Rows.Add(NewRow)
                        Next Match
                    End If
                ' This loads Tbl_Activity_23cm_TX, with field 0 in Call.
                Case "1296TX"
                    Tbl_Activity_23cm_TX.Clear()
                    If Answer <> "" Then
                        For Each Match As Match In Regex.Matches(Answer, regexPattern, RegexOptions.Multiline)
                            Dim msg As String = Match.Value
                            spotCount += 1
                            Dim vector As String() = msg.Split(New Char() {","c})
                            Dim NewRow As DataRow = Module_Globals.Tbl_Activity_23cm_TX.NewRow()
                            NewRow("Call") = vector(0)
                            NewRow("Lat") = vector(1)
                            NewRow("Lon") = vector(2)
                            Tbl_Activity_23cm_TX.Rows.Add(NewRow)
                        Next Match
                    End If
            End Select

            ' The unquoted text is returned whether or not any table changed, including for codes
            ' that match no Case.
            Return Answer
        Catch ex As Exception
            ' Any exception lands here, whether from the fetch, a short record, a failed
            ' conversion or a row the table rejects. A message box shows its text, and the rows
            ' added so far stay in place with that branch's flag still False. The function then
            ' finishes and the caller receives Nothing.
            MessageBox.Show(ex.Message)
        Finally
            ' Return Answer has already fixed the result before Finally runs, so clearing the
            ' local here does not change what the caller gets.
            Answer = Nothing
        End Try

    End Function

End Class
