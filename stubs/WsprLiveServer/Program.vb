' Stand-in for the outside services that WSPR Extractor reaches over the network, for runs and tests
' without internet (names reach it through /etc/netns/wspr/hosts, see stubs/netns.sh):
'  - wspr.live's ClickHouse HTTP interface, http://db1.wspr.live/?query=SQL (port 80): the SQL runs on
'    DuckDB over a table wspr.rx loaded from data/wspr_rx.csv, given ClickHouse's meaning where the two
'    differ; answers are TabSeparated, or ClickHouse CSV with FORMAT csv;
'  - the sunspot and Kp/ap files of SILSO (www.sidc.be), GFZ (www-app3.gfz-potsdam.de,
'    kp.gfz-potsdam.de) and NOAA SWPC (services.swpc.noaa.gov) over HTTPS (port 443), from data/;
'  - the mail server smtp.strato.de:587 (STARTTLS, AUTH), see Smtp.vb.
' Options (or environment): --data DIR (WSPR_DATA_DIR), --cert PEM|PFX (WSPR_CERT), --key PEM (WSPR_KEY),
' --bind ADDRESS (127.0.0.1), --http-port 80, --https-port 443, --smtp-port 587; mails go to WSPR_MAIL_DIR.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Text.RegularExpressions
Imports DuckDB.NET.Data

