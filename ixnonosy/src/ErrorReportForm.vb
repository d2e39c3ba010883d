' Sends an error report to a server and shows the outcome in a dialog. ShowForReport stores the
' settings object and the exception form, then opens the dialog modally, and SendLoad enables
' timer t1. The t1 tick builds form fields from rw and the exception text and posts them
' asynchronously through the shared WebClient. sendC splits the response into a status line and a
' detail line, while timer t2 serves as a timeout that detaches sendC and cancels the upload;
' RetClick re-arms t1 to send again.
Imports System.Net
Imports System.IO
Partial Class ErrorReportForm
    Dim rw As regwid
    Dim exceptionForm As expron
    ''' <summary>
    ''' One WebClient serves every attempt, so sendC is attached before each upload and detached
    ''' again in sendC and T2Tick.
    ''' </summary>
    Dim wc As New WebClient
    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both fields must be set before ShowDialog, because the t1 tick reads them and ShowDialog
    ''' blocks until the dialog closes.
    ''' </summary>
    Friend Sub ShowForReport(ByVal regwid As regwid, ByVal exp As expron)
        rw = regwid
        exceptionForm = exp
        Me.ShowDialog()
    End Sub
    Sub SendLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        t1.Enabled = True
    End Sub

    Sub UrlLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Or e.Button = Windows.Forms.MouseButtons.None Then
            Dim target As Uri = Nothing
            Dim opened As Boolean = False
            ' Only an absolute http or https URL is passed to OpenPage; a rejected URL or any
            ' exception from OpenPage leads to the message below.
            If Uri.TryCreate(url.Text, UriKind.Absolute, target) AndAlso _
               (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                Try
                    regwid.OpenPage(target.AbsoluteUri)
                    opened = True
                Catch
                End Try
            End If
            If Not opened Then
                MsgBox("URLを開けませんでした。" & vbCrLf & "もしかしたらただ単にブラウザの動作が遅いだけかもしれません。", MsgBoxStyle.Critical, "エラー")
            End If
        End If

    End Sub

    Sub ProgressBar1Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Sub T1Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' t1 is disabled first so that one tick produces one upload, and t2 starts as the timeout
        ' for that upload.
        t1.Enabled = False
        url.Visible = False
        pb.Visible = True
        t2.Enabled = True
        Try
            inf.Text = "エラー報告を送信中..."
            inf.Update()
            jto.Text = "インターネットへ接続中..."
            jto.Update()
            pb.Update()

            Dim code = rw.codex
            ' Substring(0, 8) below needs the decimal form of kid to be at least eight characters
            ' long; for example, 123456789 gives the delete key 12345678.
            Dim kid = CInt(rw.KeyId)

            'パラメータ設定
            Dim ten As String
            ' An empty lcodex is replaced by a fixed placeholder name.
            If rw.lcodex <> "" Then
                ten = rw.lcodex
            Else
                ten = "Lcode未登録"
            End If
            Dim postUrl As String = rw.url & "ibbs.cgi"
            jto.Text = "サーバーへ情報を送信中..."
            jto.Update()
            Dim postDatas As New System.Collections.Specialized.NameValueCollection() From _
                    {{"mode", "wri"}, _
                     {"name", ten}, _
                     {"delkey", CStr(kid).Substring(0, 8)}, _
                     {"d_may", "Code:" & code & ",kid:" & rw.KeyId}, _
                     {"comment", exceptionForm.ExceptionTextBox.Text}, _
                     {"icon", "randam"}}

            '送信
            AddHandler wc.UploadValuesCompleted, AddressOf sendC
            ' The upload returns at once and its result arrives in sendC, so this catch sees only
            ' errors raised while the upload is starting.
            wc.UploadValuesAsync(New Uri(postUrl), postDatas)
            jto.Text = "サーバーからの応答を待っています.."
            jto.Update()
            t2.Enabled = True
        Catch ex As WebException
            inf.Text = "送信中にエラーが発生しました。"
            jto.Text = ex.Message
            ret.Visible = True
            t2.Enabled = False
        End Try
    End Sub

    Sub sendC(ByVal sender As Object, ByVal e As System.Net.UploadValuesCompletedEventArgs)
        jto.Text = "サーバーからの応答を待っています.."
        jto.Update()
        Dim status As String = ""
        Dim detail As String = ""
        Try
            ' Reading e.Result throws TargetInvocationException when the upload failed or was
            ' cancelled, and the inner exception holds the cause.
            Dim resString As String = System.Text.Encoding.UTF8.GetString(e.Result)
            Dim reader As New System.IO.StringReader(resString)
            ' The server is expected to answer with a status on the first line and a detail on the
            ' second, for example OK followed by a report URL.
            status = reader.ReadLine
            detail = reader.ReadLine
        Catch ex As System.Reflection.TargetInvocationException
            inf.Text = "送信中にエラーが発生しました。"
            jto.Text = ex.InnerException.Message
            ret.Visible = True
            pb.Visible = False
            t2.Enabled = False
            RemoveHandler wc.UploadValuesCompleted, AddressOf sendC
            Exit Sub
        End Try
        ' A response has arrived, so the timeout is stopped.
        t2.Enabled = False
        RemoveHandler wc.UploadValuesCompleted, AddressOf sendC

        jto.Text = "サーバーからの応答を分析中..."
        jto.Update()
        Select Case status
            Case "OK"
                url.Text = detail
                inf.Text = "エラー報告を送信しました。"
                jto.Text = "この報告の状態は、下記のURLで確認できます。"
                url.Visible = True
                button1.Text = "閉じる(&C)"
            Case "ERROR"
                inf.Text = "送信中にエラーが発生しました。"
                jto.Text = "エラー:" & detail
                ret.Visible = True

            Case Else
                inf.Text = "送信中にエラーが発生しました。"
                jto.Text = "サーバーが不明な応答を返しました。:" & status
                ret.Visible = True

        End Select
        pb.Visible = False
    End Sub

    Sub Button1Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Hides the retry button, resets the progress bar and re-enables t1, which repeats the whole
    ''' send.
    ''' </summary>
    Sub RetClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ret.Visible = False
        pb.Value = 0
        pb.Style = ProgressBarStyle.Blocks
        pb.Style = ProgressBarStyle.Marquee
        t1.Enabled = True
    End Sub

    Sub JtoClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Sub URLをコピーToolStripMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Copies the report URL shown after an OK response.
        My.Computer.Clipboard.SetText(url.Text)
    End Sub

    Sub T2Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Fires when no response arrives before the t2 interval ends; sendC is detached first so
        ' that the cancelled upload's completion is not handled.
        RemoveHandler wc.UploadValuesCompleted, AddressOf sendC
        wc.CancelAsync()
        t2.Enabled = False
        inf.Text = "送信できませんでした。"
        jto.Text = "サーバーとの通信がタイムアウトになりました。"
        ret.Visible = True
        pb.Visible = False
    End Sub

End Class
