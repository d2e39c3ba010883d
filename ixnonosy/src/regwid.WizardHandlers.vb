Partial Public Class regwid
    Inherits Form

#Region "ウィザードのハンドラ"
    ''' <summary>
    ''' The key box of page 11. Next is enabled for a 36-character key (not in the new-code mode,
    ''' where NextbClick reads only the numeric form), or for eight 6-digit groups whose check
    ''' digits LKConvert.ChkDetChk passes. Mono's MaskedTextBox shows its prompt characters in Text
    ''' while TextChanged runs: they count as the unfilled places they are.
    ''' </summary>
    Friend Sub KeyyTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim j As String = _activationKeyBox.Text.Replace(_activationKeyBox.PromptChar, " "c).Replace("O", "0").Replace("Z", "2").Replace("I", "1")
        If j.Replace("-", "").Replace(" ", "").Length = 36 And ((NewNCode And Newd) = False) Then
            _statusLabel.Text = "認証キーを確認しました。"
            nextb.Enabled = True
        ElseIf System.Text.RegularExpressions.Regex.IsMatch(j, "^[0-9]{6}(-[0-9]{6}){7}$") Then
            If ixnono.LL.LKConvert.ChkDetChk(j) = 0 Then
                _statusLabel.Text = "認証キーを確認しました。"
                nextb.Enabled = True
            Else
                _statusLabel.Text = "認証キーが間違っています。"
                nextb.Enabled = False
            End If
        Else
            _statusLabel.Text = "認証キーを入力してください。"
            nextb.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Started when a request ends or fails. It shows the page that stepx now names.
    ''' </summary>
    Friend Sub PollTimer2Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        _pollTimer2.Enabled = False
        tb1seltab = True
        _pagesTab.SelectedIndex = stepx
        selato()
    End Sub

    ''' <summary>
    ''' The request took too long. Cancelling it ends it through its completion handler.
    ''' </summary>
    Friend Sub InternetTimeoutTimerTick(ByVal sender As Object, ByVal e As System.EventArgs)
        _internetTimeoutTimer.Enabled = False
        If _webClient IsNot Nothing Then
            _webClient.CancelAsync()
        End If
    End Sub

    Friend Sub ChangeIdLinkLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Back on page 1 returns to the page the link was clicked on.
        If stepx <> 1 Then
            backs = stepx
        End If
        _isReleasing = False
        stepx = 1
        _idBox.Text = ""
        tb1seltab = True
        _pagesTab.SelectedIndex = stepx
        selato()
    End Sub

    Friend Sub LicenseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        lidou()
    End Sub

    Friend Sub PrivacyButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        polshow()
    End Sub

    ''' <summary>
    ''' Each request makes a new WebClient, which takes WebRequest.DefaultWebProxy. An empty address
    ''' goes back to the system setting.
    ''' </summary>
    Friend Sub ProxyButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim p As String = ixnono.mb.sharedclass.inbox("プロキシの設定", "プロキシサーバーのアドレスを入力してください。(例: http://proxy:8080/)" & vbCrLf & "空欄にすると、システムの設定を使用します。", "")
        If ixnono.mb.sharedclass.Canceled Then Exit Sub
        If p = "" Then
            System.Net.WebRequest.DefaultWebProxy = System.Net.WebRequest.GetSystemWebProxy()
        Else
            Try
                System.Net.WebRequest.DefaultWebProxy = New System.Net.WebProxy(p, True)
            Catch ex As UriFormatException
                ixnono.mb.sharedclass.msgboxex("アドレスが正しくありません", "入力されたプロキシサーバーのアドレスを確認してください。", "エラー - 認証ウィザード", System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        If _webClient IsNot Nothing Then
            _webClient.Proxy = System.Net.WebRequest.DefaultWebProxy
        End If
    End Sub

    ''' <summary>
    ''' The purchase link of page 1. BuyLic lists the editions that Allowbuy1 and Allowbuy2 allow.
    ''' </summary>
    Friend Sub LinkLabel1LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim canbuy As Boolean = False
        If m_allowbuy1 IsNot Nothing AndAlso Array.IndexOf(m_allowbuy1, True) >= 0 Then canbuy = True
        If SecondarySerialId <> "" AndAlso m_allowbuy2 IsNot Nothing AndAlso Array.IndexOf(m_allowbuy2, True) >= 0 Then canbuy = True
        If canbuy = False Then
            ixnono.mb.sharedclass.msgboxex("購入できません", "このソフトのIDは、ここからは購入できません。製造者にお問い合わせください。", "情報 - 認証ウィザード", System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim b As New BuyLic
        b.Registration = Me
        b.ShowDialog(Me)
        b.Dispose()
    End Sub

    ''' <summary>
    ''' The connection error page: the details that inetst and the completion handlers keep.
    ''' </summary>
    Friend Sub LinkLabel2LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ixnono.mb.sharedclass.msgboxex("エラーの詳細", expstri, "詳細 - 認証ウィザード", System.Windows.Forms.MessageBoxIcon.Information)
    End Sub

    Friend Sub LinkLabel3LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ixnono.mb.sharedclass.msgboxex("IDの削除", "認証の解除が完了したときに、このPCに登録されているIDも削除します。" & vbCrLf & "削除しない場合は、同じIDでもう一度ライセンス認証を行うことができます。", "情報 - 認証ウィザード", System.Windows.Forms.MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Opens the activation page that selato puts in ActUrlBox.
    ''' </summary>
    Friend Sub LinkLabel4LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If ActUrlBox.Text <> "" Then
            OpenPage(ActUrlBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens a page in the browser. Off Windows, Mono cannot start a URL itself, so the address goes
    ''' to xdg-open.
    ''' </summary>
    Friend Shared Sub OpenPage(ByVal address As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            System.Diagnostics.Process.Start(address)
        Else
            System.Diagnostics.Process.Start("xdg-open", """" & address & """")
        End If
    End Sub

    ''' <summary>
    ''' Numbers only: the key box takes digits alone, as the numeric form of the key needs.
    ''' </summary>
    Friend Sub CheckBox2CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If checkBox2.Checked Then
            _activationKeyBox.Mask = "000000-000000-000000-000000-000000-000000-000000-000000"
        Else
            _activationKeyBox.Mask = ">AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA"
        End If
        KeyyTextChanged(sender, e)
    End Sub

    Friend Sub CancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then
            Me.Close()
        End If
    End Sub
#End Region

End Class
