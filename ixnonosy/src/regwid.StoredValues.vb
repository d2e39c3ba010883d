Partial Public Class regwid

#Region "保存値"

    Private ReadOnly m_todayLock As New Object

    ''' <summary>
    ''' Reads an integer setting of the current product (regpath, which the callers switch together
    ''' with prox, corx and _isSnd). userD and kaiseM are handed to ReadRegistryString: kaiseM reads
    ''' under HKLM even when _ehmhFlag is False. Returns def when nothing (or no number) is stored.
    ''' </summary>
    Friend Function kaiset(ByVal name As String, ByVal def As Integer, ByVal userD As Boolean, ByVal kaiseM As Boolean) As Integer
        Return kaiset(False, name, def, userD, kaiseM)
    End Function

    ''' <summary>
    ''' With machine True the setting of the primary product (regpath1) is read, the place that the
    ''' initial setup (syokisetei) prepares for this machine, whatever product is current.
    ''' </summary>
    Friend Function kaiset(ByVal machine As Boolean, ByVal name As String, ByVal def As Integer, ByVal userD As Boolean, ByVal kaiseM As Boolean) As Integer
        Dim path As String = regpath
        If machine Then path = regpath1
        Dim v As Integer
        If Integer.TryParse(ReadRegistryString(path, name, "", userD, kaiseM), v) Then
            Return v
        End If
        Return def
    End Function

    ''' <summary>
    ''' Writes an integer setting where kaiset with the same flags reads it. UnauthorizedAccessException
    ''' is let out when the place is not writable: CheckUAC and syokisetei use this as their probe.
    ''' </summary>
    Friend Sub ks(ByVal name As String, ByVal value As Integer, ByVal userD As Boolean, ByVal kaiseM As Boolean)
        ks(False, name, value, userD, kaiseM)
    End Sub

    Friend Sub ks(ByVal machine As Boolean, ByVal name As String, ByVal value As Integer, ByVal userD As Boolean, ByVal kaiseM As Boolean)
        Dim path As String = regpath
        If machine Then path = regpath1
        ' WriteRegistryString has no kaiseM switch, so the HKLM write that kaiseM reads is done here.
        Try
            If kaiseM And Not userD Then
                regtool.strregsetm(path, name, CStr(value))
            Else
                WriteRegistryString(path, name, CStr(value), userD)
            End If
        Catch ex As System.Security.SecurityException
            ' Mono reports a key that may not be written as SecurityException.
            Throw New UnauthorizedAccessException(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stores a period that ends days from the trusted today, as a day number (LicenseChecker.yymmdd).
    ''' A negative days stores a period that has already ended.
    ''' </summary>
    Friend Sub nisua(ByVal name As String, ByVal days As Integer)
        ks(name, LicenseChecker.yymmdd(checktoday(False)) + days, False, False)
    End Sub

    ''' <summary>
    ''' Days left of the period nisua stored, or def when none is stored. With allowMinus True a
    ''' period that has run out gives a negative number; with False it gives 0.
    ''' </summary>
    Friend Function nisus(ByVal name As String, ByVal def As Integer, ByVal allowMinus As Boolean) As Integer
        Dim endDay As Integer = kaiset(name, Integer.MinValue, False, False)
        If endDay = Integer.MinValue Then
            Return def
        End If
        Dim zan As Integer = endDay - LicenseChecker.yymmdd(checktoday(False))
        If zan < 0 And Not allowMinus Then
            zan = 0
        End If
        Return zan
    End Function

    ''' <summary>
    ''' The trusted today from ttime. It may run on the BackgroundWorker thread, and before setup
    ''' has made ttime it makes one the same way. recheck measures the clock again first.
    ''' </summary>
    Friend Function checktoday(ByVal recheck As Boolean) As Date
        SyncLock m_todayLock
            If ttime Is Nothing Then
                ttime = New LL.TrustedTime(True)
            ElseIf recheck Then
                ttime.CheckTs(True)
            End If
            Return ttime.Today
        End SyncLock
    End Function

    ''' <summary>
    ''' True while evaluation days remain, or while the evaluation has no limit (999999 or
    ''' Integer.MaxValue). It only reads, so it can be called again and again.
    ''' </summary>
    Friend Function EvalDateSeter() As Boolean
        If m_UseingEvalDate = 999999 Or m_UseingEvalDate = Integer.MaxValue Then
            Return True
        End If
        Return nisus("EValDay", m_UseingEvalDate, False) > 0
    End Function

#End Region

#Region "登録の保存"

    ''' <summary>
    ''' Persists the registration where LicCheck and chksub2 read it: under regpath (the secondary
    ''' path while the suite ID is active) through WriteRegistryString, so _ehmhFlag picks the hive
    ''' as it does for the reads. rndk goes where kaiset("rndk", -1, False, True) reads it.
    ''' ActDatRev gets a new value, so that RevCheck in another process reloads.
    ''' </summary>
    Friend Sub wridat()
        WriteRegistryString(regpath, "editon", CStr(editon), False)
        WriteRegistryString(regpath, "reged", CStr(reged), False)
        WriteRegistryString(regpath, "checkd", CStr(checkd), False)
        WriteRegistryString(regpath, "proid", If(proid, ""), False)
        WriteRegistryString(regpath, "proc", If(proc, ""), False)
        WriteRegistryString(regpath, "checkkey", If(checkkey, ""), False)
        WriteRegistryString(regpath, "lcode", If(lcode, ""), False)
        WriteRegistryString(regpath, "CanMailChange", CStr(CanMailChange), False)
        Dim rndk As Integer
        If Integer.TryParse(_randomKey, rndk) Then
            ks("rndk", rndk, False, True)
        End If
        Dim rand As New Random
        ActRev = rand.Next(999999).ToString
        WriteRegistryString(regpath, "ActDatRev", ActRev, False)
    End Sub

    ''' <summary>
    ''' Registers an ID without the wizard: the steps of the wizard's ID page (NextbClick, case 1)
    ''' without its windows, then wridat. force registers again an ID that is already registered.
    ''' background takes the lock as a background caller. False when chkidd refuses the ID, the
    ''' block list stops it, the lock is held elsewhere or its evaluation period has run out.
    ''' </summary>
    Friend Function wriid(ByVal id As String, Optional ByVal force As Boolean = False, Optional ByVal background As Boolean = False) As Boolean
        Dim channel As Integer = 0
        Dim releasing As Boolean
        Dim isNewd As Boolean
        Dim useVAKey As Boolean
        Dim idExp As Date
        Dim ide As Integer = chkidd(id, releasing, isNewd, useVAKey, idExp, channel)
        If ide = 0 Then
            Return False
        End If
        id = id.Replace("O", "0").Replace("Z", "2").Replace("I", "1")
        Dim tt As String = id
        If _newIdFormat Then
            tt = idnarabikae(tt)
            tt = iddec(tt)
        End If

        Dim oldSndid As Boolean = sndid
        sndid = releasing
        Dim lockO As Boolean = Not m_locked
        If Not TryLock(False, background) Then
            sndid = oldSndid
            Return False
        End If
        Try
            Dim tts() As String = tt.Split("-"c)
            ' The same block-list number as the wizard: the MD5's four 32-bit words summed, modulo 2^31.
            Dim md5h As String = Encryption.GetMD5Hash(tt)
            Dim sum As Long = 0
            For i As Integer = 0 To 3
                sum += Convert.ToUInt32(md5h.Substring(i * 8, 8), 16)
            Next
            Dim tmp As String = CStr(sum Mod 2147483648L)
            Dim nBkns As Integer = 0
            If chkBkList(tmp, nBkns) Then
                sndid = oldSndid
                Return False
            End If
            If releasing Then
                WriteRegistryString(regpath1, "proid", "", False)
            End If
            If lcodewchk = tmp And reged And Not force Then
                Return False
            End If

            editon = ide
            If _randomKey = "" OrElse CInt(_randomKey) <= 0 Then
                Dim r As New Random
                _randomKey = CStr(r.Next(99999))
            End If
            _keyId = CStr(genkid("", "", "", "", "", "", "", "", "", False))
            Dim lcoden As String = tmp
            If Newd Then
                lcoden = CStr(ToLCode(tts, False, "not", True))
            End If
            lcodewchk = tmp
            lcode = lcoden
            m_exped = False
            m_idexp = idExp
            _pdi = id.Split("-"c)(4)
            proid = Encryption.EncryptString(id, _keyId, False)
            proc = gencode(tts, ide, _keyId)
            coden = genco(tts, ide, _keyId, False)
            checkd = False
            reged = True
            ' The hardware the registration is bound to, encrypted with the MD5 of lcode as LicCheck reads it.
            Dim key16 As String = Encryption.GetMD5Hash(lcode)
            Dim hwNames() As String = {"vsn", "bid", "mbp", "mac", "usbc", "idec", "fddc", "vc"}
            Dim hwValues() As String = {_volumeSerial, getbiosno("", False), getmbp("", False), getmac("", False), getusbc("", False), getidec("", False), getfddc("", False), getvc("", False)}
            For i As Integer = 0 To hwNames.Length - 1
                WriteRegistryString(regpath, hwNames(i), Encryption.EncryptString(hwValues(i), key16, False), False)
            Next

            m_UseVAKey = useVAKey
            m_UseEvalKey = False
            If evaldata IsNot Nothing Then
                For Each eval As EvalLic In evaldata
                    If eval.id = id Then
                        m_UseEvalKey = True
                        m_UseingEvalDate = eval.expday
                        lankevaluse = eval.evallank
                        If eval.expday <> 999999 Then
                            If kaiset("EvalKai", 905748, False, False) = 905748 Then
                                nisua("EValDay", eval.expday)
                                ks("EvalKai", eval.expday, False, False)
                            End If
                            Dim kai As Integer = kaiset("EvalKai", eval.expday, False, False)
                            If kai < eval.expday And kai > 0 Then
                                nisua("EValDay", nisus("EValDay", kai, False) + (eval.expday - kai))
                            End If
                            ks("EvalKai", eval.expday, False, False)
                        End If
                        If EvalDateSeter() = False Then
                            reged = False
                            m_exped = True
                            checkd = False
                            wridat()
                            Return False
                        End If
                    End If
                Next
            End If
            If EValKey IsNot Nothing And m_UseEvalKey = False Then
                For Each s As String In EValKey
                    If s = id Then
                        m_UseEvalKey = True
                        m_UseingEvalDate = Integer.MaxValue
                    End If
                Next
            End If
            m_ChannelID = channel
            wridat()
            Return True
        Finally
            If lockO Then
                unlock()
            End If
        End Try
    End Function

    ''' <summary>
    ''' After a release with NoDelID ticked: forgets the stored ID and registration, takes this
    ''' product off the product list and persists.
    ''' </summary>
    Friend Sub iddel()
        proid = ""
        reged = False
        checkd = False
        editon = 0
        removeMyProductName()
        wridat()
    End Sub

#End Region

#Region "名前と文書"

    ''' <summary>
    ''' The current edition's name (m_EditonName(editon)) for titles, or "" when there is none. With
    ''' regedOnly True an unregistered program has no edition name.
    ''' </summary>
    Friend Function GetEditonName(ByVal regedOnly As Boolean) As String
        If regedOnly And Not reged Then
            Return ""
        End If
        Return EditonNameAt(m_EditonName, editon)
    End Function

    ''' <summary>
    ''' As GetEditonName(False), but for a suite ID the name comes from EditonName2_s, or, when only
    ''' SwLank_pLank is given, from the primary edition it maps to (lank_sp).
    ''' </summary>
    Friend Function GetEditonName_sp() As String
        If _isSnd Then
            If m_EditonName2_s IsNot Nothing Then
                Return EditonNameAt(m_EditonName2_s, editon)
            End If
            If m_SwLank_pLank IsNot Nothing AndAlso editon >= 0 Then
                Return EditonNameAt(m_EditonName1, lank_sp)
            End If
        End If
        Return EditonNameAt(m_EditonName, editon)
    End Function

    Private Shared Function EditonNameAt(ByVal names() As String, ByVal rank As Integer) As String
        If names Is Nothing OrElse rank < 0 OrElse rank >= names.Length Then
            Return ""
        End If
        Return If(names(rank), "")
    End Function

    ''' <summary>
    ''' Shows the licence (the suite's when snd) and returns True when the user accepts it. The
    ''' acceptance is stored for lidou_ch.
    ''' </summary>
    Friend Function lidou(Optional ByVal snd As Boolean = False) As Boolean
        Dim text As String = PrimaryLicense
        If snd Then text = SecondaryLicense
        Dim tv As New TextViewerForm
        Try
            tv.Text = "使用許諾契約書"
            tv.label1.Text = "使用許諾契約書をお読みください。同意いただける場合は[同意する]を押してください。"
            tv.button2.Text = "同意する(&A)"
            tv.ContentBox.Text = text
            If tv.ShowDialog() <> DialogResult.OK Then
                Return False
            End If
        Finally
            tv.Dispose()
        End Try
        WriteRegistryString(LicAcceptPath(snd), "lidou", Encryption.GetMD5Hash(If(text, "")), False)
        Return True
    End Function

    ''' <summary>
    ''' True when this licence text was accepted before. When both products share one text
    ''' (m_licona), one acceptance counts for both.
    ''' </summary>
    Friend Function lidou_ch(ByVal snd As Boolean) As Boolean
        Dim text As String = PrimaryLicense
        If snd Then text = SecondaryLicense
        Return ReadRegistryString(LicAcceptPath(snd), "lidou", "", False, False) = Encryption.GetMD5Hash(If(text, ""))
    End Function

    Private Function LicAcceptPath(ByVal snd As Boolean) As String
        If snd And Not m_licona Then
            Return regpath2
        End If
        Return regpath1
    End Function

    ''' <summary>
    ''' Shows the privacy policy given to setup; the window only closes.
    ''' </summary>
    Friend Sub polshow()
        Dim tv As New TextViewerForm
        Try
            tv.Text = "プライバシーポリシー"
            tv.label1.Text = "個人情報の取り扱いについて"
            tv.button2.Visible = False
            tv.ContentBox.Text = prol
            tv.ShowDialog()
        Finally
            tv.Dispose()
        End Try
    End Sub

#End Region

End Class
