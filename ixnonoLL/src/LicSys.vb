Imports System.ComponentModel

Partial Public Class LicSys
    ''' <summary>
    ''' RSA public key in XML form that LoadBKList falls back to when the caller passes an empty
    ''' key.
    ''' </summary>
    Const nomalPubKey As String = "<RSAKeyValue><Modulus>hxTV3L86Xw9u4QwQnzJNKhm6DsVyJnOErEE7dJ+XMaAS8IoH6TcBKywpPbpqERu4FxamhhreH/G0ZRYkG14aGrNqxp1ghvk7rQBU2EREZUlpA7xwiqau9bpOdxGV1HFHx1kecLQN3U2HMCkYfVy40nauJlydKxXRKQnShqhl/tc=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
    Dim blkfilename As String = ""
    Dim blkpubkey As String = ""
    Dim blkmd5 As String = ""

    ''' <summary>
    ''' Clock behind every expiry comparison here; llinit hands the same instance to LCs.Tt, so both
    ''' sides share one TrustedTime.
    ''' </summary>
    Dim m_tt As TrustedTime

    Dim m_liclist() As String

    Dim m_LicDats() As licdat
    ''' <summary>
    ''' Only holds until llinit, which replaces it with LCs.Mask.
    ''' </summary>
    Public mask As String = ">aaaaa-AAAAA-AAAAA-AAAAA-AAAAA"

    Public Property Tt() As TrustedTime
        Get
            Return m_tt
        End Get

        Set(ByVal Value As TrustedTime)
            m_tt = Value
        End Set
    End Property
    Public ReadOnly Property Liclist() As String()
        Get
            Return m_liclist
        End Get
    End Property
    Public ReadOnly Property LicDats() As licdat()
        Get
            Return m_LicDats
        End Get
    End Property
    Public Sub New(ByVal softname As String, ByVal cop As String, ByVal subkey As String, ByVal x As Integer(), ByVal y() As Boolean, ByVal z() As Integer, ByVal UseNaRaBiKaex As Boolean, ByVal LCsys As LC)
        llinit(softname, cop, subkey, x, y, z, UseNaRaBiKaex, LCsys, False)
    End Sub
    Public Sub New(ByVal softname As String, ByVal cop As String, ByVal subkey As String, ByVal x As Integer(), ByVal y() As Boolean, ByVal z() As Integer, Optional ByVal UseNaRaBiKaex As Boolean = True, Optional ByVal HashMode As Boolean = False)
        llinit(softname, cop, subkey, x, y, z, UseNaRaBiKaex, New LCS, HashMode)
    End Sub
    Public Sub New(ByVal softname As String, ByVal cop As String, ByVal subkey As String, ByVal x As Integer(), ByVal y() As Boolean, ByVal z() As Integer, ByVal UseNaRaBiKaex As Boolean, ByVal LCsys As LC, ByVal HashMode As Boolean)
        llinit(softname, cop, subkey, x, y, z, UseNaRaBiKaex, LCsys, HashMode)
    End Sub
    Public Sub New(ByVal softname As String, ByVal cop As String, ByVal subkey As String, ByVal x As Integer(), ByVal y() As Boolean, ByVal z() As Integer, ByVal UseNaRaBiKaex As Boolean, ByVal LCsys As LC, ByVal HashMode As Boolean, ByVal TrastTime As TrustedTime)
        ' Assigned before llinit so that llinit keeps the caller's clock and leaves its ReCheckCnt
        ' untouched.
        m_tt = TrastTime
        llinit(softname, cop, subkey, x, y, z, UseNaRaBiKaex, LCsys, HashMode)
    End Sub
    Private Sub llinit(ByVal softname As String, ByVal cop As String, ByVal subkey As String, ByVal x As Integer(), ByVal y() As Boolean, ByVal z() As Integer, ByVal UseNaRaBiKaex As Boolean, ByVal LCsys As LC, ByVal HashMode As Boolean)
        LCs = LCsys
        mask = LCs.Mask
        m_UseHashMode = HashMode
        licdatr = New pwkikoku2(cop, softname, subkey)

        m_kakeru = x
        ' tansak and m_NoWReg get the same array y, so changing elements through NoWReg also
        ' changes what AllowKey passes to LCs, until NoWReg is given a new array.
        tansak = y
        m_NoWReg = y
        tasust = z
        UseNaRaBiKae = UseNaRaBiKaex

        ' Only a clock created here gets ReCheckCnt = 100.
        If m_tt Is Nothing Then
            m_tt = New TrustedTime
            m_tt.ReCheckCnt = 100
        End If
        LCs.Tt = m_tt

        ReLoadData()
    End Sub

    Private licdatr As pwkikoku2

    ''' <summary>
    ''' When True, RegID refuses a second key for a slot whose NoWReg flag is False, unless an older
    ''' key for it can be replaced.
    ''' </summary>
    Dim m_yFNoWReg As Boolean = False

    Property YFNoWReg() As Boolean
        Get
            Return m_yFNoWReg
        End Get
        Set(ByVal Value As Boolean)
            m_yFNoWReg = Value
        End Set
    End Property

    Dim m_NoWReg() As Boolean
    Property NoWReg() As Boolean()
        Get
            Return m_NoWReg
        End Get
        Set(ByVal Value As Boolean())
            m_NoWReg = Value
        End Set
    End Property

    Public LCs As LC

    Private m_mozidat() As String
    Private m_UseHashMode As Boolean = False
    Public ReadOnly Property UseHashMode() As Boolean
        Get
            Return m_UseHashMode
        End Get
    End Property

    Public ReadOnly Property HideString() As String
        Get
            Return LCs.hiddenstring
        End Get
    End Property
    Public ReadOnly Property ShowChars() As Integer
        Get
            Return LCs.HyojiKeta
        End Get
    End Property
    Private m_LastErrMsg As String
    Public ReadOnly Property LastErrMsg() As String
        Get
            Return m_LastErrMsg
        End Get
    End Property

    Dim UseNaRaBiKae As Boolean

    Public Property Mozidat() As String()
        Get
            Return m_mozidat
        End Get
        Set(ByVal Value As String())
            m_mozidat = Value
        End Set
    End Property
    ''' <summary>
    ''' Finds the position of xid in m_kakeru and returns the text at the same position; if
    ''' m_mozidat is shorter, the search goes on to later matches and finally returns xid as text,
    ''' e.g. m_kakeru {10, 20} with m_mozidat {"A"} gives "20" for 20.
    ''' </summary>
    Public Function ReadMoziDat(ByVal xid As Integer) As String
        Dim I As Integer
        For I = 0 To m_kakeru.Length - 1
            If m_kakeru(I) = xid Then
                Try
                    Return m_mozidat(I)
                Catch ex As IndexOutOfRangeException
                    Continue For
                End Try
            End If
        Next

        Return CStr(xid)
    End Function

    ''' <summary>
    ''' Same as the full overload, with x, z and exp thrown away after the call.
    ''' </summary>
    Public Function RegID(ByVal id As String, Optional ByVal AllowExpOut As Boolean = False, Optional ByVal AllowOverWrite As Boolean = False) As Integer
        Dim x, z As Integer
        Dim exp As DateTime
        Return RegID(id, x, z, exp, AllowExpOut, AllowOverWrite)
    End Function
    ''' <summary>
    ''' Returns -1 when AllowKey rejects the key, -2 when a no-re-register slot already has a live
    ''' key and no older key can be replaced, -3 when the key is already expired, -4 when
    ''' blacklisted or vetoed by a RegedLicKey handler (message in LastErrMsg), else the AllowKey
    ''' result; exp is ByVal, so only this method sees the value AllowKey leaves in it.
    ''' </summary>
    Public Function RegID(ByVal id As String, ByRef x As Integer, ByRef z As Integer, ByVal exp As DateTime, Optional ByVal AllowExpOut As Boolean = False, Optional ByVal AllowOverWrite As Boolean = False) As Integer
        Dim res As Integer = 0, kaz As String

        Dim onI As Integer = -1, indexOnId As Integer
        res = AllowKey(id, x, z, exp)
        If res = -1 Then
            Return res
        End If
        ' onI stays -1 when x is not a configured slot, which skips the NoWReg rule below.
        For I As Integer = 0 To m_kakeru.Length - 1
            If m_kakeru(I) = x Then
                onI = I
                Exit For
            End If
        Next

        ' Looks for a loaded key with the same x and z, any licid, expiring strictly before the
        ' new key; with AllowOverWrite any expiry short of DateTime.MaxValue qualifies.
        Dim oldlickeyname As String = LicRegChk2(x, z, -1, exp)
        If AllowOverWrite Then
            oldlickeyname = LicRegChk2(x, z, -1, DateTime.MaxValue)
        End If

        ' Under the no-re-register rule an existing live key for x blocks registration, unless a
        ' replaceable older key exists, in which case that key is deleted and the data reloaded
        ' before continuing.
        If (onI <> -1 AndAlso m_yFNoWReg = True) Then
            If (m_NoWReg(onI) = False) Then
                If (CheckX(x) = True) Then
                    If oldlickeyname = Nothing Then
                        Return -2
                    Else
                        '略奪
                        deleteID(oldlickeyname, False)
                    End If
                End If
            End If
        End If


        ' Recomputed with licid = res, so the later deletion only touches an older key of the same
        ' licid.
        oldlickeyname = LicRegChk2(x, z, res, exp)

        ' A key that expired before Tt.Today is refused unless AllowExpOut is set.
        If exp.CompareTo(Tt.Today) < 0 And AllowExpOut = False Then
            Return -3
        ElseIf chkBkList(id, indexOnId) Then
            m_LastErrMsg = bkMsgShow(indexOnId)
            Return -4
        ElseIf Not LicRegChk(x, z, res, exp) Then
            Dim res1 As New LicRegEventArgs(x, z, res, False)

            RaiseEvent RegedLicKey(Me, res1)
            If res1.Cancel Then
                m_LastErrMsg = res1.extlicK
                Return -4
            End If
            ' In hash mode the store is keyed by the SHA1 hash of the key, with the plain key as
            ' the stored value.
            licdatr.mpassauth("")
            kaz = id
            If m_UseHashMode Then
                kaz = enc.GetSHA1Hash(id)
            End If
            licdatr.pwkioku(kaz, id, False, "useauth")
            licdatr.mpoff()

            '削除処理
            If oldlickeyname <> Nothing Then
                ' Removed after the new key is written, so the old key disappears only once the
                ' new one is stored.
                deleteID(oldlickeyname)
            End If

            ReLoadData()

            Return res
        Else
            ReLoadData()
            Return res
        End If
    End Function
    ''' <summary>
    ''' Deletes a key and any update key (extlick) recorded against it in the loaded entries; hash
    ''' mode hashes id unless force is set, but always hashes extlick; noreload = True skips
    ''' ReLoadData for callers that reload themselves.
    ''' </summary>
    Friend Sub deleteID(ByVal id As String, ByVal noreload As Boolean, Optional ByVal force As Boolean = False)
        licdatr.mpassauth("")
        Dim sid As String = id
        If m_UseHashMode And (force = False) Then
            sid = enc.GetSHA1Hash(id)
        End If
        licdatr.pwkiokudel(sid, False)
        Dim dat As licdat
        ' Scans the entries loaded before this deletion, so the extlick match still finds the
        ' removed key.
        For Each dat In Me.m_LicDats
            If dat.lickey = id And dat.extlick <> "" Then '既存キーと一致かつ更新キーがあれば
                sid = dat.extlick
                If m_UseHashMode Then
                    sid = enc.GetSHA1Hash(sid)
                End If
                licdatr.pwkiokudel(sid, False)
            End If
        Next
        licdatr.mpoff()
        If noreload = False Then
            ReLoadData()
        End If
    End Sub
    Public Sub deleteID(ByVal id As String)
        deleteID(id, False)
    End Sub

    ''' <summary>
    ''' Splits the key on '-' and passes the slot arrays to LCs; RegID reads x, z and exp as left
    ''' after this call and treats a -1 result as rejection.
    ''' </summary>
    Public Function AllowKey(ByVal id As String, ByRef x As Integer, ByRef z As Integer, ByRef exp As DateTime) As Integer
        Return LCs.checkkyoutukeysys(id.Split("-"c), m_kakeru, tansak, tasust, z, x, exp, True, False, False)
    End Function

    ''' <summary>
    ''' Counterpart of LicRegChk: returns the first matching key expiring strictly before exp, or
    ''' Nothing; L = -1 matches any licid.
    ''' </summary>
    Public Function LicRegChk2(ByVal X As Integer, ByVal Z As Integer, ByVal L As Integer, ByVal exp As DateTime) As String
        For Each dat As licdat In m_LicDats
            If (dat.exp.CompareTo(exp) < 0 AndAlso (dat.x = X And dat.z = Z And (dat.licid = L Or L = -1))) Then
                Return dat.lickey
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' True when a matching entry expires on or after exp, i.e. exactly when LicRegChk2 finds
    ''' nothing to replace among the same entries.
    ''' </summary>
    Public Function LicRegChk(ByVal X As Integer, ByVal Z As Integer, ByVal L As Integer, ByVal exp As DateTime) As Boolean
        For Each dat As licdat In m_LicDats
            If (dat.exp.CompareTo(exp) >= 0 AndAlso (dat.x = X And dat.z = Z And (dat.licid = L Or L = -1))) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Adds z over live entries of slot X; with entries (3,2), (3,5 expired), (4,1), SumZ(3) is 2
    ''' and SumZ(3, True) is 7.
    ''' </summary>
    Public Function SumZ(ByVal X As Integer, Optional ByVal expout As Boolean = False) As Integer
        Dim sumi As Integer = 0
        Dim mex As DateTime = Tt.Today
        For Each dat As licdat In m_LicDats
            If (dat.exp.CompareTo(mex) >= 0 Or expout) Then
                If dat.x = X Then
                    sumi = sumi + dat.z
                End If
            End If
        Next
        Return sumi
    End Function
    ''' <summary>
    ''' True as soon as one live entry (or any entry when expout) belongs to slot X.
    ''' </summary>
    Public Function CheckX(ByVal X As Integer, Optional ByVal expout As Boolean = False) As Boolean
        Dim sumi As Integer = 0
        Dim mex As System.DateTime = Tt.Today
        For Each dat As licdat In m_LicDats
            If (dat.exp.CompareTo(mex) >= 0 Or expout) Then
                If dat.x = X Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Largest z among live entries of slot X, or -1 when there are none.
    ''' </summary>
    Public Function MaxZ(ByVal X As Integer, Optional ByVal expout As Boolean = False) As Integer
        Dim retu As Integer = -1
        Dim mex As DateTime = Tt.Today
        For Each dat As licdat In m_LicDats
            If (dat.exp.CompareTo(mex) >= 0 Or expout) Then
                If dat.x = X And retu < dat.z Then
                    retu = dat.z
                End If
            End If
        Next
        Return retu
    End Function

    ''' <summary>
    ''' Same call as AllowKey but with the second flag True, and only a result of exactly 1 counts
    ''' as success.
    ''' </summary>
    Public Function CheckDec(ByVal key As String) As Boolean
        Dim exp As DateTime
        Dim I, X As Integer
        If (LCs.checkkyoutukeysys(key.Split("-"c), m_kakeru, tansak, tasust, I, X, exp, True, True, False) = 1) Then
            Return True
        End If
        Return False
    End Function


    Dim m_kakeru() As Integer = New Integer() {}
    Dim tansak() As Boolean = New Boolean() {}
    Dim tasust() As Integer = New Integer() {}
    Public ReadOnly Property Kakeru() As Integer()
        Get
            Return m_kakeru
        End Get
    End Property

    Public Event RegedLicKey(ByVal sender As Object, ByVal e As LicRegEventArgs)

    ''' <summary>
    ''' Parallel arrays from the blacklist file: bflist holds Genlc codes, bflist2 the BkMsgs index
    ''' for the same line.
    ''' </summary>
    Dim bflist() As Integer
    Dim bflist2() As Integer
    ''' <summary>
    ''' Set when the blacklist file fails the enc.kaizanC check or holds a non-numeric field;
    ''' chkBkList then blocks every key with reason 31.
    ''' </summary>
    Dim BFileNotF As Boolean

    ''' <summary>
    ''' A failed file blocks everything, no loaded list blocks nothing, and a half-built list blocks
    ''' everything, in that order before any lookup.
    ''' </summary>
    Friend Function chkBkList(ByVal LCode As String, ByRef riyu As Integer) As Boolean
        If (BFileNotF = True) Then
            riyu = 31
            Return True
        End If
        If (bflist Is Nothing) Then
            Return False
        End If
        If (bflist2 Is Nothing) Then
            riyu = 31
            Return True
        End If
        Dim hihyoji As Integer = 0
        Dim wa As Integer

        Dim work As String = LCode

        work = work.Replace("O"c, "0"c)
        work = work.Replace("Z"c, "2"c)
        work = work.Replace("I"c, "1"c)

        ' hihyoji tracks the position in bflist so the matching reason comes from the same line.
        For Each wa In bflist
            If wa = Genlc(work) Then
                riyu = bflist2(hihyoji)
                Return True
            End If
            hihyoji = hihyoji + 1
        Next
        Return False
    End Function
    Friend Function chkBkList(ByVal LCode As String) As Boolean
        Dim b As Integer
        Return chkBkList(LCode, b)
    End Function
    ''' <summary>
    ''' 33 messages indexed 0 to 32; indexes 7 to 30 are empty and fall back to message 0 in
    ''' bkMsgShow, and 31 is the reason chkBkList uses when the file cannot be used.
    ''' </summary>
    Dim BkMsgs() As String = {"The License key is specified for any reason is disabled.", "Specified License key was found to be a runoff, is disabled.", "Specified License key was found in breach of contract had been for a license, are invalid.", "The License key is the License key for debugging.", "License key is specified for use after the deadline has been disabled.", "License key is specified in this version of the software available.", "Specified License key to cancel the contract for the License key is disabled.", _
        "", "", "", "", "", "", "", "", "", "", "", "", _
        "", "", "", "", "", "", "", "", "", "", "", "", _
        "Do not have the right to blacklist files, and can not perform verification.", "License key is specified reasons, such as spills are invalid."}
    ''' <summary>
    ''' An empty entry yields message 0 with the number appended, e.g. errno 9 gives BkMsgs(0) &amp;
    ''' "(9)".
    ''' </summary>
    Public Function bkMsgShow(ByVal errno As Integer) As String
        Dim mssg As String = BkMsgs(errno)
        If mssg = "" Then
            Return BkMsgs(0) & "(" & errno & ")"
        Else
            Return mssg
        End If
    End Function

    Public Sub LoadBKList(ByVal Filename As String, ByVal PubKeye As String)
        LoadBKList(Filename, PubKeye, False)
    End Sub

    Dim BLoadF As Boolean = False
    ''' <summary>
    ''' NoReload = True skips both the message file and every ReLoadData call.
    ''' </summary>
    Friend Sub LoadBKList(ByVal Filename As String, ByVal PubKeye As String, ByVal NoReload As Boolean)

        Dim pib As String = PubKeye
        If pib = "" Then
            pib = nomalPubKey
        End If
        blkpubkey = pib
        blkfilename = Filename


        ' Localized messages come from licmsg plus the two-letter UI language plus .msg in the
        ' application folder, e.g. licmsgen.msg.
        If NoReload = False AndAlso My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\licmsg" + System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName + ".msg") = True Then
            Dim sr3 As System.IO.StreamReader
            sr3 = My.Computer.FileSystem.OpenTextFileReader(My.Application.Info.DirectoryPath & "\licmsg" + System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName + ".msg")
            Try
                Dim p As Integer
                ' Reads at most 33 lines, one per BkMsgs index; lines not present keep their
                ' built-in text.
                For p = 0 To 31 + 1
                    BkMsgs(p) = sr3.ReadLine()
                    If (sr3.EndOfStream) Then Exit For
                Next
            Finally
                sr3.Close()
            End Try

        End If

        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\" & Filename) = True Then
            blkmd5 = enc.GetMD5Hashf(My.Application.Info.DirectoryPath & "\" & Filename)
        End If

        ' When enc.kaizanC rejects the file with this key, the old bflist is left as is and
        ' BFileNotF makes chkBkList block every key.
        If enc.kaizanC(My.Application.Info.DirectoryPath & "\" & Filename, pib) = False Then
            BFileNotF = True
            If NoReload = False Then
                ReLoadData()
            End If
            Exit Sub
        End If

        ' Both lists restart at one element, so an unreadable list never mixes with the previous
        ' one.
        ReDim bflist(0)

        ReDim bflist2(0)
        Dim id As Integer = 0
        Dim data() As String = New String(0 To 1) {}
        Dim delimStr() As Char = New Char() {","c}

        Dim srbf As System.IO.StreamReader
        srbf = My.Computer.FileSystem.OpenTextFileReader(My.Application.Info.DirectoryPath & "\" & Filename)
        Try
            While Not srbf.EndOfStream
                ReDim Preserve bflist(0 To id)
                ReDim Preserve bflist2(0 To id)

                Dim str As String = srbf.ReadLine()

                ' Each line must be "code,reason" with both parts as integers.
                data = str.Split(delimStr)
                bflist(id) = Convert.ToInt32(data(0))
                bflist2(id) = Convert.ToInt32(data(1))
                id = id + 1
            End While
        Catch exx As FormatException
            BFileNotF = True
            If NoReload = False Then
                ReLoadData()
            End If
            Exit Sub
        Finally
            srbf.Close()
        End Try
        ' Cleared only after the whole file parsed.
        BFileNotF = False
        If NoReload = False Then
            ReLoadData()
        End If
    End Sub

    ''' <summary>
    ''' Folds a key's MD5 hex into an Integer: four 8-digit hex chunks, each up to 4294967295, are
    ''' summed as Long (no overflow) and taken mod 2^31, giving 0 to 2147483647; four chunks of
    ''' 80000000 hex sum to 8589934592, which gives 0.
    ''' </summary>
    Public Function Genlc(ByVal id As String) As Integer
        Dim md5 As String = enc.GetMD5Hash(id)

        Dim a, b, c, d As Long

        a = Convert.ToInt64(md5.Substring(0, 8), 16)
        b = Convert.ToInt64(md5.Substring(8, 8), 16)
        c = Convert.ToInt64(md5.Substring(16, 8), 16)
        d = Convert.ToInt64(md5.Substring(24, 8), 16)

        Dim w As String = CStr(CDec(a + b + c + d) Mod New Decimal(2147483648L))

        Return CInt(w)
    End Function

End Class

''' <summary>
''' Passed to RegedLicKey handlers; setting Cancel makes RegID return -4 with extlicK as LastErrMsg.
''' </summary>
Public Class LicRegEventArgs
    Inherits System.ComponentModel.CancelEventArgs
    Private m_reloadreg As Boolean
    Public ReadOnly Property Reloadreg() As Boolean
        Get
            Return m_reloadreg
        End Get
    End Property
    Private m_X As Integer
    Public ReadOnly Property X() As Integer
        Get
            Return m_X
        End Get
    End Property
    Private m_Z As Integer
    Public ReadOnly Property Z() As Integer
        Get
            Return m_Z
        End Get
    End Property


    Private m_licid As Integer
    Public ReadOnly Property Licid() As Integer
        Get
            Return m_licid
        End Get
    End Property
    ''' <summary>
    ''' Message a cancelling handler fills in for RegID to report.
    ''' </summary>
    Public extlicK As String

    Sub New(ByVal xp As Integer, ByVal Zp As Integer, ByVal Licidp As Integer, ByVal reloadregp As Boolean)
        m_X = xp
        m_Z = Zp
        m_licid = Licidp
        m_reloadreg = reloadregp
    End Sub
End Class
