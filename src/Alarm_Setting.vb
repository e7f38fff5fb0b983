' Runs alarms that tell the user when WSPR reporters hear their station, and holds the settings
' for those alarms. A timer tick runs F_AlarmsCheck in two phases. The first compares the shared
' reporter table with a snapshot copy to find newly added reporters, then logs them in RTB,
' optionally mails and speaks each one, and rebuilds the snapshot. The second, if enabled, queries
' the spot database for the receivers of MainCall's latest spot and announces when the reporter
' picked in cbo_Reporters appears among them. Spoken text is spelled with one of three alphabets
' chosen by cbo_spellingAlphabet and played on a background task. The mail address and the
' mail-alarm flag are kept in sysSet, which SaveINI writes to the ini file.
Imports System.Net
Imports System.Net.Mail
Imports SpeechLib
Imports System.Text.RegularExpressions

Public Class Alarm_Setting

    Dim voice As New SpeechLib.SpVoice
    ''' <summary>
    ''' Holds the last announcement built by F_AlarmsCheck. If no Select Case branch matches, the
    ''' previous text stays and can be spoken again.
    ''' </summary>
    Dim speechText As String = ""
    Dim speechTable As New DataTable

    ''' <summary>
    ''' Its two query methods are used only by the repeat-reporter phase of F_AlarmsCheck.
    ''' </summary>
    Dim RQ As New Class_Run_WSPR_Queries


    Private Sub chk_EnableAlarm_CheckedChanged(sender As Object, e As EventArgs) Handles chk_EnableAlarm.CheckedChanged
        ' The alarm timer runs exactly while this box is checked, so this is the only switch for
        ' periodic checking.
        Timer_AlarmsCheck.Enabled = chk_EnableAlarm.Checked
        If chk_EnableAlarm.Checked = True Then
            lbl_Info.Visible = True
            grp_Alarms.Enabled = True
            grp_AlarmActions.Enabled = True
        Else
            grp_Alarms.Enabled = False
            grp_AlarmActions.Enabled = False
            lbl_Info.Visible = False
            ' Clearing these boxes fires their own handlers. Clearing chk_sendMail saves
            ' emailAlarm = False to the ini file, and clearing chk_ReporterAgain hides
            ' cbo_Reporters, so turning alarms back on starts with every alarm type off.
            chk_Continent.Checked = False
            chk_NewReporter.Checked = False
            chk_sendMail.Checked = False
            chk_PlaySound_NewReporter.Checked = False
            chk_ReporterAgain.Checked = False

        End If
    End Sub

    Private Sub btn_testMail_Click(sender As Object, e As EventArgs) Handles btn_testMail.Click
        ' An empty address stops the test before any connection is made.
        If txt_MailTo.Text = "" Then
            Dres = MessageBox.Show("Missing the e-mail address", "e-mail error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            ' Force TLS 1.2 / TLS 1.3
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls13

            ' Port 587 with EnableSsl uses an explicit TLS upgrade on the submission port.
            ' F_AlarmsCheck repeats the same host, port and account, so any change here has to be
            ' made there too.
            Dim smtp As New SmtpClient("smtp.strato.de")
            smtp.Port = 587

            smtp.Credentials = New Net.NetworkCredential(
            "wspr-alarm@sender.example",     ' as username
            "<SMTP_PASSWORD>")
            smtp.EnableSsl = True

            Dim mail As New MailMessage()
            ' From must be your full email address used as username above
            mail.From = New MailAddress("wspr-alarm@sender.example")
            ' MailAddressCollection.Add throws a FormatException for a malformed address, and the
            ' Catch below reports it like any send error.
            mail.To.Add(txt_MailTo.Text)
            mail.Subject = "WSPR-alarm Test Email"
            mail.Body = "This is a WSPR extractor test message."

            smtp.Send(mail)
            mail.Dispose()
            smtp.Dispose()
            MsgBox("TEST mail is send!")

        Catch ex As Exception
            Dim innerText As String = ""
            ' The inner exception often carries the actual socket or TLS failure, so it is shown
            ' in full next to the outer message.
            If ex.InnerException IsNot Nothing Then innerText = ex.InnerException.ToString
            MsgBox("Error_B: " & ex.Message & vbCrLf & innerText & vbCrLf & ex.Source)
        End Try

    End Sub

    Private Sub Alarm_Setting_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Every resize snaps the width back to 515 and raises the height to at least 700, so the
        ' user can only make the form taller.
        Me.Width = 515
        If Me.Height < 700 Then Me.Height = 700
    End Sub

    Private Sub Alarm_Setting_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Delays are in milliseconds: the tip appears after 100 ms and stays up to 60 s.
        ToolTip1.AutomaticDelay = 100
        ToolTip1.AutoPopDelay = 60000
        ToolTip1.ReshowDelay = 10

        txt_MailTo.Text = Trim(sysSet.myEmail)
        ' A stored address locks the box and enables the test button. An empty one leaves the box
        ' open, and the Validated handler locks it after confirmation.
        If txt_MailTo.Text <> "" Then
            txt_MailTo.Enabled = False
            btn_testMail.Enabled = True
        Else
            txt_MailTo.Enabled = True
        End If


        ' The combo starts with the reporters known when the form loads. F_AlarmsCheck refills it
        ' each time a new reporter is announced.
        If Reporter_Table_Main.Rows.Count <> 0 Then

            For Each row As DataRow In Reporter_Table_Main.Rows
                cbo_Reporters.Items.Add(row("Reporter"))
            Next

        End If

        ' Index 0 selects createSpeachText_NATO in every Select Case of F_AlarmsCheck. Indexes 1
        ' and 2 select the ALT1 and ALT2 tables.
        cbo_spellingAlphabet.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' This runs each time focus leaves the box while it is enabled. Answering No keeps it
    ''' editable. Yes locks the box and stores the address.
    ''' </summary>
    Private Sub txt_MailTo_Validated(sender As Object, e As EventArgs) Handles txt_MailTo.Validated
        Dres = MessageBox.Show("Are you 100% sure this is the e-mail address you want to mail the warnings to?" &
                               vbCrLf & vbCrLf & "Once confirmed you cannot change it!" & vbCrLf &
                               "Click OK to confirm or NO to change the email address.", "E-mail configuration to " & txt_MailTo.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Dres = DialogResult.No Then
            Exit Sub

        End If

        ' A disabled box cannot take focus, so this handler does not run again for it and the
        ' address stays fixed.
        txt_MailTo.Enabled = False
        btn_testMail.Enabled = True
        ' The address is stored in sysSet first so that SaveINI writes it together with every
        ' other setting in that structure.
        sysSet.myEmail = txt_MailTo.Text
        SaveINI()
    End Sub
    ''' <summary>
    ''' Writes the whole sysSet structure as record 1 of the random-access ini file, using
    ''' RecLenSysFile as the record length. FreeFile supplies an unused file number, which is reset
    ''' to 0 after the file is closed.
    ''' </summary>
    Private Sub SaveINI()
        FileNumber = FreeFile()
        FileOpen(FileNumber, iniFile, OpenMode.Random, , , RecLenSysFile)
        FilePut(FileNumber, sysSet, 1)
        FileClose(FileNumber)
        FileNumber = 0

    End Sub

    Private Sub chk_sendMail_CheckedChanged(sender As Object, e As EventArgs) Handles chk_sendMail.CheckedChanged

        ' Saved on every change, including when chk_EnableAlarm clears this box, so the stored
        ' flag always follows the checkbox.
        sysSet.emailAlarm = chk_sendMail.Checked
        SaveINI()

        If chk_sendMail.Checked = True Then
            txt_MailTo.Visible = True
            ' The box is reloaded from the saved address, and it becomes editable only when no
            ' address has been stored yet.
            txt_MailTo.Text = Trim(sysSet.myEmail)
            If txt_MailTo.Text = "" Then txt_MailTo.Enabled = True
            btn_testMail.Visible = True

        Else
            txt_MailTo.Visible = False
            btn_testMail.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Maps a band index to a spoken band name for the long announcement, where it is called with
    ''' BandIdx. Each result carries spaces on both sides so it can be joined directly into the
    ''' sentence. For example, 7 gives " 20 meters ". Any index outside 0 to 16 returns "", which
    ''' leaves a double space in the spoken sentence.
    ''' </summary>
    Private Function convertQRGtoBAND(qrg As Integer) As String

        Dim result As String = ""

        Select Case qrg
            Case 0
                result = " low frequency "
            Case 1
                result = " medium frequency "
            Case 2
                result = " 160 meters "
            Case 3
                result = " 80 meters "
            Case 4
                result = " 60 meters "
            Case 5
                result = " 40 meters "
            Case 6
                result = " 30 meters "
            Case 7
                result = " 20 meters "
            Case 8
                result = " 17 meters "
            Case 9
                result = " 15 meters "
            Case 10
                result = " 12 meters "
            Case 11
                result = " 10 meters "
            Case 12
                result = " 6 meters "
            Case 13
                result = " 4 meters "
            Case 14
                result = " 2 meters "
            Case 15
                result = " 70 centimeters "
            Case 16
                result = " 23 centimeters "
        End Select

        Return result

    End Function
    ''' <summary>
    ''' Spells a call sign or locator one character at a time, reading each with 1-based Mid, and
    ''' appends a space plus the table word. For example, "K1AB" gives " kilo one alpha bravo". Only
    ''' characters listed in the cases produce output, so any other character is dropped without a
    ''' gap. This is the table for alphabet index 0.
    ''' </summary>
    Private Function createSpeachText_NATO(C As String) As String

        Dim cs As String
        Dim res As String = ""

        For i = 1 To Len(C)

            cs = Mid(C, i, 1)

            Select Case cs

                Case "A"
                    res &= " alpha"
                Case "B"
                    res &= " bravo"
                Case "C"
                    res &= " charly"
                Case "D"
                    res &= " delta"
                Case "E"
                    res &= " echo"
                Case "F"
                    res &= " foxtrot"
                Case "G"
                    res &= " golf"
                Case "H"
                    res &= " hotel"
                Case "I"
                    res &= " india"
                Case "J"
                    res &= " julliet"
                Case "K"
                    res &= " kilo"
                Case "L"
                    res &= " lima"
                Case "M"
                    res &= " mike"
                Case "N"
                    res &= " november"
                Case "O"
                    res &= " oscar"
                Case "P"
                    res &= " papa"
                Case "Q"
                    res &= " quebeq"
                Case "R"
                    res &= " romeo"
                Case "S"
                    res &= " siera"
                Case "T"
                    res &= " tango"
                Case "U"
                    res &= " uniform"
                Case "V"
                    res &= " victor"
                Case "W"
                    res &= " whiskey"
                Case "X"
                    res &= " x-ray"
                Case "Y"
                    res &= " yankee"
                Case "Z"
                    res &= " zulu"
                Case "0"
                    res &= " zero"
                Case "1"
                    res &= " one"
                Case "2"
                    res &= " two"
                Case "3"
                    res &= " three"
                Case "4"
                    res &= " four"
                Case "5"
                    res &= " five"
                Case "6"
                    res &= " six"
                Case "7"
                    res &= " seven"
                Case "8"
                    res &= " eight"
                Case "9"
                    res &= " nine"
                Case "/"
                    res &= " stroke"
                Case "-"
                    res &= " dash"

            End Select

        Next

        Return res

    End Function
    ''' <summary>
    ''' Uses the same scheme as createSpeachText_NATO with a different word table. It is chosen by
    ''' alphabet index 1, and "/" is read as "slash" instead of "stroke". For example, "K1AB" gives
    ''' " kilowatt one america baker".
    ''' </summary>
    Private Function createSpeachText_ALT1(C As String) As String

        Dim cs As String
        Dim res As String = ""

        For i = 1 To Len(C)

            cs = Mid(C, i, 1)

            Select Case cs

                Case "A"
                    res &= " america"
                Case "B"
                    res &= " baker"
                Case "C"
                    res &= " charly"
                Case "D"
                    res &= " denmark"
                Case "E"
                    res &= " echo"
                Case "F"
                    res &= " florida"
                Case "G"
                    res &= " germany"
                Case "H"
                    res &= " hotel"
                Case "I"
                    res &= " india"
                Case "J"
                    res &= " japan"
                Case "K"
                    res &= " kilowatt"
                Case "L"
                    res &= " lima"
                Case "M"
                    res &= " mexico"
                Case "N"
                    res &= " november"
                Case "O"
                    res &= " ontario"
                Case "P"
                    res &= " pacific"
                Case "Q"
                    res &= " queen"
                Case "R"
                    res &= " romeo"
                Case "S"
                    res &= " sugar"
                Case "T"
                    res &= " tango"
                Case "U"
                    res &= " united"
                Case "V"
                    res &= " victoria"
                Case "W"
                    res &= " whiskey"
                Case "X"
                    res &= " x-ray"
                Case "Y"
                    res &= " yankee"
                Case "Z"
                    res &= " zulu"
                Case "0"
                    res &= " zero"
                Case "1"
                    res &= " one"
                Case "2"
                    res &= " two"
                Case "3"
                    res &= " three"
                Case "4"
                    res &= " four"
                Case "5"
                    res &= " five"
                Case "6"
                    res &= " six"
                Case "7"
                    res &= " seven"
                Case "8"
                    res &= " eight"
                Case "9"
                    res &= " nine"
                Case "/"
                    res &= " slash"
                Case "-"
                    res &= " dash"

            End Select

        Next

        Return res

    End Function
    ''' <summary>
    ''' Uses the same scheme again and is chosen by alphabet index 2. It differs from ALT1 for H, I,
    ''' L, Y and Z, and reads "9" as "niner".
    ''' </summary>
    Private Function createSpeachText_ALT2(C As String) As String

        Dim cs As String
        Dim res As String = ""

        For i = 1 To Len(C)

            cs = Mid(C, i, 1)

            Select Case cs

                Case "A"
                    res &= " america"
                Case "B"
                    res &= " baker"
                Case "C"
                    res &= " charly"
                Case "D"
                    res &= " denmark"
                Case "E"
                    res &= " echo"
                Case "F"
                    res &= " florida"
                Case "G"
                    res &= " germany"
                Case "H"
                    res &= " honolullu"
                Case "I"
                    res &= " italy"
                Case "J"
                    res &= " japan"
                Case "K"
                    res &= " kilowatt"
                Case "L"
                    res &= " london"
                Case "M"
                    res &= " mexico"
                Case "N"
                    res &= " november"
                Case "O"
                    res &= " ontario"
                Case "P"
                    res &= " pacific"
                Case "Q"
                    res &= " queen"
                Case "R"
                    res &= " romeo"
                Case "S"
                    res &= " sugar"
                Case "T"
                    res &= " tango"
                Case "U"
                    res &= " united"
                Case "V"
                    res &= " victoria"
                Case "W"
                    res &= " whiskey"
                Case "X"
                    res &= " x-ray"
                Case "Y"
                    res &= " yokohama"
                Case "Z"
                    res &= " zanzibar"
                Case "0"
                    res &= " zero"
                Case "1"
                    res &= " one"
                Case "2"
                    res &= " two"
                Case "3"
                    res &= " three"
                Case "4"
                    res &= " four"
                Case "5"
                    res &= " five"
                Case "6"
                    res &= " six"
                Case "7"
                    res &= " seven"
                Case "8"
                    res &= " eight"
                Case "9"
                    res &= " niner"
                Case "/"
                    res &= " slash"
                Case "-"
                    res &= " dash"

            End Select

        Next

        Return res

    End Function
    Private Sub chk_ReporterAgain_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ReporterAgain.CheckedChanged
        If chk_ReporterAgain.Checked = True Then
            ' The combo is shown only while the repeat alarm is on. Its Text is the call sign that
            ' F_AlarmsCheck matches against the latest spot's receivers.
            cbo_Reporters.Visible = True

        Else

            cbo_Reporters.Visible = False
        End If

    End Sub

    Private Sub chk_Continent_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Continent.CheckedChanged
        If chk_Continent.Checked = True Then
            ' Only the combo's visibility depends on this box.
            cbo_Continent.Visible = True
        Else
            cbo_Continent.Visible = False
        End If
    End Sub

    Private Sub chk_NewReporter_CheckedChanged(sender As Object, e As EventArgs) Handles chk_NewReporter.CheckedChanged
        ' The sound option belongs to the new-reporter alarm, so turning that alarm off clears it
        ' as well.
        If chk_NewReporter.Checked = False Then chk_PlaySound_NewReporter.Checked = False
    End Sub

    Private Sub btn_ClearLst_Click(sender As Object, e As EventArgs) Handles btn_ClearLst.Click
        ' Empties the alarm log, which F_AlarmsCheck builds by prepending lines.
        RTB.Text = ""
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs only while chk_EnableAlarm is checked. Each tick performs one full check, including any
    ''' queries and speech it waits on.
    ''' </summary>
    Private Async Sub Timer_AlarmsCheck_Tick(sender As Object, e As EventArgs) Handles Timer_AlarmsCheck.Tick

        Await F_AlarmsCheck()

    End Sub

    ''' <summary>
    ''' Escapes a value for a single-quoted literal in the query text by doubling backslashes and
    ''' single quotes. For example, O'B\1 becomes O''B\\1.
    ''' </summary>
    Private Function SqlText(value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Phase one, new reporters: it works only when the snapshot is non-empty and has fewer rows
    ''' than the main table. Otherwise it clears the New flags, re-seeds the snapshot and jumps
    ''' straight to phase two. Phase two, repeat reporter: it runs whenever chk_ReporterAgain is
    ''' checked. Both paths end by resetting Speaking and the speech indicator on the main form.
    ''' </summary>
    Private Async Function F_AlarmsCheck() As Task

        Dim i, j, k, l As Integer

        Dim cs As String
        Dim rn, qra, snr, stype As String
        rn = ""
        stype = ""
        qra = ""
        snr = ""

        'check alarms

        If chk_NewReporter.Checked = True Then
            'check for new reporters

            Debug.Print("Check for new reporters. " & Reporter_Table_Main.Rows.Count.ToString & vbTab & Reporter_Table_Main_Copy.Rows.Count.ToString)

            ' Example: a snapshot of 5 and a main table of 7 enter detection. A snapshot of 0, as
            ' on the first tick, or a count that stayed the same or shrank, takes the Else branch.
            If Reporter_Table_Main_Copy.Rows.Count < Reporter_Table_Main.Rows.Count And Reporter_Table_Main_Copy.Rows.Count <> 0 Then

                'do the check only whem a new reporter is added to the list
                For i = 0 To Reporter_Table_Main.Rows.Count - 1

                    Dim row_O As DataRow = Reporter_Table_Main.Rows(i)

                    For j = 0 To Reporter_Table_Main_Copy.Rows.Count - 1

                        Dim row_C As DataRow = Reporter_Table_Main_Copy.Rows(j)

                        If Trim(row_O("Reporter")) = Trim(row_C("Reporter")) Then
                            Reporter_Table_Main.Rows(i)("New") = False
                        End If

                    Next


                Next

                Frm_WSPRextract.DGV_reporters.Refresh()

                'need to reset the grid and adding all again

            Else
                ' Stops one row short of the grid's row count, so the last grid row is not
                ' touched. The flags are cleared in the grid cells, not in Reporter_Table_Main.
                For i = 0 To Frm_WSPRextract.DGV_reporters.Rows.Count - 2

                    Dim row_O As DataGridViewRow = Frm_WSPRextract.DGV_reporters.Rows(i)
                    row_O.Cells("New").Value = False

                Next

                ' The snapshot keeps only the Reporter column, which is all the comparison above
                ' reads.
                Reporter_Table_Main_Copy.Clear()
                For Each row As DataRow In Reporter_Table_Main.Rows
                    Dim newRow = Reporter_Table_Main_Copy.NewRow
                    newRow("Reporter") = row("Reporter")
                    Reporter_Table_Main_Copy.Rows.Add(newRow)
                Next

                ' When the count did not grow, or on the first tick, this goes on to the
                ' repeat-reporter check after re-seeding the snapshot.
                GoTo checkReporterAgain

            End If

            '----------

            Speaking = True

            ' Signals on the main form that announcements are in progress. Speaking and the speech
            ' indicator are reset at the end of this method, but nothing in this method turns
            ' Timer_DGV back on.
            Frm_WSPRextract.pb_Speech.BackColor = Color.LightGreen
            Frm_WSPRextract.Timer_DGV.Enabled = False
            Frm_WSPRextract.btn_Update.BackColor = Color.Lime

            For i = 0 To Reporter_Table_Main.Rows.Count - 1

                ' Only rows still flagged New after the comparison above are announced.
                If Reporter_Table_Main.Rows(i)("New") = True Then

                    Dim row As DataRow = Reporter_Table_Main.Rows(i)
                    '===============================

                    rn = Trim(row("Reporter"))
                    qra = Trim(row("QRA"))
                    snr = Trim(row("SNRmax"))

                    ' Each entry is placed above the existing text, so the newest is on top. The
                    ' first column is the total reporter count, not this row's position: for
                    ' example, 7 rows give "007". The other columns are padded to 12 characters.
                    RTB.Text = Format((Reporter_Table_Main.Rows.Count), "000").PadRight(12) &
                                    Format((Now), "HH:mm:ss").PadRight(12) &
                                    "New spot: ".PadRight(12) &
                                    rn.PadRight(12) &
                                    qra.PadRight(12) &
                                    snr.PadRight(4) & "dB" & vbCrLf & RTB.Text

                    If chk_sendMail.Checked = True Then
                        ' A failed send is swallowed, so one bad mail does not stop the log,
                        ' speech or flag reset for this or later reporters.
                        Try
                            ' Force TLS 1.2 / TLS 1.3
                            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls13

                            Dim smtp As New SmtpClient("smtp.strato.de")
                            smtp.Port = 587

                            smtp.Credentials = New Net.NetworkCredential(
                            "wspr-alarm@sender.example",     ' as username
                            "<SMTP_PASSWORD>")
                            smtp.EnableSsl = True

                            Dim mail As New MailMessage()
                            ' From must be your full email address used as username above
                            mail.From = New MailAddress("wspr-alarm@sender.example")
                            mail.To.Add(txt_MailTo.Text)
                            mail.Subject = "WSPR [new reporter] " & rn   ' your email subject here
                            ' Body starts as Nothing, so += leaves just this sentence.
                            mail.Body += (rn & " is located in " & qra & " and reported an SNR value of " & snr & " dB.")                 ' add the email body from your variable
                            smtp.Send(mail)
                            mail.Dispose()
                            smtp.Dispose()

                        Catch ex As Exception
                        End Try
                    End If

                    ' The full text adds the band and the spelled locator. The compact text gives
                    ' only the spelled call and the SNR. Every Select Case has no Case Else, so
                    ' another index leaves speechText unchanged.
                    If chk_Compact.Checked = False Then
                        Select Case cbo_spellingAlphabet.SelectedIndex
                            Case 0
                                speechText = "hi, a new reporter with call sign " &
                                createSpeachText_NATO(rn) &
                                " just reported your whisper signal on " &
                                convertQRGtoBAND(BandIdx) &
                                " in QRA " &
                                createSpeachText_NATO(qra) &
                                " with a signal to noise ratio of " &
                                snr &
                                " d B"
                            Case 1
                                speechText = "hi, a new reporter with call sign " &
                                createSpeachText_ALT1(rn) &
                                " just reported your whisper signal on " &
                                convertQRGtoBAND(BandIdx) &
                                " in QRA " &
                                createSpeachText_ALT1(qra) &
                                " with a signal to noise ratio of " &
                                snr &
                                " d B"
                            Case 2
                                speechText = "hi, a new reporter with call sign " &
                        createSpeachText_ALT2(rn) &
                        " just reported your whisper signal on " &
                        convertQRGtoBAND(BandIdx) &
                        " in QRA " &
                        createSpeachText_ALT2(qra) &
                        " with a signal to noise ratio of " &
                        snr &
                        " d B"
                        End Select
                    Else
                        Select Case cbo_spellingAlphabet.SelectedIndex
                            Case 0
                                speechText = "hi, new spot from " &
                                createSpeachText_NATO(rn) &
                                " with a signal to noise ratio of " &
                                snr &
                                " dB"
                            Case 1
                                speechText = "hi, new spot from " &
                                createSpeachText_ALT1(rn) &
                                " with a signal to noise ratio of " &
                                snr &
                                " dB"
                            Case 2
                                speechText = "hi, new spot from " &
                    createSpeachText_ALT2(rn) &
                    " with a signal to noise ratio of " &
                    snr &
                    " dB"
                        End Select

                    End If
                    ' Awaiting makes each announcement finish before the next new reporter is
                    ' handled.
                    If chk_PlaySound_NewReporter.Checked = True Then
                        Await sayCallSignAsync(speechText)
                    End If

                    'write a message and update spot table 
                    Reporter_Table_Main.Rows(i)("New") = False

                    ' The repeat-reporter combo is refilled after each announcement, so newly
                    ' found reporters can be picked there.
                    If Reporter_Table_Main.Rows.Count <> 0 Then

                        cbo_Reporters.Items.Clear()
                        For k = 0 To Reporter_Table_Main.Rows.Count - 1
                            row = Reporter_Table_Main.Rows(k)
                            cbo_Reporters.Items.Add(row("Reporter"))
                        Next
                    End If

                End If

            Next

            Try

                ' After announcing, the snapshot is rebuilt from the current table so the next
                ' tick detects only reporters added after this point. Any error here is ignored.
                Reporter_Table_Main_Copy.Clear()
                For Each row As DataRow In Reporter_Table_Main.Rows
                    Dim newRow = Reporter_Table_Main_Copy.NewRow
                    newRow("Reporter") = row("Reporter")
                    Reporter_Table_Main_Copy.Rows.Add(newRow)
                Next
                Debug.Print("COPY : " & Reporter_Table_Main_Copy.Rows.Count.ToString)

            Catch ex As Exception

            End Try
        End If

        '01.08.2025 opmerking no error message on screen ==================
checkReporterAgain:
        If chk_ReporterAgain.Checked = True Then

            'check if some selected reporter reports again
            Dim query As String = "http://db1.wspr.live/?query= SELECT MAX(time) as last_time FROM wspr.rx WHERE (tx_sign= '" & SqlText(MainCall) & "');"
            ' The first query returns the time of MainCall's most recent spot. The second lists
            ' the receivers of that exact time, using the first 19 characters of the returned
            ' text.
            Dim lastSpotDateTime As String = Await RQ.getLastSpotTimeQuery(query)
            Debug.Print(lastSpotDateTime)
            query = "http://db1.wspr.live/?query= SELECT rx_sign FROM wspr.rx WHERE (tx_sign= '" & SqlText(MainCall) & "') AND (time='" & SqlText(Mid(lastSpotDateTime, 1, 19)) & "') ORDER BY rx_sign ASC ;"
            Debug.Print(query)
            Dim alarmsSpots As String = Await RQ.getLastSpots(query)
            ' The placeholder contains a space, so it matches the call-sign pattern nowhere and
            ' the loop below finds no entries.
            If alarmsSpots = "" Then alarmsSpots = "NO SPOTS"
            ' With Multiline, ^ and $ mark line boundaries, so each whole line must be upper-case
            ' letters and digits with at most one "/" suffix. For example, "K1AB/P" matches and
            ' "k1ab" does not.
            Dim callsignPattern As String = "^[A-Z0-9]+(?:/[A-Z0-9]+)?$"

            Dim cnt As Integer = 0

            For Each match As Match In Regex.Matches(alarmsSpots, callsignPattern, RegexOptions.Multiline)

                cs = match.Value
                cnt += 1

                Debug.Print(cnt.ToString & vbTab & cs)

                ' The match is exact against the trimmed combo text. Nothing records which spots
                ' were already announced, so the same latest spot is announced on every tick until
                ' a newer spot time replaces it.
                If cs = Trim(cbo_Reporters.Text) Then

                    If chk_SpeechExisting.Checked = True Then
                        Select Case cbo_spellingAlphabet.SelectedIndex
                            Case 0
                                speechText = "hi, " &
                                createSpeachText_NATO(cbo_Reporters.Text) &
                                " reports your signal again"
                            Case 1
                                speechText = "hi, " &
                                createSpeachText_ALT1(cbo_Reporters.Text) &
                                " reports your signal again"
                            Case 2
                                speechText = "hi, " &
                    createSpeachText_ALT2(cbo_Reporters.Text) &
                    " reports your signal again"
                        End Select

                    End If

                    ' The entry is logged whether or not speech is enabled. The count column again
                    ' shows the total number of reporters.
                    RTB.Text = Format((Reporter_Table_Main.Rows.Count), "000").PadRight(12) &
                                    Format((Now), "HH:mm:ss").PadRight(12) &
                                    "Repeat: ".PadRight(12) &
                                    cbo_Reporters.Text.PadRight(12) &
                                    vbCrLf & RTB.Text

                    'write a message and update spot table to indicate that a spot has been reporte
                    If chk_SpeechExisting.Checked = True Then
                        Await sayCallSignAsync(speechText)
                    End If

                End If
            Next

        End If

        ' Reached by every path, including the GoTo from the Else branch above.
        Speaking = False
        Frm_WSPRextract.pb_Speech.BackColor = Color.Red

    End Function

    Private Async Sub btn_TestVoice_Click(sender As Object, e As EventArgs) Handles btn_TestVoice.Click

        Await F_testVoice()

    End Sub

    ''' <summary>
    ''' Plays a fixed sentence with the current voice, speed and volume settings, so they can be
    ''' checked without waiting for an alarm.
    ''' </summary>
    Private Async Function F_testVoice() As Task

        Await sayCallSignAsync("hello,i am checking the speech function of whisper analyser.")

    End Function

    ''' <summary>
    ''' The voice is created inside the worker task and released there. Speak is asynchronous, but
    ''' WaitUntilDone(-1) blocks the worker until speaking ends, so the awaiting caller resumes only
    ''' after the whole sentence has been spoken.
    ''' </summary>
    Private Async Function sayCallSignAsync(T As String) As Task
        ' The rate is read here, on the UI thread, not in the speech task.
        Dim speechRate As Integer = CInt(ud_SpeechSpeed.Value)

        Await Task.Run(Sub()

                           Dim LocalVoice As New SpVoice()
                           Dim Voices2 As ISpeechObjectTokens
                           Voices2 = LocalVoice.GetVoices
                           ' sysSet.voiceIndex selects the voice by position in the
                           ' installed-voice list returned by GetVoices.
                           LocalVoice.Voice = Voices2.Item(sysSet.voiceIndex)
                           LocalVoice.Rate = speechRate
                           ' SAPI volume runs from 0 to 100, so this is full volume. Rate runs
                           ' from -10 to 10.
                           LocalVoice.Volume = 100
                           LocalVoice.Speak(T, SpeechVoiceSpeakFlags.SVSFlagsAsync)
                           LocalVoice.WaitUntilDone(-1)
                           LocalVoice = Nothing
                           Voices2 = Nothing
                       End Sub)

    End Function

End Class
