' Validates a saved registration at start-up against the machine's current hardware identifiers,
' and runs an elevated registry setup step when registry probes fail. chksub2 reads the saved
' fields from regpath, decrypts the stored identifier copies with a key from the MD5 of lcode, and
' builds _keyId to decrypt proid. It then verifies the id, scores hardware changes and checks a
' blacklist; each failure path clears checkd, shows a message and leaves. CheckUAC probes the
' registry and, on failure, writes a numbered record under software\ixnono\temp, starts
' starttool.exe and probes again; syokisetei reads that same record layout.
Partial Public Class regwid
    Inherits Form

#Region "初期設定"

    ''' <summary>
    ''' Returns nothing; its result is the fields it leaves set (reged, checkd, editon, _keyId,
    ''' _randomKey, proid, proc, lcode, coden, lcodewchk), so callers must read those fields after
    ''' it returns.
    ''' </summary>
    Friend Sub chksub2()
        m_idexp = Date.MinValue
        Dim bidn As String = ""
        Dim bcomp As String
        Dim mbp As String
        Dim mac As String
        Dim usbc As String
        Dim idec As String
        Dim fddc As String
        Dim vc As String
        Dim vsnk As String = ""
        Dim mbpk As String = ""
        Dim mack As String = ""
        Dim usbck As String = ""
        Dim idek As String = ""
        Dim fddck As String = ""
        Dim vck As String = ""
        Dim gidn As String = ""
        Dim curkid As String
        Dim pro As String = ""
        Dim chkstr As String = ""

        ' These current values are used in two ways: they are compared one by one with the
        ' decrypted stored copies, and they are fed to genkid to build curkid, the fallback key
        ' set on failure paths.
        bcomp = getbiosno("", False)
        mbp = getmbp("", False)
        mac = getmac("", False)
        usbc = getusbc("", False)
        idec = getidec("", False)
        fddc = getfddc("", False)
        vc = getvc("", False)
        gidn = ""
        ' The probe runs here only when RequiresUac is False, and message boxes are allowed; its
        ' Boolean result is discarded.
        If Not RequiresUac Then CheckUAC(False)
        Dim rnd As New Random()
        ' rndk1 is a fresh value from 0 to 99998, used as _randomKey wherever the saved state is
        ' rejected.
        Dim rndk1 As String = rnd.Next(99999)
        ' These conversions sit outside any Try, so an unparsable stored value throws out of
        ' chksub2 rather than reaching the error paths below.
        editon = CInt(ReadRegistryString(regpath, "editon", "0", False, False))
        reged = CBool(ReadRegistryString(regpath, "reged", "False", False, False))
        checkd = CBool(ReadRegistryString(regpath, "checkd", "False", False, False))
        proid = ReadRegistryString(regpath, "proid", "", False, False)
        proc = ReadRegistryString(regpath, "proc", "", False, False)
        checkkey = ReadRegistryString(regpath, "checkkey", "", False, False)
        lcode = ReadRegistryString(regpath, "lcode", "", False, False)
        ' "NONO" marks a missing bid value; bidn then takes the current BIOS value and decryption
        ' is skipped, so vsnk and the other stored copies stay empty and gidn stays "".
        bidn = ReadRegistryString(regpath, "bid", "NONO", False, False)
        If bidn = "NONO" Then
            bidn = bcomp
        Else
            Try
                ' key16 is the single key for all eight decryptions, so the stored lcode must be
                ' the one that was in effect when these values were encrypted.
                Dim key16 As String = Encryption.GetMD5Hash(lcode)

                ' _ehmhFlag selects strregreadm or strregread; in both branches each read falls
                ' back to the current hardware value, which is then passed to DecryptString.
                If _ehmhFlag = True Then
                    vsnk = Encryption.DecryptString(regtool.strregreadm(regpath, "vsn", _volumeSerial), key16, False)
                    bidn = Encryption.DecryptString(regtool.strregreadm(regpath, "bid", getbiosno("", False)), key16, False)
                    mbpk = Encryption.DecryptString(regtool.strregreadm(regpath, "mbp", getmbp("", False)), key16, False)
                    mack = Encryption.DecryptString(regtool.strregreadm(regpath, "mac", getmac("", False)), key16, False)
                    usbck = Encryption.DecryptString(regtool.strregreadm(regpath, "usbc", getusbc("", False)), key16, False)
                    idek = Encryption.DecryptString(regtool.strregreadm(regpath, "idec", getidec("", False)), key16, False)
                    fddck = Encryption.DecryptString(regtool.strregreadm(regpath, "fddc", getfddc("", False)), key16, False)
                    vck = Encryption.DecryptString(regtool.strregreadm(regpath, "vc", getvc("", False)), key16, False)
                Else
                    vsnk = Encryption.DecryptString(regtool.strregread(regpath, "vsn", _volumeSerial), key16, False)
                    bidn = Encryption.DecryptString(regtool.strregread(regpath, "bid", getbiosno("", False)), key16, False)
                    mbpk = Encryption.DecryptString(regtool.strregread(regpath, "mbp", getmbp("", False)), key16, False)
                    mack = Encryption.DecryptString(regtool.strregread(regpath, "mac", getmac("", False)), key16, False)
                    usbck = Encryption.DecryptString(regtool.strregread(regpath, "usbc", getusbc("", False)), key16, False)
                    idek = Encryption.DecryptString(regtool.strregread(regpath, "idec", getidec("", False)), key16, False)
                    fddck = Encryption.DecryptString(regtool.strregread(regpath, "fddc", getfddc("", False)), key16, False)
                    vck = Encryption.DecryptString(regtool.strregread(regpath, "vc", getvc("", False)), key16, False)
                End If
                ' A result of "-1" from kaiset, which is also the argument passed, leads to the
                ' existing _randomKey being used instead.
                gidn = kaiset("rndk", -1, False, True)
                If gidn = "-1" Then
                    gidn = _randomKey
                End If
                If _randomKey = "" Then
                    _randomKey = rndk1
                End If
            Catch ex As System.Security.Cryptography.CryptographicException
                reged = False
                checkd = False
                editon = 0
                _randomKey = rndk1
                _keyId = genkid(_volumeSerial, bcomp, mbp, mac, usbc, idec, fddc, vc, rndk1, False)
                mb.sharedclass.msgboxex(ResourceStrings.licBlokenID & "0xe0004101", "ERROR", MessageBoxIcon.Error, True)
                Exit Sub
            Catch ex As Exception
                reged = False
                checkd = False
                editon = 0
                _randomKey = rndk1
                _keyId = genkid(_volumeSerial, bcomp, mbp, mac, usbc, idec, fddc, vc, rndk1, False)
                mb.sharedclass.msgboxex(ResourceStrings.licBlokenID & "0xe0004102", "ERROR", MessageBoxIcon.Error, True)
                Exit Sub
            End Try
        End If
        ' _keyId comes from the stored copies (last argument True), while curkid comes from
        ' current hardware (False); proid decrypts only under the stored-copy key.
        _keyId = genkid(vsnk, bidn, mbpk, mack, usbck, idek, fddck, vck, gidn, True)
        curkid = genkid(_volumeSerial, bcomp, mbp, mac, usbc, idec, fddc, vc, rndk1, False)
        If reged = True Then
            Try
                ' A wrong _keyId shows up here as an exception, which routes to the reset paths
                ' below.
                pro = Encryption.DecryptString(proid, _keyId, False)
            Catch ex2 As System.Security.Cryptography.CryptographicException
                reged = False
                checkd = False
                editon = 0
                _keyId = curkid
                _randomKey = rndk1
                mb.sharedclass.msgboxex(ResourceStrings.licBlokenID & "0xe0004103", "ERROR", MessageBoxIcon.Error, True)
                Exit Sub
            Catch ex As Exception
                reged = False
                checkd = False
                editon = 0
                _randomKey = rndk1
                _keyId = genkid(_volumeSerial, bcomp, mbp, mac, usbc, idec, fddc, vc, rndk1, False)
                mb.sharedclass.msgboxex(ResourceStrings.licBlokenID & "0xe0004104", "ERROR", MessageBoxIcon.Error, True)
                Exit Sub
            End Try
            Dim pros As String = pro
            ' Only the working copy pros is reordered and decoded; pro stays raw for idchk and for
            ' re-encryption at the later EncryptString calls.
            If _newIdFormat Then pros = idnarabikae(pros) : pros = iddec(pros)

            If Not idchk(pro, proc, editon, m_UseVAKey) Then
                reged = False
                checkd = False
                _randomKey = rndk1
                _keyId = curkid
                editon = 0
                ' When _isSnd is set, sndre and sndid are also cleared and a different error code
                ' is shown.
                If _isSnd Then
                    sndre = False
                    sndid = False
                    mb.sharedclass.msgboxex(ResourceStrings.licBlokenID & "0xe0004105", "ERROR", MessageBoxIcon.Error, True)
                    Exit Sub
                End If
                mb.sharedclass.msgboxex(ResourceStrings.licBlokenID & "0xe0004106", "ERROR", MessageBoxIcon.Error, True)
                Exit Sub
            End If

            ' A one-element separator array for Split: for example, "AB-CD-EF" becomes three parts
            ' that are passed to genco and gencode.
            Dim code(0) As Char
            ' 配列にデータを代入
            code(0) = "-"c
            coden = genco(pros.Split(code), editon, _keyId, False)
            ' The 32 hex characters of the MD5 value are split into four 8-character groups. Each
            ' group is parsed as Int64 (range 0 to 4294967295), and the sum is taken modulo 2^31.
            ' For example, the groups 00000001, 00000002, 00000003 and 80000000 give 2147483654
            ' mod 2147483648 = 6. A shorter hash string would make Substring throw.
            Dim mdcode As String = Encryption.GetMD5Hash(pros)
            Dim lcodestr As String = mdcode.Substring(0, 8)
            Dim lcodestrb As String = mdcode.Substring(8, 8)
            Dim lcodestrc As String = mdcode.Substring(16, 8)
            Dim lcodestrd As String = mdcode.Substring(24, 8)
            Dim lcodeint As Long = Convert.ToInt64(lcodestr, 16)
            Dim lcodeintb As Long = Convert.ToInt64(lcodestrb, 16)
            Dim lcodeintc As Long = Convert.ToInt64(lcodestrc, 16)
            Dim lcodeintd As Long = Convert.ToInt64(lcodestrd, 16)
            lcodewchk = (lcodeint + lcodeintb + lcodeintc + lcodeintd) Mod 2147483648D

            If checkd = True Then
                ' Each identifier that differs from its stored copy adds its weight from
                ' GenTenList, at indexes 0 through 7. If the sum reaches m_seigentenx, the
                ' hardware counts as changed.
                Dim point As Integer = 0
                If _volumeSerial <> vsnk Then point += GenTenList(0)
                If bidn <> bcomp Then point += GenTenList(1)
                If mbpk <> mbp Then point += GenTenList(2)
                If mack <> mac Then point += GenTenList(3)
                If usbck <> usbc Then point += GenTenList(4)
                If idek <> idec Then point += GenTenList(5)
                If fddck <> fddc Then point += GenTenList(6)
                If vck <> vc Then point += GenTenList(7)
                lcodewchk = (lcodeint + lcodeintb + lcodeintc + lcodeintd) Mod 2147483648D
                ' The check compares text. When Newd is False and the saved lcode differs, a
                ' warning is shown and lcode is replaced in memory only; key16 was already derived
                ' from the old value.
                If (lcode = CStr((lcodeint + lcodeintb + lcodeintc + lcodeintd) Mod 2147483648D)) = False And Newd = False Then
                    mb.sharedclass.msgboxex("LCode画家遺贈されています。", "Warning", MessageBoxIcon.Exclamation, True)
                    lcode = (lcodeint + lcodeintb + lcodeintc + lcodeintd) Mod 2147483648D
                End If
                ' Past the threshold, checkd is cleared, and proid and proc are re-encrypted under
                ' a key built by genkid from empty inputs. reged and editon are left as they are.
                If point >= m_seigentenx Then
                    checkd = False

                    _keyId = genkid("", "", "", "", "", "", "", "", "", False)
                    proid = Encryption.EncryptString(pro, _keyId, False)
                    proc = gencode(pros.Split(code), editon, _keyId)
                    mb.sharedclass.msgboxex("前回Keyを登録したときのハードウェアが大きく変更されています。" & vbLf & "お手数ですが、再度Keyを登録してください。", "ERROR", MessageBoxIcon.Error, True)
                    Exit Sub
                End If
                Try
                    ' The key is CStr(CInt(_keyId)), so _keyId must be numeric text within the
                    ' Integer range. Otherwise the conversion throws, and the general handler
                    ' shows 0xe0004109.
                    chkstr = Encryption.DecryptString(checkkey, CStr(CInt(_keyId)), False)
                Catch ex As System.Security.Cryptography.CryptographicException
                    checkd = False
                    _randomKey = rndk1
                    mb.sharedclass.msgboxex("LCode画家遺贈されています。", "Warning", MessageBoxIcon.Exclamation, True)
                    Exit Sub
                Catch ex As Exception
                    checkd = False
                    _randomKey = rndk1
                    mb.sharedclass.msgboxex(ResourceStrings.licBlokenKey & "0xe0004109", "ERROR", MessageBoxIcon.Error, True)
                    Exit Sub
                End Try

                ' chkey compares proc with the text decrypted from checkkey; a mismatch resets the
                ' key to curkid.
                If Not chkey(proc, chkstr) Then
                    checkd = False
                    _keyId = curkid
                    _randomKey = rndk1
                    mb.sharedclass.msgboxex(ResourceStrings.licBlokenKey & "0xe000410a", "ERROR", MessageBoxIcon.Error, True)
                    Exit Sub
                End If
                ' Reached only when every check has passed; the random key taken from registry
                ' state becomes current.
                _randomKey = gidn
            Else
                ' With checkd False, the same re-encryption as the threshold path runs, but no
                ' message is shown and reged stays True.
                _keyId = genkid("", "", "", "", "", "", "", "", "", False)
                proid = Encryption.EncryptString(pro, _keyId, False)
                proc = gencode(pros.Split(code), editon, _keyId)
            End If


            Dim blancnt As Integer = 0
            ' chkBkList checks lcodewchk and fills blancnt by reference. blancnt appears in the
            ' message both through bkMsgShow and as a number in parentheses.
            If chkBkList(lcodewchk, blancnt) Then
                reged = False
                checkd = False
                _keyId = curkid
                _randomKey = rndk1
                editon = 0
                mb.sharedclass.TopMost = True
                mb.sharedclass.msgboxex(ResourceStrings.stopid, ResourceStrings.BkStop2 & bkMsgShow(blancnt) & "(" & blancnt & ")" & ResourceStrings.BkStop3, "Error", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, True)
                Exit Sub
            End If
        Else
            checkd = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True if the first probe passes, or if the probe passes again after setup. It returns
    ''' False on Cancel, when NoSetup is set, or when the second probe still fails.
    ''' </summary>
    Friend Function CheckUAC(ByVal nomsgbox As Boolean, Optional ByVal NoSetup As Boolean = False) As Boolean
        Dim num, chk1, chk2 As Integer
        Dim rnd As New Random()
        ' num falls between 0 and 99999; num+10 is passed to each kaiset call, and only a result
        ' equal to num passes.
        num = rnd.Next(100000)
        Try
            ' Access denial is swallowed so that the failure shows up only through the comparison.
            ks(True, "checkEnaA", num, False, False)
        Catch ex As UnauthorizedAccessException
        End Try
        chk1 = kaiset(True, "checkEnaA", num + 10, False, False)
        ' chk2 starts equal to num, so the secondary check passes by default when no secondary
        ' path is configured.
        chk2 = num
        If regpath2 <> "Software\Dummy" Then
            ' Setting chk2 to -1 means an exception before kaiset counts as a failure, because num
            ' is never negative.
            chk2 = -1
            ' regpath, prox and corx are swapped to the secondary values so the same calls hit the
            ' secondary path; Finally restores them even when an exception occurs.
            Dim bkpath As String = regpath
            Dim bkpro As String = prox
            Dim bkcor As String = corx
            regpath = regpath2
            prox = SecondaryProductKey
            corx = SecondaryCorpCode
            Try
                ks("checkEnaA", num, False, False)
                chk2 = kaiset("checkEnaA", num + 10, False, False)
            Catch ex As UnauthorizedAccessException
            Finally
                regpath = bkpath
                prox = bkpro
                corx = bkcor
            End Try
        End If
        ' Or evaluates both comparisons; a mismatch on either path starts setup.
        If chk1 <> num Or chk2 <> num Then
            ' With NoSetup set, the method returns False before any temp registry value is
            ' written.
            If NoSetup Then Return False
            If Not nomsgbox Then
                mb.sharedclass.TopMost = True
                mb.sharedclass.Sldef = True
                If mb.sharedclass.msgboxex(ResourceStrings.GetText("initSetupExec"), ResourceStrings.UACBlock, ResourceStrings.GetText("initSetup"), MessageBoxIcon.Exclamation, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                    Return False
                End If
            End If
            ' The loop waits while the lock value is "On". Answering Yes breaks out despite the
            ' lock; answering No sleeps 10 ms and asks again.
            Do While regtool.strregread("software\ixnono\temp", "lock", "not") = "On"
                mb.sharedclass.TopMost = True
                If mb.sharedclass.msgboxex(ResourceStrings.GetText("Locking"), ResourceStrings.GetText("initSetupLocking"), ResourceStrings.GetText("initSetup"), MessageBoxIcon.Question, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Exit Do
                End If
                Threading.Thread.Sleep(10)
            Loop
            ' Writes the record: the lock, NMB, num and ok="not" under the temp key, plus a subkey
            ' named after num holding product, corp and path values. The secondary values are
            ' added only when regpath2 is set. use32bit is True on a 32-bit OS.
            regtool.strregset("software\ixnono\temp", "lock", "On")
            regtool.strregset("software\ixnono\temp\", "NMB", nomsgbox.ToString())
            regtool.strregset("software\ixnono\temp\", "num", num.ToString())
            regtool.strregset("software\ixnono\temp", "ok", "not")
            regtool.strregset("software\ixnono\temp\" & num.ToString(), "sname", PrimaryProductKey)
            regtool.strregset("software\ixnono\temp\" & num.ToString(), "corp", PrimaryCorpCode)
            regtool.strregset("software\ixnono\temp\" & num.ToString(), "regpath", regpath1)
            If regpath2 <> "Software\Dummy" Then
                regtool.strregset("software\ixnono\temp\" & num.ToString(), "sname2", SecondaryProductKey)
                regtool.strregset("software\ixnono\temp\" & num.ToString(), "corp2", SecondaryCorpCode)
                regtool.strregset("software\ixnono\temp\" & num.ToString(), "regpath2", regpath2)
            End If
            regtool.strregset("software\ixnono\temp\" & num.ToString(), "use32bit", CStr(Not wtool.Check64bit()))
            Try
                ' Arguments are num and the flag, for example "4821 False". WaitForExit(6000000)
                ' waits up to 100 minutes.
                Dim startproc As Process = wtool.StartAdmin2("starttool.exe", My.Application.Info.DirectoryPath, CStr(num) & " " & CStr(nomsgbox))
                If startproc IsNot Nothing Then
                    startproc.WaitForExit(6000000)
                End If
            Catch ex As IO.FileNotFoundException
            Catch ex As ComponentModel.Win32Exception
            Finally
                ' In Finally, so the lock is released even when the launch fails.
                regtool.strregset("software\ixnono\temp", "lock", "not")
            End Try
            Try
                ' The re-probe uses both call forms without swapping to the secondary path.
                ks("checkEnaA", num, False, False)
                ks(True, "checkEnaA", num, False, False)
            Catch ex As UnauthorizedAccessException
            End Try
            chk1 = kaiset(True, "checkEnaA", num + 10, False, False)
            chk2 = kaiset("checkEnaA", num + 10, False, False)
            If chk1 <> num Or chk2 <> num Then
                If Not nomsgbox Then
                    mb.sharedclass.TopMost = True
                    Dim msg As String = ResourceStrings.Failed
                    ' m_SetupMsgFlg selects the Failed2 text instead of Failed.
                    If m_SetupMsgFlg Then msg = ResourceStrings.GetText("Failed2")
                    mb.sharedclass.msgboxex(ResourceStrings.GetText("initSetupUnComplete"), msg, ResourceStrings.GetText("initSetup"), MessageBoxIcon.Error)
                End If
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' The meaning of number varies. With 0, it reads NMB and num from the temp key. With a
    ''' positive value, it uses number as the subkey name. With a negative value, it uses scorp,
    ''' sname and u32bit with a random 7-digit number.
    ''' </summary>
    Public Function syokisetei(ByVal number As Integer, ByVal NMB As Boolean, _
                               Optional ByVal scorp As String = "FailedC", Optional ByVal sname As String = "FailedCoe", Optional ByVal u32bit As Boolean = False) As Boolean
        Dim nums As Integer
        nums = number
        ' These values are sentinels; if both are still in place at the check below, no record was
        ' found.
        PrimaryProductKey = "FailedCoe"
        PrimaryCorpCode = "FailedC"
        Dim NMBM As Boolean = NMB
        Dim n1 As Integer
        Dim use32bit As Boolean
        If number = 0 Then
            Dim strNMB As String = regtool.strregread("software\ixnono\temp\", "NMB", "not")
            Dim strNum As String = regtool.strregread("software\ixnono\temp\", "num", "not")
            ' "not" is the read fallback, so a missing value resets the temp state and returns
            ' False.
            If strNMB = "not" Or strNum = "not" Then
                regtool.strregset("software\ixnono\temp", "NMB", "not")
                regtool.strregset("software\ixnono\temp", "num", "not")
                regtool.strregset("software\ixnono\temp", "lock", "not")
                mb.sharedclass.TopMost = True
                mb.sharedclass.msgboxex(ResourceStrings.GetText("Error"), "初期設定用のレジストリに未設定の必須項目があります。", ResourceStrings.GetText("initSetup"), MessageBoxIcon.Information)
                Return False
            End If
            Try
                NMBM = CBool(strNMB)
                nums = CInt(strNum)
            Catch ex As ArgumentException
                mb.sharedclass.TopMost = True
                mb.sharedclass.msgboxex(ResourceStrings.GetText("Error"), "初期設定用のレジストリに異常な項目があります。", ResourceStrings.GetText("initSetup"), MessageBoxIcon.Information)
                Return False
            End Try
        End If
        ' The temp NMB, num and lock values are reset before the subkey is read, so the lock is
        ' released even if later steps fail.
        If number >= 0 Then
            regtool.strregset("software\ixnono\temp", "NMB", "not")
            regtool.strregset("software\ixnono\temp", "num", "not")
            regtool.strregset("software\ixnono\temp", "lock", "not")
            ' Each read falls back to the current value, so a missing subkey leaves the sentinels
            ' in place. use32bit defaults to True on a 32-bit OS.
            PrimaryProductKey = regtool.strregread("software\ixnono\temp\" & nums.ToString, "sname", PrimaryProductKey)
            PrimaryCorpCode = regtool.strregread("software\ixnono\temp\" & nums.ToString, "corp", PrimaryCorpCode)
            regpath1 = regtool.strregread("software\ixnono\temp\" & nums.ToString, "regpath", regpath1)
            use32bit = CBool(regtool.strregread("software\ixnono\temp\" & nums.ToString, "use32bit", CStr(Not wtool.Check64bit)))
        Else
            ' For example, scorp "C1" and sname "P1" give "Software\C1\P1"; nums falls between
            ' 1000000 and 9999999.
            regpath1 = "Software\" & scorp & "\" & sname
            PrimaryProductKey = sname
            PrimaryCorpCode = scorp
            use32bit = u32bit
            Dim rnd0 As New Random()
            nums = rnd0.Next(1000000, 10000000)
        End If
        ' The failure applies only when NMBM is False; with NMBM True, the sentinel values do not
        ' stop the run.
        If PrimaryProductKey = "FailedCoe" And PrimaryCorpCode = "FailedC" AndAlso Not NMBM Then
            mb.sharedclass.TopMost = True
            mb.sharedclass.msgboxex(ResourceStrings.GetText("Error"), "指定した番号に初期設定データがありません。または、使い方が間違っています。", ResourceStrings.GetText("initSetup"), MessageBoxIcon.Information)
            Return False
        End If
        ' For 32-bit use on a 64-bit OS, "Software\C1\P1" becomes "Software\Wow6432Node\C1\P1".
        ' Replace changes every occurrence of "Software\".
        If use32bit = True AndAlso wtool.Check64bit Then
            regpath1 = regpath1.Replace("Software\", "Software\Wow6432Node\")
            UseWow6432 = True
            _softwareKey += "\WoW6432Node"
        End If

        Try
            ' A denial is shown but not fatal; the comparison with nums decides the outcome.
            ks(True, "checkEnaA", nums, False, False)
        Catch ex As System.UnauthorizedAccessException
            mb.sharedclass.msgboxex(ResourceStrings.GetText("Fail"), ex.ToString, ResourceStrings.GetText("initSetup"), MessageBoxIcon.Error)
        End Try
        n1 = kaiset(True, "checkEnaA", nums + 10, False, False)
        If n1 = nums Then
            ks(True, "checkEnaA", 999999, False, False)
            If number >= 0 Then
                ' The secondary pass overwrites the primary fields with the sname2, corp2 and
                ' regpath2 values; "Nothing" means no secondary path was recorded.
                PrimaryProductKey = regtool.strregread("software\ixnono\temp\" & nums.ToString, "sname2", PrimaryProductKey)
                PrimaryCorpCode = regtool.strregread("software\ixnono\temp\" & nums.ToString, "corp2", PrimaryCorpCode)
                regpath1 = regtool.strregread("software\ixnono\temp\" & nums.ToString, "regpath2", "Nothing")
                If regpath1 <> "Nothing" Then
                    ' The redirection is repeated for the secondary path, but _softwareKey is
                    ' appended only in the first pass.
                    If use32bit = True AndAlso wtool.Check64bit Then
                        regpath1 = regpath1.Replace("Software\", "Software\Wow6432Node\")
                        UseWow6432 = True
                    End If
                    Try
                        ks(True, "checkEnaA", nums, False, False)
                    Catch ex As System.UnauthorizedAccessException
                        mb.sharedclass.msgboxex(ResourceStrings.GetText("Fail"), ex.ToString, ResourceStrings.GetText("initSetup"), MessageBoxIcon.Error)
                    End Try
                    n1 = kaiset(True, "checkEnaA", nums + 10, False, False)
                    ' This failure message is shown even when NMBM is True.
                    If n1 <> nums Then
                        mb.sharedclass.TopMost = True
                        mb.sharedclass.msgboxex(ResourceStrings.GetText("Fail"), ResourceStrings.GetText("initSetupFailed"), ResourceStrings.GetText("initSetup"), MessageBoxIcon.Error)
                        regtool.strregset("software\ixnono\temp", "ok", "done")
                        Return False
                    End If
                End If
            End If
            If NMBM = False Then
                mb.sharedclass.TopMost = True
                mb.sharedclass.msgboxex(ResourceStrings.GetText("Complete"), ResourceStrings.GetText("initSetupComplete"), ResourceStrings.GetText("initSetup"), MessageBoxIcon.Information)
            End If
            ' ok is set to "done" on every exit after the probe; the early returns before it leave
            ' ok unchanged.
            regtool.strregset("software\ixnono\temp", "ok", "done")
            Return True
        Else
            If NMBM = False Then
                mb.sharedclass.TopMost = True
                mb.sharedclass.msgboxex(ResourceStrings.GetText("Fail"), ResourceStrings.GetText("initSetupFailed"), ResourceStrings.GetText("initSetup"), MessageBoxIcon.Error)
            End If
        End If
        regtool.strregset("software\ixnono\temp", "ok", "done")
        Return False
    End Function

    ''' <summary>
    ''' A BackgroundWorker DoWork handler, so both calls run on a worker thread.
    ''' </summary>
    Public Sub BW_tsReLoadDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ttime.CheckTs(False)
        checktoday(False)
    End Sub

#End Region


#Region "BlackList"


    Public Sub ShowErrorMsg(ByVal ErrMsg As String)
        mb.sharedclass.msgboxex(ErrMsg, "", MessageBoxIcon.Error, True)
    End Sub

    ''' <summary>
    ''' The "" argument selects the overload with a ByRef Boolean; the UseVL value it returns is
    ''' discarded.
    ''' </summary>
    Public Function chklank(ByVal idsen As String) As Integer
        Dim UseVL As Boolean
        Return chklank(idsen, UseVL, "")
    End Function

    ''' <summary>
    ''' Passing the local Boolean as the third argument selects the overload that picks lists by
    ''' sndx.
    ''' </summary>
    Friend Function chklank(ByVal idsen As String, ByVal sndx As Boolean) As Integer
        Dim UseVL As Boolean
        Return chklank(idsen, sndx, UseVL)
    End Function

    ''' <summary>
    ''' Returns a 1-based position in SenKeys with UseVL False, otherwise a position in VAKey with
    ''' UseVL True, or 0 if not found. For example, with SenKeys {"A","B"} and VAKey {"C"}: "B"
    ''' gives 2, "C" gives 1 with UseVL True, and "Z" gives 0 with UseVL unchanged.
    ''' </summary>
    Public Function chklank(ByVal idsen As String, ByRef UseVL As Boolean, ByVal dummy As String) As Integer
        Dim link As Integer = 0
        Dim i As String
        Dim i2 As String
        For Each i2 In SenKeys
            link += 1
            If idsen = i2 Then UseVL = False : Return link
        Next
        ' The counter restarts, so VAKey positions also begin at 1; only UseVL tells which list
        ' matched.
        link = 0
        If VAKey IsNot Nothing Then
            For Each i In VAKey
                link += 1
                If idsen = i Then UseVL = True : Return link
            Next
        End If

        Return 0
    End Function

    ''' <summary>
    ''' sndx chooses the secondary or primary lists; it returns 0 early only when both lists are
    ''' Nothing.
    ''' </summary>
    Friend Function chklank(ByVal idsen As String, ByVal sndx As Boolean, ByRef UseVL As Boolean) As Integer
        Dim link As Integer = 0
        Dim sensx() As String
        Dim vakeyx() As String
        If sndx = True Then
            sensx = SecondarySenKeys
            vakeyx = m_VAKey2
        Else
            sensx = PrimarySenKeys
            vakeyx = m_VAKey1
        End If
        If sensx Is Nothing And vakeyx Is Nothing Then Return 0
        Dim i As String
        Dim i2 As String
        For Each i2 In sensx
            link += 1
            If idsen = i2 Then UseVL = False : Return link
        Next
        link = 0
        If vakeyx IsNot Nothing Then
            For Each i In vakeyx
                link += 1
                If idsen = i Then UseVL = True : Return link
            Next
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Returns the 1-based position of idsen in _codes, or 0 if absent; GetCode(chklank2(x))
    ''' returns x for any x that is found.
    ''' </summary>
    Public Function chklank2(ByVal idsen As String) As Integer
        Dim link As Integer
        Dim i As String
        For Each i In _codes
            link += 1
            If idsen = i Then Return link
        Next i
        Return 0
    End Function

    ''' <summary>
    ''' Expects the 1-based position from chklank2; 0 gives index -1 and throws.
    ''' </summary>
    Public Function GetCode(ByVal link As Integer) As String
        Return _codes(link - 1)
    End Function

    ''' <summary>
    ''' The counterpart of chklank's first list: it maps a 1-based position back to its SenKeys
    ''' entry.
    ''' </summary>
    Private Function chkistr(ByVal link As Integer) As String

        Return SenKeys(link - 1)
    End Function
#End Region

End Class
