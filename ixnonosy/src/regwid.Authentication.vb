' Talks to the license server for the regwid form. ninsyo (interactive activation or release),
' BackgroundAuth (silent periodic check), getmailads and getUnAuthKey each open a WebClient stream
' on a URL from getAuthUrl or getMCHUrl and pass it to a parser that returns an
' InternetResualtSet. processAuthResponce turns the server reply into stored activation state:
' checkd, checkkey, proid, proc, registry values and the l_BackgroundAuth counter. On revocation
' it calls ClearAuthData instead. Callers take the lock with TryLock and call unlock only if they
' acquired it themselves (lockO). BackgroundAuthUI and ShowIDUIErrMsg send failed results to
' AuthUIWorkflow.
Imports System.Runtime
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports System.Net
Imports Microsoft.Win32

Partial Public Class regwid
    Inherits Form

    ''' <summary>
    ''' The reply is three header lines and a body: status, a message or key (cha), and a
    ''' comma-separated field (up). "OKU" first goes through wriid with ups(1) and then becomes
    ''' "OK", or becomes "ERRORUPDATE" if wriid fails. An inetchkey of zero or less takes the
    ''' activation path, which checks cha against a locally computed code. A positive inetchkey is a
    ''' release and only succeeds when cha is "kaijyok".
    ''' </summary>
    Private Function processAuthResponce(ByVal st As Stream, Optional ByVal inetchkey As Integer = 0, Optional ByVal BackgroundMode As Boolean = False) As InternetResualtSet
        Dim retres As New InternetResualtSet
        Dim result As String
        Dim firstad As Integer = 0
        Dim pro = proc
        Dim kdate As Date

        ' proc must have at least four hyphen-separated parts, or indexing pros(3) throws.
        Dim pros = pro.Split("-"c)
        Dim firstc = pros(0) & pros(2) & pros(3)

        ' CInt throws if lcode or _keyId is not numeric text.
        Dim dk = CInt(lcode)
        Dim kd = CInt(_keyId)

        ' Code page 932 (Shift-JIS) is used so Japanese text in the server reply decodes
        ' correctly.
        Dim sr As New StreamReader(st, System.Text.Encoding.GetEncoding(932))
        Dim res = sr.ReadLine
        Dim cha = sr.ReadLine
        Dim up = sr.ReadLine
        ' A reply with fewer than three lines gives Nothing here. It becomes "" so Split still
        ' returns one element and ups(0) is always valid. ups(1) needs at least one comma in the
        ' third line.
        If up Is Nothing Then up = ""
        result = sr.ReadToEnd
        Try
            sr.Close()
            sr.Dispose()
        Catch
        End Try
        Dim ups = up.Split(","c)
        Dim ActUpdated As Boolean = False
        ' Only after wriid succeeds is ActUpdated set, and that later makes the OK branch call
        ' wridat.
        If res = "OKU" Then
            If wriid(ups(1), True, BackgroundMode) Then
                res = "OK"
                ActUpdated = True
            Else
                res = "ERRORUPDATE"
            End If
        End If
        Select Case res
            Case "ERROR"
                retres.Resualt = InternetResualt.ErrorMsg
                retres.Str = cha
                retres.errCode = ups(0)
                ' mak_dis clears the local activation and is reported as NoErrorUnAuth rather than
                ' ErrorMsg, so callers treat it as a completed release.
                Select Case retres.errCode
                    Case "mak_dis"
                        ClearAuthData(kd)
                        retres.Resualt = InternetResualt.NoErrorUnAuth
                End Select
            Case "ERRORUPDATE"
                retres.Resualt = InternetResualt.WrongKey
            Case "OK"
                If inetchkey <= 0 Then
                    ' The stored ID is decrypted with the current _keyId so it can be transformed
                    ' below and re-encrypted.
                    Dim ID As String = Encryption.DecryptString(proid, _keyId, False)

                    Dim sk = kd + CInt(ExtraId)
                    ' This is the value the server code must match. For example, kd 100 and
                    ' ExtraId 5 give 105, and 105 Mod 22369621 stays 105.
                    Dim awCo = sk Mod 22369621
                    Dim awKey = "25878-56468-87855-57892-54864"

                    Dim LL As New LicenseCheckSession
                    Dim awk = 0
                    Dim mu = 0

                    ' The loop runs evkens + 1 times because both bounds are inclusive: 80001
                    ' passes normally, or 501 when checkd is already True.
                    Dim evkens = 80000
                    If checkd Then
                        evkens = 500
                    End If
                    For i As Integer = 0 To evkens
                        awKey = awKey.Replace("O", "0")
                        awKey = awKey.Replace("Z", "2")
                        awKey = awKey.Replace("I", "1")
                        DirectCast(LL, LicenseChecker).checkkyoutukeysys(cha.Split("-"c), awk, mu, kdate, False)
                    Next
                    ' ToLCode is given cha and dk Mod 33554431 as text. Its result must equal awCo
                    ' for the key to be accepted; otherwise the result is WrongKey.
                    If ToLCode(cha, True, CStr(dk Mod 33554431), True) = awCo Then
                        proid = Encryption.EncryptString(ID, _keyId, False)

                        checkd = True
                        ' The ID goes through idnarabikae and then iddec before splitting. gencode
                        ' then rebuilds proc from the parts, and checkkey is derived from that
                        ' proc.
                        ID = idnarabikae(ID)
                        ID = iddec(ID)
                        Dim ids = ID.Split("-"c)
                        proc = gencode(ids, editon, _keyId)
                        checkkey = Encryption.EncryptString(calckey(proc), _keyId, False)
                        ' Stores the interval in the l_BackgroundAuth counter. BackgroundAuth
                        ' reads it back with nisus, and ClearAuthData resets it to -1.
                        nisua("l_BackgroundAuth", m_BackgroundAuthInterval)
                        If ups.Length >= 1 Then
                            Try
                                ' If ups(0) is not boolean text, CBool throws. The catch leaves
                                ' CanMailChange and its registry value unchanged.
                                CanMailChange = CBool(ups(0))
                                WriteRegistryString(regpath, "CanMailChange", CStr(CanMailChange), False)
                            Catch ex As InvalidCastException
                            End Try
                        End If
                        If ActUpdated Then wridat()
                        retres.Resualt = InternetResualt.NoError
                    Else
                        retres.Resualt = InternetResualt.WrongKey
                    End If
                Else
                    ' On a release request, the server confirms with cha equal to "kaijyok". Any
                    ' other value is treated as a wrong key.
                    If cha = "kaijyok" Then
                        ClearAuthData(kd)
                        retres.Resualt = InternetResualt.NoErrorUnAuth
                    Else
                        retres.Resualt = InternetResualt.WrongKey
                    End If
                End If
            Case Else
                retres.Resualt = InternetResualt.ErrorUnknown
                ' For an unknown status, the whole reply is joined into Str so the caller can show
                ' or log it.
                retres.Str = res & vbCrLf & cha & vbCrLf & up & vbCrLf & result
        End Select
        Return retres
    End Function
    ''' <summary>
    ''' Drops the local activation and rotates the key material. proid must be decrypted with the
    ''' old _keyId before genkid replaces it; the original ID is then re-encrypted under the new
    ''' key. The ID is transformed with idnarabikae and iddec only when _newIdFormat is set, and
    ''' proc and coden are rebuilt from it.
    ''' </summary>
    Private Sub ClearAuthData(ByVal nn As Integer)
        checkkey = ""
        checkd = False
        WriteRegistryString(regpath, "checkd", CStr(checkd), False)
        ' -1 marks a background check as due, so the next BackgroundAuth goes to the server.
        nisua("l_BackgroundAuth", -1)
        Dim ID As String = Encryption.DecryptString(proid, _keyId, False)
        Dim IDOriginal = ID
        If _newIdFormat Then ID = idnarabikae(ID) : ID = iddec(ID)
        Dim r As New Random
        removeProductNames()
        _randomKey = CStr(r.Next(99999))
        _keyId = CStr(genkid("", "", "", "", "", "", "", "", "", False))
        proid = Encryption.EncryptString(IDOriginal, _keyId, False)
        Dim ids = ID.Split("-"c)
        proc = gencode(ids, editon, _keyId)
        coden = genco(ids, editon, _keyId, False)

        m_ActFailed = True
        devsave = True
    End Sub

    ''' <summary>
    ''' The "" literal is passed ByRef as a temporary, so this overload discards the error code.
    ''' </summary>
    Public Function getmailads(ByRef rete As String) As Boolean
        Return getmailads(rete, "")
    End Function

    ''' <summary>
    ''' NoError returns True with the server text. ErrorMsg returns False with the server message
    ''' and code. Any other result gives a fixed Japanese message saying the server returned an
    ''' unknown reply, possibly due to maintenance. Only WebException and SocketException are turned
    ''' into "NS"/"l_NS"; other exceptions propagate.
    ''' </summary>
    Public Function getmailads(ByRef rete As String, ByRef errCode As String) As Boolean
        Try
            Dim wc As New WebClient
            Dim st = wc.OpenRead(getMCHUrl(wc, False))
            Dim IRS As InternetResualtSet
            IRS = processMCHResponce(st)
            Select Case IRS.Resualt
                Case InternetResualt.NoError
                    rete = IRS.Str
                    Return True
                Case InternetResualt.ErrorMsg
                    rete = IRS.Str
                    errCode = IRS.errCode
                    Return False
                Case Else
                    rete = "サーバーが不明な応答を返しました。メンテナンス中の可能性があります。"
                    errCode = "l_Unknown"
                    Return False
            End Select
        Catch ex As Net.WebException
            rete = "NS"
            errCode = "l_NS"
            Return False
        Catch ex As Net.Sockets.SocketException
            rete = "NS"
            errCode = "l_NS"
            Return False
        End Try
    End Function
    Public Function getUnAuthKey(ByRef rete As String) As Boolean
        Return getUnAuthKey(rete, "")
    End Function

    ''' <summary>
    ''' The meaning of the results is inverted here. NoError means release is not allowed and
    ''' returns False with l_NoUnAuth; only NoErrorUnAuth returns True.
    ''' </summary>
    Public Function getUnAuthKey(ByRef rete As String, ByRef errCode As String) As Boolean
        Try
            Dim wc As New WebClient
            Dim st = wc.OpenRead(getMCHUrl(wc, True))
            Dim IRS As InternetResualtSet
            IRS = processMCHResponce(st)
            Select Case IRS.Resualt
                Case InternetResualt.NoError
                    rete = "ライセンス認証の解除はできません"
                    errCode = "l_NoUnAuth"
                    Return False
                Case InternetResualt.NoErrorUnAuth
                    rete = IRS.Str
                    Return True
                Case InternetResualt.ErrorMsg
                    rete = IRS.Str
                    errCode = IRS.errCode
                    Return False
                Case Else
                    rete = "サーバーが不明な応答を返しました。メンテナンス中の可能性があります。"
                    errCode = "l_Unknown"
                    Return False
            End Select
        Catch ex As Net.WebException
            rete = "NS"
            errCode = "l_NS"
            Return False
        Catch ex As Net.Sockets.SocketException
            rete = "NS"
            errCode = "l_NS"
            Return False
        End Try
    End Function

    Public Function ninsyo(ByVal mailads As String, ByRef errm As String, Optional ByVal kaijyo As Boolean = False, Optional ByVal chkey As Integer = 0) As Boolean
        Return ninsyo(mailads, errm, "", kaijyo, chkey)
    End Function

    ''' <summary>
    ''' lockO records whether this call is taking the lock, so unlock is called only in that case.
    ''' If TryLock fails, the method returns False with errm and errCode untouched. kaijyo requires
    ''' a nonzero chkey, and a positive chkey requires kaijyo. A negative chkey without kaijyo is
    ''' accepted.
    ''' </summary>
    Public Function ninsyo(ByVal mailads As String, ByRef errm As String, ByRef errCode As String, Optional ByVal kaijyo As Boolean = False, Optional ByVal chkey As Integer = 0) As Boolean
        '自動管理ロックの為
        Dim lockO As Boolean = Not m_locked
        If Not TryLock(False, False) Then Return False

        If kaijyo And Not nined Then Return False

        Dim mailsets = False
        If kaijyo And chkey = 0 Then Throw New ArgumentException("kaijyoをTureにする場合は、chkeyも指定する必要があります", "chkey")
        If Not kaijyo And chkey > 0 Then Throw New ArgumentException

        ' ahon stays "True" unless the server reports success or one of the error codes below that
        ' reset it.
        WriteRegistryString(regpath, "ahon", "True", False)

        Try
            If kaijyo Then
                ' For a release, the stored checkd and checkkey are cleared only while the request
                ' is being opened. The in-memory values are written back right after OpenRead, or
                ' in the network catch blocks.
                WriteRegistryString(regpath, "checkd", "False", False)
                WriteRegistryString(regpath, "checkkey", "", False)
            End If

            Dim wc As New WebClient
            Dim dk = CInt(lcode)
            Dim kd = CInt(_keyId)
            Dim st = wc.OpenRead(getAuthUrl(wc, mailads, chkey, mailsets, False))
            WriteRegistryString(regpath, "checkd", CStr(checkd), False)
            WriteRegistryString(regpath, "checkkey", checkkey, False)
            Dim IRS As InternetResualtSet
            ' Passing chkey lets a release (chkey > 0) take the "kaijyok" branch of
            ' processAuthResponce.
            IRS = processAuthResponce(st, chkey, False)
            If IRS.Resualt = InternetResualt.NoError Or IRS.Resualt = InternetResualt.NoErrorUnAuth Then
                'プロダクトキー使用後、サーバーに1度も接続せずに更新・再インストールした後、プロダクトキーを変更せずに
                'ライセンス認証ができてしまうためのFIX
                WriteRegistryString(regpath, "ahon", "False", False)
                'スタートメニューを更新する
                wridat()
            End If
            ' The lock is released before the result is mapped, so the registry writes in the
            ' cases below happen unlocked.
            If lockO Then unlock()

            Select Case IRS.Resualt
                Case InternetResualt.NoError
                    Return True
                Case InternetResualt.NoErrorUnAuth
                    Return True
                Case InternetResualt.ErrorMsg
                    errm = IRS.Str
                    errCode = IRS.errCode
                    ' noida, text, makmax, mak_dis and blocked reset ahon to "False". licend and
                    ' idmismatch_param leave it "True". Every code returns False with the server
                    ' message.
                    Select Case IRS.errCode
                        Case "noida"
                            'この場合はエラーはならかった事にする
                            WriteRegistryString(regpath, "ahon", "False", False)
                            '起動したっきりにする（ネットに再接続はない）
                        Case "text"
                            'この場合はエラーはならかった事にする
                            WriteRegistryString(regpath, "ahon", "False", False)
                            'この場合は物理的に再インストール
                        Case "makmax"
                            WriteRegistryString(regpath, "ahon", "False", False)
                        Case "mak_dis"
                            'この場合はエラーはならかった事にする
                            WriteRegistryString(regpath, "ahon", "False", False)
                            '起動したっきりにする（ネットに再接続はない）
                        Case "licend"
                            '無期限デモキー
                        Case "blocked"
                            'この場合はエラーはならかった事にする
                            WriteRegistryString(regpath, "ahon", "False", False)
                            '6時間キー使用から解放
                        Case "idmismatch_param"
                    End Select
                    Return False
                Case InternetResualt.WrongKey
                    ' WrongKey is reported as "NI"/"l_NI".
                    errm = "NI"
                    errCode = "l_NI"
                    Return False
                Case Else
                    errm = "サーバーが不明な応答を返しました。メンテナンス中の可能性があります。"
                    errCode = "l_Unknown"
                    Return False
            End Select
        Catch ex As Net.WebException
            errm = "NS"
            errCode = "l_NS"
            WriteRegistryString(regpath, "checkd", CStr(checkd), False)
            WriteRegistryString(regpath, "checkkey", checkkey, False)
            If lockO Then unlock()
            Return False
        Catch ex As Net.Sockets.SocketException
            errm = "NS"
            errCode = "l_NS"
            WriteRegistryString(regpath, "checkd", CStr(checkd), False)
            WriteRegistryString(regpath, "checkkey", checkkey, False)
            If lockO Then unlock()
            Return False
        End Try

    End Function
    Public ReadOnly Property UserActiveNow As Boolean
        Get
            Try
                ' A missing value reads as "False". Text that cannot convert to a Boolean is
                ' caught and also gives False.
                Return CBool(ReadRegistryString(regpath, "UserActiveNow", "False", False, False))
            Catch ex As InvalidCastException
                Return False
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Checks run in order, and each can return early with Success False: registration, onlyNined,
    ''' and the UserActiveNow or checkd flags for an unactivated install. Next come the interval
    ''' check, the evaluation key and disabled activation, and then the lock. Only then is the
    ''' server contacted.
    ''' </summary>
    Public Function BackgroundAuth(onlyNined As Boolean, fourceActive As Boolean) As BackgroundAuthResualt
        BackgroundAuth = New BackgroundAuthResualt
        With BackgroundAuth
            .Success = False
        End With

        Dim IsRegOk As Boolean = regok Or m_exped

        If Not IsRegOk Then Return BackgroundAuth
        If onlyNined And Not nined Then
            With BackgroundAuth
                .errCode = "l_NoActed"
                .errMsg = "NoActed"
            End With
            Return BackgroundAuth
        End If

        If Not nined And Not fourceActive Then
            With BackgroundAuth
                .errCode = "l_NoEnable"
                .errMsg = "NoEnable"
            End With
            Try
                ' Without activation and without forcing, the check continues only if either
                ' registry flag reads True. Unreadable values end it.
                If Not (CBool(ReadRegistryString(regpath, "UserActiveNow", "False", False, False)) Or CBool(ReadRegistryString(regpath, "checkd", "False", False, False))) Then
                    Return BackgroundAuth
                End If
            Catch ex As InvalidCastException
                Return BackgroundAuth
            End Try
        End If

        ' When the install is activated, the call is not forced, and the counter is not negative,
        ' the server is skipped and Success is True with l_BADate.
        If Not (fourceActive OrElse nisus("l_BackgroundAuth", -1, True) < 0) And nined Then
            '前回サーバーと通信してから、あまり経っていない場合
            With BackgroundAuth
                .Success = True
                .errMsg = ""   '再起動やプリンタ印刷がトリガーなら、ユーザーに無意味なメッセージを送りつけたくない。
                .errCode = "l_BADate"
            End With
            Return BackgroundAuth
        End If


        If Me.UseEvalKey And m_EvalHaveNotAct Then
            With BackgroundAuth
                .errMsg = ""   '再起動やプリンタ印刷がトリガーなら、ユーザーに無意味なメッセージを送りつけたくない。
                .errCode = "l_EValID"
            End With
            Return BackgroundAuth
        End If

        If Me.NoActAllID And Not Me.m_UseBackgroundActAtNoActAll Then
            With BackgroundAuth
                .errMsg = ""  '再起動やプリンタ印刷がトリガーなら、ユーザーに無意味なメッセージを送りつけたくない。
                .errCode = "l_DisableActivation"
            End With
            Return BackgroundAuth
        End If

        'ログインイベントでは有効化を試みて、だめだったらファームのアップデートを要求するため、キーチェックはさせない
        With BackgroundAuth
            ' These values are set before TryLock so that a failed lock returns l_CanNotLock.
            .errCode = "l_CanNotLock"
            .errMsg = "CanNotLock"
        End With

        Dim lockO As Boolean = Not m_locked
        If Not TryLock(False, True) Then Return BackgroundAuth


        Dim iChk As Integer

        Try
            Dim wc As New WebClient
            Dim dk = CInt(lcode)
            Dim kd = CInt(_keyId)
            iChk = 0
            ' -2 marks an already-activated install. Both 0 and -2 are not positive, so
            ' processAuthResponce takes its activation branch.
            If nined Then iChk = -2
            Dim st = wc.OpenRead(getAuthUrl(wc, "", iChk, False, True))
            Dim IRS As InternetResualtSet
            IRS = processAuthResponce(st, iChk, True)
            WriteRegistryString(regpath, "ahon", "False", False)

            If Not iChk = -2 And IRS.Resualt = InternetResualt.NoError Then
                'スタートメニューを更新する
                wridat()
            End If

            ' For ErrorMsg the lock is kept until the error handling below has finished, and it is
            ' released at the end of that case.
            If lockO And IRS.Resualt <> InternetResualt.ErrorMsg Then unlock()

            Select Case IRS.Resualt
                Case InternetResualt.NoError
                    BackgroundAuth.Success = True
                    BackgroundAuth.errMsg = ""    '再起動やプリンタ印刷がトリガーなら、ユーザーに無意味なメッセージを送りつけたくない。
                    BackgroundAuth.errCode = "" '再起動やプリンタ印刷がトリガーなら、ユーザーに無意味なメッセージを送りつけたくない。
                    nisua("l_BackgroundAuth", m_BackgroundAuthInterval)
                    Return BackgroundAuth

                Case InternetResualt.NoErrorUnAuth
                    ' Success is False because there is no start menu or other state to update in
                    ' background mode.
                    BackgroundAuth.Success = False  'バックグラウンド認証では成功と変わらないが
                    BackgroundAuth.errMsg = IRS.Str             'スタートメニューなどの管理をする必要はないから失敗にしておく
                    BackgroundAuth.errCode = IRS.errCode
                    ' In the -2 case, checkkey is stored wrapped in a fixed prefix and an "="
                    ' suffix instead of as the plain value.
                    If iChk = -2 Then
                        'バックグラウンド認証では、アクティベーションは行わないので
                        'チェックキーを書き込まず、取得のため、ここでチェックキーを書き込む
                        WriteRegistryString(regpath, "checkkey", "//i2Hudw4+uides+" & checkkey & "=", False)
                    End If
                    Return BackgroundAuth

                Case InternetResualt.ErrorMsg
                    BackgroundAuth.Success = False
                    BackgroundAuth.errMsg = IRS.Str
                    BackgroundAuth.errCode = IRS.errCode
                    WriteRegistryString(regpathNow, "UserActiveNow", "True", False)
                    ' On an activated install, most codes clear the activation and rewrite with
                    ' wridat. licend keeps the activation but sets checkd False, ahon True and
                    ' stores the wrapped checkkey. idmismatch_param only sets checkd False and
                    ' ahon True.
                    Select Case IRS.errCode
                        Case "noida"
                            'この場合はエラーはならかった事にする

                            If nined Then
                                'デバイスキーは書き込まれ、サーバー側でアクティベーションは成功している場合
                                'アクティベーションを削除し、デバイスキーは書き込まないセキュリティ対策を実行
                                ClearAuthData(kd) '失敗 未アクティベーション
                                wridat()
                            End If
                        Case "text"
                            If nined Then
                                '再アクティベーション必要
                                ClearAuthData(kd) '失敗 未アクティベーション
                                wridat()
                            End If
                        Case "makmax"
                            If nined Then
                                '再アクティベーション必要
                                ClearAuthData(kd) '失敗 未アクティベーション
                                wridat()
                            End If
                        Case "mak_dis"
                            If nined Then
                                '再アクティベーション必要
                                ClearAuthData(kd) '失敗 未アクティベーション
                                wridat()
                            End If
                        Case "licend"
                            If nined Then
                                '再アクティベーション必要はないが、デバイスキーは書き込まない
                                checkd = False
                                WriteRegistryString(regpath, "ahon", "True", False)
                                WriteRegistryString(regpath, "checkkey", "//i2Hudw4+uides+" & checkkey & "=", False)
                            Else
                                If Exped Then
                                End If
                            End If
                        Case "blocked"
                            If nined Then
                                '再アクティベーション必要
                                ClearAuthData(kd) '失敗 未アクティベーション
                                wridat()
                            End If
                        Case "idmismatch_param"
                            If nined Then
                                checkd = False
                                WriteRegistryString(regpath, "ahon", "True", False)
                            End If
                    End Select

                    If lockO Then unlock()
                    Return BackgroundAuth

                Case InternetResualt.WrongKey
                    BackgroundAuth.Success = False
                    BackgroundAuth.errMsg = "NI"
                    BackgroundAuth.errCode = "l_NI"
                    Return BackgroundAuth

                Case Else
                    BackgroundAuth.Success = False
                    BackgroundAuth.errMsg = "Unknown"
                    BackgroundAuth.errCode = "l_Unknown"
                    Return BackgroundAuth
            End Select
        Catch ex As Net.WebException
            ' Network failures release the lock if this call took it and report "NS"/"l_NS".
            If lockO Then unlock()
            BackgroundAuth.Success = False
            BackgroundAuth.errMsg = "NS"
            BackgroundAuth.errCode = "l_NS"
            Return BackgroundAuth
        Catch ex As Net.Sockets.SocketException
            If lockO Then unlock()
            BackgroundAuth.Success = False
            BackgroundAuth.errMsg = "NS"
            BackgroundAuth.errCode = "l_NS"
            Return BackgroundAuth
        End Try
    End Function
    ''' <summary>
    ''' l_NoReg, l_NoAct and l_NoErr show nothing. Every other code opens AuthUIWorkflow with the
    ''' "actx" title and a failed result.
    ''' </summary>
    Public Sub ShowIDUIErrMsg(ByVal Errmsg As String, ByVal ErrCode As String)
        Dim Res As New BackgroundAuthResualt
        With Res
            .Success = False
            .errMsg = Errmsg
            .errCode = ErrCode
        End With
        Select Case ErrCode
            Case "l_NoReg"
            Case "l_NoAct"
            Case "l_NS"
                AuthUIWorkflow(Res, "actx")
            Case "l_NI"
                AuthUIWorkflow(Res, "actx")
            Case "l_NoErr"
            Case Else
                AuthUIWorkflow(Res, "actx")
        End Select
    End Sub
    ''' <summary>
    ''' If the result succeeded, or neither regok nor Exped holds, there is nothing to report. In
    ''' that case the method returns the result unchanged, or opens the ID input flow when showIDUI
    ''' is set.
    ''' </summary>
    Public Function BackgroundAuthUI(ByVal resualt As BackgroundAuthResualt, Optional showIDUI As Boolean = False) As BackgroundAuthResualt
        BackgroundAuthUI = resualt
        Dim neadAct As Boolean = regok
        Dim neadExp As Boolean = Exped

        If resualt.Success Or (Not neadAct And Not neadExp) Then
            If showIDUI Then
                Return IDInputUIFlow()
            Else
                Return BackgroundAuthUI
            End If
        End If

        Dim NeadTitle As String = ""
        ' Only an unactivated install gets the "actx" title, and only for l_NS or unlisted codes.
        ' For example, l_NI with nined False gives "actx". l_EValID and l_CanNotLock always pass
        ' an empty title.
        Select Case resualt.errCode
            Case "l_NS"
                If Not nined Then NeadTitle = "actx"
            Case "l_EValID"
            Case "l_CanNotLock"
            Case Else
                If Not nined Then NeadTitle = "actx"
        End Select

        Return AuthUIWorkflow(resualt, NeadTitle)

    End Function
End Class
