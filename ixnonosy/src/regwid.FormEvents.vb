' Runs the event side of a multi-page licence activation wizard whose pages sit in a tab control,
' with stepx as the only record of the current page. Direct tab clicks are blocked through the
' tb1seltab gate, and page changes are routed through NextbClick and BackClick, triggered by
' buttons, keys, mouse side buttons or two timers. After each change, selato sets up the buttons
' and fields for the new step and may start network or registry work. Load locks the GUI and
' chooses the starting page; FormClosing saves through wridat unless _closeWithoutSave was set,
' and then unlocks.
Imports ixnono.mb

Partial Public Class regwid

    Inherits Form

    ''' <summary>
    ''' Switches the wizard to the suite ID after a Yes/No confirmation. When nined is set, the
    ''' current authorisation is first released through IdInputUI.UnAuthFlow behind a progress
    ''' dialog. A "l_Cancel" error code aborts the switch, while any other failure asks a second
    ''' question that defaults to No. On success, the wizard restarts at page 0 and closes itself if
    ''' m_locked is False afterwards.
    ''' </summary>
    Friend Sub SwidLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim r As System.Windows.Forms.DialogResult
        r = sharedclass.msgboxex("スイートIDへの切り替え", ResourceStrings.GetText("Change_SecID_Check"), "確認 - 認証ウィザード", System.Windows.Forms.MessageBoxIcon.Warning, System.Windows.Forms.MessageBoxButtons.YesNo)
        If r = System.Windows.Forms.DialogResult.Yes Then
            Dim u As New IdInputUI
            u.rw = Me
            Dim progress As New ProgressDialog
            Dim authResult As New BackgroundAuthResualt
            ' Without nined there is nothing to release, so the flow is treated as successful and
            ' goes straight to useswid.
            If nined = True Then
                authResult = u.UnAuthFlow(progress, False, Me)
                ' The progress dialog is closed here only if it is not already closing, so a
                ' dialog the flow has dismissed is not closed twice.
                If progress.Closing = False Then progress.Close()
                If authResult.errCode = "l_Cancel" Then Exit Sub
            Else
                authResult.Success = True
            End If
            If authResult.Success = False AndAlso nined = True Then
                If sharedclass.msgboxex(ResourceStrings.GetText("IDInput_RegWc_Title"), ResourceStrings.GetText("IDInput_RegWc_Body"), Me.Text, System.Windows.Forms.MessageBoxIcon.Warning, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            useswid()
            Me.formchkid()
            sharedclass.msgboxex("構成の完了", "スイートIDを使用するように構成しました。", "完了 - 認証ウィザード", System.Windows.Forms.MessageBoxIcon.Information)
            ' The restart writes stepx before setting SelectedIndex and opens the tb1seltab gate
            ' first, because otherwise Tb1Selecting would cancel this programmatic change.
            stepx = 0
            tb1seltab = True
            _pagesTab.SelectedIndex = stepx
            selato()
            If m_locked = False Then
                sharedclass.msgboxex("スイートIDのライセンス認証手続き中です。", "スイートIDはほかのプログラムでライセンス認証の手続きを行っている最中であることが検出されました。完了してから開きなおしてください。ライセンス認証ウィザードを終了します。", "", System.Windows.Forms.MessageBoxIcon.Exclamation)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only when sndre is set. It clears the stored product ID and the registered flag under
    ''' regpath1, then writes a fresh revision number under regpath. Random.Next(999999) yields 0 to
    ''' 999998, so ActRev has at most six digits. Finally it marks sndid and calls chksub.
    ''' </summary>
    Sub useswid()
        If sndre Then
            WriteRegistryString(regpath1, "proid", "", False)
            proid = ""
            WriteRegistryString(regpath1, "reged", "False", False)
            Dim rand As New Random
            ActRev = rand.Next(999999).ToString
            WriteRegistryString(regpath, "ActDatRev", ActRev, False)
            sndid = True
            chksub()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the registration status label and shows the "change ID" link and swid only when a
    ''' suite ID is available (sndre) but not in use (_isSnd False). The label text depends on regok
    ''' and then _isSnd, and the label is hidden entirely while SecondarySerialId is empty.
    ''' </summary>
    Friend Sub formchkid()
        _changeIdLink.Visible = False
        swid.Visible = False
        If regok Then
            If _isSnd Then
                _conditionLabel.Text = "スイートIDで登録しています。"
            Else
                _conditionLabel.Text = "個別IDで登録しています。"
            End If
        Else
            _conditionLabel.Text = "登録していません。"
        End If
        If sndre And _isSnd = False Then
            _changeIdLink.Visible = True
            swid.Visible = True
        End If
        If SecondarySerialId = "" Then
            _conditionLabel.Visible = False
        Else
            _conditionLabel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Prepares the wizard before it appears. The checks for lockgui, the no-activation-needed case
    ''' and registry permission each call Close, but Close does not end this handler: the rest still
    ''' runs, and _closeWithoutSave makes RegwidFormClosing skip wridat. The starting page is 0, or
    ''' with SkipWelcome and reged, page 13 if checkd else page 4.
    ''' </summary>
    Friend Sub RegwidLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        If lockgui() = False Then
            _closeWithoutSave = True
            Me.Close()
        End If
        If NoActAllID And Not nined_internal And Not ActFailed Then
            sharedclass.msgboxex(ResourceStrings.GetText("noneedActive"), "", "")
            _closeWithoutSave = True
            Me.Close()
        End If
        stepx = 0
        If SkipWelcome Then
            If reged = True Then
                If checkd = True Then
                    stepx = 13
                Else
                    stepx = 4
                End If
            End If

            _idBox.Text = ""
            _activationKeyBox.Text = ""

            _changeMailRadio.Checked = True
            inet.Checked = True
        End If
        ' Sizes the title label to cover the tab header strip: the top of the tab control plus its
        ' height minus the page height and vertical padding. For example, Y=50, a control height
        ' of 300, a page height of 270 and Padding.Y of 3 give 50 + 27 = 77.
        _secondLabel.Height = _pagesTab.Location.Y + (_pagesTab.Size.Height - tabPage1.Size.Height - _pagesTab.Padding.Y)
        _pagesTab.SelectTab(stepx)
        _pagesTab.SelectTab(stepx)
        back.Enabled = False
        Me.formchkid()
        _idBox.Text = ""

        cancel.Text = cancelbn
        nextb.Text = nextbn
        selato()
        Dim a As String
        a = "現在ログインしているユーザーはこのソフトのライセンス認証を行う権限がありません。" & vbCrLf & "お手数をおかけしますが、管理者にライセンス認証を依頼してください。"
        ' Writing a test value probes write access to regpath. An UnauthorizedAccessException
        ' means the current user cannot activate, so the wizard reports it and closes without
        ' saving.
        Try
            WriteRegistryString(regpath, "TestData", "TestData", False)
        Catch UAE As System.UnauthorizedAccessException
            sharedclass.msgboxex("権限がありません", a, "エラー - 認証ウィザード", System.Windows.Forms.MessageBoxIcon.Error)
            _closeWithoutSave = True
            Me.Close()
        End Try
        ' Every page is hidden and disabled, and only the page at stepx is re-enabled below. This
        ' keeps controls on other pages out of the tab order and keyboard reach.
        For Each tp As TabPage In _pagesTab.TabPages
            tp.Visible = False
            tp.Enabled = False
            tp.Update()
        Next
        ' Chooses between two layouts for the ID management page. When nochangeid is False, radio
        ' buttons and labels are used; otherwise the buttonwithNote controls are used. In both
        ' cases the mail-change option appears only if CanMailChange is set or Ctrl is held while
        ' the form loads, and manual removal is hidden when DelUnAu_local is set.
        If Me.nochangeid = False Then
            buttonwithNote1.Visible = False
            buttonwithNote2.Visible = False
            inet.Visible = True
            syudo.Visible = True
            label10.Visible = True
            label11.Visible = True
            buttonwithNote3.Visible = False
            buttonwithNote4.Visible = False

            _manualRemoveRadio.Visible = Not DelUnAu_local
            label46.Visible = Not DelUnAu_local

            _changeMailRadio.Enabled = CanMailChange Or My.Computer.Keyboard.CtrlKeyDown
            label12.Visible = CanMailChange Or My.Computer.Keyboard.CtrlKeyDown
            _changeMailRadio.Visible = CanMailChange Or My.Computer.Keyboard.CtrlKeyDown
        Else
            buttonwithNote1.Visible = True
            buttonwithNote2.Visible = True
            inet.Visible = False
            syudo.Visible = False
            label10.Visible = False
            label11.Visible = False
            buttonwithNote3.Visible = CanMailChange Or My.Computer.Keyboard.CtrlKeyDown
            buttonwithNote3.Enabled = CanMailChange Or My.Computer.Keyboard.CtrlKeyDown
            buttonwithNote4.Visible = Not DelUnAu_local
            _manualRemoveRadio.Visible = False
            label12.Visible = False
            _changeMailRadio.Visible = False
            label46.Visible = False
        End If
        Me._pagesTab.TabPages(Me.stepx).Visible = True
        Me._pagesTab.TabPages(Me.stepx).Enabled = True
        Me._pagesTab.TabPages(Me.stepx).Update()
        ' The label is made 2 pixels wider than the form and placed at (-1,-1), so it overhangs
        ' each side edge by one pixel.
        _secondLabel.Size = New System.Drawing.Size(Me.Size.Width + 2, _secondLabel.Size.Height)
        _secondLabel.Location = New System.Drawing.Point(-1, -1)
    End Sub

    ''' <summary>
    ''' Reselects the current page once the form is visible, opening the tb1seltab gate so
    ''' Tb1Selecting lets the selection through, then reapplies the per-step setup.
    ''' </summary>
    Public Sub RegwidShown(ByVal sender As Object, ByVal e As System.EventArgs)
        tb1seltab = True
        _pagesTab.SelectTab(stepx)
        selato()
    End Sub

    ''' <summary>
    ''' Fires once per arming (it disables itself first) after a Ctrl+tab-click request from
    ''' Tb1Selecting. backmode, taken from Shift at that moment, decides between Back and Next, and
    ''' nothing happens if the chosen button is disabled.
    ''' </summary>
    Public Sub T5Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        _autoAdvanceTimer.Enabled = False
        If backmode Then
            If back.Enabled Then
                BackClick(sender, New EventArgs)
            End If
        Else
            If nextb.Enabled Then
                NextbClick(sender, New EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The close is refused for user-initiated closes while Cancel is disabled, which covers the
    ''' steps that run network work (8, 15, 18, 23) and briefly 9, 22 and 24. On step 24, closing
    ''' needs a confirmation that defaults to No. Otherwise the flags are reset, data is saved
    ''' unless _closeWithoutSave was set (that flag is consumed here), and the lock from lockgui is
    ''' released.
    ''' </summary>
    Friend Sub RegwidFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If cancel.Enabled = False And e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Exit Sub
        End If
        If stepx = 24 Then
            If sharedclass.msgboxex(ResourceStrings.GetText("ManUnAuth2_title"), ResourceStrings.GetText("ManUnAuth2_body"), Me.Text, System.Windows.Forms.MessageBoxIcon.Warning, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        SkipWelcome = False
        _isReleasing = False
        If _closeWithoutSave = True Then
            _closeWithoutSave = False
        Else
            wridat()
        End If
        tosaki = 1
        checkBox1.Checked = False
        unlock()
    End Sub

    ''' <summary>
    ''' Blocks every tab change that was not opened by setting tb1seltab, so clicking a tab header
    ''' does nothing by itself. With Ctrl held, the blocked click instead arms _autoAdvanceTimer,
    ''' and Shift chooses backward, so T5Tick performs a Next or Back.
    ''' </summary>
    Public Sub Tb1Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        e.Cancel = (tb1seltab = False)
        If e.Cancel Then
            If My.Computer.Keyboard.CtrlKeyDown Then
                backmode = My.Computer.Keyboard.ShiftKeyDown
                _autoAdvanceTimer.Enabled = True
            End If
        End If
    End Sub

    Friend Sub TabPage1Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Works as a two-phase focus handoff with Tb1SelectedIndexChanged. In the first tick, while
    ''' nothing is pending, focus moves to button1 and the timer is kept running. In the next tick,
    ''' the selection returns to stepx through the tb1seltab gate and the timer stops. Any nextbc or
    ''' backbc flag left by the index-change handler is then consumed to perform the step change.
    ''' </summary>
    Public Sub T3Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        If _focusPending = True Then
            tb1seltab = True
            _pagesTab.SelectTab(stepx)
            _pagesTab.SelectedIndex = stepx
            _secondLabel.Text = _pagesTab.SelectedTab.Text
            Me._pagesTab.SelectedTab.Select()
            _focusPending = False
            _focusTimer.Enabled = False
        Else
            Me.button1.Select()
            _focusPending = True
            _focusTimer.Enabled = True
        End If
        ' Once the handoff is complete, only the page at stepx is left visible and enabled, as in
        ' RegwidLoad.
        If _focusPending = False Then
            For Each tp As TabPage In _pagesTab.TabPages
                tp.Visible = False
                tp.Enabled = False
                tp.Update()
            Next
            Me._pagesTab.TabPages(Me.stepx).Visible = True
            Me._pagesTab.TabPages(Me.stepx).Enabled = True
            Me._pagesTab.TabPages(Me.stepx).Update()
        End If
        If nextbc = True Then
            _halfFlag = False
            nextbc = False
            NextbClick(sender, e)
        ElseIf backbc = True Then
            _halfFlag = False
            backbc = False
            BackClick(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs after every selection change. It closes the tb1seltab gate and records whether the new
    ''' index is one page forward or back from stepx, counting wrap-around. Because VB's And binds
    ''' tighter than Or, with 25 pages and stepx 24, selecting page 0 counts as forward. An index
    ''' that differs from stepx starts or completes the focus handoff with T3Tick, unless _halfFlag
    ''' marks a Ctrl+Tab already handled by the preview handlers.
    ''' </summary>
    Friend Sub Tb1SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        tb1seltab = False
        If (_pagesTab.SelectedIndex = Me.stepx + 1 Or _pagesTab.SelectedIndex = 0 And Me.stepx = _pagesTab.TabPages.Count - 1) And nextb.Enabled Then
            Me.nextbc = True
        ElseIf (_pagesTab.SelectedIndex = stepx - 1 Or _pagesTab.SelectedIndex = _pagesTab.TabPages.Count - 1 And stepx = 0) And back.Enabled Then
            backbc = True
        End If
        If _pagesTab.SelectedIndex <> stepx And Not _halfFlag Then
            If _focusPending Then
                tb1seltab = True
                _pagesTab.SelectTab(stepx)
                _pagesTab.SelectedIndex = stepx
                _secondLabel.Text = _pagesTab.SelectedTab.Text
                _pagesTab.SelectedTab.Select()
                _focusPending = False
                _focusTimer.Enabled = False
            Else
                button1.Select()
                _focusPending = True
                _focusTimer.Enabled = True
            End If
        End If
        If _pagesTab.SelectedIndex <> stepx And Not _halfFlag And Not _focusPending Then
            ' Reports a generic error if the selection still differs from stepx once no handoff or
            ' Ctrl+Tab handling is in progress.
            sharedclass.msgboxex("エラー。", "", ResourceStrings.GetText("Error"), MessageBoxIcon.Error)
        End If
        If _focusPending = False Then
            For Each tp As TabPage In _pagesTab.TabPages
                tp.Visible = False
                tp.Enabled = False
                tp.Update()
            Next
            Me._pagesTab.TabPages(Me.stepx).Visible = True
            Me._pagesTab.TabPages(Me.stepx).Enabled = True
            Me._pagesTab.TabPages(Me.stepx).Update()
        End If
        ' The per-step setup runs only when a page is actually selected and no handoff is pending,
        ' so selato does not run twice for one change.
        If _pagesTab.SelectedIndex <> -1 And Not _halfFlag And Not _focusPending Then
            selato()
        End If
    End Sub

    ''' <summary>
    ''' Applies the state for page stepx. It first resets Back, Cancel and the link to enabled and
    ''' visible and shows the ID-change controls unless nochangeid is set, and then each case
    ''' narrows this down. Several steps do more than UI work: 8, 15, 18 and 23 start network calls
    ''' with Cancel disabled, 9, 22 and 24 save through wridat or iddel, and 10 and 11 write the
    ''' "ahon" registry flag.
    ''' </summary>
    Friend Sub selato()
        Dim dummy As Object
        dummy = New Object
        Dim e As EventArgs
        e = New EventArgs
        _secondLabel.Text = _pagesTab.SelectedTab.Text
        _pagesTab.SelectedTab.Select()
        back.Enabled = True
        cancel.Enabled = True
        _changeIdLink.Enabled = True
        back.Visible = True
        nextb.Visible = True
        chid.Visible = Not Me.nochangeid
        chidd.Visible = Not Me.nochangeid
        label13.Visible = Not Me.nochangeid
        label29.Visible = Not Me.nochangeid
        back.Text = backbn
        nextb.Text = nextbn
        Select Case stepx
            Case 0
                back.Enabled = False
                back.Visible = False
                nextb.Enabled = True
            Case 1
                ' tosaki is 1 while the ID box is revalidated, and 500000 once the page is ready
                ' for input.
                tosaki = 1
                MaskedTextBox1TextChanged(dummy, e)
                tosaki = 500000
                _idBox.Focus()
                nextb.Text = "登録(&R)>"
            Case 2
                nextb.Enabled = False
            Case 3
                back.Enabled = False
                nextb.Enabled = True
                lcode3.Text = lcode
                Me.formchkid()
            Case 4
                lcode4.Text = lcode
                nextb.Enabled = True
                If buttonwithNote1.Visible Then
                    nextb.Enabled = False
                    nextb.Visible = Not SkipWelcome
                End If
                If SkipWelcome Then
                    back.Visible = False
                    back.Enabled = False
                End If
                ' nexts and _spIndex record which menu page (4 or 13) led onward. Step 18 passes
                ' them to inetst.
                nexts = 4
                _spIndex = 1
            Case 5
                nextb.Enabled = True
                nextb.Text = "認証(&A)>"
                mads6.Text = _mailAddress
            Case 6
                nextb.Enabled = _isReleasing
                If _isReleasing Then nextb.Text = "手動解除(&U)>"
            Case 7
                nextb.Enabled = _isReleasing
                If _isReleasing Then nextb.Text = "手動解除(&U)>"
            Case 8
                back.Enabled = False
                nextb.Enabled = False
                cancel.Enabled = False
                _changeIdLink.Enabled = False
                _mailAddress = mads6.Text
                ' Runs the online request for the address confirmed on page 5. The numeric
                ' arguments differ per call site (5,4,0 here; 14,2,-2 for step 15; 20,2 for step
                ' 23).
                inetok(_mailAddress, 5, 4, 0)
            Case 9
                back.Enabled = False
                nextb.Enabled = False
                cancel.Text = ResourceStrings.GetText("CloseBtn")
                wridat()
                nextb.Visible = False
                back.Visible = False
                cancel.Enabled = False
                cancel.Enabled = True
            Case 10
                nextb.Enabled = True
                Code.Text = coden
                _serialNumberBox.Text = _systemId
                _closeWithoutSave = False
                WriteRegistryString(regpath, "ahon", "True", False)
                If NewNCode And Newd Then
                    _serialNumberBox.Visible = False
                    label23.Visible = False
                Else
                    _serialNumberBox.Visible = True
                    label23.Visible = True
                End If
            Case 11
                _closeWithoutSave = False
                tosaki = 1
                ' The key counts as empty once dashes and spaces are removed; in that case
                ' checkBox2 is hidden and cleared. checkBox2 becomes visible only when Ctrl and
                ' Shift are both held on entry, and only in the old-code branch.
                If _activationKeyBox.Text.Replace("-", "").Replace(" ", "") = "" Then
                    checkBox2.Visible = False
                    checkBox2.Checked = False
                End If
                ' With NewNCode and Newd, the URL fields are hidden but ActUrlBox is still filled
                ' with the activation URL built from url and coden.
                If NewNCode And Newd Then
                    label56.Visible = False
                    label55.Visible = False
                    ActUrlBox.Visible = False
                    ActUrlBox.Text = url & "autohak.cgi?mode=act&cod=" & coden
                Else
                    If My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown Then
                        checkBox2.Visible = True
                    End If
                End If
                code2.Text = coden
                WriteRegistryString(regpath, "ahon", "True", False)
                KeyyTextChanged(dummy, e)
                tosaki = 1000000
                _activationKeyBox.Focus()
                nextb.Text = "認証(&A)>"
            Case 12
                nextb.Enabled = False
            Case 13
                nextb.Enabled = True
                ' Next is disabled whenever the button-style layout is active or when none of the
                ' three option controls is visible, and it is hidden too if SkipWelcome is set.
                If Me.buttonwithNote3.Visible Or Me.buttonwithNote4.Visible Then
                    nextb.Enabled = False
                    nextb.Visible = Not SkipWelcome
                End If
                If _changeMailRadio.Visible = False And _manualRemoveRadio.Visible = False And chid.Visible = False Then
                    nextb.Enabled = False
                    nextb.Visible = Not SkipWelcome
                End If
                If SkipWelcome Then
                    back.Visible = False
                    back.Enabled = False
                End If
                nexts = 13
                _spIndex = 1
                _licenseCodeBox.Text = lcode
            Case 14
                nextb.Enabled = True
                nextb.Text = "変更(&h)>"
                mailad.Text = _mailAddress
                mailad.Focus()
            Case 15
                back.Enabled = False
                nextb.Enabled = False
                cancel.Enabled = False
                _changeIdLink.Enabled = False
                _mailAddress = mailad.Text
                inetok(_mailAddress, 14, 2, -2)
            Case 16
                back.Enabled = False
                back.Visible = False
                nextb.Visible = False
                cancel.Text = ResourceStrings.GetText("CloseBtn")
                nextb.Enabled = False
            Case 17
                nextb.Enabled = False
            Case 18
                back.Enabled = False
                nextb.Enabled = False
                cancel.Enabled = False
                _changeIdLink.Enabled = False
                inetst(nexts, _spIndex, _isReleasing)
            Case 19
                nextb.Enabled = False
            Case 20
                ' A productNumber of 0 hides every product-name label; otherwise all three name
                ' fields get the same getProductsName text.
                If Me.productNumber = 0 Then
                    label45.Visible = False
                    label60.Visible = False
                    unAuthSoftName.Visible = False
                    unAuthedSoftName.Visible = False
                    UnAuthedSoft_m.Visible = False
                Else
                    label45.Visible = True
                    label60.Visible = True
                    unAuthSoftName.Visible = True
                    unAuthedSoftName.Visible = True
                    UnAuthedSoft_m.Visible = True
                    unAuthSoftName.Text = Me.getProductsName
                    unAuthedSoftName.Text = Me.getProductsName
                    UnAuthedSoft_m.Text = Me.getProductsName
                End If
                nextb.Enabled = True
                nextb.Text = "解除(&U)>"
            Case 21
                nextb.Enabled = True
                nextb.Text = "手動解除(&M)>"
            Case 22
                back.Enabled = False
                cancel.Text = ResourceStrings.GetText("CloseBtn")
                nextb.Enabled = False
                cancel.Enabled = False
                ' checkBox1 chooses between deleting the ID and saving data. Cancel stays disabled
                ' while that work runs and is re-enabled as a Close button afterwards.
                If checkBox1.Checked = True Then
                    iddel()
                Else
                    wridat()
                End If
                cancel.Enabled = True
                back.Visible = False
                nextb.Visible = False
            Case 23
                cancel.Enabled = False
                _changeIdLink.Enabled = False
                nextb.Enabled = False
                back.Enabled = False
                inetok(_mailAddress, 20, 2, _mailAddress)
            Case 24
                back.Enabled = False
                cancel.Text = ResourceStrings.GetText("CloseBtn")
                back.Visible = False
                nextb.Visible = False
                nextb.Enabled = False
                cancel.Enabled = False
                wridat()
                cancel.Enabled = True
        End Select
    End Sub

    Friend Sub MaskedTextBox1MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs)
    End Sub

    Friend Sub RegwidKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    ''' <summary>
    ''' Provides keyboard navigation: Ctrl+Tab runs Next, Ctrl+Shift+Tab runs Back, and the browser
    ''' back and forward keys do the same. In each case the nextbc or backbc flag is set only for
    ''' the duration of the call. The keys are always swallowed, even when the matching button is
    ''' disabled, so Ctrl+Tab never reaches the tab control from here.
    ''' </summary>
    Friend Sub RegwidKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control And e.KeyCode = Keys.Tab Then
            If Not e.Shift Then
                If nextb.Enabled Then
                    _halfFlag = False
                    nextbc = True
                    NextbClick(sender, System.EventArgs.Empty)
                    nextbc = False
                End If
            Else
                If back.Enabled Then
                    _halfFlag = False
                    backbc = True
                    BackClick(sender, System.EventArgs.Empty)
                    backbc = False
                End If
            End If
            e.Handled = True
            e.SuppressKeyPress = True
            _halfFlag = False
        End If
        If e.KeyCode = Keys.BrowserBack Then
            If back.Enabled Then
                _halfFlag = False
                backbc = True
                BackClick(sender, System.EventArgs.Empty)
                backbc = False
            End If
            e.Handled = True
            e.SuppressKeyPress = True
            _halfFlag = False
        End If
        If e.KeyCode = Keys.BrowserForward Then
            If nextb.Enabled Then
                _halfFlag = False
                nextbc = True
                NextbClick(sender, System.EventArgs.Empty)
                nextbc = False
            End If
            e.Handled = True
            e.SuppressKeyPress = True
            _halfFlag = False
        End If
    End Sub

    ''' <summary>
    ''' Maps the mouse side buttons: XButton1 goes Back and XButton2 goes Next, each only if the
    ''' matching button is enabled.
    ''' </summary>
    Public Sub RegwidMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.XButton1 Then
            If back.Enabled Then
                _halfFlag = False
                backbc = True
                BackClick(sender, System.EventArgs.Empty)
                backbc = False
            End If
            _halfFlag = False
        End If
        If e.Button = Windows.Forms.MouseButtons.XButton2 Then
            If nextb.Enabled Then
                _halfFlag = False
                nextbc = True
                NextbClick(sender, System.EventArgs.Empty)
                nextbc = False
            End If
            _halfFlag = False
        End If
    End Sub

    Function WindowMessageStub(ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    End Function

    Friend Sub Tb1KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Sets _halfFlag before Ctrl+Tab lets the tab control change pages and moves focus to button1,
    ''' so Tb1SelectedIndexChanged skips its error and handoff. If the matching button is enabled,
    ''' the flag is cleared again and nextbc or backbc is set for T3Tick to carry out.
    ''' </summary>
    Friend Sub Tb1PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        If e.Control And e.KeyCode = Keys.Tab Then
            _halfFlag = True
            button1.Select()
        End If

        If e.Control And e.KeyCode = Keys.Tab Then
            If Not e.Shift Then
                If Me.nextb.Enabled Then
                    _halfFlag = False
                    nextbc = True
                End If
            Else
                If back.Enabled Then
                    _halfFlag = False
                    backbc = True
                End If
            End If
        End If
    End Sub

    Friend Sub Tb1KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Friend Sub RegwidPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        If e.Control And e.KeyCode = Keys.Tab Then

        End If

        ' Records the direction of a Ctrl+Tab seen at form level, so a later tick can perform Next
        ' or Back. Unlike the tab control's handler, it does not set _halfFlag or move focus.
        If e.Control And e.KeyCode = Keys.Tab Then
            If Not e.Shift Then
                If nextb.Enabled Then
                    _halfFlag = False
                    nextbc = True
                End If
            Else
                If back.Enabled Then
                    _halfFlag = False
                    backbc = True
                End If
            End If
        End If

    End Sub

    Friend Sub MaskedTextBox1TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim a As String
        a = _idBox.Text.Replace("O", "0")
        a = a.Replace("Z", "2")
        a = a.Replace("I", "1")
        If _idBox.Text.Length = 29 Then
            If chkde(a) Then
                If _newIdFormat Then
                    a = idnarabikae(a)
                    a = iddec(a)
                End If
                Dim md5str As String
                md5str = Encryption.GetMD5Hash(a)
                Dim dec1 As Int64, dec2 As Int64, dec3 As Int64, dec4 As Int64
                ' Substring(24, 8) requires the hash string to hold at least 32 hex characters.
                ' Each part is at most 4294967295, so the sum of four fits easily in Int64.
                dec1 = Convert.ToInt64(md5str.Substring(0, 8), 16)
                dec2 = Convert.ToInt64(md5str.Substring(8, 8), 16)
                dec3 = Convert.ToInt64(md5str.Substring(16, 8), 16)
                dec4 = Convert.ToInt64(md5str.Substring(24, 8), 16)
                Dim leomd5 As String
                leomd5 = Decimal.Remainder(Convert.ToDecimal(dec1 + dec2 + dec3 + dec4), 2147483648)
                If lcodewchk = leomd5 And reged = True Then
                    idininfo.Text = "現在と同じIDが指定されました。"
                    nextb.Enabled = False
                    Exit Sub
                End If
                idininfo.Text = "IDを確認しました。"
                nextb.Enabled = True
            Else
                idininfo.Text = "IDが間違っています。"
                nextb.Enabled = False
            End If
        Else
            idininfo.Text = "IDを入力してください。"
            nextb.Enabled = False
        End If
    End Sub
    Friend Function UnAuthM() As Boolean
        If nextb.Enabled = False Then Return False
        Dim UnAuthMB As String

        UnAuthMB = ResourceStrings.GetText("ManUnAuth_body")
        If Me.productNumber <> 0 Then
            UnAuthMB = UnAuthMB & ResourceStrings.GetText("ManUnAuth_body2") & Me.getProductsName
        End If
        If sharedclass.msgboxex(ResourceStrings.GetText("ManUnAuth_title"), UnAuthMB, "手動解除 - 認証ウィザード", System.Windows.Forms.MessageBoxIcon.Question, MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            checkkey = ""
            checkd = False
            Dim mycod() As String
            Dim proid2 As String
            proid2 = Encryption.DecryptString(proid, _keyId, False)

            Dim proid4 As String
            proid4 = proid2
            ' For the new ID format, only proid4 is reordered and decoded; proid2 keeps the stored
            ' form, and its parts feed the release code and the old-format coden.
            If _newIdFormat Then
                proid4 = idnarabikae(proid4)
                proid4 = iddec(proid4)
            End If
            mycod = proid2.Split("-")
            _unAuthAccountBox.Text = genco(mycod, Rank, _keyId, True)
            Dim rnd As New Random
            ' Random.Next(99999) gives 0 to 99998, and the value is kept in _randomKey2 for a
            ' suite ID or in _randomKey1 otherwise.
            _randomKey = rnd.Next(99999)
            If sndid Then
                _randomKey2 = _randomKey
            Else
                _randomKey1 = _randomKey
            End If
            _keyId = genkid("", "", "", "", "", "", "", "", "", False)
            proid = Encryption.EncryptString(proid2, _keyId, False)
            Dim tmper() As String
            tmper = proid4.Split("-")
            proc = gencode(tmper, editon, _keyId)
            If _newIdFormat Then
                coden = genco(tmper, editon, _keyId, False)
            Else
                coden = genco(mycod, editon, _keyId, False)
            End If

            _unAuthSerialBox.Text = _systemId
            textBox1.Text = "*****-*****-*****-*****-" & _pdi


            Return True
        End If
        Return False
    End Function

End Class
