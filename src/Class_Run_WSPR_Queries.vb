' Downloads the text body from a caller-supplied URL with an HTTP GET and returns it as a string.
' Each function creates and disposes its own HttpClient, so no state is shared between calls.
' runQuery2 also processes pending window messages first and strips every double-quote character
' from the result. The other four functions do the same plain fetch, and runQuery also prints the
' URL to debug output.
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Public Class Class_Run_WSPR_Queries

    Public Async Function runQuery2(queryStr As String) As Task(Of String)
        Dim result As String
        Application.DoEvents()
        Using client As New HttpClient()
            ' GetAsync does not throw on an error status, so the body of an error response is read
            ' and returned like any other.
            Using response As HttpResponseMessage = Await client.GetAsync(queryStr)
                Using content As HttpContent = response.Content
                    result = Await content.ReadAsStringAsync()
                    ' Removes all quote characters, e.g. "a","b" becomes a,b.
                    result = Replace(result, Chr(34), "")
                End Using
            End Using
        End Using
        Return result
    End Function


    Public Async Function runQuery(url As String) As Task(Of String)
        Debug.Print(url)
        Using httpClient As New HttpClient()
            ' GetStringAsync throws HttpRequestException on a non-success status instead of
            ' returning the body.
            Return Await httpClient.GetStringAsync(url)
        End Using
    End Function

    Public Async Function getLastSpotTimeQuery(url As String) As Task(Of String)
        Using httpClient As New HttpClient()
            Return Await httpClient.GetStringAsync(url)
        End Using
    End Function

    Public Async Function getLastSpots(url As String) As Task(Of String)
        Using httpClient As New HttpClient()
            Return Await httpClient.GetStringAsync(url)
        End Using
    End Function

    Public Async Function maxSNRperAzimuth(url As String) As Task(Of String)
        Using httpClient As New HttpClient()
            Return Await httpClient.GetStringAsync(url)
        End Using
    End Function

End Class
