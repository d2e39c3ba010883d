' STAND-IN, not part of the product: a local stand-in for the licence, ID and purchase server that
' regwid.url points at. The real server can't be had, so the tests and a local run point regwid.url
' at this program instead ("http://127.0.0.1:<port>/").
'
' - Every activation, release, mail lookup, ID and purchase request (payok2.cgi, ids.cgi and every
'   other script but ibbs.cgi) is REFUSED: HTTP 200 and, in Shift-JIS, the lines "ERROR", a message
'   and the code "stub_refused" (a code that regwid treats neither as success nor as a wipe).
'   It never answers OK, OKU or YES.
' - ibbs.cgi is the error-report board that ErrorReportForm posts to (mode=wri, name, delkey, d_may,
'   comment, icon). It does its real work: it keeps each report in memory, answers "OK" and the URL
'   where the report can be read (ibbs.cgi?no=N), and serves the report there. A bad post gets
'   "ERROR" and the reason. These replies are UTF-8, as ErrorReportForm reads them.
'
' Start: mono ixnonoserver.exe [port] [--stdin]
'   port: the first argument, else the environment variable IXNONO_SERVER_PORT, else 18931.
'   --stdin: stop when standard input closes (the tests start it so).
'   It listens on 127.0.0.1 only and prints "listening on http://127.0.0.1:<port>/" when ready.
Public Module Server

    Private Const RefuseMessage As String = "この接続先はテスト用の代替サーバーです。ライセンス認証・解除・ID・購入の要求はすべてお断りしています。"
    Private Const RefuseCode As String = "stub_refused"

    Private ReadOnly Sjis As Encoding = Encoding.GetEncoding(932)
    Private ReadOnly Reports As New List(Of Specialized.NameValueCollection)

    Public Function Main(ByVal args() As String) As Integer
        Dim portText As String = Environment.GetEnvironmentVariable("IXNONO_SERVER_PORT")
        If args.Length > 0 AndAlso args(0) <> "--stdin" Then portText = args(0)
        If String.IsNullOrEmpty(portText) Then portText = "18931"
        Dim port As Integer
        If Not Integer.TryParse(portText, port) OrElse port < 1 OrElse port > 65535 Then
            Console.Error.WriteLine("usage: mono ixnonoserver.exe [port] [--stdin]   (or IXNONO_SERVER_PORT=port)")
            Return 2
        End If

        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("listening on http://127.0.0.1:" & port & "/")

        If args.Contains("--stdin") Then
            Dim watcher As New Threading.Thread(Sub()
                                                    Console.In.ReadToEnd()
                                                    Environment.Exit(0)
                                                End Sub)
            watcher.IsBackground = True
            watcher.Start()
        End If

        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString)
                Try
                    ctx.Response.Abort()
                Catch
                End Try
            End Try
        Loop
    End Function

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim path As String = ctx.Request.Url.AbsolutePath
        Dim script As String = path.Substring(path.LastIndexOf("/"c) + 1)
        If script = "ibbs.cgi" Then
            If ctx.Request.HttpMethod = "POST" Then
                PostReport(ctx, path)
            Else
                ShowReport(ctx)
            End If
        Else
            Send(ctx, 200, "text/plain; charset=Shift_JIS", Sjis, "ERROR" & vbCrLf & RefuseMessage & vbCrLf & RefuseCode & vbCrLf)
        End If
    End Sub

    Private Sub PostReport(ByVal ctx As HttpListenerContext, ByVal path As String)
        Dim body As String
        Using r As New StreamReader(ctx.Request.InputStream, Encoding.ASCII)
            body = r.ReadToEnd()
        End Using
        ' application/x-www-form-urlencoded, values percent-encoded as UTF-8
        Dim form As New Specialized.NameValueCollection
        For Each pair As String In body.Split("&"c)
            If pair = "" Then Continue For
            Dim eq As Integer = pair.IndexOf("="c)
            Dim name As String = If(eq < 0, pair, pair.Substring(0, eq))
            Dim value As String = If(eq < 0, "", pair.Substring(eq + 1))
            form(Uri.UnescapeDataString(name.Replace("+", " "))) = Uri.UnescapeDataString(value.Replace("+", " "))
        Next

        Dim reason As String = Nothing
        If form("mode") <> "wri" Then
            reason = "modeが不正です。"
        ElseIf String.IsNullOrEmpty(form("name")) Then
            reason = "名前がありません。"
        ElseIf String.IsNullOrEmpty(form("comment")) Then
            reason = "本文がありません。"
        End If
        If reason IsNot Nothing Then
            Send(ctx, 200, "text/plain; charset=utf-8", Encoding.UTF8, "ERROR" & vbCrLf & reason & vbCrLf)
            Return
        End If

        form("posted") = Date.Now.ToString("yyyy/MM/dd HH:mm:ss")
        Dim no As Integer
        SyncLock Reports
            Reports.Add(form)
            no = Reports.Count
        End SyncLock
        Dim at As String = "http://" & ctx.Request.Url.Authority & path & "?no=" & no
        Send(ctx, 200, "text/plain; charset=utf-8", Encoding.UTF8, "OK" & vbCrLf & at & vbCrLf)
    End Sub

    Private Sub ShowReport(ByVal ctx As HttpListenerContext)
        Dim no As Integer
        Dim report As Specialized.NameValueCollection = Nothing
        If Integer.TryParse(ctx.Request.QueryString("no"), no) Then
            SyncLock Reports
                If no >= 1 AndAlso no <= Reports.Count Then report = Reports(no - 1)
            End SyncLock
        End If
        If report Is Nothing Then
            Send(ctx, 404, "text/plain; charset=utf-8", Encoding.UTF8, "ERROR" & vbCrLf & "その番号の報告はありません。" & vbCrLf)
            Return
        End If
        Dim h = Function(s As String) WebUtility.HtmlEncode(s)
        Dim page As New StringBuilder
        page.Append("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>エラー報告 No." & no & "</title></head><body>")
        page.Append("<h1>エラー報告 No." & no & "</h1>")
        page.Append("<p>名前: " & h(report("name")) & "</p>")
        page.Append("<p>投稿日時: " & h(report("posted")) & "</p>")
        page.Append("<p>情報: " & h(report("d_may")) & "</p>")
        page.Append("<p>アイコン: " & h(report("icon")) & "</p>")
        page.Append("<pre>" & h(report("comment")) & "</pre>")
        page.Append("</body></html>")
        Send(ctx, 200, "text/html; charset=utf-8", Encoding.UTF8, page.ToString)
    End Sub

    Private Sub Send(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal enc As Encoding, ByVal text As String)
        Dim bytes() As Byte = enc.GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.OutputStream.Close()
    End Sub

End Module
