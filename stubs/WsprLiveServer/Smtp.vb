' Stand-in for the mail server smtp.strato.de:587 that Alarm_Setting sends through (System.Net.Mail
' SmtpClient, EnableSsl = True, so STARTTLS). It speaks enough SMTP for that client and for curl: EHLO/HELO,
' STARTTLS, AUTH LOGIN/PLAIN (any login is accepted, but only after STARTTLS, as the real server wants),
' MAIL FROM, RCPT TO, DATA, RSET, NOOP, QUIT. Each message received is written, with its envelope, to a new
' file in WSPR_MAIL_DIR (default /tmp/wspr-standin/mail).
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Smtp
    Private Counter As Integer

    Friend Function MailDir() As String
        Dim d = Environment.GetEnvironmentVariable("WSPR_MAIL_DIR")
        Return If(String.IsNullOrEmpty(d), "/tmp/wspr-standin/mail", d)
    End Function

    Private Async Function Say(s As Stream, ParamArray lines As String()) As Task
        Dim b = Encoding.ASCII.GetBytes(String.Join(vbCrLf, lines) & vbCrLf)
        Await s.WriteAsync(b, 0, b.Length)
        Await s.FlushAsync()
    End Function

    ' The address inside <...> of "FROM:<a@b>" / "TO:<a@b>".
    Private Function Address(arg As String) As String
        Dim a = arg.IndexOf("<"c), b = arg.IndexOf(">"c)
        If a >= 0 AndAlso b > a Then Return arg.Substring(a + 1, b - a - 1)
        Dim colon = arg.IndexOf(":"c)
        Return arg.Substring(colon + 1).Trim()
    End Function

    Private Function FromBase64(s As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(s.Trim()))
    End Function

    Friend Async Function HandleSmtp(c As TcpClient) As Task
        Using c
            Dim s As Stream = c.GetStream()
            Try
                Dim tls = False, user As String = Nothing, from As String = Nothing
                Dim rcpt As New List(Of String)
                Await Say(s, "220 smtp.strato.de ESMTP stand-in")
                Do
                    Dim line = Await ReadLineAsync(s, 4096)
                    If line Is Nothing Then Exit Do
                    Dim sp = line.IndexOf(" "c)
                    Dim verb = If(sp < 0, line, line.Substring(0, sp)).ToUpperInvariant()
                    Dim arg = If(sp < 0, "", line.Substring(sp + 1).Trim())
                    Select Case verb
                        Case "EHLO"
                            Dim caps As New List(Of String) From {"smtp.strato.de", "8BITMIME", "SIZE 10485760"}
                            ' STARTTLS is advertised only while the link is plain and Cert is
                            ' loaded, and AUTH is then left out; with no certificate, AUTH LOGIN
                            ' PLAIN is offered and accepted on the plain connection, so the
                            ' STARTTLS-first rule holds only when Cert is set. A System.Net.Mail
                            ' SmtpClient with EnableSsl set refuses a server that does not offer
                            ' STARTTLS, so in that case the mail from Alarm_Setting fails, while a
                            ' plain curl login still succeeds.
                            If Not tls AndAlso Cert IsNot Nothing Then caps.Add("STARTTLS") Else caps.Add("AUTH LOGIN PLAIN")
                            For k = 0 To caps.Count - 1
                                caps(k) = If(k = caps.Count - 1, "250 ", "250-") & caps(k)
                            Next
                            Await Say(s, caps.ToArray())
                        Case "HELO"
                            Await Say(s, "250 smtp.strato.de")
                        Case "STARTTLS"
                            If tls OrElse Cert Is Nothing Then
                                Await Say(s, "454 4.7.0 TLS not available")
                            Else
                                Await Say(s, "220 2.0.0 Ready to start TLS")
                                s = Await StartTlsAsync(s)
                                tls = True : user = Nothing : from = Nothing : rcpt.Clear()
                            End If
                        Case "AUTH"
                            If Not tls AndAlso Cert IsNot Nothing Then
                                Await Say(s, "530 5.7.0 Must issue a STARTTLS command first")
                                Continue Do
                            End If
                            Dim parts = arg.Split(" "c, StringSplitOptions.RemoveEmptyEntries)
                            Dim mech = If(parts.Length > 0, parts(0).ToUpperInvariant(), "")
                            Dim initial = If(parts.Length > 1, parts(1), Nothing)
                            If mech = "PLAIN" Then
                                If initial Is Nothing Then Await Say(s, "334 ") : initial = Await ReadLineAsync(s, 4096)
                                Dim fields = FromBase64(initial).Split(ChrW(0))
                                user = If(fields.Length > 1, fields(1), "")
                            ElseIf mech = "LOGIN" Then
                                If initial Is Nothing Then Await Say(s, "334 VXNlcm5hbWU6") : initial = Await ReadLineAsync(s, 4096)
                                user = FromBase64(initial)
                                Await Say(s, "334 UGFzc3dvcmQ6")
                                Await ReadLineAsync(s, 4096) ' any password will do
                            Else
                                Await Say(s, "504 5.5.4 Unrecognized authentication type")
                                Continue Do
                            End If
                            Await Say(s, "235 2.7.0 Authentication successful")
                        Case "MAIL"
                            If user Is Nothing Then
                                Await Say(s, "530 5.7.0 Authentication required")
                            Else
                                from = Address(arg) : rcpt.Clear()
                                Await Say(s, "250 2.1.0 Ok")
                            End If
                        Case "RCPT"
                            If from Is Nothing Then
                                Await Say(s, "503 5.5.1 Error: need MAIL command")
                            Else
                                rcpt.Add(Address(arg))
                                Await Say(s, "250 2.1.5 Ok")
                            End If
                        Case "DATA"
                            If rcpt.Count = 0 Then
                                Await Say(s, "503 5.5.1 Error: need RCPT command")
                                Continue Do
                            End If
                            Await Say(s, "354 End data with <CR><LF>.<CR><LF>")
                            Dim data As New StringBuilder()
                            Do
                                Dim l = Await ReadLineAsync(s, 1 << 16)
                                If l Is Nothing Then Return
                                If l = "." Then Exit Do
                                If l.StartsWith("."c) Then l = l.Substring(1)
                                data.Append(l).Append(vbCrLf)
                                If data.Length > 10 << 20 Then Throw New IOException("message too large")
                            Loop
                            Dim file = WriteMail(user, from, rcpt, data.ToString())
                            Log($"mail from {from} to {String.Join(", ", rcpt)} -> {file}")
                            Await Say(s, "250 2.0.0 Ok: queued as " & Path.GetFileNameWithoutExtension(file))
                            from = Nothing : rcpt.Clear()
                        Case "RSET"
                            from = Nothing : rcpt.Clear()
                            Await Say(s, "250 2.0.0 Ok")
                        Case "NOOP"
                            Await Say(s, "250 2.0.0 Ok")
                        Case "QUIT"
                            Await Say(s, "221 2.0.0 Bye")
                            Exit Do
                        Case Else
                            Await Say(s, "502 5.5.2 Error: command not recognized")
                    End Select
                Loop
            Catch ex As Exception
                Log("smtp connection failed: " & ex.Message)
            Finally
                s.Dispose()
            End Try
        End Using
    End Function

    Private Function WriteMail(user As String, from As String, rcpt As List(Of String), data As String) As String
        Dim dir = MailDir()
        Directory.CreateDirectory(dir)
        Dim name = $"mail-{Date.UtcNow:yyyyMMdd-HHmmss}-{Interlocked.Increment(Counter):000}.eml"
        Dim text As New StringBuilder()
        text.Append("X-Envelope-From: ").Append(from).Append(vbCrLf)
        For Each r In rcpt
            text.Append("X-Envelope-To: ").Append(r).Append(vbCrLf)
        Next
        text.Append("X-Auth-User: ").Append(user).Append(vbCrLf).Append(data)
        Dim target = Path.Combine(dir, name)
        File.WriteAllText(target & ".tmp", text.ToString())
        File.Move(target & ".tmp", target)
        Return target
    End Function
End Module
