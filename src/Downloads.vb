' Lets the user pick a year and downloads every WSPR spot sent by the form's call sign in that
' year from the wspr.live query service, saving it as a text file in downLoadFolder. Load fills
' the year list and sets the idle button look, choosing a year enables Start, and Start asks for
' confirmation before handing off to getData. getData runs two half-year queries one after the
' other, strips quotes from each CSV reply and appends both to one file, then restores the Start
' button.
Option Explicit On

Public Class Downloads

    'get all spots and for one year
    Private RQ As New Class_Run_WSPR_Queries
    'Declare variables
    Private queryURL As String
    Private resultStr As String ' with double-quotes
    Private spotsStr As String
    Private allSpotsStr As String

    Private Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        ' Answering No returns with the button and file untouched.
        Dres = MessageBox.Show("Click YES to start the download, click NO to abort." & vbCrLf & vbCrLf &
                              "The download file is stored in " & vbCrLf & vbCrLf &
                              downLoadFolder, "Download WSPR data", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Dres = DialogResult.No Then Exit Sub

        'working!
        btn_Start.BackColor = Color.Red
        btn_Start.ForeColor = Color.Yellow
        btn_Start.Text = "WORKING"
        Call getData()

    End Sub



    Private Sub Downloads_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' "" or "?" means no call sign is set; the year list then stays disabled, so Start can never
        ' be enabled.
        If MainCall <> "" And MainCall <> "?" Then
            txt_CallSign.Text = MainCall
            cbo_Year.Enabled = True
        Else
            txt_CallSign.Text = "NO-CALL"
            cbo_Year.Enabled = False
        End If

        ' With the current year 2024, year is "2023", so the loop below adds "2000" through
        ' "2023", ending once yval reaches 2024.
        Dim year As String = Format(DateAdd("yyyy", -1, Now()), "yyyy")
        Dim lastYear As Integer = Val(year)
        Dim zYear As String = "2000"
        Dim yval As Integer = Val(zYear)

        Do
            cbo_Year.Items.Add(zYear)
            yval = yval + 1
            zYear = yval.ToString
        Loop While yval <> lastYear + 1

        btn_Start.BackColor = Color.LightGreen
        btn_Start.ForeColor = Color.Black
        btn_Start.Text = "Start"

    End Sub

    Private Sub cbo_Year_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Year.SelectedIndexChanged

        ' Start is enabled only once a year is chosen, which getData needs to build its dates and
        ' file name.
        btn_Start.Enabled = True

    End Sub

    Private Async Sub getData()

        Dim queryURL As String
        Dim startDate As String = cbo_Year.SelectedItem & "-01-01"
        Dim stopDate As String = cbo_Year.SelectedItem & "-06-30"
        ' No separator is inserted, so downLoadFolder must already end with one, giving for
        ' example CALL_2021_WSPR.txt inside it.
        Dim downloadFile As String = downLoadFolder & txt_CallSign.Text & "_" & cbo_Year.Text & "_WSPR.txt"
        Try
            ' The old file is removed because both writes below append; if deletion fails the
            ' error is ignored and new spots are added after the old content.
            If FileIO.FileSystem.FileExists(downloadFile) Then
                My.Computer.FileSystem.DeleteFile(downloadFile)
            End If
        Catch ex As Exception

        End Try
        ' Doubling backslashes and escaping single quotes keeps the call sign inside the quoted
        ' string in the WHERE clause.
        Dim callSign As String = Replace(Replace(txt_CallSign.Text, "\", "\\"), "'", "\'")
        '
        queryURL = "http://db1.wspr.live/?query="
        'determine date range from selected year..
        '
        queryURL = queryURL & "SELECT id, DATE_FORMAT(time,'%d-%b-%y') AS spotdate,DATE_FORMAT(time,'%H:%i:%s') AS spottime, band,rx_sign,rx_loc,tx_sign,tx_loc,distance,azimuth,frequency,power,snr,drift AS sorttime FROM wspr.rx "
        ' Times run from midnight on the start date to the last second of the stop date, so both
        ' end days are included.
        queryURL = queryURL & "WHERE (tx_sign='" & callSign & "') AND (time >= '" & startDate & " 00:00:00') AND (time <= '" & stopDate & " 23:59:59')"
        '
        queryURL = queryURL & " ORDER BY id ASC FORMAT csv;"
        ' Await hands control back to the form while the query runs, so the button keeps showing
        ' WORKING.
        resultStr = Await RQ.runQuery2(queryURL)
        '
        allSpotsStr = (Replace(resultStr, Chr(34), ""))

        ' True opens the file for appending, so the second half-year block follows the first.
        Using Writer As New System.IO.StreamWriter(downloadFile, True)
            Writer.WriteLine(allSpotsStr)
        End Using

        '  get the spots for the rest of the year
        '
        startDate = cbo_Year.SelectedItem & "-07-01"
        stopDate = cbo_Year.SelectedItem & "-12-31"
        ' The year is split into January to June and July to December, each fetched with the same
        ' query.
        queryURL = "http://db1.wspr.live/?query="
        queryURL = queryURL & "SELECT id, DATE_FORMAT(time,'%d-%b-%y') AS spotdate,DATE_FORMAT(time,'%H:%i:%s') AS spottime, band,rx_sign,rx_loc,tx_sign,tx_loc,distance,azimuth,frequency,power,snr,drift AS sorttime FROM wspr.rx "
        queryURL = queryURL & "WHERE (tx_sign='" & callSign & "') AND (time >= '" & startDate & " 00:00:00') AND (time <= '" & stopDate & " 23:59:59')"
        '
        queryURL = queryURL & " ORDER BY id ASC FORMAT csv;"
        resultStr = Await RQ.runQuery2(queryURL)
        '
        allSpotsStr = (Replace(resultStr, Chr(34), ""))

        Using Writer As New System.IO.StreamWriter(downloadFile, True)
            Writer.WriteLine(allSpotsStr)
        End Using
        '

        btn_Start.BackColor = Color.LightGreen
        ' Puts back the idle look that Load set, marking the download as finished.
        btn_Start.ForeColor = Color.Black
        btn_Start.Text = "Start"

    End Sub

End Class
