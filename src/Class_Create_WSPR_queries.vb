''' <summary>
''' Builds URLs for the wspr.live ClickHouse endpoint, each carrying a SELECT over the wspr.rx spot
''' table as the query parameter. Most builders place caller values in quoted SQL literals through
''' SqlText, while createAzimuthQuery and createActivityQuery URL-escape the query text and pass the
''' values as typed query parameters. The spot, reporter and per-reporter SNR builders stop after
''' their WHERE clause, and the add...Conditionals methods return the matching tail. That tail holds
''' the SNR and band filters, GROUP BY, ORDER BY and FORMAT csv, so a full query is one builder
''' followed by the tail whose grouping and ordering fit its columns. Bands are chosen either by a
''' single bandIndex from 0 to 16 or by Cnt plus one flag per band, and both map to the codes in the
''' read-only bandCodes table, the only field.
''' </summary>
Public Class Class_Create_WSPR_queries
    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal by putting a backslash before each backslash
    ''' and each single quote. Backslashes must go first: a'b becomes a\'b, but with the two Replace
    ''' calls swapped it would become a\\'b, where the doubled backslash is a literal backslash and
    ''' the quote then ends the string early.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Replace(Value, "\", "\\"), "'", "\'")
    End Function

    ''' <summary>
    ''' Builds a query that returns at most one spot where sign C was heard with locator Q during
    ''' day D, so an empty reply means that pair was not seen that day. D is a date part only; the
    ''' bounds 00:00:00 and 23:59:59 are appended to it, covering every second of the day. No FORMAT
    ''' clause is given, so the reply uses the server's default output format.
    ''' </summary>
    Public Function createCheckCallQraQuery(ByVal C As String, ByVal Q As String, ByVal D As String) As String
        Dim Query_Str As String: Query_Str = "http://db1.wspr.live/?query="
        Query_Str += ("SELECT id,tx_sign,tx_loc,time FROM wspr.rx ")
        ' D passes SqlText once for each bound, and every value stays inside its own quoted
        ' literal.
        Query_Str += "WHERE (tx_sign='" & SqlText(C) & "') AND (tx_loc = '" & SqlText(Q) & "')  AND (time >= '" & SqlText(D) & " 00:00:00') AND (time <= '" & SqlText(D) & " 23:59:59') LIMIT 1;"
        Return Query_Str
    End Function
    ''' <summary>
    ''' Looks up a locator for sign C: the first tx_loc row the server returns for that transmitting
    ''' sign. There is no ORDER BY, so a sign seen under several locators may return any one of
    ''' them, and LIMIT 1 keeps the reply to a single row.
    ''' </summary>
    Public Function getCallSignQRA(ByVal C As String) As String

        Dim Query_Str As String: Query_Str = "http://db1.wspr.live/?query="
        Query_Str += "SELECT tx_loc FROM wspr.rx WHERE (tx_sign='" & SqlText(C) & "') LIMIT 1;"
        Return Query_Str
    End Function

    ''' <summary>
    ''' Takes the window as DateTime values and formats them as year-month-day with 24-hour time
    ''' (HH, not hh, so 14:00 does not turn into 02:00). It leaves the WHERE clause open for a tail
    ''' such as addAllConditionals_NEW, which orders by the spotdate and spottime aliases selected
    ''' here.
    ''' </summary>
    Public Function createSpotsQuery_Comp(ByVal CallStr As String, ByVal DTstart As DateTime, ByVal DTend As DateTime, ByVal minDist As Integer) As String
        Dim Query_Str As String
        Dim DTstartstr As String = Format(DTstart, "yyyy-MM-dd HH:mm:ss")
        Dim DTendstr As String = Format(DTend, "yyyy-MM-dd HH:mm:ss")

        Query_Str = "http://db1.wspr.live/?query="
        ' DATE_FORMAT splits time into a day-month-year text spotdate and an hour-minute-second
        ' spottime for display, while sorttime keeps the raw timestamp for ordering.
        Query_Str = Query_Str & "SELECT id, DATE_FORMAT(time,'%d-%b-%y') AS spotdate,DATE_FORMAT(time,'%H:%i:%s') AS spottime, band,rx_sign,rx_loc,tx_sign,tx_loc,distance,azimuth,frequency,power,snr,drift,time AS sorttime FROM wspr.rx "
        ' minDist is an Integer, so its text holds only digits and perhaps a minus sign, and it is
        ' joined without SqlText.
        Query_Str += "WHERE (tx_sign='" & SqlText(CallStr) & "') AND (time >= '" & DTstartstr & "') AND (time <= '" & DTendstr & "') AND (distance >= '" & minDist & "')"
        Return Query_Str
    End Function

    ''' <summary>
    ''' Builds the same spot listing from separate date and time strings. Each start or end pair
    ''' becomes one literal, date and time joined by a single space. Each piece passes SqlText on
    ''' its own, so a quote in any of them stays inside the literal.
    ''' </summary>
    Public Function createSpotsQuery(ByVal CallStr As String, ByVal Dstart As String, ByVal Tstart As String, ByVal Dend As String, ByVal Tend As String, ByVal minDist As Integer) As String
        Dim Query_Str As String: Query_Str = "http://db1.wspr.live/?query="
        Query_Str += ("SELECT id, DATE_FORMAT(time,'%d-%b-%y') AS spotdate,DATE_FORMAT(time,'%H:%i:%s') AS spottime, band,rx_sign,rx_loc,tx_sign,tx_loc,distance,azimuth,frequency,power,snr,drift AS sorttime FROM wspr.rx ")
        Query_Str += "WHERE (tx_sign='" & SqlText(CallStr) & "') AND (time >= '" & SqlText(Dstart) & " " & SqlText(Tstart) & "') AND (time <= '" & SqlText(Dend) & " " & SqlText(Tend) & "') AND (distance >= '" & minDist & "')"
        Return Query_Str
    End Function


    ''' <summary>
    ''' Lists the receivers of one transmitting sign: a spot count as sptcnt, average, lowest and
    ''' highest SNR, and the receiver's locator, distance, azimuth and coordinates. The plain
    ''' columns need a GROUP BY. The tails of addRepConditionals_NEW, addRepConditionalsSptCnt_NEW
    ''' and addRepConditionalsSptCnt_OLD add it, and they group by exactly these plain columns plus
    ''' tx_sign.
    ''' </summary>
    Public Function createReportersQuery(ByVal CallStr As String, ByVal Dstart As String, ByVal Tstart As String, ByVal Dend As String, ByVal Tend As String, ByVal minDist As Integer) As String
        Dim Query_Str As String: Query_Str = "http://db1.wspr.live/?query=SELECT rx_loc,COUNT(rx_sign) as sptcnt,band,rx_sign,distance,azimuth,AVG(snr),MIN(snr),MAX(snr),rx_lon, rx_lat FROM wspr.rx "
        Query_Str += "WHERE (tx_sign='" & SqlText(CallStr) & "') AND (time >= '" & SqlText(Dstart) & " " & SqlText(Tstart) & "') AND (time <= '" & SqlText(Dend) & " " & SqlText(Tend) & "') AND (distance >= '" & minDist & "')"
        Return Query_Str
    End Function

    ''' <summary>
    ''' Returns the SNR history of one transmitter as heard by one receiver. time is selected twice
    ''' so that the addRepSNRConditionals tail can order by the sorttime alias.
    ''' </summary>
    Public Function createSnrPerReporterQuery(ByVal SpotCallStr As String, ByVal RepCallStr As String, ByVal Dstart As String, ByVal Tstart As String, ByVal Dend As String, ByVal Tend As String, ByVal minDist As Integer) As String
        Dim Query_Str As String: Query_Str = "http://db1.wspr.live/?query=SELECT time,snr,time AS sorttime FROM wspr.rx "
        ' RepCallStr is trimmed before escaping, because the exact equality on rx_sign would miss
        ' a sign that arrives with leading or trailing spaces.
        Query_Str += "WHERE (tx_sign='" & SqlText(SpotCallStr) & "') AND (rx_sign='" & SqlText(Trim(RepCallStr)) & "') And (time >= '" & SqlText(Dstart) & " " & SqlText(Tstart) & "') AND (time <= '" & SqlText(Dend) & " " & SqlText(Tend) & "') AND (distance >= '" & minDist & "')"
        Return Query_Str
    End Function

    ''' <summary>
    ''' Builds a complete CSV query that counts spots per distinct spot timestamp. Nspots is the
    ''' count in each group, and Ncum is a running total ordered by spottime. For example, three
    ''' spots at 10:00:00 and two at 10:02:00 give the rows (3, 3) and (2, 5). The window orders by
    ''' the time-of-day text, not the full timestamp, while the output rows follow sorttime.
    ''' </summary>
    Public Function createCompareSpotsQuery_NEW(ByVal CallStr As String, ByVal Dstart As String, ByVal Tstart As String, ByVal Dend As String, ByVal Tend As String, ByVal SNRmax As String, ByVal SNRmin As String, ByVal bandIndex As Integer, ByVal minDist As Integer)
        Dim Query_Str As String = "http://db1.wspr.live/?query=SELECT DATE_FORMAT(time,'%H:%i:%s') AS spottime, time AS sorttime,COUNT(tx_sign) as Nspots, SUM(Nspots) OVER(ORDER BY spottime) as Ncum FROM wspr.rx "
        ' The window literals and the distance limit are written as in createSpotsQuery, but this
        ' builder adds its own filters and closing below instead of relying on a tail.
        Query_Str += "WHERE (tx_sign='" & SqlText(CallStr) & "') AND (time >= '" & SqlText(Dstart) & " " & SqlText(Tstart) & "') AND (time <= '" & SqlText(Dend) & " " & SqlText(Tend) & "') AND (distance >= '" & minDist & "')"
        ' The string n.a. marks a missing bound, and each bound is added on its own. With SNRmin
        ' -20 and SNRmax n.a., the query keeps spots at or above -20 with no upper limit.
        If SNRmin <> "n.a." Then Query_Str += (" AND (snr>='" & SqlText(SNRmin) & "')")
        If SNRmax <> "n.a." Then Query_Str += " AND (snr<='" & SqlText(SNRmax) & "')"
        ' bandIndex picks one band code in the order of bandCodes, so index 7 gives band 14. An
        ' index outside 0 to 16 matches no Case, so no band condition is added and all bands are
        ' counted.
        Select Case bandIndex
            Case 0
                Query_Str += " AND (band='-1')"
            Case 1
                Query_Str += " AND (band='0')"
            Case 2
                Query_Str += " AND (band='1')"
            Case 3
                Query_Str += " AND (band='3')"
            Case 4
                Query_Str += " AND (band='5')"
            Case 5
                Query_Str += " AND (band='7')"
            Case 6
                Query_Str += " AND (band='10')"
            Case 7
                Query_Str += " AND (band='14')"
            Case 8
                Query_Str += " AND (band='18')"
            Case 9
                Query_Str += " AND (band='21')"
            Case 10
                Query_Str += " AND (band='24')"
            Case 11
                Query_Str += " AND (band='28')"
            Case 12
                Query_Str += " AND (band='50')"
            Case 13
                Query_Str += " AND (band='70')"
            Case 14
                Query_Str += " AND (band='144')"
            Case 15
                Query_Str += " AND (band='432')"
            Case 16
                Query_Str += " AND (band='1296')"
        End Select
        ' The grouping pairs each time-of-day with its full timestamp, so each group is one exact
        ' spot time.
        Query_Str += " GROUP BY spottime,sorttime  ORDER BY sorttime ASC FORMAT csv;"
        Return Query_Str
    End Function

    ''' <summary>
    ''' wspr.live's band codes in the order of bandIndex 0 to 16 (LF gives -1, MF 0, 160 m 1, and so
    ''' on), as the Select Case blocks of the builders above map them.
    ''' </summary>
    Private ReadOnly bandCodes() As Integer = {-1, 0, 1, 3, 5, 7, 10, 14, 18, 21, 24, 28, 50, 70, 144, 432, 1296}

    ''' <summary>
    ''' Builds the azimuth query for one transmitting sign, with one CSV row per azimuth: azimuth,
    ''' the farthest distance, the spot count, the average SNR rounded to one decimal, the minimum
    ''' and the maximum SNR. Call, window, distance, SNR and band are filtered as for the spots
    ''' (createSpotsQuery and addAllConditionals_NEW). The values go as ClickHouse query parameters.
    ''' </summary>
    Public Function createAzimuthQuery(ByVal CallStr As String, ByVal Dstart As String, ByVal Tstart As String, ByVal Dend As String, ByVal Tend As String, ByVal SNRmax As String, ByVal SNRmin As String, ByVal bandIndex As Integer, ByVal minDist As Integer) As String
        ' Only the query text is built here; it is URL-escaped as a whole at the end, after every
        ' clause is in place.
        Dim Query_Str As String = "SELECT azimuth,MAX(distance),COUNT(tx_sign),round(AVG(snr),1),MIN(snr),MAX(snr) FROM wspr.rx "
        ' Each {name:Type} placeholder below is filled by the server from the matching param_name
        ' pair in the URL. The date and time strings are joined with one space and escaped for the
        ' URL; minDist is an Integer and is appended as its digits.
        Dim Param_Str As String = "&param_call=" & Uri.EscapeDataString(CallStr) & "&param_tstart=" & Uri.EscapeDataString(Dstart & " " & Tstart) & "&param_tend=" & Uri.EscapeDataString(Dend & " " & Tend) & "&param_mindist=" & minDist
        Query_Str += "WHERE (tx_sign={call:String}) AND (time >= {tstart:DateTime}) AND (time <= {tend:DateTime}) AND (distance >= {mindist:Int32})"
        ' Unlike the concatenated builders, SNR bounds apply only as a pair. If either is n.a.,
        ' neither the condition nor its parameters are added, so placeholders and parameters
        ' always match. Both strings are sent for Int32 placeholders and must parse as integers on
        ' the server.
        If SNRmax <> "n.a." And SNRmin <> "n.a." Then
            Query_Str += " AND (snr>={snrmin:Int32}) AND (snr<={snrmax:Int32})"
            Param_Str += "&param_snrmin=" & Uri.EscapeDataString(SNRmin) & "&param_snrmax=" & Uri.EscapeDataString(SNRmax)
        End If
        ' Any other index adds no band condition, as in the other builders.
        If bandIndex >= 0 And bandIndex <= UBound(bandCodes) Then
            Query_Str += " AND (band={band:Int16})"
            ' bandCodes(bandIndex) is an Integer, so index 2 sends param_band=1. The range test
            ' above keeps the array access inside the table.
            Param_Str += "&param_band=" & bandCodes(bandIndex)
        End If
        Query_Str += " GROUP BY azimuth ORDER BY azimuth ASC FORMAT csv;"
        ' The assembled text is escaped as one piece, so its braces, commas, quotes and spaces
        ' reach the server intact. The param pairs are joined after it, with their values already
        ' escaped above.
        Return "http://db1.wspr.live/?query=" & Uri.EscapeDataString(Query_Str) & Param_Str
    End Function

    ''' <summary>
    ''' Builds the band activity query: name, latitude and longitude of every receiver (Direction
    ''' "RX") or transmitter ("TX") heard on one band between DTstart and DTend ("yyyy-MM-dd
    ''' HH:mm:ss"), one CSV row each. The values go as ClickHouse query parameters.
    ''' </summary>
    Public Function createActivityQuery(ByVal Direction As String, ByVal bandIndex As Integer, ByVal DTstart As String, ByVal DTend As String) As String
        ' Any Direction other than RX selects the transmitter columns. Side is one of two fixed
        ' literals, so it can be joined into the query text while the caller's values travel as
        ' parameters.
        Dim Side As String = If(Direction = "RX", "rx", "tx")
        Dim Query_Str As String = "SELECT DISTINCT " & Side & "_sign," & Side & "_lat," & Side & "_lon FROM wspr.rx "
        ' DISTINCT applies to sign, latitude and longitude together, so a station reported from
        ' two positions gives two rows.
        Query_Str += "WHERE (band={band:Int16}) AND (time >= {tstart:DateTime}) AND (time <= {tend:DateTime}) ORDER BY " & Side & "_sign ASC FORMAT csv;"
        ' bandIndex must lie in 0 to 16, because bandCodes(bandIndex) raises
        ' IndexOutOfRangeException for any other value before a URL is returned. DTstart and DTend
        ' are only URL-escaped, so they must already be in the server's DateTime text form.
        Return "http://db1.wspr.live/?query=" & Uri.EscapeDataString(Query_Str) & "&param_band=" & bandCodes(bandIndex) & "&param_tstart=" & Uri.EscapeDataString(DTstart) & "&param_tend=" & Uri.EscapeDataString(DTend)
    End Function


    ''' <summary>
    ''' Builds the same spot-count query as createCompareSpotsQuery_NEW, but with no distance limit
    ''' and with bands chosen by one flag each; from ChkLF to Chk23 the flags map in order to the
    ''' codes in bandCodes. When Cnt is above 1, the first set flag opens a double parenthesis and
    ''' the closing clause adds one, so all set bands form a single OR group. When Cnt is 1, the
    ''' first band is added as a plain AND condition and no group is closed.
    ''' </summary>
    Public Function createCompareSpotsQuery_OLD(ByVal CallStr As String, ByVal Dstart As String, ByVal Tstart As String, ByVal Dend As String, ByVal Tend As String, ByVal Cnt As Integer, ByVal SNRmax As String, ByVal SNRmin As String, ByVal ChkLF As Boolean, ByVal ChkMF As Boolean, ByVal Chk160 As Boolean, ByVal Chk80 As Boolean, ByVal Chk60 As Boolean, ByVal Chk40 As Boolean, ByVal Chk30 As Boolean, ByVal Chk20 As Boolean, ByVal Chk17 As Boolean, ByVal Chk15 As Boolean, ByVal Chk12 As Boolean, ByVal Chk10 As Boolean, ByVal Chk6 As Boolean, ByVal Chk4 As Boolean, ByVal Chk2 As Boolean, ByVal Chk70 As Boolean, ByVal Chk23 As Boolean) As String
        ' sum counts the set flags handled so far; once it reaches 1, each later band joins with
        ' OR instead of starting the condition.
        Dim sum As Integer: sum = 0
        Dim count As Integer: count = Cnt
        ' The header matches createCompareSpotsQuery_NEW, so both variants return Nspots and Ncum
        ' for each spot timestamp.
        Dim Query_Str As String = "http://db1.wspr.live/?query=SELECT DATE_FORMAT(time,'%H:%i:%s') AS spottime, time AS sorttime,COUNT(tx_sign) as Nspots, SUM(Nspots) OVER(ORDER BY spottime) as Ncum FROM wspr.rx "
        Query_Str += "WHERE (tx_sign='" & SqlText(CallStr) & "') AND (time >= '" & SqlText(Dstart) & " " & SqlText(Tstart) & "') AND (time <= '" & SqlText(Dend) & " " & SqlText(Tend) & "')"
        If SNRmin <> "n.a." Then Query_Str += (" AND (snr>='" & SqlText(SNRmin) & "')")
        If SNRmax <> "n.a." Then Query_Str += " AND (snr<='" & SqlText(SNRmax) & "')"
            ' LF is tested first, so it can only open the band condition, never join it with OR.
            If ChkLF Then
                Select Case count
                    Case 1
                        Query_Str += " AND (band='-1')"
                    Case Is > 1
                        Query_Str += " AND ((band='-1')"
                End Select
                sum = sum + 1
            End If

            ' Trace with Cnt 2 and with ChkMF and Chk40 set: MF finds sum 0 and count 2 and adds
            ' AND ((band='0'), sum becomes 1, 40 then adds OR (band='7'), and the closing clause
            ' gives AND ((band='0') OR (band='7')).
            If ChkMF Then
            If sum >= 1 Then
                Query_Str += " OR (band='0')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='0')"
                Else
                    Query_Str += " AND (band='0')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk160 Then
            If sum >= 1 Then
                Query_Str += " OR (band='1')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='1')"
                Else
                    Query_Str += " AND (band='1')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk80 Then
            If sum >= 1 Then
                Query_Str += " OR (band='3')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='3')"
                Else
                    Query_Str += " AND (band='3')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk60 Then
            If sum >= 1 Then
                Query_Str += " OR (band='5')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='5')"
                Else
                    Query_Str += " AND (band='5')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk40 Then
            If sum >= 1 Then
                Query_Str += " OR (band='7')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='7')"
                Else
                    Query_Str += " AND (band='7')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk30 Then
            If sum >= 1 Then
                Query_Str += " OR (band='10')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='10')"
                Else
                    Query_Str += " AND (band='10')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk20 Then
            If sum >= 1 Then
                Query_Str += " OR (band='14')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='14')"
                Else
                    Query_Str += " AND (band='14')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk17 Then
            If sum >= 1 Then
                Query_Str += " OR (band='18')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='18')"
                Else
                    Query_Str += " AND (band='18')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk15 Then
            If sum >= 1 Then
                Query_Str += " OR (band='21')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='21')"
                Else
                    Query_Str += " AND (band='21')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk12 Then
            If sum >= 1 Then
                Query_Str += " OR (band='24')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='24')"
                Else
                    Query_Str += " AND (band='24')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk10 Then
            If sum >= 1 Then
                Query_Str += " OR (band='28')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='28')"
                Else
                    Query_Str += " AND (band='28')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk6 Then
            If sum >= 1 Then
                Query_Str += " OR (band='50')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='50')"
                Else
                    Query_Str += " AND (band='50')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk4 Then
            If sum >= 1 Then
                Query_Str += " OR (band='70')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='70')"
                Else
                    Query_Str += " AND (band='70')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk2 Then
            If sum >= 1 Then
                Query_Str += " OR (band='144')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='144')"
                Else
                    Query_Str += " AND (band='144')"
                End If
            End If
                sum = sum + 1
            End If


            If Chk70 Then
            If sum >= 1 Then
                Query_Str += " OR (band='432')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='432')"
                Else
                    Query_Str += " AND (band='432')"
                End If
            End If
                sum = sum + 1
            End If

            If Chk23 Then
            If sum >= 1 Then
                Query_Str += " OR (band='1296')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='1296')"
                Else
                    Query_Str += " AND (band='1296')"
                End If
            End If
                sum = sum + 1
            End If

            ' The closing parenthesis depends on Cnt, the same test that made the first set flag
            ' open the group.
            If count > 1 Then
            Query_Str += ") GROUP BY spottime,sorttime ORDER BY sorttime ASC FORMAT csv;"
        Else
            Query_Str += (" GROUP BY spottime,sorttime  ORDER BY sorttime ASC FORMAT csv;")
        End If


        Return Query_Str
    End Function


    ''' <summary>
    ''' Builds a per-receiver summary for one transmitting sign as CSV. Each row holds a receiving
    ''' sign, the minimum of TIMEDIFF(time, NOW()) as mindif, and the largest spot id as maxid. SNR
    ''' bounds and the Cnt-and-flags band group work as in createCompareSpotsQuery_OLD.
    ''' </summary>
    Public Function createStatsQuery(ByVal CallStr As String, ByVal Dstart As String, ByVal Tstart As String, ByVal Dend As String, ByVal Tend As String, ByVal Cnt As Integer, ByVal SNRmax As String, ByVal SNRmin As String, ByVal ChkLF As Boolean, ByVal ChkMF As Boolean, ByVal Chk160 As Boolean, ByVal Chk80 As Boolean, ByVal Chk60 As Boolean, ByVal Chk40 As Boolean, ByVal Chk30 As Boolean, ByVal Chk20 As Boolean, ByVal Chk17 As Boolean, ByVal Chk15 As Boolean, ByVal Chk12 As Boolean, ByVal Chk10 As Boolean, ByVal Chk6 As Boolean, ByVal Chk4 As Boolean, ByVal Chk2 As Boolean, ByVal Chk70 As Boolean, ByVal Chk23 As Boolean) As String
        Dim sum As Integer: sum = 0
        Dim count As Integer: count = Cnt
        ' tx_sign is fixed by the WHERE clause, so grouping by rx_sign and tx_sign gives one row
        ' per receiver.
        Dim Query_Str As String: Query_Str = "http://db1.wspr.live/?query=SELECT " & " tx_sign" & ",MIN(TIMEDIFF(time,NOW())) as mindif,rx_sign,MAX(id) as maxid FROM wspr.rx WHERE (tx_sign='" & SqlText(CallStr) & "')"
        Query_Str += " And (time >= '" & SqlText(Dstart) & " " & SqlText(Tstart) & "') AND (time <= '" & SqlText(Dend) & " " & SqlText(Tend) & "')"
        ' Either SNR bound can be given alone; a bound of n.a. adds nothing.
        If SNRmin <> "n.a." Then Query_Str += (" AND (snr>='" & SqlText(SNRmin) & "')")
        If SNRmax <> "n.a." Then Query_Str += " AND (snr<='" & SqlText(SNRmax) & "')"
        If ChkLF Then
            Select Case count
                Case 1
                    Query_Str += " AND (band='-1')"
                Case Is > 1
                    Query_Str += " AND ((band='-1')"
            End Select
            sum = sum + 1
        End If

        If ChkMF Then
            If sum >= 1 Then
                Query_Str += " OR (band='0')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='0')"
                Else
                    Query_Str += " AND (band='0')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk160 Then
            If sum >= 1 Then
                Query_Str += " OR (band='1')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='1')"
                Else
                    Query_Str += " AND (band='1')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk80 Then
            If sum >= 1 Then
                Query_Str += " OR (band='3')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='3')"
                Else
                    Query_Str += " AND (band='3')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk60 Then
            If sum >= 1 Then
                Query_Str += " OR (band='5')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='5')"
                Else
                    Query_Str += " AND (band='5')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk40 Then
            If sum >= 1 Then
                Query_Str += " OR (band='7')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='7')"
                Else
                    Query_Str += " AND (band='7')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk30 Then
            If sum >= 1 Then
                Query_Str += " OR (band='10')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='10')"
                Else
                    Query_Str += " AND (band='10')"
                End If
            End If
            sum = sum + 1
        End If

        ' Trace with Cnt 1 and only Chk20 set: every earlier flag is skipped, 20 finds sum 0 and
        ' count 1 and adds AND (band='14'), and the closing clause without a parenthesis follows.
        If Chk20 Then
            If sum >= 1 Then
                Query_Str += " OR (band='14')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='14')"
                Else
                    Query_Str += " AND (band='14')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk17 Then
            If sum >= 1 Then
                Query_Str += " OR (band='18')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='18')"
                Else
                    Query_Str += " AND (band='18')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk15 Then
            If sum >= 1 Then
                Query_Str += " OR (band='21')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='21')"
                Else
                    Query_Str += " AND (band='21')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk12 Then
            If sum >= 1 Then
                Query_Str += " OR (band='24')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='24')"
                Else
                    Query_Str += " AND (band='24')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk10 Then
            If sum >= 1 Then
                Query_Str += " OR (band='28')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='28')"
                Else
                    Query_Str += " AND (band='28')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk6 Then
            If sum >= 1 Then
                Query_Str += " OR (band='50')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='50')"
                Else
                    Query_Str += " AND (band='50')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk4 Then
            If sum >= 1 Then
                Query_Str += " OR (band='70')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='70')"
                Else
                    Query_Str += " AND (band='70')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk2 Then
            If sum >= 1 Then
                Query_Str += " OR (band='144')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='144')"
                Else
                    Query_Str += " AND (band='144')"
                End If
            End If
            sum = sum + 1
        End If


        If Chk70 Then
            If sum >= 1 Then
                Query_Str += " OR (band='432')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='432')"
                Else
                    Query_Str += " AND (band='432')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk23 Then
            If sum >= 1 Then
                Query_Str += " OR (band='1296')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='1296')"
                Else
                    Query_Str += " AND (band='1296')"
                End If
            End If
            sum = sum + 1
        End If

        ' Both closings group and order the same way; they differ only in the parenthesis that
        ' ends the OR group opened when Cnt is above 1.
        If count > 1 Then
            Query_Str += (") GROUP BY rx_sign,tx_sign ORDER BY rx_sign ASC FORMAT csv;")
        Else
            Query_Str += (" GROUP BY rx_sign,tx_sign ORDER BY rx_sign ASC FORMAT csv;")
        End If
        Return Query_Str
    End Function
    ''' <summary>
    ''' Builds the same per-receiver summary as createStatsQuery without SNR or band filters.
    ''' </summary>
    Public Function createStatsQuery2(ByVal CallStr As String, ByVal Dstart As String, ByVal Tstart As String, ByVal Dend As String, ByVal Tend As String) As String
        Dim Query_Str As String: Query_Str = "http://db1.wspr.live/?query=SELECT " & " tx_sign" & ",MIN(TIMEDIFF(time,NOW())) as mindif,rx_sign,MAX(id) as maxid FROM wspr.rx WHERE (tx_sign='" & SqlText(CallStr) & "')"
        ' The query ends here with FORMAT csv, so no tail can be appended to this string as a
        ' further filter.
        Query_Str += (" And (time >= '" & SqlText(Dstart) & " " & SqlText(Tstart) & "') AND (time <= '" & SqlText(Dend) & " " & SqlText(Tend) & "') GROUP BY rx_sign,tx_sign ORDER BY rx_sign ASC FORMAT csv;")
        Return Query_Str
    End Function

    ''' <summary>
    ''' Returns the tail for createSpotsQuery and createSpotsQuery_Comp. It adds the SNR and band
    ''' conditions, then sorts descending by the spotdate and spottime aliases those builders
    ''' select, with receivers ascending within one time, as CSV.
    ''' </summary>
    Public Function addAllConditionals_NEW(ByVal SNRmax As String, ByVal SNRmin As String, ByVal bandIndex As Integer) As String
        Dim Query_Str As String = ""
        ' Here the SNR range is added only when both bounds are set. With either one n.a., no SNR
        ' condition is added at all, unlike addRepConditionals_NEW, which applies each bound
        ' alone.
        If SNRmax <> "n.a." And SNRmin <> "n.a." Then
            Query_Str += (" AND (snr>='" & SqlText(SNRmin) & "')")
            Query_Str += " AND (snr<='" & SqlText(SNRmax) & "')"
        Else
            Query_Str += ("")
        End If
        ' Uses the same index-to-code mapping as createCompareSpotsQuery_NEW; any index outside 0
        ' to 16 leaves all bands in.
        Select Case bandIndex
            Case 0
                Query_Str += " AND (band='-1')"
            Case 1
                Query_Str += " AND (band='0')"
            Case 2
                Query_Str += " AND (band='1')"
            Case 3
                Query_Str += " AND (band='3')"
            Case 4
                Query_Str += " AND (band='5')"
            Case 5
                Query_Str += " AND (band='7')"
            Case 6
                Query_Str += " AND (band='10')"
            Case 7
                Query_Str += " AND (band='14')"
            Case 8
                Query_Str += " AND (band='18')"
            Case 9
                Query_Str += " AND (band='21')"
            Case 10
                Query_Str += " AND (band='24')"
            Case 11
                Query_Str += " AND (band='28')"
            Case 12
                Query_Str += " AND (band='50')"
            Case 13
                Query_Str += " AND (band='70')"
            Case 14
                Query_Str += " AND (band='144')"
            Case 15
                Query_Str += " AND (band='432')"
            Case 16
                Query_Str += " AND (band='1296')"
        End Select
        ' ORDER BY starts the returned text's closing, so this string must follow the open WHERE
        ' clause directly.
        Query_Str += (" ORDER BY spotdate DESC, spottime DESC, rx_sign ASC FORMAT csv;")
        Return Query_Str
    End Function

    ''' <summary>
    ''' Returns the tail for createReportersQuery: SNR and band filters, then grouping by every
    ''' plain column that builder selects plus tx_sign, sorted by receiving sign.
    ''' </summary>
    Public Function addRepConditionals_NEW(ByVal SNRmax As String, ByVal SNRmin As String, ByVal bandIndex As Integer) As String
        Dim Query_Str As String = ""
        ' Each SNR bound applies on its own here; SNRmax 0 with SNRmin n.a. keeps spots at or
        ' below 0.
        If SNRmin <> "n.a." Then Query_Str += (" AND (snr>='" & SqlText(SNRmin) & "')")
        If SNRmax <> "n.a." Then Query_Str += " AND (snr<='" & SqlText(SNRmax) & "')"
        Select Case bandIndex
            Case 0
                Query_Str += " AND (band='-1')"
            Case 1
                Query_Str += " AND (band='0')"
            Case 2
                Query_Str += " AND (band='1')"
            Case 3
                Query_Str += " AND (band='3')"
            Case 4
                Query_Str += " AND (band='5')"
            Case 5
                Query_Str += " AND (band='7')"
            Case 6
                Query_Str += " AND (band='10')"
            Case 7
                Query_Str += " AND (band='14')"
            Case 8
                Query_Str += " AND (band='18')"
            Case 9
                Query_Str += " AND (band='21')"
            Case 10
                Query_Str += " AND (band='24')"
            Case 11
                Query_Str += " AND (band='28')"
            Case 12
                Query_Str += " AND (band='50')"
            Case 13
                Query_Str += " AND (band='70')"
            Case 14
                Query_Str += " AND (band='144')"
            Case 15
                Query_Str += " AND (band='432')"
            Case 16
                Query_Str += " AND (band='1296')"
        End Select
        ' band is a grouping key, so the same receiver gets one row per band. The band filter
        ' above runs before grouping, so the counts and SNR figures cover only the chosen band.
        Query_Str += (" GROUP BY tx_sign,band,rx_sign,rx_loc,distance,azimuth,rx_lon,rx_lat ORDER BY rx_sign ASC FORMAT csv;")

        Return Query_Str
    End Function

    ''' <summary>
    ''' Returns the same tail as addRepConditionals_NEW, but ordered by the sptcnt alias of
    ''' createReportersQuery, so the receiver with the most spots comes first.
    ''' </summary>
    Public Function addRepConditionalsSptCnt_NEW(ByVal SNRmax As String, ByVal SNRmin As String, ByVal bandIndex As Integer) As String
        Dim Query_Str As String = ""
        If SNRmin <> "n.a." Then Query_Str += (" AND (snr>='" & SqlText(SNRmin) & "')")
        If SNRmax <> "n.a." Then Query_Str += " AND (snr<='" & SqlText(SNRmax) & "')"
        Select Case bandIndex
            Case 0
                Query_Str += " AND (band='-1')"
            Case 1
                Query_Str += " AND (band='0')"
            Case 2
                Query_Str += " AND (band='1')"
            Case 3
                Query_Str += " AND (band='3')"
            Case 4
                Query_Str += " AND (band='5')"
            Case 5
                Query_Str += " AND (band='7')"
            Case 6
                Query_Str += " AND (band='10')"
            Case 7
                Query_Str += " AND (band='14')"
            Case 8
                Query_Str += " AND (band='18')"
            Case 9
                Query_Str += " AND (band='21')"
            Case 10
                Query_Str += " AND (band='24')"
            Case 11
                Query_Str += " AND (band='28')"
            Case 12
                Query_Str += " AND (band='50')"
            Case 13
                Query_Str += " AND (band='70')"
            Case 14
                Query_Str += " AND (band='144')"
            Case 15
                Query_Str += " AND (band='432')"
            Case 16
                Query_Str += " AND (band='1296')"
        End Select
        Query_Str += (" GROUP BY tx_sign,band,rx_sign,rx_loc,distance,azimuth,rx_lon,rx_lat ORDER BY sptcnt DESC FORMAT csv;")
        Return Query_Str
    End Function

    ''' <summary>
    ''' Flag-based form of addRepConditionalsSptCnt_NEW, with the same SNR handling and sptcnt
    ''' ordering. Its bands form the Cnt-controlled OR group described for
    ''' createCompareSpotsQuery_OLD.
    ''' </summary>
    Public Function addRepConditionalsSptCnt_OLD(ByVal Cnt As Integer, ByVal SNRmax As String, ByVal SNRmin As String, ByVal ChkLF As Boolean, ByVal ChkMF As Boolean, ByVal Chk160 As Boolean, ByVal Chk80 As Boolean, ByVal Chk60 As Boolean, ByVal Chk40 As Boolean, ByVal Chk30 As Boolean, ByVal Chk20 As Boolean, ByVal Chk17 As Boolean, ByVal Chk15 As Boolean, ByVal Chk12 As Boolean, ByVal Chk10 As Boolean, ByVal Chk6 As Boolean, ByVal Chk4 As Boolean, ByVal Chk2 As Boolean, ByVal Chk70 As Boolean, ByVal Chk23 As Boolean) As String
        Dim sum As Integer: sum = 0
        Dim count As Integer: count = Cnt
        Dim Query_Str As String = ""
        If SNRmin <> "n.a." Then Query_Str += (" AND (snr>='" & SqlText(SNRmin) & "')")
        If SNRmax <> "n.a." Then Query_Str += " AND (snr<='" & SqlText(SNRmax) & "')"

        ' Trace with Cnt 3 and with LF, 160 and 80 set: LF opens AND ((band='-1'), the next two
        ' add OR (band='1') and OR (band='3'), and the closing clause ends the group.
        If ChkLF Then
            Select Case count
                Case 1
                    Query_Str += " AND (band='-1')"
                Case Is > 1
                    Query_Str += " AND ((band='-1')"
            End Select
            sum = sum + 1
        End If

        If ChkMF Then
            If sum >= 1 Then
                Query_Str += " OR (band='0')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='0')"
                Else
                    Query_Str += " AND (band='0')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk160 Then
            If sum >= 1 Then
                Query_Str += " OR (band='1')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='1')"
                Else
                    Query_Str += " AND (band='1')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk80 Then
            If sum >= 1 Then
                Query_Str += " OR (band='3')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='3')"
                Else
                    Query_Str += " AND (band='3')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk60 Then
            If sum >= 1 Then
                Query_Str += " OR (band='5')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='5')"
                Else
                    Query_Str += " AND (band='5')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk40 Then
            If sum >= 1 Then
                Query_Str += " OR (band='7')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='7')"
                Else
                    Query_Str += " AND (band='7')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk30 Then
            If sum >= 1 Then
                Query_Str += " OR (band='10')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='10')"
                Else
                    Query_Str += " AND (band='10')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk20 Then
            If sum >= 1 Then
                Query_Str += " OR (band='14')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='14')"
                Else
                    Query_Str += " AND (band='14')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk17 Then
            If sum >= 1 Then
                Query_Str += " OR (band='18')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='18')"
                Else
                    Query_Str += " AND (band='18')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk15 Then
            If sum >= 1 Then
                Query_Str += " OR (band='21')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='21')"
                Else
                    Query_Str += " AND (band='21')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk12 Then
            If sum >= 1 Then
                Query_Str += " OR (band='24')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='24')"
                Else
                    Query_Str += " AND (band='24')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk10 Then
            If sum >= 1 Then
                Query_Str += " OR (band='28')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='28')"
                Else
                    Query_Str += " AND (band='28')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk6 Then
            If sum >= 1 Then
                Query_Str += " OR (band='50')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='50')"
                Else
                    Query_Str += " AND (band='50')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk4 Then
            If sum >= 1 Then
                Query_Str += " OR (band='70')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='70')"
                Else
                    Query_Str += " AND (band='70')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk2 Then
            If sum >= 1 Then
                Query_Str += " OR (band='144')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='144')"
                Else
                    Query_Str += " AND (band='144')"
                End If
            End If
            sum = sum + 1
        End If


        If Chk70 Then
            If sum >= 1 Then
                Query_Str += " OR (band='432')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='432')"
                Else
                    Query_Str += " AND (band='432')"
                End If
            End If
            sum = sum + 1
        End If

        If Chk23 Then
            If sum >= 1 Then
                Query_Str += " OR (band='1296')"
            Else
                If count > 1 Then
                    Query_Str += " AND ((band='1296')"
                Else
                    Query_Str += " AND (band='1296')"
                End If
            End If
            sum = sum + 1
        End If


        ' The parenthesis here pairs with the one opened by the first set flag when Cnt is above
        ' 1.
        If count > 1 Then
            Query_Str += (") GROUP BY tx_sign,band,rx_sign,rx_loc,distance,azimuth,rx_lon,rx_lat ORDER BY sptcnt DESC FORMAT csv;")
        Else
            Query_Str += (" GROUP BY tx_sign,band,rx_sign,rx_loc,distance,azimuth,rx_lon,rx_lat ORDER BY sptcnt DESC FORMAT csv;")
        End If
        Return Query_Str
    End Function

    ''' <summary>
    ''' Returns the tail for createSnrPerReporterQuery: SNR bounds, a flag-based band group, and
    ''' ascending order by the sorttime alias, as CSV. Unlike the other flag versions, every band
    ''' except LF opens a group whenever it is the first set flag, whatever Cnt is. The closing test
    ''' accounts for this.
    ''' </summary>
    Public Function addRepSNRConditionals(ByVal Cnt As Integer, ByVal SNRmax As String, ByVal SNRmin As String, ByVal ChkLF As Boolean, ByVal ChkMF As Boolean, ByVal Chk160 As Boolean, ByVal Chk80 As Boolean, ByVal Chk60 As Boolean, ByVal Chk40 As Boolean, ByVal Chk30 As Boolean, ByVal Chk20 As Boolean, ByVal Chk17 As Boolean, ByVal Chk15 As Boolean, ByVal Chk12 As Boolean, ByVal Chk10 As Boolean, ByVal Chk6 As Boolean, ByVal Chk4 As Boolean, ByVal Chk2 As Boolean, ByVal Chk70 As Boolean, ByVal Chk23 As Boolean) As String
        Dim sum As Integer: sum = 0
        Dim count As Integer: count = Cnt
        Dim Query_Str As String = ""
        ' Each SNR bound is skipped on its own when it is n.a.
        If SNRmin <> "n.a." Then Query_Str += (" AND (snr>='" & SqlText(SNRmin) & "')")
        If SNRmax <> "n.a." Then Query_Str += " AND (snr<='" & SqlText(SNRmax) & "')"

        ' Only LF still depends on Cnt: with Cnt 1 it adds a plain condition and opens no group.
        If ChkLF Then
            Select Case count
                Case 1
                    Query_Str += " AND (band='-1')"
                Case Is > 1
                    Query_Str += " AND ((band='-1')"
            End Select
            sum = sum + 1
        End If

        ' MF and every later band open a group when they come first, so Cnt 1 with only Chk20 set
        ' gives AND ((band='14')) once the group is closed.
        If ChkMF Then
            If sum >= 1 Then
                Query_Str += " OR (band='0')"
            Else

                Query_Str += " AND ((band='0')"

            End If
            sum = sum + 1
        End If

        If Chk160 Then
            If sum >= 1 Then
                Query_Str += " OR (band='1')"
            Else

                Query_Str += " AND ((band='1')"

            End If
            sum = sum + 1
        End If

        If Chk80 Then
            If sum >= 1 Then
                Query_Str += " OR (band='3')"
            Else

                Query_Str += " AND ((band='3')"

            End If
            sum = sum + 1
        End If

        If Chk60 Then
            If sum >= 1 Then
                Query_Str += " OR (band='5')"
            Else

                Query_Str += " AND ((band='5')"

            End If
            sum = sum + 1
        End If

        If Chk40 Then
            If sum >= 1 Then
                Query_Str += " OR (band='7')"
            Else

                Query_Str += " AND ((band='7')"

            End If
            sum = sum + 1
        End If

        If Chk30 Then
            If sum >= 1 Then
                Query_Str += " OR (band='10')"
            Else

                Query_Str += " AND ((band='10')"

            End If
            sum = sum + 1
        End If

        If Chk20 Then
            If sum >= 1 Then
                Query_Str += " OR (band='14')"
            Else

                Query_Str += " AND ((band='14')"

            End If
            sum = sum + 1
        End If

        If Chk17 Then
            If sum >= 1 Then
                Query_Str += " OR (band='18')"
            Else

                Query_Str += " AND ((band='18')"

            End If
            sum = sum + 1
        End If

        If Chk15 Then
            If sum >= 1 Then
                Query_Str += " OR (band='21')"
            Else

                Query_Str += " AND ((band='21')"

            End If
            sum = sum + 1
        End If

        If Chk12 Then
            If sum >= 1 Then
                Query_Str += " OR (band='24')"
            Else

                Query_Str += " AND ((band='24')"

            End If
            sum = sum + 1
        End If

        If Chk10 Then
            If sum >= 1 Then
                Query_Str += " OR (band='28')"
            Else

                Query_Str += " AND ((band='28')"

            End If
            sum = sum + 1
        End If

        If Chk6 Then
            If sum >= 1 Then
                Query_Str += " OR (band='50')"
            Else

                Query_Str += " AND ((band='50')"

            End If
            sum = sum + 1
        End If

        If Chk4 Then
            If sum >= 1 Then
                Query_Str += " OR (band='70')"
            Else

                Query_Str += " AND ((band='70')"

            End If
            sum = sum + 1
        End If

        If Chk2 Then
            If sum >= 1 Then
                Query_Str += " OR (band='144')"
            Else

                Query_Str += " AND ((band='144')"

            End If
            sum = sum + 1
        End If


        If Chk70 Then
            If sum >= 1 Then
                Query_Str += " OR (band='432')"
            Else

                Query_Str += " AND ((band='432')"

            End If
            sum = sum + 1
        End If

        If Chk23 Then
            If sum >= 1 Then
                Query_Str += " OR (band='1296')"
            Else

                Query_Str += " AND ((band='1296')"

            End If
            sum = sum + 1
        End If


        ' Closes the group in two cases: when Cnt is above 1, or when some band is set without LF,
        ' since that band opened the group at the first flag. With Cnt 1 and only ChkLF, the
        ' result is a plain AND (band='-1') with no closing parenthesis. With Cnt 1 and only
        ' ChkMF, the second test adds it. With no flag set, sum is 0 and nothing is closed.
        If count > 1 Or (sum >= 1 And Not ChkLF) Then
            Query_Str += (") ORDER BY sorttime  ASC FORMAT csv ;")
        Else
            Query_Str += (" ORDER BY sorttime ASC FORMAT csv ;")
        End If
        Return Query_Str
    End Function

End Class
