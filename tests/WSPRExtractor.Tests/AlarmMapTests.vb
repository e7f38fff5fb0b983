Imports System.Globalization

''' <summary>
''' Alarms, band activity maps, azimuthal map, band scan and voice test, each through its window.
''' </summary>
Public Class AlarmMapTests
    ''' <summary>
    ''' Both ends of the window are inclusive, and the spaces at either end let the constant sit
    ''' between other SQL words without gluing onto them.
    ''' </summary>
    Private Const Period As String = " time >= '2025-12-31 07:00:00' AND time <= '2025-12-31 19:00:00' "
    ''' <summary>
    ''' The constant ends in "band=", so each use appends the band number itself: ByPA1ABC &amp; "7"
    ''' selects PA1ABC's spots on band 7 within Period.
    ''' </summary>
    Private Const ByPA1ABC As String = "FROM wspr.rx WHERE tx_sign='PA1ABC' AND" & Period & "AND band="

    ''' <summary>The rows of a query to the wspr.live stand-in, split at their tabs.</summary>
    Private Shared Function Query(sql As String) As String()()
        ' Db gives each row as one tab-separated string; vbTab(0) takes its single character so
        ' Split gets a Char, and r(0), r(1)… follow the SELECT order.
        Return Db(sql).Select(Function(l) l.Split(vbTab(0))).ToArray()
    End Function

    ''' <summary>The mails the stand-in wrote (one file each) for this address.</summary>
    Private Shared Function MailsTo(address As String) As String()
        ' The folder is looked up in this order: WSPR_MAIL_DIR, then a mail folder under
        ' WSPR_STATE, then /tmp/wspr-standin/mail.
        Dim dir = If(Environment.GetEnvironmentVariable("WSPR_MAIL_DIR"),
                     Path.Combine(If(Environment.GetEnvironmentVariable("WSPR_STATE"), "/tmp/wspr-standin"), "mail"))
        ' Mail files are not removed here, so only matching on the envelope line of a per-test
        ' address (built from Now.Ticks) keeps mails from earlier runs and other tests out of the
        ' result.
        Return Directory.GetFiles(dir, "*.eml").Select(Function(f) File.ReadAllText(f)).Where(Function(t) t.Contains("X-Envelope-To: " & address)).ToArray()
    End Function

    ''' <summary>Runs the work on the UI thread, waits for done and returns what was spoken meanwhile.</summary>
    Private Shared Function Spoken(work As Action, done As Func(Of Boolean)) As String()
        ' Speech is read back from lines starting with "SPEAK: " on standard output, so
        ' Console.Out is swapped for a StringWriter, and the Finally puts it back even when the
        ' wait fails.
        Dim saved = Console.Out
        Dim captured As New StringWriter()
        Console.SetOut(captured)
        Try
            Run(work)
            ' The wait stays inside the capture because speaking can go on after Run returns, and
            ' output written after Console.Out is restored would not be counted.
            Assert.True(WaitFor(done, 60))
        Finally
            Console.SetOut(saved)
        End Try
        ' Splitting on both CR and LF with empty entries dropped turns CRLF line ends into single
        ' lines with no blank ones between them.
        Return captured.ToString().Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith("SPEAK: ")).ToArray()
    End Function

    <Fact>
    Public Sub NewReporterAlarmLogsSpeaksAndMailsTheReportersMissingFromTheCopy()
        ' The copy holds the reporters of the last retrieval (PA1ABC on 30 m), the new one brings those on 40 m.
        Dim expected = Query("SELECT DISTINCT rx_sign " & ByPA1ABC & "7 AND rx_sign NOT IN (SELECT rx_sign " & ByPA1ABC & "10) ORDER BY rx_sign").Select(Function(r) r(0)).ToArray()
        Dim address = $"alarm{Now.Ticks}@example.org"
        Dim form As Alarm_Setting = Nothing
        Dim setup = Sub()
            LoadINI()
            ' Index 5 is the band that the spoken text below calls 40 meters, the same band as the
            ' band 7 rows put into the main table.
            sysSet.BandIndex = 5
            Reporter_Table_Main.Clear()
            For Each r In Query("SELECT rx_loc, rx_sign, max(snr) " & ByPA1ABC & "7 GROUP BY rx_loc, rx_sign ORDER BY rx_sign")
                ' Only the locator (upper-cased), the call sign and the best SNR come from the
                ' query; the other cells hold fixed values for the table's remaining columns.
                Reporter_Table_Main.Rows.Add(True, True, UCase(r(0)), 1, r(1), 0, "000", 0, 0, CInt(r(2)), 0, 0)
            Next
            Reporter_Table_Main_Copy.Clear()
            For Each r In Query("SELECT DISTINCT rx_sign " & ByPA1ABC & "10")
                Reporter_Table_Main_Copy.Rows.Add(r(0))
            Next
            form = Program.Forms.Alarm_Setting
            form.Show()
            form.chk_EnableAlarm.Checked = True
            form.chk_NewReporter.Checked = True
            form.chk_PlaySound_NewReporter.Checked = True
            form.chk_sendMail.Checked = True
            form.txt_MailTo.Text = address
            ' One check, now instead of six minutes on.
            AddHandler form.Timer_AlarmsCheck.Tick, Sub() form.Timer_AlarmsCheck.Enabled = False
            form.Timer_AlarmsCheck.Interval = 100
        End Sub
        ' The wait ends once nothing is being spoken and the copy has reached the main table's row
        ' count, that is, once the new reporters are in it too.
        Dim speech = Spoken(setup, Function() Not Speaking AndAlso Reporter_Table_Main_Copy.Rows.Count = Reporter_Table_Main.Rows.Count)
        ' This guards the data file: five reporters heard PA1ABC on band 7 and not on band 10, and
        ' the counts below rely on that.
        Assert.Equal(5, expected.Length)
        ' The newest log line is on top; the call sign is its fourth column.
        Assert.Equal(expected.Reverse(), Run(Function() form.RTB.Lines.Where(Function(l) l.Contains("New spot:")).Select(Function(l) l.Substring(36, 12).Trim()).ToArray()))
        Assert.Equal(expected.Length, speech.Length)
        ' The first spoken alarm is for the first call sign in that order, each character spelled
        ' as a word, followed by the band and the start of the QRA part.
        Assert.StartsWith("SPEAK: hi, a new reporter with call sign  julliet alpha one romeo x-ray mike just reported your whisper signal on  40 meters  in QRA ", speech(0))
        Dim mails = MailsTo(address)
        ' There is one mail per new reporter rather than one mail for all of them, and each has
        ' its call sign at the end of the subject.
        Assert.Equal(expected.Length, mails.Length)
        Assert.All(expected, Sub(c) Assert.Contains(mails, Function(m) m.Contains("Subject: WSPR [new reporter] " & c & vbCrLf)))
        ' With no reporter added since, the next check still looks for the chosen reporter in the
        ' main call's latest spots.
        Dim again = Db("SELECT rx_sign FROM wspr.rx WHERE tx_sign='PA1ABC' AND time=(SELECT max(time) FROM wspr.rx WHERE tx_sign='PA1ABC') ORDER BY rx_sign")(0)
        Run(Sub()
                MainCall = "PA1ABC"
                form.chk_ReporterAgain.Checked = True
                form.cbo_Reporters.Text = again
                ' Re-enabling the timer gives one more check, because the handler added in setup
                ' switches it off again after its tick.
                form.Timer_AlarmsCheck.Enabled = True
            End Sub)
        Assert.True(WaitFor(Function() form.RTB.Lines.Any(Function(l) l.Contains("Repeat: ") And l.Contains(again))))
        ' Exit from the window's own menu must dispose the form, not only hide it.
        Run(Sub() form.ExitToolStripMenuItem.PerformClick())
        Assert.True(Run(Function() form.IsDisposed))
    End Sub

    <Fact>
    Public Sub TestMailArrivesWithTheTypedAddressAndItsText()
        Dim address = $"test{Now.Ticks}@example.org"
        Run(Sub()
                LoadINI()
                ' myEmail is emptied after LoadINI so the value from the settings file plays no
                ' part, and the only address in play is the one in txt_MailTo.
                sysSet.myEmail = ""
                Dim form = Program.Forms.Alarm_Setting
                form.Show()
                form.chk_EnableAlarm.Checked = True
                form.chk_sendMail.Checked = True
                form.txt_MailTo.Text = address
                ' No wait follows, so the mail file must already exist once the click and Close
                ' have run on the UI thread; Assert.Single then fails on no file and also on two
                ' or more.
                form.btn_testMail.PerformClick()
                form.Close()
            End Sub)
        Dim mail = Assert.Single(MailsTo(address))
        ' Header and body are searched in the whole file, after the envelope lines that WriteMail
        ' puts in front of the message.
        Assert.Contains("To: " & address, mail)
        Assert.Contains("This is a WSPR extractor test message.", mail)
    End Sub

    <Fact>
    Public Sub ActivityMapsCountTheStationsOfEachBandTable()
        ' This refills one activity table with the distinct stations of one side ("rx" or "tx"
        ' picks the column prefix) on one band within Period. Coordinates are parsed with the
        ' invariant culture, so a dot is always read as the decimal separator.
        Dim fill = Sub(table As DataTable, side As String, band As Integer)
                       table.Clear()
                       For Each r In Query($"SELECT DISTINCT {side}_sign, {side}_lat, {side}_lon FROM wspr.rx WHERE band={band} AND{Period}")
                           table.Rows.Add(r(0), Double.Parse(r(1), CultureInfo.InvariantCulture), Double.Parse(r(2), CultureInfo.InvariantCulture))
                       Next
                   End Sub
        Dim form = Run(Function()
                           ' Only these three tables are loaded, and they are the ones behind the
                           ' labels checked below.
                           fill(Tbl_Activity_40m_RX, "rx", 7) : fill(Tbl_Activity_40m_TX, "tx", 7) : fill(Tbl_Activity_20m_TX, "tx", 14)
                           ' These are the same ends as Period, given to the window for its period
                           ' label.
                           periodStartStr = "2025-12-31 07:00:00"
                           periodEndStr = "2025-12-31 19:00:00"
                           LoadINI()
                           Program.Forms.WSPR_Activity.Show()
                           Program.Forms.WSPR_Activity.Radio_RX.Checked = True
                           Return Program.Forms.WSPR_Activity
                       End Function)
        ' 14 receivers and 8 transmitters on 40 m, verified in the data file.
        Assert.True(WaitFor(Function() form.lbl_40m.Text = "40m" & vbCrLf & "14", 10))
        ' Switching to TX recounts from the TX tables with no new query, so the 40 m label goes
        ' from 14 to 8.
        Run(Sub() form.Radio_TX.Checked = True)
        Assert.True(WaitFor(Function() form.lbl_40m.Text = "40m" & vbCrLf & "8", 10))
        ' The 20 m label is read without a wait once the 40 m one is right, and it is checked
        ' against the table's own row count rather than a fixed number.
        Assert.Equal("20m" & vbCrLf & Tbl_Activity_20m_TX.Rows.Count, Run(Function() form.lbl_20m.Text))
        ' The label must show the end time with exactly this spacing after the colon.
        Assert.Contains("End time :   2025-12-31 19:00:00", Run(Function() form.lbl_Period.Text))
        Run(Sub() form.Close())
    End Sub

    <Fact>
    Public Sub AzimuthalMapIsCentredOnTheTypedLocator()
        Dim form = Run(Function()
                           LoadINI()
                           Program.Forms.MapTransform.Show()
                           ' The typed locator sets the centre, and creating the map fills txt_Lat
                           ' and txt_Lon from it before the checks below.
                           Program.Forms.MapTransform.txt_QRAcentre.Text = "JO22NC"
                           Program.Forms.MapTransform.btn_CreateMap.PerformClick()
                           Return Program.Forms.MapTransform
                       End Function)
        ' PA1ABC's position in the data file (tx_loc JO22nc).
        Assert.Equal(52.104, CDbl(Run(Function() form.txt_Lat.Text)), 3)
        Assert.Equal(5.125, CDbl(Run(Function() form.txt_Lon.Text)), 3)
        Assert.Equal(New Size(750, 750), Run(Function() form.pb_Azim.Image.Size))
        ' A locator of less than four characters is refused with a message; the map stays.
        Dim count = DialogCaptions.Count
        Run(Sub()
                form.txt_QRAcentre.Text = "JO"
                form.btn_CreateMap.PerformClick()
            End Sub)
        Assert.Equal(count + 1, DialogCaptions.Count)
        ' An unchanged latitude shows that the refused locator left the earlier result in place.
        Assert.Equal(52.104, CDbl(Run(Function() form.txt_Lat.Text)), 3)
        Run(Sub() form.Close())
    End Sub

    <Fact>
    Public Sub BandScanChoiceIsShownAgainAfterARestart()
        Dim shown = Run(Function()
                            LoadINI()
                            Program.Forms.BandScan.Show()
                            ' Every band is switched off first, so only the two ticks made here
                            ' can be on afterwards.
                            Program.Forms.BandScan.btn_AllOFF.PerformClick()
                            Program.Forms.BandScan.chk_30m.Checked = True
                            Program.Forms.BandScan.chk_6m.Checked = True
                            Program.Forms.BandScan.Close()
                            ' A fresh SystemSettings drops what the window left in memory, so
                            ' after LoadINI the ticks can come only from the settings file that
                            ' Close wrote.
                            sysSet = New SystemSettings()
                            LoadINI()
                            Program.Forms.BandScan.Show()
                            ' The ticked texts are sorted so the order of the panel does not
                            ' matter; "30m" sorts before "6m" because '3' comes before '6'.
                            Dim ticked = Program.Forms.BandScan.chk_Panel.Controls.OfType(Of CheckBox)().Where(Function(c) c.Checked).Select(Function(c) c.Text).OrderBy(Function(t) t).ToArray()
                            Program.Forms.BandScan.Close()
                            Return ticked
                        End Function)
        Assert.Equal({"30m", "6m"}, shown)
    End Sub

    <Fact>
    Public Sub VoiceTestSpeaksBothTextBoxes()
        Dim savedIn = Console.In
        Console.SetIn(New StringReader("")) ' a window program has no console input
        Dim texts As String() = Nothing
        Try
            ' done is Function() True, so nothing is waited for and both texts must be spoken
            ' before the clicks return.
            Dim speech = Spoken(Sub()
                                    Dim form = Program.Forms.Audio
                                    form.Show()
                                    form.Button1.PerformClick()
                                    form.TextBox2.Text = "73 & <good> DX[pause=0.5] de PA1ABC"
                                    form.Button2.PerformClick()
                                    ' TextBox1 keeps its own text, which is read after the click
                                    ' so the test need not know it.
                                    texts = {form.TextBox1.Text, form.TextBox2.Text}
                                    form.Close()
                                End Sub, Function() True)
            Assert.Equal("SPEAK: " & texts(0), speech(0))
            ' The second box is spoken as SSML: its text as typed, the pause as silence.
            Assert.Equal("SPEAK: 73 & <good> DX de PA1ABC", speech(1))
        Finally
            Console.SetIn(savedIn)
        End Try
    End Sub
End Class
