' Checks whether the stored license matches this machine and its registry entries, and loads the
' license state onto the form's shared fields. LicCheck first picks the primary or secondary
' product context, reads that context's registry values and decrypts the stored hardware
' fingerprint. It then rebuilds the key id, decrypts and checks the product id, and scores how
' much the hardware has changed. Every failure clears reged, checkd and editon, rebuilds _keyId
' from current values and leaves early. OnStartingJChege is called with stage numbers 2 to 5 along
' the way and with 0 on most exits.
Imports Microsoft.VisualBasic
Imports ixnono.mb
Imports System.Security

Partial Public Class regwid
    Inherits System.Windows.Forms.Form

#Region "boubun l"
    ''' <summary>
    ''' noload skips all registry reads and checks and uses only the primary context with the
    ''' current hardware; noMsgBox suppresses most error boxes, though the two checkkey decrypt
    ''' failures show theirs regardless.
    ''' </summary>
    Friend Sub LicCheck(ByVal noload As Boolean, ByVal noMsgBox As Boolean)
        Dim oldcid As String = "" 'from reg
        Dim oldbid As String = "" 'from reg
        Dim oldmbp As String = "" 'from reg
        Dim oldmac As String = "" 'from reg
        ' Current hardware values are read once here and compared later with the decrypted stored
        ' copies; the later registry reads fetch them again only as defaults.
        Dim bid As String = getbiosno("", False)
        Dim mbp As String = getmbp("", False)
        Dim mac As String = getmac("", False)
        Dim oldusbc As String = "" 'from reg
        Dim oldidec As String = "" 'from reg
        Dim oldfddc As String = "" 'from reg
        Dim oldvc As String = "" 'from reg
        Dim usbc As String = getusbc("", False)
        Dim idec As String = getidec("", False)
        Dim fddc As String = getfddc("", False)
        Dim vc As String = getvc("", False)

        Dim rndk As String = ""
        Dim sucese As Boolean

        'hardware info
        HwSetting = New HardwareSettings
        HwSetting.VolumeSerial = _volumeSerial
        HwSetting.BiosId = bid
        HwSetting.MotherboardProduct = mbp
        HwSetting.mac = mac
        HwSetting.UsbControllerId = usbc
        HwSetting.idec = idec
        HwSetting.FloppyController = fddc
        HwSetting.VideoController = vc


        OnStartingJChege(2)

        If noload = False Then
            ' Decides whether the secondary product is valid: a proid must exist under regpath2,
            ' reged must be True there, and the stored editon must pass the edition rule below.
            If SecondaryCorpCode <> "" Then
                If ReadRegistryString(regpath2, "proid", "", False, False) = "" Then
                    sndre = False
                Else
                    sndre = CBool(ReadRegistryString(regpath2, "reged", "False", False, False))
                    SndRegistered = sndre
                    If sndre = True Then

                        ' With a non-empty m_AllowSndIDLank the stored editon must equal one of
                        ' its entries; e.g. entries {2, 5} accept editon 5 and reject 3.
                        If m_AllowSndIDLank.Length >= 1 Then
                            sndre = False

                            Dim ed As Integer = CInt(ReadRegistryString(regpath2, "editon", "0", False, False))
                            Dim i As Integer

                            For Each i In m_AllowSndIDLank
                                If ed = i Then
                                    sndre = True
                                    Exit For
                                End If
                            Next

                        Else

                            ' Without an allow list, sndokran is a minimum: sndokran 3 with stored
                            ' editon 2 makes the secondary invalid.
                            If sndokran > CInt(ReadRegistryString(regpath2, "editon", "0", False, False)) Then
                                sndre = False
                            End If
                        End If
                    End If
                    ' The secondary becomes the active context only when the primary has no proid
                    ' and the secondary passed its checks.
                    If ReadRegistryString(regpath1, "proid", "", False, False) = "" And sndre = True Then
                        _isSnd = True
                    End If
                End If
            End If

            ' Both random keys are loaded by switching prox, corx, regpath and _isSnd before each
            ' kaiset call, so each read runs under that product's context; -1 means no stored
            ' value and becomes an empty string. _isSnd is restored afterwards, while the other
            ' three are set again just below.
            If sndre = True Then
                Dim savedSnd As Boolean = _isSnd
                _isSnd = True
                prox = SecondaryProductKey
                corx = SecondaryCorpCode
                regpath = regpath2
                _randomKey2 = CStr(kaiset("rndk", -1, False, True))
                If _randomKey2 = "-1" Then
                    _randomKey2 = ""
                End If

                _isSnd = False
                prox = PrimaryProductKey
                corx = PrimaryCorpCode
                regpath = regpath1
                _randomKey1 = CStr(kaiset("rndk", -1, False, True))
                If _randomKey1 = "-1" Then
                    _randomKey1 = ""
                End If

                _isSnd = savedSnd

            End If
            ' Copies the active product's keys, codes, license, registry path and random key into
            ' the working fields used by the rest of the check.
            If _isSnd = True Then
                ExtraId = SecondaryXId
                SenKeys = SecondarySenKeys
                _codes = SecondaryCodeKeys
                _systemId = SecondarySerialId
                prox = SecondaryProductKey
                corx = SecondaryCorpCode
                licn = SecondaryLicense
                regpath = regpath2
                _randomKey = _randomKey2
                VAKey = m_VAKey2
                EValKey = m_EValKey2
                m_EditonName = m_EditonName2
                sndid = _isSnd
                evaldata = Me.m_evaldata2
            Else
                ExtraId = PrimaryXId
                SenKeys = PrimarySenKeys

                _codes = PrimaryCodeKeys
                _systemId = PrimarySerialId


                prox = PrimaryProductKey
                corx = PrimaryCorpCode
                licn = PrimaryLicense
                regpath = regpath1
                _randomKey = _randomKey1
                VAKey = m_VAKey1

                EValKey = m_EValKey1
                m_EditonName = m_EditonName1
                sndid = _isSnd
                evaldata = Me.m_evaldata1


            End If
            ' _ehmhFlag picks which registry reader is used; both branches read the same value
            ' names.
            If _ehmhFlag = True Then
                If noload = False Then
                    editon = CInt(regtool.strregreadm(regpath, "editon", CStr("0")))
                    reged = CBool(regtool.strregreadm(regpath, "reged", CStr("False")))
                    checkd = CBool(regtool.strregreadm(regpath, "checkd", CStr("False")))
                    proid = regtool.strregreadm(regpath, "proid", "")
                    proc = regtool.strregreadm(regpath, "proc", "")
                    checkkey = regtool.strregreadm(regpath, "checkkey", "")
                    lcode = regtool.strregreadm(regpath, "lcode", "")
                End If
                ' The stored hardware values are still encrypted at this point; missing values
                ' default to the current hardware, except bid, which defaults to NONO to mark that
                ' none was saved.
                oldcid = regtool.strregreadm(regpath, "vsn", _volumeSerial)
                oldbid = regtool.strregreadm(regpath, "bid", "NONO")
                oldmbp = regtool.strregreadm(regpath, "mbp", mbp)
                oldmac = regtool.strregreadm(regpath, "mac", mac)
                oldusbc = regtool.strregreadm(regpath, "usbc", usbc)
                oldidec = regtool.strregreadm(regpath, "idec", idec)
                oldfddc = regtool.strregreadm(regpath, "fddc", fddc)
                oldvc = regtool.strregreadm(regpath, "vc", vc)
            Else
                If noload = False Then
                    editon = CInt(regtool.strregread(regpath, "editon", CStr("0")))
                    reged = CBool(regtool.strregread(regpath, "reged", CStr("False")))
                    checkd = CBool(regtool.strregread(regpath, "checkd", CStr("False")))
                    proid = regtool.strregread(regpath, "proid", "")
                    proc = regtool.strregread(regpath, "proc", "")
                    checkkey = regtool.strregread(regpath, "checkkey", "")
                    lcode = regtool.strregread(regpath, "lcode", "")
                End If
                oldcid = regtool.strregread(regpath, "vsn", _volumeSerial)
                oldbid = regtool.strregread(regpath, "bid", "NONO")
                oldmbp = regtool.strregread(regpath, "mbp", mbp)
                oldmac = regtool.strregread(regpath, "mac", mac)
                oldusbc = regtool.strregread(regpath, "usbc", usbc)
                oldidec = regtool.strregread(regpath, "idec", idec)
                oldfddc = regtool.strregread(regpath, "fddc", fddc)
                oldvc = regtool.strregread(regpath, "vc", vc)
            End If
            ' CanMailChange defaults to True when the value is absent.
            CanMailChange = CBool(ReadRegistryString(regpath, "CanMailChange", "True", False, False))
        Else
            ' With noload only the primary context is set up; reged, editon and the other
            ' registry-backed fields keep whatever they held before.
            ExtraId = PrimaryXId
            SenKeys = PrimarySenKeys
            _codes = PrimaryCodeKeys
            _systemId = PrimarySerialId
            prox = PrimaryProductKey
            corx = PrimaryCorpCode
            regpath = regpath1
        End If

        ' UAC is checked when it isn't required or setup is mandatory; a failed check stops the
        ' method only when m_mustUACSetup is set, otherwise it carries on.
        If RequiresUac = False Or Me.m_mustUACSetup Then
            If CheckUAC(noMsgBox, RequiresUac) = False Then
                If Me.m_mustUACSetup Then
                    Exit Sub
                End If
            End If
        End If
        m_setupDone = True

        OnStartingJChege(3)
        Dim rndid As New Random
        ' A fresh random key from 0 to 99998, used when no stored key exists or when a failure
        ' forces a new key id.
        Dim srndk As String = CStr(rndid.Next(99999))
        Dim cngrndk As Boolean
        If noload = False Then

            ' NONO means no fingerprint was saved, so oldbid takes the current BIOS id and
            ' decryption is skipped.
            If oldbid <> "NONO" Then

                Try
                    ' The stored hardware values are encrypted with a password derived from lcode,
                    ' so a changed lcode makes these decryptions fail.
                    Dim pass As String = Encryption.GetMD5Hash(lcode)
                    If _ehmhFlag = True Then
                        ' Each value is read again and decrypted; a missing value falls back to
                        ' the current hardware string, which is then passed through the decryption
                        ' as well.
                        oldcid = Encryption.DecryptString(regtool.strregreadm(regpath, "vsn", _volumeSerial), pass, False)
                        oldbid = Encryption.DecryptString(regtool.strregreadm(regpath, "bid", getbiosno("", False)), pass, False)
                        oldmbp = Encryption.DecryptString(regtool.strregreadm(regpath, "mbp", getmbp("", False)), pass, False)
                        oldmac = Encryption.DecryptString(regtool.strregreadm(regpath, "mac", getmac("", False)), pass, False)
                        oldusbc = Encryption.DecryptString(regtool.strregreadm(regpath, "usbc", getusbc("", False)), pass, False)
                        oldidec = Encryption.DecryptString(regtool.strregreadm(regpath, "idec", getidec("", False)), pass, False)
                        oldfddc = Encryption.DecryptString(regtool.strregreadm(regpath, "fddc", getfddc("", False)), pass, False)
                        oldvc = Encryption.DecryptString(regtool.strregreadm(regpath, "vc", getvc("", False)), pass, False)
                    Else
                        oldcid = Encryption.DecryptString(regtool.strregread(regpath, "vsn", _volumeSerial), pass, False)
                        oldbid = Encryption.DecryptString(regtool.strregread(regpath, "bid", getbiosno("", False)), pass, False)
                        oldmbp = Encryption.DecryptString(regtool.strregread(regpath, "mbp", getmbp("", False)), pass, False)
                        oldmac = Encryption.DecryptString(regtool.strregread(regpath, "mac", getmac("", False)), pass, False)
                        oldusbc = Encryption.DecryptString(regtool.strregread(regpath, "usbc", getusbc("", False)), pass, False)
                        oldidec = Encryption.DecryptString(regtool.strregread(regpath, "idec", getidec("", False)), pass, False)
                        oldfddc = Encryption.DecryptString(regtool.strregread(regpath, "fddc", getfddc("", False)), pass, False)
                        oldvc = Encryption.DecryptString(regtool.strregread(regpath, "vc", getvc("", False)), pass, False)
                    End If
                    ' A stored random key of -1 means none exists; srndk is used instead, and
                    ' cngrndk records the substitution.
                    rndk = CStr(kaiset("rndk", -1, False, True))
                    If rndk = "-1" Then
                        rndk = srndk
                        cngrndk = True
                    End If
                Catch ex As Security.Cryptography.CryptographicException
                    reged = False
                    checkd = False
                    editon = 0
                    _keyId = CStr(genkid(_volumeSerial, bid, mbp, mac, usbc, idec, fddc, vc, srndk, False))
                    _randomKey = srndk
                    If noMsgBox = False Then
                        ShowMesBox_setup(ResourceStrings.licBlokenID & "0xe0004001")
                    End If
                    Exit Sub
                Catch
                    reged = False
                    checkd = False
                    editon = 0
                    _keyId = CStr(genkid(_volumeSerial, bid, mbp, mac, usbc, idec, fddc, vc, srndk, False))
                    _randomKey = srndk
                    If noMsgBox = False Then
                        ShowMesBox_setup(ResourceStrings.licBlokenID & "0xe0004002")
                    End If
                    Exit Sub
                End Try

            Else
                oldbid = bid
            End If
        Else
            ' Without loading, the stored fingerprint is taken to be the current hardware, so
            ' _keyId and kid2 are built from the same hardware values.
            oldcid = _volumeSerial
            oldbid = bid
            oldmbp = mbp
            oldmac = mac
            oldusbc = usbc
            oldidec = idec
            oldfddc = fddc
            oldvc = vc
            rndk = srndk
        End If


        ' _keyId is derived from the stored fingerprint, while kid2 comes from the current
        ' hardware; kid2 becomes the key id after later failures. The random key in use is
        ' recorded for whichever product sndid selects.
        _keyId = CStr(genkid(oldcid, oldbid, oldmbp, oldmac, oldusbc, oldidec, oldfddc, oldvc, rndk, True))
        If sndid Then
            _randomKey2 = rndk
        Else
            _randomKey1 = rndk
        End If
        Dim kid2 As String = CStr(genkid(_volumeSerial, bid, mbp, mac, usbc, idec, fddc, vc, rndk, False))
        If noload = False Then

            OnStartingJChege(4)

            ' ActRev defaults to 0 when ActDatRev is absent.
            ActRev = ReadRegistryString(regpath, "ActDatRev", "0", False, False)
            If reged = True Then
                Dim rproid As String
                Try
                    ' proid is encrypted with the key id, so a fingerprint or random key that
                    ' doesn't match the one used at registration makes this decryption fail.
                    rproid = Encryption.DecryptString(proid, _keyId, False)
                Catch Exp As Security.Cryptography.CryptographicException
                    reged = False
                    checkd = False
                    editon = 0
                    _keyId = kid2
                    _randomKey = rndk
                    If noMsgBox = False Then
                        ShowMesBox_setup(ResourceStrings.licBlokenID & "0xe0004003")
                    End If
                    OnStartingJChege(0)
                    Exit Sub

                Catch
                    reged = False
                    checkd = False
                    editon = 0
                    ' A general failure rebuilds the key id from the current hardware, giving the
                    ' same result as kid2.
                    _keyId = CStr(genkid(_volumeSerial, bid, mbp, mac, usbc, idec, fddc, vc, rndk, False))
                    _randomKey = rndk
                    If noMsgBox = False Then
                        ShowMesBox_setup(ResourceStrings.licBlokenID & "0xe0004004")
                    End If
                    OnStartingJChege(0)
                    Exit Sub
                End Try

                Dim proids As String = rproid
                Try
                    ' With the new id format, proids is reordered and decoded, while idchk still
                    ' gets the raw rproid; proids feeds genco, the lcode hash and the gencode
                    ' calls.
                    If _newIdFormat Then
                        proids = idnarabikae(proids)
                        proids = iddec(proids)
                    End If

                    ' A failed id check on the secondary product also clears sndre and sndid and
                    ' shows licCantUse instead of a broken-id code.
                    sucese = idchk(rproid, proc, editon, m_UseVAKey)
                    If sucese = False Then
                        reged = False
                        checkd = False
                        _keyId = kid2
                        _randomKey = rndk
                        editon = 0
                        If _isSnd Then

                            sndre = False
                            sndid = False

                            If noMsgBox = False Then
                                ShowMesBox_setup(ResourceStrings.licCantUse)
                            End If
                        Else

                            If noMsgBox = False Then
                                ShowMesBox_setup(ResourceStrings.licBlokenID & "0xe0004005")
                            End If
                        End If
                        OnStartingJChege(0)
                        Exit Sub
                    End If
                Catch
                    reged = False
                    checkd = False
                    editon = 0
                    _keyId = CStr(genkid(_volumeSerial, bid, mbp, mac, usbc, idec, fddc, vc, rndk, False))
                    _randomKey = rndk
                    If noMsgBox = False Then
                        ShowMesBox_setup(ResourceStrings.licBlokenID & "0xe0004101")
                    End If
                    OnStartingJChege(0)
                    Exit Sub
                End Try


                ' The edition name is read before addProductName and read again at the end of the
                ' method.
                editonname_test = GetEditonName_sp()


                addProductName()

                ' coden is derived from the dash-separated parts of proids, the edition and the
                ' key id.
                coden = genco(proids.Split("-"c), editon, _keyId, False)
                If cngrndk Then
                    _randomKey = rndk
                Else
                    _randomKey = rndk


                End If
                ' Splits the hash of proids into four 8-digit hex chunks and sums them, so the
                ' hash must be at least 32 hex digits long.
                Dim rlcode As String = Encryption.GetMD5Hash(proids)
                Dim k, k1, k2, k3 As Int64
                k = Convert.ToInt64(rlcode.Substring(0, 8), 16)
                k1 = Convert.ToInt64(rlcode.Substring(8, 8), 16)
                k2 = Convert.ToInt64(rlcode.Substring(16, 8), 16)
                k3 = Convert.ToInt64(rlcode.Substring(24, 8), 16)

                ' The sum is reduced mod 2^31; e.g. chunks 1, 2, 0x80000000 and 0x80000000 sum to
                ' 4294967299, leaving 3.
                lcodewchk = CStr(Decimal.Remainder(Convert.ToDecimal(k + k1 + k2 + k3), 2147483648))

                getedlank = True

                ' An expired state clears reged but still lets the hardware and checkkey checks
                ' below run.
                If m_exped Then
                    reged = False
                End If


                ' Hardware is compared when the license was checked before, or when ahon was saved
                ' by an earlier expired run.
                If checkd = True Or CBool(ReadRegistryString(regpath, "ahon", "False", False, False)) Then
                    OnStartingJChege(5)

                    ' Each differing hardware item adds its weight from GenTenList; e.g. if only
                    ' the BIOS id and video controller differ, kaz = GenTenList(1) +
                    ' GenTenList(7).
                    Dim kaz As Integer = 0
                    If _volumeSerial <> oldcid Then
                        kaz = kaz + GenTenList(0)
                    End If

                    If bid <> oldbid Then
                        kaz = kaz + GenTenList(1)
                    End If

                    If mbp <> oldmbp Then
                        kaz = kaz + GenTenList(2)
                    End If

                    ' For the MAC, a non-positive result from checkWrongMACAddress counts as a
                    ' change.
                    If checkWrongMACAddress(oldmac, mac) <= 0 Then
                        kaz = kaz + GenTenList(3)
                    End If

                    If usbc <> oldusbc Then
                        kaz = kaz + GenTenList(4)
                    End If


                    If idec <> oldidec Then
                        kaz = kaz + GenTenList(5)
                    End If

                    If fddc <> oldfddc Then
                        kaz = kaz + GenTenList(6)
                    End If

                    If vc <> oldvc Then
                        kaz = kaz + GenTenList(7)
                    End If

                    If cngrndk Then

                        _randomKey = srndk

                    Else
                        _randomKey = rndk

                    End If


                    ' Unless Newd is set, lcode is replaced by the value derived from proids when
                    ' the two differ.
                    If Not (lcode = CStr(Decimal.Remainder(Convert.ToDecimal(k + k1 + k2 + k3), 2147483648))) And Not Newd Then
                        lcode = CStr(Decimal.Remainder(Convert.ToDecimal(k + k1 + k2 + k3), 2147483648))

                    End If


                    ' Reaching the Seigentenx threshold drops the checked state and encrypts proid
                    ' and proc again under a key id built from empty inputs, so the next run
                    ' starts from an unchecked state.
                    If kaz >= Seigentenx Then
                        checkd = False
                        _keyId = CStr(genkid("", "", "", "", "", "", "", "", "", False))
                        proid = (Encryption.EncryptString(rproid, _keyId, False))
                        proc = gencode(proids.Split("-"c), editon, _keyId)
                        If noMsgBox = False Then
                            ShowMesBox_setup(ResourceStrings.GetText("HardwareChagnged"))
                        End If

                        OnStartingJChege(0)
                        Exit Sub

                    End If
                    ' Within the threshold, HwSetting reports the registered hardware rather than
                    ' the current hardware.
                    HwSetting.VolumeSerial = oldcid
                    HwSetting.BiosId = oldbid
                    HwSetting.MotherboardProduct = oldmbp
                    HwSetting.mac = oldmac
                    HwSetting.UsbControllerId = oldusbc
                    HwSetting.idec = oldidec
                    HwSetting.FloppyController = oldfddc
                    HwSetting.VideoController = oldvc

                    If checkd = True Then
                        Dim chkk As String
                        Try

                            ' checkkey is decrypted with the key id parsed as an integer; a key id
                            ' that isn't numeric throws an InvalidCastException, which the general
                            ' catch handles.
                            chkk = Encryption.DecryptString(checkkey, CStr(CInt(_keyId)), False)

                        Catch exp As Security.Cryptography.CryptographicException

                            checkd = False
                            ShowMesBox_setup(ResourceStrings.licBlokenKey & "0xe0004006")
                            OnStartingJChege(0)
                            Exit Sub
                        Catch
                            checkd = False
                            ShowMesBox_setup(ResourceStrings.licBlokenKey & "0xe0004007")
                            OnStartingJChege(0)
                            Exit Sub
                        End Try
                        Try

                            ' chkey must accept the stored proc against the decrypted checkkey; a
                            ' rejection resets the checked state like a hardware change, with its
                            ' own code.
                            If chkey(proc, chkk) = False Then

                                checkd = False
                                _keyId = CStr(genkid("", "", "", "", "", "", "", "", "", False))
                                proid = (Encryption.EncryptString(rproid, _keyId, False))
                                proc = gencode(proids.Split("-"c), editon, _keyId)
                                If noMsgBox = False Then
                                    ShowMesBox_setup(ResourceStrings.licBlokenKey & "0xe0004008")
                                End If

                                OnStartingJChege(0)
                                Exit Sub
                            End If
                        Catch
                            ' If chkey throws, it is called once more; a False result resets as
                            ' above, and a second exception leaves the method uncaught.
                            If chkey(proc, chkk) = False Then

                                checkd = False
                                _keyId = CStr(genkid("", "", "", "", "", "", "", "", "", False))
                                proid = (Encryption.EncryptString(rproid, _keyId, False))
                                proc = gencode(proids.Split("-"c), editon, _keyId)
                                If noMsgBox = False Then
                                    ShowMesBox_setup(ResourceStrings.licBlokenKey & "0xe0004102")
                                End If

                                OnStartingJChege(0)
                                Exit Sub
                            End If
                        End Try

                    End If
                Else
                    ' When the hardware check doesn't run, proid and proc are still encrypted
                    ' again under a key id built from empty inputs.
                    _keyId = CStr(genkid("", "", "", "", "", "", "", "", "", False))
                    proid = (Encryption.EncryptString(rproid, _keyId, False))

                    proc = gencode(proids.Split("-"c), editon, _keyId)
                End If
                Dim lbkm As Integer = 0
                ' chkBkList checks the lcode-derived value and returns a reason number in lbkm; a
                ' match clears the license and shows that reason's message with its number.
                If chkBkList(lcodewchk, lbkm) Then
                    reged = False
                    checkd = False
                    _keyId = kid2
                    _randomKey = rndk
                    editon = 0
                    If noMsgBox = False Then
                        ShowMesBox_setup(ResourceStrings.stopid, ResourceStrings.BkStop2 & bkMsgShow(lbkm) & "(" & lbkm & ")" & ResourceStrings.BkStop3)

                    End If

                    Exit Sub
                End If
            Else
                If cngrndk Then
                    _randomKey = rndk
                Else
                    _randomKey = _randomKey
                End If
                ' For an unregistered license, m_Noregediton forces edition 0, and checkd is
                ' always cleared.
                If m_Noregediton Then
                    editon = 0
                End If
                checkd = False
            End If

            ' When expired, a checked license records ahon in the registry so later runs still
            ' compare hardware, even though checkd itself is cleared here.
            If m_exped Then
                reged = False
                If checkd Then
                    WriteRegistryString(regpath, "ahon", "True", False)
                End If
                checkd = False
            End If
        End If
        ' Every run that gets this far refreshes the edition name and reports stage 0.
        editonname_test = GetEditonName_sp()
        OnStartingJChege(0)
    End Sub

    ''' <summary>
    ''' Shows mes in an error box titled Error.
    ''' </summary>
    Friend Sub ShowMesBox_setup(ByVal mes As String)
        sharedclass.msgboxex(mes, "Error", MessageBoxIcon.Error, True)
    End Sub
    ''' <summary>
    ''' Passes the given title and message to msgboxex with an error icon and a single OK button.
    ''' </summary>
    Friend Sub ShowMesBox_setup(ByVal title As String, ByVal mes As String)
        sharedclass.msgboxex(title, mes, "Error", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1, True)
    End Sub
#End Region

#Region "boubun sym"

    ''' <summary>
    ''' Resets m_idexp to DateTime.MinValue, then runs a full check with registry loading and
    ''' message boxes.
    ''' </summary>
    Friend Sub chksub()
        m_idexp = DateTime.MinValue
        LicCheck(False, False)
    End Sub

#End Region

End Class
