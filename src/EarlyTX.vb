' On load, asks wspr.live for distinct transmitter call signs, sorted and capped at 2500, and
' shows them in the list.
Option Explicit On

Public Class EarlyTX
    Private RQ As New Class_Run_WSPR_Queries

    Private resultStr As String
    Private txCallsStr As String
    Dim earlyTXStr As String

    Private Sub EarlyTX_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Call getData()

    End Sub

    Private Async Sub getData()

        Dim queryURL As String
        Dim fromDate As Date = DateAdd("yyyy", -10, Now())

        queryURL = "http://db1.wspr.live/?query="

        queryURL = queryURL & " SELECT tx_sign FROM wspr.rx GROUP BY tx_sign ORDER BY tx_sign LIMIT 2500;"
        '
        resultStr = Await RQ.runQuery(queryURL)
        '

        txCallsStr = (Replace(resultStr, Chr(34), ""))
        ' Each reply line becomes one entry after quotes are removed, and empty entries such as a
        ' trailing blank line are dropped.
        lst_ET.Items.AddRange(txCallsStr.Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries))
        '
    End Sub
End Class
