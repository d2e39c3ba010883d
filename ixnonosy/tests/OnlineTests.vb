''' <summary>
''' Starts the server stand-in (stubs/server: ixnonoserver.exe, which the build copies beside the
''' tests) once per test run, on a free port of 127.0.0.1, as a child process (under Mono when the
''' tests run under Mono). It ends when the test process ends: its standard input closes.
''' </summary>
Public NotInheritable Class StubServer
    Private Shared _url As String
    Private Shared _process As Process

    ''' <summary>"http://127.0.0.1:port/", for regwid.url.</summary>
    Public Shared ReadOnly Property Url As String
        Get
            SyncLock GetType(StubServer)
                If _url Is Nothing Then
                    Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
                    probe.Start()
                    Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
                    probe.Stop()
                    Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ixnonoserver.exe")
                    Dim psi As New ProcessStartInfo(exe, port & " --stdin")
                    If Type.GetType("Mono.Runtime") IsNot Nothing Then psi = New ProcessStartInfo("mono", """" & exe & """ " & port & " --stdin")
                    psi.UseShellExecute = False
                    psi.RedirectStandardInput = True
                    psi.RedirectStandardOutput = True
                    _process = Process.Start(psi)
                    Dim line As String = _process.StandardOutput.ReadLine()
                    If line Is Nothing OrElse Not line.StartsWith("listening") Then
                        Throw New InvalidOperationException("The server stand-in did not start: " & line)
                    End If
                    AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                                        Try
                                                                            _process.StandardInput.Close()
                                                                            _process.Kill()
                                                                        Catch
                                                                        End Try
                                                                    End Sub
                    _url = "http://127.0.0.1:" & port & "/"
                End If
                Return _url
            End SyncLock
        End Get
    End Property
End Class

''' <summary>
''' The online calls end in the server stand-in's refusal, and an
''' error report goes to its board and can be read back.
''' </summary>
Public Class OnlineTests

    ''' <summary>
    ''' Activation (ninsyo), the release-key lookup (getUnAuthKey), the mail lookup (getmailads), the
    ''' background check and the ID requests. lcode and proc are put in the registry as an earlier
    ''' registration leaves them; processAuthResponce needs both to read a reply.
    ''' </summary>
    <Xunit.Fact>
    Public Sub OnlineCallsEndInTheServersRefusal()
        Using host As New TestHost
            Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" & TestHost.Corp & "\" & host.Product)
                key.SetValue("lcode", "123456789")
                key.SetValue("proc", "11111-22222-33333-44444")
            End Using
            Dim rw As regwid = host.Another()
            rw.url = StubServer.Url
            Dim keyId As String = rw.KeyId

            Dim errm As String = "", errCode As String = ""
            Xunit.Assert.False(rw.ninsyo("user@example.com", errm, errCode))
            Xunit.Assert.Equal("stub_refused", errCode)
            Xunit.Assert.Contains("代替サーバー", errm)

            Dim rete As String = ""
            errCode = ""
            Xunit.Assert.False(rw.getUnAuthKey(rete, errCode))
            Xunit.Assert.Equal("stub_refused", errCode)
            Xunit.Assert.Contains("代替サーバー", rete)

            rete = ""
            errCode = ""
            Xunit.Assert.False(rw.getmailads(rete, errCode))
            Xunit.Assert.Equal("stub_refused", errCode)
            Xunit.Assert.Contains("代替サーバー", rete)

            Xunit.Assert.False(rw.BackgroundAuth(False, True).Success)

            Xunit.Assert.Null(rw.getid())
            Dim msg As String = ""
            Xunit.Assert.False(rw.SubmitIdentity("", "1", "", msg))
            Xunit.Assert.Contains("代替サーバー", msg)

            ' Nothing is wiped: a wipe (ClearAuthData) would make a new KeyId.
            Xunit.Assert.False(rw.nined)
            Xunit.Assert.Equal(keyId, rw.KeyId)
            Xunit.Assert.Equal("123456789", rw.lcodex)
        End Using
    End Sub

    ''' <summary>
    ''' getAuthUrl and getMCHUrl never throw: an url that is no address ends as a network error.
    ''' </summary>
    <Xunit.Fact>
    Public Sub OnlineCallsWithABadUrlEndAsNetworkErrors()
        Using host As New TestHost
            host.Rw.url = "no address/"
            Dim rete As String = "", errCode As String = ""
            Xunit.Assert.False(host.Rw.getmailads(rete, errCode))
            Xunit.Assert.Equal("l_NS", errCode)
            errCode = ""
            Xunit.Assert.False(host.Rw.getUnAuthKey(rete, errCode))
            Xunit.Assert.Equal("l_NS", errCode)
        End Using
    End Sub

    ''' <summary>
    ''' Runs HandleUnhandledException as a host does after a crash. A timer clicks the crash dialog's
    ''' report button and then calls drive every 100 ms with the report form, which closes when drive
    ''' returns True.
    ''' </summary>
    Private Shared Function RunReport(ByVal rw As regwid, ByVal drive As Func(Of Form, Boolean)) As Boolean
        Dim reported As Boolean = False
        Dim started As Date = Date.Now
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If f.GetType().Name = "expron" AndAlso Not reported Then
                                       reported = True
                                       Dim report As Button = CType(f.Controls.Find("button1", True)(0), Button)
                                       f.BeginInvoke(New MethodInvoker(AddressOf report.PerformClick))
                                   ElseIf f.GetType().Name = "ErrorReportForm" Then
                                       If drive(f) OrElse (Date.Now - started).TotalSeconds > 60 Then f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Dim ex As Exception
        Try
            Throw New InvalidOperationException("OnlineTests のテスト例外")
        Catch e As InvalidOperationException
            ex = e
        End Try
        Try
            Return rw.HandleUnhandledException(New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, ex))
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Function

    Private Shared Function Shown(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' The crash dialog's report button posts the report to ibbs.cgi; the URL it answers serves it.
    ''' </summary>
    <Xunit.Fact>
    Public Sub ErrorReportCanBeReadAtTheUrlTheBoardAnswers()
        Using host As New TestHost
            host.Rw.url = StubServer.Url
            Dim reportUrl As String = Nothing
            Dim failure As String = Nothing
            Xunit.Assert.True(RunReport(host.Rw, Function(f)
                                                     Select Case Shown(f, "inf").Text
                                                         Case "エラー報告を送信しました。"
                                                             reportUrl = Shown(f, "url").Text
                                                             Return True
                                                         Case "送信中にエラーが発生しました。", "送信できませんでした。"
                                                             failure = Shown(f, "jto").Text
                                                             Return True
                                                     End Select
                                                     Return False
                                                 End Function))
            Xunit.Assert.Null(failure)
            Xunit.Assert.StartsWith(StubServer.Url & "ibbs.cgi?no=", reportUrl)
            Dim wc As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
            Dim page As String = Net.WebUtility.HtmlDecode(wc.DownloadString(reportUrl))
            Xunit.Assert.Contains("OnlineTests のテスト例外", page)
        End Using
    End Sub

    ''' <summary>
    ''' A send that failed must not leave its completion handler behind: the retry, here to a server
    ''' that never answers, ends in the timeout, and no second sendC replaces its message.
    ''' </summary>
    <Xunit.Fact>
    Public Sub ErrorReportRetryAfterAFailureKeepsTheTimeoutMessage()
        Using host As New TestHost
            Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            probe.Start()
            host.Rw.url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
            probe.Stop()
            Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            silent.Start()
            Dim stage As Integer = 0
            Dim timedOut As Date
            Dim status As String = Nothing
            Try
                RunReport(host.Rw, Function(f)
                                       Select Case stage
                                           Case 0
                                               If Shown(f, "inf").Text <> "送信中にエラーが発生しました。" Then Return False
                                               stage = 1
                                               host.Rw.url = "http://127.0.0.1:" & CType(silent.LocalEndpoint, Net.IPEndPoint).Port & "/"
                                               CType(Shown(f, "ret"), Button).PerformClick()
                                           Case 1
                                               If Not Shown(f, "ret").Visible Then Return False
                                               stage = 2
                                               timedOut = Date.Now
                                           Case Else
                                               If (Date.Now - timedOut).TotalSeconds < 2 Then Return False
                                               status = Shown(f, "jto").Text
                                               Return True
                                       End Select
                                       Return False
                                   End Function)
            Finally
                silent.Stop()
            End Try
            Xunit.Assert.Equal("サーバーとの通信がタイムアウトになりました。", status)
        End Using
    End Sub
End Class
