' Drives the page flow of the registration and activation wizard form. NextbClick and BackClick
' move the step counter stepx across the tab pages, choosing the target from radio choices and
' validation results, then select that tab and call selato. The ID step validates the typed ID,
' derives a license number from its MD5 hash, rejects blocked IDs and writes encrypted machine
' values to the registry. The key step checks a typed activation key either with wrtkey and chek
' or by decoding it through LicenseCheckSession. inetst and inetok start asynchronous WebClient
' requests guarded by ipused; inetstdone turns the server reply into the next step, and failures
' land on step 6 with the exception text in expstri.
Imports System.IO
Imports Microsoft.Win32
Imports ixnono.LL
Imports ixnono.mb
Imports System.Net
Imports System.Net.Mime

Partial Public Class regwid
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Advances the wizard from the current step. The local flag a decides whether stepx is
    ''' incremented by one at the end; cases that pick their own target or stay on the page clear
    ''' it. Whatever step results, the tab control is switched to that index and selato is called.
    ''' </summary>
    Friend Sub NextbClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim a As Boolean = True
        ' _isReleasing is set again only by the manual-removal choice on step 13, so any other
        ' Next press drops a pending release.
        Me._isReleasing = False
        Me.nextb.Refresh()
        Me.Refresh()
        Select Case Me.stepx

            Case 0 'スタート 1
                Me.back.Enabled = True
                Me.backs = 0
                ' An installation that is already registered skips ID entry: it goes to step 13 if
                ' activation was checked, otherwise to the method choice on step 4. An
                ' unregistered one reaches step 1 through the final increment.
                If Me.reged = True Then
                    If Me.checkd = True Then
                        Me.stepx = 13
                        a = False
                    Else
                        Me.stepx = 4
                        a = False
                    End If
                End If
                ' Clears both inputs and resets the radio defaults, so the ID and key pages start
                ' empty and the online option is preselected.
                Me._idBox.Text = ""
                Me._activationKeyBox.Text = ""
                Me._changeMailRadio.Checked = True
                Me.inet.Checked = True
            Case 1 'ID入力
                Me.tosaki = 1
                Dim m_ChannelID As Integer = 0
                Dim releasing As Boolean
                Dim isNewd As Boolean
                Dim useVAKey As Boolean
                Dim idExp As Date
                ' chkidd validates the typed ID and fills the ByRef outputs. Its Integer result is
                ' used as a truth value below, where any non-zero value counts as valid, and is
                ' later kept as editon and passed to gencode and genco.
                Dim ide As Integer = Me.chkidd(Me._idBox.Text, releasing, isNewd, useVAKey, idExp, m_ChannelID)
                ' Navigation is disabled while the ID is processed; cancel and the ID-change link
                ' are enabled again after the branch, and back only where a path sets it.
                Me.back.Enabled = False
                Me.nextb.Enabled = False
                Me.cancel.Enabled = False
                Me._changeIdLink.Enabled = False
                Dim i1 As Integer

                For i1 = 0 To 5000
                    Me._idBox.Text = Me._idBox.Text.Replace("O", "0")
                    Me._idBox.Text = Me._idBox.Text.Replace("Z", "2")
                    Me._idBox.Text = Me._idBox.Text.Replace("I", "1")
                Next

                Dim tt As String = Me._idBox.Text, tttt As String
                tttt = tt
                ' With the new ID format the ID is reordered and decoded before use. tt is the
                ' form hashed and split below, while _idBox.Text keeps the typed form that is
                ' encrypted into proid.
                If Me._newIdFormat = True Then


                    tt = idnarabikae(tt)
                    tt = iddec(tt)
                End If
                ' Moves the caret to the end of the text, since a start beyond the text length is
                ' clamped.
                Me._idBox.Select(99, 0)
                Me.tosaki = &H7A120

                If ide Then

                    ' sndid takes the releasing flag for this attempt; the blocked-ID and the lock
                    ' or agreement rejection paths restore the previous value.
                    Dim oldSndid As Boolean = sndid
                    sndid = releasing

                    ' Registration goes ahead only when m_locked holds and either m_idels is False
                    ' or lidou returns True. Otherwise the else branch tells a missing lock apart
                    ' from a failed agreement check.
                    If m_locked AndAlso (m_idels = False OrElse lidou()) Then

                        Dim tts() As String = tt.Split("-")
                        ' The license number comes from the 32-hex-digit MD5 of tt. Four 8-digit
                        ' slices are read as unsigned 32-bit values and summed in Long, because
                        ' the sum can exceed Integer, then reduced modulo 2^31. For example, four
                        ' slices of FFFFFFFF sum to 17179869180, whose remainder is 2147483644.
                        Dim md5h As String = Encryption.GetMD5Hash(tt)
                        Dim u32 As Long
                        u32 = Convert.ToUInt32(md5h.Substring(0, 8), 16)
                        Dim u321 As Long
                        u321 = Convert.ToUInt32(md5h.Substring(8, 8), 16)
                        Dim u322 As Long
                        u322 = Convert.ToUInt32(md5h.Substring(16, 8), 16)
                        Dim u323 As Long
                        u323 = Convert.ToUInt32(md5h.Substring(24, 8), 16)

                        Dim tmp As String = Decimal.Remainder(Convert.ToDecimal(u32 + u321 + u322 + u323), 2147483648)
                        Dim lcoden As String
                        lcoden = tmp
                        Dim nBkns As Integer = 0
                        ' chkBkList matches the number against a block list and returns an index
                        ' in nBkns that picks the message text. A match aborts the step with back,
                        ' cancel and the link enabled.
                        If chkBkList(tmp, nBkns) Then
                            sndid = oldSndid
                            sharedclass.msgboxex("流出したIDの停止", BkReg2 & _
bkMsgShow(nBkns) & "(" & nBkns & ")" & _
  vbCrLf & "もし、このIDを不正に入手した場合は直ちにこのIDを破棄して、正規版をお買い求め(あるいは無料登録)してください。" & vbCrLf & _
"万が一、正規ユーザーにもかかわらずこのメッセージが表示された場合は、お手数をおかけしますが製造者に連絡して、新しいIDを入手してください。" & vbCrLf & _
"この処置は不正利用軽減のためなので、ご理解とご協力をお願いいたします。", "Error", MessageBoxIcon.Stop)
                            a = False
                            Me.cancel.Enabled = True
                            Me._changeIdLink.Enabled = True
                            Me.back.Enabled = True
                            Exit Sub
                        End If

                        ' For a releasing ID, the stored proid under regpath1 is blanked before
                        ' the new values are written.
                        If releasing Then
                            WriteRegistryString(regpath1, "proid", "", False)
                        End If
                        ' Entering the number that is already registered ends the step with
                        ' nothing stored.
                        If Me.lcodewchk = tmp Then
                            If Me.reged = True Then
                                a = False
                                Me.cancel.Enabled = True
                                Me._changeIdLink.Enabled = True
                                Exit Sub
                            End If
                        End If
                        Me.editon = ide
                        ' _randomKey is a string. OrElse keeps the Integer conversion from running
                        ' on an empty value; when it is empty or not positive, a new value from 0
                        ' to 99998 is drawn before _keyId is regenerated.
                        If Me._randomKey = "" OrElse (CType(Me._randomKey, Integer) <= 0) Then
                            Dim r As New System.Random()
                            Me._randomKey = r.Next(99999)
                        End If

                        Me._keyId = genkid("", "", "", "", "", "", "", "", "", False)
                        ' For Newd IDs, lcode comes from ToLCode over the ID parts instead of the
                        ' hash number. lcodewchk always keeps the hash number for the duplicate
                        ' check above.
                        If Me.Newd = True Then
                            lcoden = ToLCode(tts, False, "not", True)
                        End If
                        Me.lcodewchk = tmp
                        Me.lcode = lcoden
                        Me.m_exped = False
                        Me.m_idexp = idExp
                        ' _pdi is the fifth hyphen-separated part of the typed ID, so the ID needs
                        ' at least five parts here.
                        Dim tts2() As String = Me._idBox.Text.Split("-")
                        Me._pdi = tts2(4)
                        ' proid holds the typed ID encrypted with _keyId, and proc and coden are
                        ' derived from the decoded parts, ide and _keyId.
                        Me.proid = Encryption.EncryptString(Me._idBox.Text, Me._keyId, False)
                        Me.proc = gencode(tts, ide, Me._keyId)
                        Me.coden = genco(tts, ide, Me._keyId, False)
                        Me.checkd = False
                        Me.reged = True
                        ' The machine values are encrypted with the MD5 of lcode as the key.
                        ' _ehmhFlag chooses strregsetm over strregset for each write, and both
                        ' branches write the same eight names.
                        Dim tmp2 As String = Encryption.GetMD5Hash(Me.lcode)
                        If _ehmhFlag Then
                            regtool.strregsetm(Me.regpath, "vsn", Encryption.EncryptString(Me._volumeSerial, tmp2, False))
                            regtool.strregsetm(Me.regpath, "bid", Encryption.EncryptString(getbiosno("", False), tmp2, False))
                            regtool.strregsetm(Me.regpath, "mbp", Encryption.EncryptString(getmbp("", False), tmp2, False))
                            regtool.strregsetm(Me.regpath, "mac", Encryption.EncryptString(getmac("", False), tmp2, False))
                            regtool.strregsetm(Me.regpath, "usbc", Encryption.EncryptString(getusbc("", False), tmp2, False))
                            regtool.strregsetm(Me.regpath, "idec", Encryption.EncryptString(getidec("", False), tmp2, False))
                            regtool.strregsetm(Me.regpath, "fddc", Encryption.EncryptString(getfddc("", False), tmp2, False))
                            regtool.strregsetm(Me.regpath, "vc", Encryption.EncryptString(getvc("", False), tmp2, False))
                        Else
                            regtool.strregset(Me.regpath, "vsn", Encryption.EncryptString(Me._volumeSerial, tmp2, False))
                            regtool.strregset(Me.regpath, "bid", Encryption.EncryptString(getbiosno("", False), tmp2, False))
                            regtool.strregset(Me.regpath, "mbp", Encryption.EncryptString(getmbp("", False), tmp2, False))
                            regtool.strregset(Me.regpath, "mac", Encryption.EncryptString(getmac("", False), tmp2, False))
                            regtool.strregset(Me.regpath, "usbc", Encryption.EncryptString(getusbc("", False), tmp2, False))
                            regtool.strregset(Me.regpath, "idec", Encryption.EncryptString(getidec("", False), tmp2, False))
                            regtool.strregset(Me.regpath, "fddc", Encryption.EncryptString(getfddc("", False), tmp2, False))
                            regtool.strregset(Me.regpath, "vc", Encryption.EncryptString(getvc("", False), tmp2, False))
                        End If
                        ' An ID listed in evaldata switches to evaluation mode with that entry's
                        ' expiry and rank, and EValKey is consulted only when no such entry
                        ' matched.
                        Me.m_UseVAKey = useVAKey
                        Me.m_UseEvalKey = False
                        If Me.evaldata IsNot Nothing Then
                            For Each eval As EvalLic In Me.evaldata
                                If eval.id = _idBox.Text Then
                                    If Me.m_UseingEvalDate = [Integer].MaxValue Then
                                        Me.m_UseingEvalDate = 0
                                    End If
                                    Me.m_UseEvalKey = True
                                    Me.m_UseingEvalDate = eval.expday
                                    Me.lankevaluse = eval.evallank
                                    ' Entries with expday 999999 skip the counter bookkeeping and
                                    ' go straight to EvalDateSeter.
                                    If eval.expday <> 999999 Then
                                        ' When kaiset returns 905748 for the probe value 905748,
                                        ' EValDay and EvalKai are both seeded from expday.
                                        If kaiset("EvalKai", 905748, False, False) = 905748 Then
                                            nisua("EValDay", eval.expday)
                                            ks("EvalKai", eval.expday, False, False)
                                        End If
                                        ' If the stored EvalKai is positive and below the new
                                        ' expday, the difference is added to EValDay. For example,
                                        ' a stored value of 30 and an expday of 45 add 15 to the
                                        ' value read by nisus.
                                        If kaiset("EvalKai", eval.expday, False, False) < eval.expday And kaiset("EvalKai", eval.expday, False, False) > 0 Then
                                            nisua("EValDay", nisus("EValDay", kaiset("EvalKai", eval.expday, False, False), False) + ((eval.expday) - kaiset("EvalKai", eval.expday, False, False)))
                                        End If
                                        ks("EvalKai", eval.expday, False, False)
                                        If kaiset("EvalKai", eval.expday, False, False) <= eval.expday And kaiset("EvalKai", eval.expday, False, False) <> -1 Then
                                            ks("EvalKai", eval.expday, False, False)
                                        End If
                                    End If
                                    ' A False result from EvalDateSeter marks the registration
                                    ' expired and leaves the Sub without moving to another page.
                                    If EvalDateSeter() = False Then
                                        reged = False
                                        m_exped = True
                                        checkd = False
                                        Exit Sub
                                    Else
                                        m_exped = False
                                    End If
                                End If
                            Next
                        End If

                        ' IDs listed only in EValKey get evaluation mode with m_UseingEvalDate set
                        ' to Integer.MaxValue, the marker that the evaldata loop resets.
                        If Me.EValKey IsNot Nothing And Me.m_UseEvalKey = False Then
                            For Each s As String In Me.EValKey
                                If s = _idBox.Text Then

                                    Me.m_UseEvalKey = True
                                    Me.m_UseingEvalDate = Integer.MaxValue
                                End If
                            Next
                        End If
                        Me.m_ChannelID = m_ChannelID
                        ' stepx is incremented here and a stays True, so a successful ID entry
                        ' moves from step 1 to step 3.
                        Me.stepx += 1


                        Me.backs = 0
                    Else
                        ' Without the lock, TryLock is tried and a message is shown; the form
                        ' closes if the second TryLock also fails.
                        If (m_locked = False) = True Then
                            sndid = oldSndid
                            Me.TryLock(False, False)
                            a = False
                            sharedclass.msgboxex("IDを登録できません", "変更先のIDのライセンス認証の手続きを行っている最中です。完了後にやり直してください。", "ERROR", MessageBoxIcon.Stop)
                            If TryLock(False, False) = False Then Me.Close()
                        Else
                            sndid = oldSndid
                            sharedclass.msgboxex("使用承諾契約書への同意", "使用承諾契約書に同意しないと先へ進めません。", "ERROR", MessageBoxIcon.Error)

                            a = False

                        End If

                    End If
                Else
                    ' When chkidd returns 0, a stays True, so the wizard moves on to step 2 with
                    ' back enabled.
                    Me.back.Enabled = True
                End If
                Me.cancel.Enabled = True
                Me._changeIdLink.Enabled = True
            Case 2 '追加登録の確認
                a = False
            Case 3
            Case 4
                ' backs = 4 lets the ID page and later pages return here. Online goes to 18,
                ' manual entry to 10, or straight to key entry at 11 for new-code IDs, and ID
                ' change goes to 1; with no option chosen the page stays.
                Me.backs = 4
                If Me.inet.Checked = True Then
                    Me.stepx = 18
                    a = False

                ElseIf Me.syudo.Checked = True Then
                    Me.stepx = 10
                    If Me.NewNCode = True And Me.Newd = True Then
                        Me.stepx = 11
                    End If
                    a = False
                    Me._activationKeyBox.Text = ""

                ElseIf Me.chidd.Checked = True Then

                    Me.stepx = 1
                    a = False

                    Me._idBox.Text = ""
                Else
                    a = False
                End If

            Case 5
                ' Step 5 jumps to 7 and then takes the final increment, landing on 8.
                Me.stepx = 7
            Case 6

                a = False
                ' Steps 6, 7 and 21 stay on the page unless UnAuthM is set, in which case they go
                ' to 24.
                If Me.UnAuthM = True Then
                    Me.stepx = 24
                End If
            Case 7
                a = False
                If Me.UnAuthM = True Then
                    Me.stepx = 24
                End If
            Case 8
                a = False
            Case 9
                a = False

            Case 10
                ' Clears the key box and takes the increment to key entry at 11.
                Me._activationKeyBox.Text = ""
            Case 11
                ' All navigation is locked and the wait cursor shown while the key is checked;
                ' only cancel and the link are enabled again at the end.
                Me.nextb.Enabled = False
                Me.back.Enabled = False
                Me.cancel.Enabled = False
                Me._changeIdLink.Enabled = False
                Me.UseWaitCursor = True

                Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("O", "0")
                Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("Z", "2")
                Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("I", "1")
                Dim j As String = Me._activationKeyBox.Text
                ' A key that is 36 characters without hyphens and spaces, for IDs not in new-code
                ' mode, takes the older check. It is cut to 41 characters and passed to wrtkey,
                ' which leads to step 9. If that fails, chek against coden leads to step 19, and
                ' if neither passes the incorrect-key message is shown.
                If Me._activationKeyBox.Text.Replace("-", "").Replace(" ", "").Length = 36 And ((Me.NewNCode And Me.Newd) = False) Then
                    If j.Length > 41 Then j = j.Remove(41)
                    If wrtkey(j) = True Then
                        Me.stepx = 9
                        a = False
                    Else
                        If chek(Me.coden, j, False) = True Then
                            Me.stepx = 19
                            a = False
                        Else
                            a = False
                            sharedclass.Centerperent = True
                            sharedclass.msgboxex(ResourceStrings.GetText("ActKeyIncorrect_title"), ResourceStrings.GetText("ActKeyIncorrect_body"), "", MessageBoxIcon.Exclamation)


                        End If
                    End If
                Else
                    ' Otherwise the key is passed through deleteLastCher, delhaifun, addhaifun
                    ' with 8 and Tostr, and must come out 29 characters long to be decoded.
                    Dim im As String = LKConvert.deleteLastCher(j)

                    im = LKConvert.delhaifun(im)
                    im = LKConvert.addhaifun(im, 8)
                    im = LKConvert.Tostr(im)
                    Dim hh As Integer = 0
                    Dim dk As Integer = 0
                    Dim dkj As New LicenseCheckSession
                    Dim ib As Date
                    Dim ijd As Integer
                    ' For any other length, the letter mapping is re-applied while Update repaints
                    ' the form. Exit Select leaves a True, so the wizard then moves on to step 12.
                    If im.Length <> 29 Then
                        Dim i3 As Integer
                        For i3 = 0 To 10000
                            Update()
                            Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("O", "0")
                            Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("Z", "2")
                            Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("I", "1")
                        Next
                        Me.UseWaitCursor = False
                        Exit Select
                    End If
                    ' checkkyoutukeysys splits the decoded key into hh, dk and the date ib and
                    ' returns ijd; the loop calls it again with the same parts while repainting.
                    ijd = dkj.checkkyoutukeysys(im.Split("-"), hh, dk, ib, False)
                    Refresh()
                    Dim i2 As Integer
                    For i2 = 0 To 30000
                        Update()
                        Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("O", "0")
                        Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("Z", "2")
                        Me._activationKeyBox.Text = Me._activationKeyBox.Text.Replace("I", "1")
                        ijd = dkj.checkkyoutukeysys(im.Split("-"), hh, dk, ib, False)
                    Next
                    ' All four decoded values must match this installation. hh must lie between
                    ' 20000000 and 29999999, with its last six digits equal to _systemId (hh
                    ' 20123456 needs _systemId 123456). dk must equal (_keyId + ExtraId) mod
                    ' 22369621, and ijd must equal lcode mod 33554431. Each CInt needs a numeric
                    ' string.
                    If hh \ 10000000 = 2 And hh Mod 1000000 = CInt(Me._systemId) And dk = (CInt(Me._keyId) + CInt(Me.ExtraId)) Mod 22369621 And ijd = CInt(Me.lcode) Mod 33554431 Then
                        ' The decoded date must be today or later; an earlier date sends the
                        ' wizard to step 19.
                        If ib >= Date.Today Then
                            Me.checkd = True
                            ' proid is decrypted with the current _keyId before _keyId may be
                            ' regenerated, then encrypted again so the stored value matches the
                            ' key now in effect.
                            Dim tmp As String = Encryption.DecryptString(Me.proid, Me._keyId, False)
                            If Me._randomKey = "" OrElse (CType(Me._randomKey, Integer) <= 0) Then
                                Dim r As New System.Random()
                                Me._randomKey = r.Next(99999)
                                Me._keyId = genkid("", "", "", "", "", "", "", "", "", False)

                            End If
                            Me.proid = Encryption.EncryptString(tmp, Me._keyId, False)

                            tmp = idnarabikae(tmp)
                            tmp = iddec(tmp)
                            Dim tts() As String = tmp.Split("-")
                            ' proc is rebuilt from the decoded ID parts and editon, and checkkey
                            ' stores the encrypted calckey of it.
                            Me.proc = gencode(tts, Me.editon, Me._keyId)
                            Me.checkkey = Encryption.EncryptString(calckey(Me.proc), Me._keyId, False)
                            ' ahon is written False (inetok writes True), and wridat is called
                            ' before the wizard moves to step 9.
                            WriteRegistryString(Me.regpath, "ahon", "False", False)
                            Me.CanMailChange = False
                            Call wridat()
                            Me.stepx = 9

                            a = False
                        Else

                            Me.stepx = 19
                            a = False
                        End If
                    Else

                        a = False
                        sharedclass.Centerperent = True
                        sharedclass.msgboxex(ResourceStrings.GetText("ActKeyIncorrect_title"), ResourceStrings.GetText("ActKeyIncorrect_body"), "", MessageBoxIcon.Exclamation)

                    End If
                End If
                Me.UseWaitCursor = False
                Me.cancel.Enabled = True
                Me._changeIdLink.Enabled = True
            Case 12
                a = False
            Case 13
                ' backs = 13 is the return point for the pages chosen here. Mail change goes to
                ' 18. ID change goes to 1, after a Yes/No warning when manual removal is offered,
                ' and No leaves the Sub with the page unchanged. Manual removal goes to 18 with
                ' nexts 20, _spIndex 1 and _isReleasing set.
                Me.backs = 13
                If Me._changeMailRadio.Checked Then
                    Me.stepx = 18
                ElseIf Me.chid.Checked Then
                    If Me._manualRemoveRadio.Visible = True AndAlso
                    sharedclass.msgboxex("IDを変更しますか?", "IDを変更する前に認証を解除することを強く推奨します。" & vbCrLf & _
                    "このまま続行した場合は、再度同じIDを登録しても、認証できなくなってしまいます。" & vbCrLf & _
                    "本当に続行しますか?(認証解除に失敗した方は[はい]を選択してください。)", "重要なお知らせ - 認証ウィザード", _
                    MessageBoxIcon.Exclamation, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub

                    Me.stepx = 1
                    Me._idBox.Text = ""
                ElseIf Me._manualRemoveRadio.Checked Then

                    Me.nexts = 20
                    Me._spIndex = 1
                    Me._isReleasing = True
                    Me.stepx = 18
                End If
                a = False
            Case 14
            Case 15
                a = False
            Case 16
                a = False
            Case 17
                a = False
            Case 18
                a = False
            Case 19
                a = False
            Case 20
                Me.stepx = 23
                a = False
            Case 21
                a = False

                If Me.UnAuthM = True Then
                    Me.stepx = 24
                End If
            Case 22
                a = False
            Case 23
                a = False
            Case 24
                a = False
        End Select
        ' Only these paths reach the increment with a still True: an unregistered step 0, step 1,
        ' step 3, step 5 after its jump, step 10, step 11 with a key of the wrong length, and step
        ' 14.
        If a = True Then
            Me.stepx += 1
        End If
        Me.tb1seltab = True
        Me._pagesTab.SelectedIndex = Me.stepx
        selato()
    End Sub

    ''' <summary>
    ''' Opens the Windows Date and Time control panel through control.exe.
    ''' </summary>
    Public Sub LinkLabel6LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        System.Diagnostics.Process.Start("control", "timedate.cpl")

    End Sub

    ''' <summary>
    ''' Builds the text needed for deactivation from the unauthorization code, serial and ID boxes
    ''' and copies it to the clipboard. The payment number and PIN lines are labels only and carry
    ''' no values.
    ''' </summary>
    Public Sub LinkLabel7LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim i As String = "以下の情報を製造者にご連絡・もしくは専用Webサイトにご入力ください。" & vbCrLf
        i &= "認証解除コード:" & _unAuthAccountBox.Text & vbCrLf
        i &= "SID:" & _unAuthSerialBox.Text & vbCrLf
        i &= "ID(最後の5文字のみ表示していますが、手続きには全桁必要です):" & textBox1.Text & vbCrLf
        i &= "決算番号(専用Webサイトを利用する場合は不要な場合もあります)" & vbCrLf
        i &= "PIN(専用Webサイトを利用する場合は不要な場合もあります)" & vbCrLf
        i &= vbCrLf
        i &= "上記情報をご連絡いただくまで、ほかのPCでライセンス認証を承ることができません。つきましては、お早目に上記情報を製造者へご連絡ください。また、製造者へご連絡いただくまでこの情報を紛失しないよう、十分ご注意ください。" & vbCrLf

        My.Computer.Clipboard.SetText(i)
        sharedclass.msgboxex("コピーしました", "認証解除に必要な情報をクリップボードにコピーしました。", "")
    End Sub
    ''' <summary>
    ''' Each of these four handlers selects a radio option and reuses NextbClick. They take effect
    ''' only on the step whose case reads that option: 4 for inet and syudo, 13 for mail change and
    ''' manual removal.
    ''' </summary>
    Public Sub ButtonwithNote1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.inet.Checked = True
        NextbClick(sender, e)

    End Sub
    Public Sub ButtonwithNote2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.syudo.Checked = True
        NextbClick(sender, e)

    End Sub
    Public Sub ButtonwithNote3Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me._changeMailRadio.Checked = True
        NextbClick(sender, e)

    End Sub
    Public Sub ButtonwithNote4Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me._manualRemoveRadio.Checked = True
        NextbClick(sender, e)
    End Sub
    ''' <summary>
    ''' Puts a fixed text into mailad, then acts as Next.
    ''' </summary>
    Public Sub LinkLabel5LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        mailad.Text = "user@domain"
        NextbClick(sender, e)

    End Sub
    Friend Sub SyudoCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Maps each step to its previous page. Pages 3, 8, 9, 15, 16, 18, 22, 23 and 24 return to
    ''' themselves, and 0 stays at 0. Steps 1, 6, 7 and 17 return to backs, which the forward and
    ''' online paths set to the page they came from.
    ''' </summary>
    Friend Sub BackClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me._isReleasing = False
        Select Case Me.stepx
            Case 0
                Me.stepx = 0
            Case 1
                Me.stepx = Me.backs
            Case 2
                Me.stepx = 1
            Case 3
                Me.stepx = 3
            Case 4
                Me.stepx = 0
            Case 5
                Me.stepx = 4
            Case 6
                Me.stepx = Me.backs
            Case 7
                Me.stepx = Me.backs
            Case 8
                Me.stepx = 8
            Case 9
                Me.stepx = 9
            Case 10
                Me.stepx = 4
            Case 11
                Me.stepx = 10
                ' Key entry goes back to 10, or to 4 for new-code IDs that skipped page 10,
                ' matching Case 4 of NextbClick.
                If Me.NewNCode And Me.Newd Then
                    Me.stepx = 4
                End If
            Case 12
                Me.stepx = 11
            Case 13
                Me.stepx = 0
            Case 14
                Me.stepx = 13
            Case 15
                Me.stepx = 15
            Case 16
                Me.stepx = 16
            Case 17
                Me.stepx = Me.backs
            Case 18
                Me.stepx = 18
            Case 19
                Me.stepx = 11
            Case 20
                Me.stepx = 13
            Case 21
                Me.stepx = 13
            Case 22
                Me.stepx = 22
            Case 23
                Me.stepx = 23
            Case 24
                Me.stepx = 24
            ' Case Else applies only to values outside 0 to 24.
            Case Else
                Me.stepx = Me.stepx - 1
        End Select
        ' Like NextbClick, this ends by setting tb1seltab, selecting the tab for stepx and calling
        ' selato.
        Me.tb1seltab = True
        Me._pagesTab.SelectedIndex = Me.stepx
        selato()
    End Sub
    ''' <summary>
    ''' Starts the online check of the current registration. ipused blocks a second request until
    ''' inetstdone clears it. ste and sp are kept in inetste and inetsp, so the reply can lead to
    ''' ste + sp or to ste. kaijyox marks a release request, for which backs is forced to 13.
    ''' </summary>
    Friend Sub inetst(ByVal ste As Integer, ByVal sp As Integer, Optional ByVal kaijyox As Boolean = False)
        If Me.ipused Then
            Exit Sub
        End If
        Me.ipused = True

        ' The tab and label are repainted at once, so they show the current state before the
        ' request starts.
        Me._pagesTab.Update()

        Me._secondLabel.Update()
        Me.cancel.Enabled = False

        Me.inetsp = sp
        Me._inetClearFlag = kaijyox
        Me.stepx = 18
        Me.backs = ste
        If kaijyox Then
            Me.backs = 13
            Me.backs = 13
        Else
            Me.inetste = ste
        End If

        Try

            ' DefaultConnectionLimit applies to the whole process for service points created
            ' afterwards.
            System.Net.ServicePointManager.DefaultConnectionLimit = MaxCont
            ' The previous client is detached from inetstdone and disposed first, so an earlier
            ' request no longer calls this handler; each step ignores its own failure.
            If (Me._webClient IsNot Nothing) Then


                Try
                    RemoveHandler Me._webClient.OpenReadCompleted, AddressOf Me.inetstdone

                Catch
                End Try

                Try
                    Me._webClient.Dispose()
                Catch
                End Try

            End If
            Try
                Me._webClient = Nothing

            Catch
            End Try
            Me.inetste = ste
            Me.inetsp = sp
            Me._inetClearFlag = kaijyox
            If kaijyox Then
                Me.backs = 13
            End If
            ' getMCHUrl builds the request URI from the new client and the release flag.
            ' OpenReadAsync returns at once, and the reply arrives through OpenReadCompleted in
            ' inetstdone.
            Me._webClient = New System.Net.WebClient()

            Dim mchurl As Uri = getMCHUrl(Me._webClient, kaijyox)
            AddHandler Me._webClient.OpenReadCompleted, AddressOf Me.inetstdone
            Me._webClient.OpenReadAsync(mchurl)
            ' The timeout timer runs from here until inetstdone disables it.
            Me._internetTimeoutTimer.Enabled = True


            Me.inetste = ste
            Me.inetsp = sp
            Me._inetClearFlag = kaijyox
            If kaijyox Then
                Me.backs = 13
                Me.backs = 13
            End If
        Catch ex As System.Net.WebException
            Me.stepx = 6
            Me._pollTimer2.Enabled = True
            Me.expstri = ex.ToString
        Catch ex As System.Net.Sockets.SocketException
            Me.stepx = 6
            Me._pollTimer2.Enabled = True
            Me.expstri = ex.ToString
        End Try

    End Sub
    ''' <summary>
    ''' Handles completion of the inetst request. It clears ipused, stops the timeout, reads the
    ''' response stream and maps the parsed result to a step. Cancel and _pollTimer2 are re-enabled
    ''' on every path, including failures.
    ''' </summary>
    Public Sub inetstdone(ByVal sender As Object, ByVal e As System.Net.OpenReadCompletedEventArgs)


        Me.ipused = False
        Dim lcode As String
        Dim Str As String = Me.proc

        Me._internetTimeoutTimer.Enabled = False

        ' proc must have at least four hyphen-separated parts, and lcode and _keyId must convert
        ' to Integer, or these lines throw before e.Result is read.
        Dim tts() As String = Str.Split("-")
        lcode = tts(0) + tts(2) + tts(3)
        Dim lcodef As Integer = Me.lcode
        Dim kidf As Integer = CInt(Me._keyId)
        Dim s As Stream
        Try
            ' e.Result throws a failed request wrapped in TargetInvocationException, which is why
            ' that type is caught alongside the network exceptions; each failure disposes the
            ' client and goes to step 6.
            s = e.Result
        Catch ex As System.Net.WebException
            Me.stepx = 6
            Me.cancel.Enabled = True
            Me._pollTimer2.Enabled = True
            Me._webClient.Dispose()
            Me.expstri = ex.ToString
            Exit Sub
        Catch ex As System.Net.Sockets.SocketException
            Me.stepx = 6
            Me.cancel.Enabled = True
            Me._pollTimer2.Enabled = True
            Me._webClient.Dispose()
            Me.expstri = ex.ToString
            Exit Sub
        Catch ex As Reflection.TargetInvocationException

            Me.stepx = 6
            Me.cancel.Enabled = True
            Me._pollTimer2.Enabled = True
            Me._webClient.Dispose()
            Me.expstri = ex.ToString
            Exit Sub
        Finally

        End Try

        ' processMCHResponce parses the stream before endWebRead is called on it.
        Dim irs As InternetResualtSet = processMCHResponce(s)
        endWebRead(s)
        If Me._inetClearFlag = True Then
            Me.backs = 13
        End If
        RemoveHandler Me._webClient.OpenReadCompleted, AddressOf Me.inetstdone
        ' NoError stores the returned text as _mailAddress and goes to inetste + inetsp; for
        ' example, ste 13 and sp 1 give page 14. NoErrorUnAuth also stores it but goes to inetste.
        ' ErrorMsg shows the server text on page 7. Any other result goes to 6 with a description
        ' in expstri.
        Select Case irs.Resualt
            Case InternetResualt.NoError
                Me._mailAddress = irs.Str
                Me.stepx = Me.inetste + Me.inetsp

            Case InternetResualt.ErrorMsg
                Me.sererr.Text = irs.Str
                Me.stepx = 7
            Case InternetResualt.NoErrorUnAuth
                Me.stepx = Me.inetste
                Me._mailAddress = irs.Str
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
    ''' <summary>
    ''' Sends the authorization request for mailads, with the same ipused guard and client
    ''' replacement as inetst but inetokdone as the handler. ahon is written True before sending. A
    ''' positive chkey also clears checkd and checkkey in the registry.
    ''' </summary>
    Friend Sub inetok(ByVal mailads As String, ByVal ste As Integer, ByVal sp As Integer, Optional ByVal chkey As Integer = 0)


        If Me.ipused Then
            Exit Sub
        End If
        Me.ipused = True
        Me._pagesTab.Update()
        Me._secondLabel.Update()
        Me.inetmailads = mailads
        Me.inetste = ste
        Me.inetsp = sp
        ' ste, sp and chkey are kept in fields for inetokdone, because the asynchronous reply does
        ' not carry them.
        Me.inetchkey = chkey
        Me.cancel.Enabled = False
        Try
            ' _webClient is released without a Nothing check. Each step has its own Try, so a
            ' missing or already disposed client does not stop the new request.
            Try
                RemoveHandler Me._webClient.OpenReadCompleted, AddressOf Me.inetokdone

            Catch
            End Try
            Try
                Me._webClient.Dispose()
            Catch
            End Try
            Try
                Me._webClient = Nothing

            Catch
            End Try
            System.Net.ServicePointManager.DefaultConnectionLimit = MaxCont
            Me._webClient = New System.Net.WebClient()
            WriteRegistryString(Me.regpath, "ahon", "True", False)
            If chkey > 0 Then
                WriteRegistryString(Me.regpath, "checkd", "False", False)
                WriteRegistryString(Me.regpath, "checkkey", "", False)
            End If


            Dim mchurl As Uri = getAuthUrl(Me._webClient, mailads, chkey, False, False)
            AddHandler Me._webClient.OpenReadCompleted, AddressOf Me.inetokdone


            Me._webClient.OpenReadAsync(mchurl)
            Me._internetTimeoutTimer.Enabled = True
        Catch ex As System.Net.WebException
            Me.stepx = 6
            Me._pollTimer2.Enabled = True
            Me.expstri = ex.ToString
        Catch ex As System.Net.Sockets.SocketException
            Me.stepx = 6
            Me._pollTimer2.Enabled = True
            Me.expstri = ex.ToString
        End Try
    End Sub

End Class
