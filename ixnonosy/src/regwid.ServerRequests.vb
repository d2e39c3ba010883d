Partial Public Class regwid
    Inherits Form

#Region "サーバー要求"
    ''' <summary>
    ''' The mail lookup, or with release the release-key lookup: the request that onoffA.getmailads
    ''' builds by hand. kKey is groups 0, 2 and 3 of proc. It never throws, so inetst never leaves
    ''' ipused set: an address that is no URI fails as a WebException when it is read.
    ''' </summary>
    Private Function getMCHUrl(ByVal wc As System.Net.WebClient, ByVal release As Boolean) As Uri
        Dim extraParams As String = ""
        If release Then
            extraParams = "&kaijyoc=1&modv=1&kKey=" & getkKey()
        End If
        Return toRequestUri(wc, url & "payok2.cgi?siri=" & lcode & "&kid=" & _keyId & "&sid=" & _systemId & "&mch=1" & extraParams)
    End Function

    ''' <summary>
    ''' Activation (chkey 0), mail change (-2) or release (chkey is the release key), as onoffA.ninsyo
    ''' builds it. The mail change and the background check carry mailch=1 and bgauth=1. The address
    ''' of an activation or mail change is kept in lastMailAds for the retries. It never throws, as
    ''' getMCHUrl.
    ''' </summary>
    Private Function getAuthUrl(ByVal wc As System.Net.WebClient, ByVal mailads As String, ByVal chkey As Integer, ByVal mailsets As Boolean, ByVal background As Boolean) As Uri
        If mailads Is Nothing Then mailads = ""
        ' A release (chkey > 0) sends no address of its own: the wizard passes the release key there.
        If mailads <> "" And chkey <= 0 Then lastMailAds = mailads
        Dim extraParams As String
        If chkey > 0 Then
            extraParams = "&kaijyo=1&kaijyo2=1&chkey=" & chkey
        Else
            extraParams = "&newlogic=1&syudomod="
        End If
        If background Then
            extraParams &= "&bgauth=1"
        ElseIf chkey = -2 Or mailsets Then
            extraParams &= "&mailch=1"
        End If
        Return toRequestUri(wc, url & "payok2.cgi?siri=" & lcode & "&kid=" & _keyId & "&sid=" & _systemId & _
            "&modv=1&mailads=" & Uri.EscapeDataString(mailads) & "&kKey=" & getkKey() & extraParams)
    End Function

    ''' <summary>
    ''' Groups 0, 2 and 3 of proc, as inetstdone and processAuthResponce join them. A proc with
    ''' fewer groups gives "".
    ''' </summary>
    Private Function getkKey() As String
        If proc Is Nothing Then Return ""
        Dim tts() As String = proc.Split("-"c)
        If tts.Length < 4 Then Return ""
        Return tts(0) + tts(2) + tts(3)
    End Function

    ''' <summary>
    ''' The WebClient gets the proxy that _proxyButton sets (WebRequest.DefaultWebProxy). An address
    ''' that is no absolute URI becomes an empty relative one, which WebClient refuses with a
    ''' WebException (on OpenReadAsync, through the completion).
    ''' </summary>
    Private Function toRequestUri(ByVal wc As System.Net.WebClient, ByVal address As String) As Uri
        wc.Proxy = System.Net.WebRequest.DefaultWebProxy
        Dim result As Uri = Nothing
        If Uri.TryCreate(address, UriKind.Absolute, result) Then Return result
        Return New Uri("", UriKind.Relative)
    End Function

    ''' <summary>
    ''' Reads the mail-lookup reply as Shift-JIS lines, as onoffA.getmailads does: OK and the address;
    ''' NOM or YESM (no usable address); YES and the number that gives the release key; ERROR, the
    ''' message and the code. Anything else is ErrorUnknown with the raw reply.
    ''' </summary>
    Private Function processMCHResponce(ByVal st As System.IO.Stream) As InternetResualtSet
        Dim retres As New InternetResualtSet
        Dim sr As New System.IO.StreamReader(st, System.Text.Encoding.GetEncoding(932))
        Dim res = sr.ReadLine
        Dim cha = sr.ReadLine
        Dim up = sr.ReadLine
        If up Is Nothing Then up = ""
        Dim result = sr.ReadToEnd
        Try
            sr.Close()
            sr.Dispose()
        Catch
        End Try
        Select Case res
            Case "OK"
                retres.Resualt = InternetResualt.NoError
                retres.Str = cha
                Return retres
            Case "NOM", "YESM"
                retres.Resualt = InternetResualt.NoError
                retres.Str = "user@domain"
                Return retres
            Case "YES"
                ' A line 2 that is no number falls to ErrorUnknown below.
                Dim n As Integer
                If Integer.TryParse(cha, n) Then
                    retres.Resualt = InternetResualt.NoErrorUnAuth
                    retres.Str = CStr(n Mod 432897)
                    Return retres
                End If
            Case "ERROR"
                retres.Resualt = InternetResualt.ErrorMsg
                retres.Str = cha
                retres.errCode = up.Split(","c)(0)
                Return retres
        End Select
        retres.Resualt = InternetResualt.ErrorUnknown
        ' Keeps the whole raw reply so callers can show what the server actually sent.
        retres.Str = res & vbCrLf & cha & vbCrLf & up & vbCrLf & result
        Return retres
    End Function

    ''' <summary>
    ''' inetokdone's request or reply failed: page 6 with the details, Cancel enabled again.
    ''' </summary>
    Private Sub inetokfailed(ByVal ex As Exception)
        Me.stepx = 6
        Me.cancel.Enabled = True
        Me._pollTimer2.Enabled = True
        Me._webClient.Dispose()
        Me.expstri = ex.ToString
    End Sub

    ''' <summary>
    ''' After a reply has been read (inetstdone, inetokdone): cancels and disposes _webClient and
    ''' closes the reply stream; a failure in any of these is ignored.
    ''' </summary>
    Private Sub endWebRead(ByVal s As System.IO.Stream)
        Try
            Me._webClient.CancelAsync()
        Catch
        End Try
        Try
            Me._webClient.Dispose()
        Catch
        End Try
        Try
            s.Close()
            s.Dispose()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Completion handler for inetok, inetstdone's twin for the authorisation reply. As in ninsyo,
    ''' checkd and checkkey, which inetok clears for a release, are written back before the reply is
    ''' read; a success then clears ahon.
    ''' </summary>
    Public Sub inetokdone(ByVal sender As Object, ByVal e As System.Net.OpenReadCompletedEventArgs)
        Me.ipused = False
        Me._internetTimeoutTimer.Enabled = False
        WriteRegistryString(Me.regpath, "checkd", CStr(Me.checkd), False)
        WriteRegistryString(Me.regpath, "checkkey", Me.checkkey, False)
        Dim s As System.IO.Stream
        Try
            s = e.Result
        Catch ex As System.Net.WebException
            inetokfailed(ex)
            Exit Sub
        Catch ex As System.Net.Sockets.SocketException
            inetokfailed(ex)
            Exit Sub
        Catch ex As Reflection.TargetInvocationException
            inetokfailed(ex)
            Exit Sub
        End Try

        ' The response is parsed before the client is disposed and the stream closed.
        Dim irs As InternetResualtSet
        Try
            irs = processAuthResponce(s, Me.inetchkey, False)
        Catch ex As Exception
            inetokfailed(ex)
            Exit Sub
        End Try
        endWebRead(s)
        RemoveHandler Me._webClient.OpenReadCompleted, AddressOf Me.inetokdone
        Select Case irs.Resualt
            Case InternetResualt.NoError, InternetResualt.NoErrorUnAuth
                WriteRegistryString(Me.regpath, "ahon", "False", False)
                Me.stepx = Me.inetste + Me.inetsp
            Case InternetResualt.ErrorMsg
                Me.sererr.Text = irs.Str
                Me.stepx = 7
            Case InternetResualt.WrongKey
                Me.sererr.Text = ResourceStrings.GetText("ServerWrong")
                Me.stepx = 7
            Case InternetResualt.ErrorUnknown
                Me.stepx = 6
                Me.expstri = "サーバから無効な応答が返されました。応答の内容を下記に示します。" & irs.Str
            Case Else
                Me.expstri = "Unknown Resualt."
                Me.stepx = 6
        End Select
        Me.cancel.Enabled = True
        Me._pollTimer2.Enabled = True
    End Sub
#End Region
End Class