''' <summary>
''' Answers WSPR Extractor's network requests on one machine. Main loads the spot CSV into an
''' in-memory DuckDB connection, then opens one listener per port. Each listener accepts connections
''' without end and runs each one on its own task. An HTTP request either gets a file from the data
''' folder, or its ClickHouse query is rewritten by Translate, run on the shared connection under
''' DbLock, and written out row by row through Field in the requested format. Main then sleeps
''' forever so the listeners keep running.
''' </summary>
Module Program
    Friend ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Friend Cert As X509Certificate2
    Private Db As DuckDBConnection
    Private ReadOnly DbLock As New Object()
    Private DataDir As String
    Private Args As String()

    ' Paths of the solar files (whatever the Host) and the files in data/ that answer them.
    Private ReadOnly Files As New Dictionary(Of String, String) From {
        {"/SILSO/DATA/SN_d_tot_V2.0.txt", "SN_d_tot_V2.0.txt"},
        {"/kp_index/Kp_ap_since_1932.txt", "Kp_ap_since_1932.txt"},
        {"/fileadmin/kp-ap-data/Kp_ap_since_1932.txt", "Kp_ap_since_1932.txt"},
        {"/json/solar-cycle/swpc_observed_ssn.json", "swpc_observed_ssn.json"}}

    ' A ClickHouse query parameter, {name:Type}.
    Private ReadOnly ParamRx As New Regex("\G\{\s*(\w+)\s*:\s*([^{}]+?)\s*\}")

    Function Main(argv As String()) As Integer
        Args = argv
        DataDir = Path.GetFullPath(Opt("data", "WSPR_DATA_DIR", FindDataDir()))
        Dim certPath = Opt("cert", "WSPR_CERT", "")
        If certPath <> "" Then Cert = LoadCert(certPath, Opt("key", "WSPR_KEY", certPath))
        Dim bind = IPAddress.Parse(Opt("bind", "WSPR_BIND", "127.0.0.1"))
        Dim rows = LoadDatabase(Path.Combine(DataDir, "wspr_rx.csv"))
        Log($"loaded {rows} spots into wspr.rx from {DataDir}")

        Dim httpPort = CInt(Opt("http-port", "", "80"))
        Listen(bind, httpPort, Function(c) HandleHttp(c, False))
        Dim ports = $"http {bind}:{httpPort}"
        If Cert IsNot Nothing Then
            Dim httpsPort = CInt(Opt("https-port", "", "443"))
            Listen(bind, httpsPort, Function(c) HandleHttp(c, True))
            ports &= $", https {httpsPort}"
        Else
            Log("no certificate given: no HTTPS, and SMTP without STARTTLS")
        End If
        Dim smtpPort = CInt(Opt("smtp-port", "", "587"))
        Listen(bind, smtpPort, AddressOf Smtp.HandleSmtp)
        Log($"ready: {ports}, smtp {smtpPort}, mails to {Smtp.MailDir()}")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

    Friend Sub Log(text As String)
        Console.WriteLine(Date.UtcNow.ToString("HH:mm:ss ", Inv) & text.Replace(vbCr, " ").Replace(vbLf, " "))
    End Sub

    ' --name value on the command line, else the environment variable, else the default.
    Private Function Opt(name As String, env As String, def As String) As String
        Dim i = Array.IndexOf(Args, "--" & name)
        If i >= 0 AndAlso i + 1 < Args.Length Then Return Args(i + 1)
        Dim v = If(env = "", Nothing, Environment.GetEnvironmentVariable(env))
        Return If(String.IsNullOrEmpty(v), def, v)
    End Function

    Private Function FindDataDir() As String
        Dim d = New DirectoryInfo(AppContext.BaseDirectory)
        While d IsNot Nothing
            If File.Exists(Path.Combine(d.FullName, "data", "wspr_rx.csv")) Then Return Path.Combine(d.FullName, "data")
            d = d.Parent
        End While
        Return "data"
    End Function

    Private Function LoadCert(certPath As String, keyPath As String) As X509Certificate2
        Dim ext = Path.GetExtension(certPath).ToLowerInvariant()
        If ext = ".pfx" OrElse ext = ".p12" Then
            Return X509CertificateLoader.LoadPkcs12FromFile(certPath, Environment.GetEnvironmentVariable("WSPR_CERT_PASSWORD"))
        End If
        ' A certificate made from PEM files has an ephemeral key; a PKCS#12 round trip gives one SslStream can use.
        Using pem = X509Certificate2.CreateFromPemFile(certPath, keyPath)
            Return X509CertificateLoader.LoadPkcs12(pem.Export(X509ContentType.Pkcs12), Nothing)
        End Using
    End Function

    Private Function LoadDatabase(csvPath As String) As Long
        If Not File.Exists(csvPath) Then Throw New FileNotFoundException("spot data not found", csvPath)
        Db = New DuckDBConnection("Data Source=:memory:")
        Db.Open()
        Exec("SET TimeZone = 'UTC'")
        Exec("CREATE SCHEMA wspr")
        Exec("CREATE TABLE wspr.rx (id UBIGINT, time TIMESTAMP, band SMALLINT, rx_sign VARCHAR, rx_lat DOUBLE, rx_lon DOUBLE, " &
             "rx_loc VARCHAR, tx_sign VARCHAR, tx_lat DOUBLE, tx_lon DOUBLE, tx_loc VARCHAR, distance INTEGER, azimuth INTEGER, " &
             "frequency BIGINT, power INTEGER, snr INTEGER, drift INTEGER)")
        Exec("COPY wspr.rx FROM '" & csvPath.Replace("'", "''") & "' (HEADER)")
        ' ClickHouse's DATE_FORMAT (formatDateTime) takes MySQL-style codes: %i is minutes, %s seconds and %M
        ' the month name, where strftime has %M minutes, %S seconds and %B the month name.
        Exec("CREATE MACRO date_format(t, f) AS strftime(t, replace(replace(replace(f, '%M', '%B'), '%i', '%M'), '%s', '%S'))")
        ' ClickHouse's timeDiff(a, b) is the number of seconds from a to b (b - a).
        Exec("CREATE MACRO timediff(a, b) AS date_diff('second', CAST(a AS TIMESTAMP), CAST(b AS TIMESTAMP))")
        ' wspr.live is read only: queries may read no files and change no settings.
        Exec("SET enable_external_access = false")
        Exec("SET lock_configuration = true")
        Using cmd = Db.CreateCommand()
            cmd.CommandText = "SELECT COUNT(*) FROM wspr.rx"
            Return Convert.ToInt64(cmd.ExecuteScalar(), Inv)
        End Using
    End Function

    Private Sub Exec(sql As String)
        Using cmd = Db.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub Listen(bind As IPAddress, port As Integer, handler As Func(Of TcpClient, Task))
        Dim l As New TcpListener(bind, port)
        l.Start()
        Task.Run(Async Function()
                     Do
                         Dim c = Await l.AcceptTcpClientAsync()
                         Dim t = Task.Run(Function() handler(c))
                     Loop
                 End Function)
    End Sub

    ' One line of bytes up to LF (the CR before it dropped), Nothing at the end of the stream.
    Friend Async Function ReadLineAsync(s As Stream, max As Integer) As Task(Of String)
        Dim buf As New List(Of Byte)
        Dim one(0) As Byte
        Do
            If Await s.ReadAsync(one, 0, 1) = 0 Then Return If(buf.Count = 0, Nothing, Encoding.UTF8.GetString(buf.ToArray()))
            If one(0) = 10 Then Exit Do
            buf.Add(one(0))
            If buf.Count > max Then Throw New IOException("line too long")
        Loop
        If buf.Count > 0 AndAlso buf(buf.Count - 1) = 13 Then buf.RemoveAt(buf.Count - 1)
        Return Encoding.UTF8.GetString(buf.ToArray())
    End Function

    ' TLS 1.0 to 1.3: Mono's SmtpClient asks for TLS 1.0 only. OpenSSL 3 also needs MinProtocol = TLSv1 and
    ' SECLEVEL=0 in the OPENSSL_CONF that netns.sh gives this process.
#Disable Warning SYSLIB0039
    Private ReadOnly Protocols As SslProtocols = SslProtocols.Tls Or
        SslProtocols.Tls11 Or SslProtocols.Tls12 Or SslProtocols.Tls13
#Enable Warning SYSLIB0039

    Friend Async Function StartTlsAsync(s As Stream) As Task(Of SslStream)
        Dim ssl As New SslStream(s, False)
        Await ssl.AuthenticateAsServerAsync(Cert, False, Protocols, False)
        Return ssl
    End Function

    Private Async Function HandleHttp(c As TcpClient, tls As Boolean) As Task
        Using c
            Try
                Dim s As Stream = c.GetStream()
                If tls Then s = Await StartTlsAsync(s)
                Using s
                    Dim requestLine = Await ReadLineAsync(s, 1 << 20)
                    If String.IsNullOrWhiteSpace(requestLine) Then Return
                    ' Headers are read and dropped, so settings that ClickHouse takes from
                    ' headers, such as X-ClickHouse-Format or credentials, have no effect here.
                    ' The format comes only from a FORMAT clause, and settings given as URL
                    ' parameters, such as default_format, are ignored too.
                    Do ' the headers are not needed
                        Dim h = Await ReadLineAsync(s, 1 << 16)
                        If String.IsNullOrEmpty(h) Then Exit Do
                    Loop
                    ' METHOD TARGET HTTP/1.x; a target with raw spaces is taken whole.
                    Dim first = requestLine.IndexOf(" "c), last = requestLine.LastIndexOf(" "c)
                    If first < 0 Then Return
                    If last <= first OrElse Not requestLine.Substring(last + 1).StartsWith("HTTP/") Then last = requestLine.Length
                    Dim method = requestLine.Substring(0, first)
                    Dim target = requestLine.Substring(first + 1, last - first - 1)
                    Dim q = target.IndexOf("?"c)
                    Dim urlPath = If(q < 0, target, target.Substring(0, q))
                    Dim status = 200, contentType = "text/plain; charset=UTF-8", body As Byte()
                    ' Only GET and HEAD get an answer; any other method gets a 405. ClickHouse's
                    ' HTTP interface also runs a query sent by POST in the request body.
                    If method <> "GET" AndAlso method <> "HEAD" Then
                        status = 405 : body = Encoding.UTF8.GetBytes("Only GET is served here" & vbLf)
                    ElseIf Files.ContainsKey(urlPath) Then
                        body = File.ReadAllBytes(Path.Combine(DataDir, Files(urlPath)))
                        If urlPath.EndsWith(".json") Then contentType = "application/json"
                        Log($"file {urlPath} ({body.Length} bytes)")
                    ElseIf urlPath = "/" Then
                        Dim ps = ParseQuery(If(q < 0, "", target.Substring(q + 1)))
                        Dim text As String
                        If Not ps.ContainsKey("query") OrElse ps("query").Trim() = "" Then
                            status = 400 : text = "Empty query" & vbLf
                        Else
                            Dim r = RunQuery(ps("query"), ps)
                            status = r.Item1 : contentType = r.Item2 : text = r.Item3
                        End If
                        body = Encoding.UTF8.GetBytes(text)
                    Else
                        status = 404 : body = Encoding.UTF8.GetBytes("Not found: " & urlPath & vbLf)
                    End If
                    ' Each connection answers one request and is then closed. ClickHouse, by
                    ' contrast, keeps HTTP/1.1 connections alive for further requests.
                    Dim head = $"HTTP/1.1 {status} {If(status = 200, "OK", If(status = 400, "Bad Request", If(status = 404, "Not Found", "Method Not Allowed")))}" & vbCrLf &
                               $"Content-Type: {contentType}" & vbCrLf & $"Content-Length: {body.Length}" & vbCrLf &
                               "Connection: close" & vbCrLf & vbCrLf
                    Dim hb = Encoding.ASCII.GetBytes(head)
                    Await s.WriteAsync(hb, 0, hb.Length)
                    If method <> "HEAD" Then Await s.WriteAsync(body, 0, body.Length)
                    Await s.FlushAsync()
                    If tls Then Await DirectCast(s, SslStream).ShutdownAsync()
                End Using
            Catch ex As Exception
                Log($"{If(tls, "https", "http")} connection failed: {ex.Message}")
            End Try
        End Using
    End Function

    ' name=value pairs after "?", percent-decoded as ClickHouse does ("+" is a space; a "%" that starts
    ' no escape stays as it is).
    Private Function ParseQuery(query As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each pair In query.Split("&"c)
            If pair = "" Then Continue For
            Dim eq = pair.IndexOf("="c)
            Dim k = If(eq < 0, pair, pair.Substring(0, eq)), v = If(eq < 0, "", pair.Substring(eq + 1))
            d(WebUtility.UrlDecode(k)) = WebUtility.UrlDecode(v)
        Next
        Return d
    End Function

    ' Runs one ClickHouse query; gives (HTTP status, content type, body).
    Private Function RunQuery(sql As String, ps As Dictionary(Of String, String)) As Tuple(Of Integer, String, String)
        Dim shown = Regex.Replace(sql.Trim(), "\s+", " ")
        Dim fmt = "TabSeparated"
        Dim m = Regex.Match(sql, "(?<![\w.])FORMAT\s+(\w+)\s*;?\s*$", RegexOptions.IgnoreCase)
        If m.Success Then fmt = m.Groups(1).Value : sql = sql.Substring(0, m.Index)
        Dim csv, names As Boolean
        Select Case fmt.ToLowerInvariant()
            Case "csv" : csv = True
            Case "csvwithnames" : csv = True : names = True
            Case "tabseparated", "tsv"
            Case "tabseparatedwithnames", "tsvwithnames" : names = True
            ' Only these four formats are known. Any other format that ClickHouse can write, such
            ' as JSON or JSONEachRow, gets a 400 here.
            Case Else
                Log($"query ERROR unknown format {fmt}: {shown}")
                Return Tuple.Create(400, "text/plain; charset=UTF-8", $"Unknown format {fmt}" & vbLf)
        End Select
        Try
            Dim used As New Dictionary(Of String, String)
            Dim duckSql = Translate(sql, ps, used)
            Dim sb As New StringBuilder()
            Dim rows = 0
            Dim sep = If(csv, ",", vbTab)
            SyncLock DbLock
                Using cmd = Db.CreateCommand()
                    cmd.CommandText = duckSql
                    For Each kv In used
                        cmd.Parameters.Add(New DuckDBParameter(kv.Key, kv.Value))
                    Next
                    Using r = cmd.ExecuteReader()
                        If names Then
                            For i = 0 To r.FieldCount - 1
                                sb.Append(If(i = 0, "", sep)).Append(If(csv, Quote(r.GetName(i)), Escape(r.GetName(i))))
                            Next
                            sb.Append(vbLf)
                        End If
                        While r.Read()
                            For i = 0 To r.FieldCount - 1
                                sb.Append(If(i = 0, "", sep)).Append(Field(r, i, csv))
                            Next
                            sb.Append(vbLf)
                            rows += 1
                        End While
                    End Using
                End Using
            End SyncLock
            Log($"query {rows} rows {fmt}: {shown}")
            Return Tuple.Create(200, If(csv, "text/csv", "text/tab-separated-values") & "; charset=UTF-8", sb.ToString())
        Catch ex As Exception
            Log($"query ERROR {ex.Message}: {shown}")
            ' The body is the bare exception text. ClickHouse's own error bodies start with "Code:
            ' N. DB::Exception:", so a client that looks for that form will not find it.
            Return Tuple.Create(400, "text/plain; charset=UTF-8", ex.Message & vbLf)
        End Try
    End Function

    ' ClickHouse SQL to DuckDB SQL: string literals lose ClickHouse's backslash escapes (\' becomes '',
    ' \\ a backslash), `identifiers` get double quotes, {name:Type} becomes a typed DuckDB parameter
    ' bound from the URL's param_name, a trailing ";" goes; only one SELECT (or WITH) query is accepted.
    Private Function Translate(sql As String, ps As Dictionary(Of String, String), used As Dictionary(Of String, String)) As String
        Dim o As New StringBuilder()
        Dim i = 0, n = sql.Length
        While i < n
            Dim ch = sql(i)
            If ch = "'"c Then
                o.Append("'"c) : i += 1
                Do
                    If i >= n Then Throw New ArgumentException("Syntax error: string literal is not closed")
                    Dim c2 = sql(i)
                    If c2 = "\"c AndAlso i + 1 < n Then
                        Select Case sql(i + 1)
                            Case "'"c : o.Append("''")
                            Case "\"c : o.Append("\"c)
                            Case "n"c : o.Append(vbLf)
                            Case "t"c : o.Append(vbTab)
                            Case "r"c : o.Append(vbCr)
                            Case Else : o.Append("\"c).Append(sql(i + 1))
                        End Select
                        i += 2
                    ElseIf c2 = "'"c AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c Then
                        o.Append("''") : i += 2
                    ElseIf c2 = "'"c Then
                        o.Append("'"c) : i += 1 : Exit Do
                    Else
                        o.Append(c2) : i += 1
                    End If
                Loop
            ElseIf ch = """"c OrElse ch = "`"c Then
                Dim j = sql.IndexOf(ch, i + 1)
                If j < 0 Then Throw New ArgumentException("Syntax error: quoted identifier is not closed")
                o.Append(""""c).Append(sql, i + 1, j - i - 1).Append(""""c)
                i = j + 1
            ElseIf ch = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                Dim j = sql.IndexOf(vbLf, i)
                i = If(j < 0, n, j)
            ElseIf ch = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim j = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(j < 0, n, j + 2)
                o.Append(" "c)
            ElseIf ch = "{"c AndAlso ParamRx.IsMatch(sql, i) Then
                Dim m = ParamRx.Match(sql, i)
                Dim name = m.Groups(1).Value, value As String = Nothing
                If Not ps.TryGetValue("param_" & name, value) Then Throw New ArgumentException($"Substitution `{name}` is not set")
                used("p_" & name) = UnescapeParam(value)
                o.Append("CAST($p_").Append(name).Append(" AS ").Append(DuckType(m.Groups(2).Value)).Append(")"c)
                i += m.Length
            ElseIf ch = ";"c Then
                If sql.Substring(i + 1).Trim() <> "" Then Throw New ArgumentException("Multi-statements are not allowed")
                i = n
            Else
                o.Append(ch) : i += 1
            End If
        End While
        Dim t = o.ToString().Trim()
        ' Queries that start with SHOW, DESCRIBE or EXISTS are refused here, although a read-only
        ' ClickHouse user may run them.
        If Not Regex.IsMatch(t, "^[\s(]*(SELECT|WITH)\b", RegexOptions.IgnoreCase) Then
            Throw New ArgumentException("Cannot execute query in readonly mode: only SELECT is allowed")
        End If
        Return t
    End Function

    ' ClickHouse parameter values come in the escaped (TabSeparated) form.
    Private Function UnescapeParam(v As String) As String
        Return Regex.Replace(v, "\\(.)", Function(m)
                                             Select Case m.Groups(1).Value
                                                 Case "n" : Return vbLf
                                                 Case "t" : Return vbTab
                                                 Case "r" : Return vbCr
                                                 Case "0" : Return ChrW(0)
                                                 Case Else : Return m.Groups(1).Value
                                             End Select
                                         End Function)
    End Function

    Private Function DuckType(chType As String) As String
        Dim t = chType.Trim()
        Dim wrap = Regex.Match(t, "^(?:Nullable|LowCardinality)\((.+)\)$")
        If wrap.Success Then Return DuckType(wrap.Groups(1).Value)
        Select Case Regex.Replace(t, "\(.*\)$", "")
            Case "String", "FixedString" : Return "VARCHAR"
            Case "Date", "Date32" : Return "DATE"
            Case "DateTime", "DateTime64" : Return "TIMESTAMP"
            Case "Int8" : Return "TINYINT"
            Case "Int16" : Return "SMALLINT"
            Case "Int32" : Return "INTEGER"
            Case "Int64" : Return "BIGINT"
            Case "UInt8" : Return "UTINYINT"
            Case "UInt16" : Return "USMALLINT"
            Case "UInt32" : Return "UINTEGER"
            Case "UInt64" : Return "UBIGINT"
            Case "Float32" : Return "FLOAT"
            Case "Float64" : Return "DOUBLE"
            Case "Bool", "Boolean" : Return "BOOLEAN"
            Case "UUID" : Return "UUID"
        End Select
        Throw New ArgumentException($"Unsupported query parameter type {chType}")
    End Function

    ' One value as ClickHouse writes it: numbers bare, text and times (quoted in CSV, escaped in TSV).
    ' The wspr.live columns are not Nullable, so an empty aggregate gives the type's default, as there.
    Private Function Field(r As DuckDBDataReader, i As Integer, csv As Boolean) As String
        Dim v = r.GetValue(i)
        If v Is Nothing OrElse TypeOf v Is DBNull Then v = DefaultOf(r.GetFieldType(i))
        Dim text As String
        If TypeOf v Is Boolean Then Return If(CBool(v), "true", "false")
        If TypeOf v Is Double OrElse TypeOf v Is Single Then Return FloatText(Convert.ToDouble(v, Inv))
        If TypeOf v Is Numerics.BigInteger OrElse (Type.GetTypeCode(v.GetType()) >= TypeCode.SByte AndAlso
                                                   Type.GetTypeCode(v.GetType()) <= TypeCode.Decimal) Then
            Return DirectCast(v, IFormattable).ToString(Nothing, Inv)
        End If
        If TypeOf v Is DateTime Then
            text = DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss", Inv)
        ElseIf TypeOf v Is DateTimeOffset Then
            text = DirectCast(v, DateTimeOffset).UtcDateTime.ToString("yyyy-MM-dd HH:mm:ss", Inv)
        ElseIf TypeOf v Is DateOnly Then
            text = DirectCast(v, DateOnly).ToString("yyyy-MM-dd", Inv)
        Else
            text = Convert.ToString(v, Inv)
        End If
        Return If(csv, Quote(text), Escape(text))
    End Function

    Private Function DefaultOf(t As Type) As Object
        If t Is GetType(DateTime) Then Return New DateTime(1970, 1, 1)
        If t Is GetType(DateTimeOffset) Then Return DateTimeOffset.UnixEpoch
        If t Is GetType(DateOnly) Then Return New DateOnly(1970, 1, 1)
        If t IsNot Nothing AndAlso t.IsValueType Then Return Activator.CreateInstance(t)
        Return ""
    End Function

    Private Function FloatText(d As Double) As String
        If Double.IsNaN(d) Then Return "nan"
        If Double.IsPositiveInfinity(d) Then Return "inf"
        If Double.IsNegativeInfinity(d) Then Return "-inf"
        Return d.ToString("R", Inv)
    End Function

    Private Function Quote(s As String) As String
        Return """" & s.Replace("""", """""") & """"
    End Function

    Private Function Escape(s As String) As String
        Return s.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbLf, "\n").Replace(vbCr, "\r").Replace("'", "\'").Replace(ChrW(0), "\0")
    End Function
End Module
