Partial Public Class regwid
    Inherits System.Windows.Forms.Form

#Region "IDの並べ替えと復号"
    ''' <summary>
    ''' 5x5 のIDの並べ替え(LCS の idnarabikae に渡す)。2 回かけると元に戻る。
    ''' </summary>
    Friend Function idnarabikae(ByVal id As String) As String
        ' A new LicenseCheckSession is created on every call, so this wrapper keeps no state of
        ' its own between calls.
        Dim ls As New LicenseCheckSession
        Return ls.idnarabikae(id)
    End Function

    ''' <summary>
    ''' 5x5 のIDの復号(LCS の iddec に渡す)。
    ''' </summary>
    Friend Function iddec(ByVal id As String) As String
        ' Each call uses its own LicenseCheckSession, like idnarabikae, so the two can be called
        ' in any order.
        Dim ls As New LicenseCheckSession
        Return ls.iddec(id)
    End Function

    ''' <summary>
    ''' 並べ替えて復号した形(ウィザードが MD5 や gencode に使う形)を、入力されたままの形に戻す。
    ''' _newIdFormat でなければそのまま。
    ''' </summary>
    Private Function toRawId(ByVal work As String) As String
        ' The old ID format has no reordering or decoding step, so the work form and the raw form
        ' are the same string.
        If Not _newIdFormat Then Return work
        Dim ls As New LicenseCheckSession
        Return ls.idnarabikae(ls.idenc(work))
    End Function

    ''' <summary>
    ''' 入力されたままのIDを、ウィザードが MD5 や gencode に使う形にする(O,Z,I の置き換えと、
    ''' _newIdFormat なら並べ替えと復号)。
    ''' </summary>
    Private Function toWorkId(ByVal id As String) As String
        Dim work As String = id.Replace("O", "0").Replace("Z", "2").Replace("I", "1")
        If _newIdFormat Then
            work = idnarabikae(work)
            work = iddec(work)
        End If
        Return work
    End Function

    ''' <summary>
    ''' ウィザードと同じ lcode の値: MD5 の 16 進 32 桁を 8 桁ずつ 4 つの数に分けて足し、2^31 で割った余り。
    ''' </summary>
    Private Function md5lcode(ByVal s As String) As String
        ' GetMD5Hash must return at least 32 hex characters, or the Substring calls below throw.
        Dim md5h As String = Encryption.GetMD5Hash(s)
        Dim sum As Long = 0
        For i As Integer = 0 To 3
            ' Each 8-digit chunk is at most 4294967295, so the sum of four chunks stays below 2^34
            ' and fits in a Long.
            sum += Convert.ToInt64(md5h.Substring(i * 8, 8), 16)
        Next
        ' For example, chunks ffffffff, 00000001, 00000000 and 00000000 sum to 4294967296 (2^32),
        ' which leaves 0. The result is always 0 to 2147483647, written without padding.
        Return CStr(sum Mod 2147483648L)
    End Function
#End Region

#Region "ハードウェア情報"
    ''' <summary>
    ''' システムドライブのボリュームシリアル番号。読めないとき(Mono では WMI が使えない)は ""。
    ''' フィールドの初期化(InitializeComponent より前)から呼ばれるので、コントロールには触れない。
    ''' </summary>
    Private Function VolumeSerialNumber() As String
        Try
            ' When the SystemDrive variable is missing or empty, "C:" is used instead.
            Dim drive As String = Environment.GetEnvironmentVariable("SystemDrive")
            If drive Is Nothing OrElse drive = "" Then drive = "C:"
            ' The drive letter is quoted inside the WMI object path. Any failure here or in the
            ' property read is caught and turns into "".
            Dim disk As New System.Management.ManagementObject("Win32_LogicalDisk.DeviceID=""" & drive & """")
            Dim v As Object = disk("VolumeSerialNumber")
            If v Is Nothing Then Return ""
            Return CStr(v).Trim()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' WMI のクラスの 1 つのプロパティを、見つかったものすべて並べ替えて "," でつないで返す。結果は cache に
    ''' 取っておき、reload のときだけ読み直す。何もないときや WMI が使えないとき(Mono)は def。例外は出さない。
    ''' </summary>
    Private Function wmiread(ByRef cache As System.Management.ManagementObjectCollection, ByVal wql As String, ByVal prop As String, ByVal def As String, ByVal reload As Boolean) As String
        Try
            ' cache is ByRef, so the query result is stored in the caller's field and later calls
            ' reuse it unless reload is True.
            If cache Is Nothing OrElse reload Then
                Dim searcher As New System.Management.ManagementObjectSearcher(wql)
                cache = searcher.Get()
            End If
            Dim vals As New List(Of String)
            For Each mo As System.Management.ManagementBaseObject In cache
                Dim v As Object = mo(prop)
                ' Nothing and blank values are skipped. When only such values are found, the
                ' result is def, the same as for no instances at all.
                If v IsNot Nothing AndAlso CStr(v).Trim() <> "" Then
                    vals.Add(CStr(v).Trim())
                End If
            Next
            If vals.Count = 0 Then Return def
            ' The ordinal sort makes the string independent of the order WMI enumerates instances,
            ' so the same hardware gives the same text each time. genkid depends on that because
            ' it hashes the text.
            vals.Sort(StringComparer.Ordinal)
            Return String.Join(",", vals.ToArray())
        Catch ex As Exception
            ' Clearing the cache makes the next call run the query again instead of reusing a
            ' result that failed.
            cache = Nothing
            Return def
        End Try
    End Function

    ''' <summary>
    ''' BIOS のシリアル番号。flag を True にすると取っておいた値を使わずに読み直す。
    ''' </summary>
    Friend Function getbiosno(ByVal def As String, ByVal flag As Boolean) As String
        ' flag is passed as reload. True ignores biosnoCache and runs the query again.
        Return wmiread(biosnoCache, "SELECT SerialNumber FROM Win32_BIOS", "SerialNumber", def, flag)
    End Function

    ''' <summary>
    ''' マザーボードの製品名。
    ''' </summary>
    Friend Function getmbp(ByVal def As String, ByVal flag As Boolean) As String
        Return wmiread(mbpCache, "SELECT Product FROM Win32_BaseBoard", "Product", def, flag)
    End Function

    ''' <summary>
    ''' 物理ネットワークアダプターの MAC アドレス(複数あれば "," 区切り)。
    ''' </summary>
    Friend Function getmac(ByVal def As String, ByVal flag As Boolean) As String
        ' The WHERE clause keeps only adapters WMI reports as physical, and each address found
        ' appears in the sorted, comma-joined list.
        Return wmiread(macCache, "SELECT MACAddress FROM Win32_NetworkAdapter WHERE PhysicalAdapter = TRUE", "MACAddress", def, flag)
    End Function

    ''' <summary>
    ''' USB コントローラーのデバイスID。
    ''' </summary>
    Friend Function getusbc(ByVal def As String, ByVal flag As Boolean) As String
        Return wmiread(usbcCache, "SELECT PNPDeviceID FROM Win32_USBController", "PNPDeviceID", def, flag)
    End Function

    ''' <summary>
    ''' IDE コントローラーのデバイスID。
    ''' </summary>
    Friend Function getidec(ByVal def As String, ByVal flag As Boolean) As String
        Return wmiread(idecCache, "SELECT PNPDeviceID FROM Win32_IDEController", "PNPDeviceID", def, flag)
    End Function

    ''' <summary>
    ''' フロッピーディスクコントローラーのデバイスID。
    ''' </summary>
    Friend Function getfddc(ByVal def As String, ByVal flag As Boolean) As String
        Return wmiread(fddcCache, "SELECT PNPDeviceID FROM Win32_FloppyController", "PNPDeviceID", def, flag)
    End Function

    ''' <summary>
    ''' ビデオコントローラーのデバイスID。
    ''' </summary>
    Friend Function getvc(ByVal def As String, ByVal flag As Boolean) As String
        Return wmiread(vcCache, "SELECT PNPDeviceID FROM Win32_VideoController", "PNPDeviceID", def, flag)
    End Function

    ''' <summary>
    ''' 前回と今回の MAC アドレスの一覧("," 区切り)に共通するアドレスの数。0 以下なら MAC が変わったとみなす。
    ''' 一覧がまったく同じなら(どちらも空でも)変わっていないので 1 以上を返す。
    ''' </summary>
    Friend Function checkWrongMACAddress(ByVal oldmac As String, ByVal mac As String) As Integer
        ' Nothing is treated as "", so both sides can always be split.
        If oldmac Is Nothing Then oldmac = ""
        If mac Is Nothing Then mac = ""
        Dim olds() As String = oldmac.Split(","c)
        Dim n As Integer = 0
        Dim seen As New List(Of String)
        For Each m As String In mac.Split(","c)
            ' Addresses are trimmed and upper-cased on both sides, so "aa-bb" and " AA-BB" count
            ' as the same address.
            Dim a As String = m.Trim().ToUpperInvariant()
            ' seen makes an address listed twice in mac count only once. For example, old "AA,BB"
            ' against new "BB,bb,CC" gives 1.
            If a = "" OrElse seen.Contains(a) Then Continue For
            seen.Add(a)
            For Each o As String In olds
                If o.Trim().ToUpperInvariant() = a Then
                    n += 1
                    Exit For
                End If
            Next
        Next
        ' Two empty lists give n = 0 from the loop because blank entries are skipped. This
        ' equality check turns that case into 1, so "no MAC before or after" is not reported as a
        ' change.
        If n = 0 AndAlso oldmac = mac Then n = 1
        Return n
    End Function
#End Region

#Region "キーIDとコード"
    ''' <summary>
    ''' 登録を結び付けるキーID(8 から 10 桁の整数、2^31 - ExtraId 未満)。ハードウェアの 8 つの値と rndk から決まる。
    ''' ハードウェアの引数が 8 つとも "" なら今のハードウェアを、rndk が "" なら _randomKey を使う。
    ''' stored(保存されている値かどうか)は値を変えない。登録時の値と、次の LicCheck で保存された値から作った値は同じになる。
    ''' </summary>
    Friend Function genkid(ByVal vsn As String, ByVal bid As String, ByVal mbp As String, ByVal mac As String, ByVal usbc As String, ByVal idec As String, ByVal fddc As String, ByVal vc As String, ByVal rndk As String, ByVal stored As Boolean) As Integer
        ' The current hardware is used only when all eight values are empty. If any one is
        ' non-empty, the values are hashed exactly as given, including the empty ones.
        If (vsn & bid & mbp & mac & usbc & idec & fddc & vc) = "" Then
            ' The volume serial comes from the _volumeSerial field. The WMI values use the cached
            ' results, because reload is False.
            vsn = _volumeSerial
            bid = getbiosno("", False)
            mbp = getmbp("", False)
            mac = getmac("", False)
            usbc = getusbc("", False)
            idec = getidec("", False)
            fddc = getfddc("", False)
            vc = getvc("", False)
        End If
        If rndk Is Nothing OrElse rndk = "" Then
            rndk = _randomKey
        End If
        ' The tab separators keep the fields apart, so values "ab" and "c" hash differently from
        ' "a" and "bc".
        Dim src As String = String.Join(vbTab, New String() {vsn, bid, mbp, mac, usbc, idec, fddc, vc, rndk})
        Dim h As String = Encryption.GetMD5Hash(src)
        ' The first 8 hex digits give 0 to 4294967295. For example, a hash starting "0000000a"
        ' gives u = 10 and a key ID of 10000010.
        Dim u As Long = Convert.ToInt64(h.Substring(0, 8), 16)
        ' 10000000 以上 2000000000 未満: CInt でき、8 桁以上で、ExtraId(5 桁)を足しても Integer を超えない。
        Return CInt(10000000L + (u Mod 1990000000L))
    End Function

    ''' <summary>
    ''' src の MD5 から、regwid.list の文字で groups 個 x 5 文字のコードを作る(groups は 6 まで)。
    ''' </summary>
    Private Function hashgroups(ByVal src As String, ByVal groups As Integer) As String
        Dim h As String = Encryption.GetMD5Hash(src)
        ' The second hash brings the material to 64 hex digits (32 bytes). groups = 6 reads 30
        ' bytes (60 digits), and a seventh group would need 70 digits and make Substring throw.
        h &= Encryption.GetMD5Hash(h & src)
        Dim sb As New System.Text.StringBuilder
        For g As Integer = 0 To groups - 1
            If g > 0 Then sb.Append("-"c)
            For i As Integer = 0 To 4
                ' Each group uses 5 consecutive bytes. Each byte value 0 to 255 is reduced modulo
                ' the length of list to pick a character.
                Dim b As Integer = Convert.ToInt32(h.Substring((g * 5 + i) * 2, 2), 16)
                sb.Append(list.Chars(b Mod list.Length))
            Next
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' proc: IDの各グループ、エディション、キーIDから決まるコード(5 文字 x 5 グループ)。同じ引数なら同じ値。
    ''' グループ 0, 2, 3 はサーバーへ送られ、idchk が作り直して比べる。
    ''' </summary>
    Friend Function gencode(ByVal parts() As String, ByVal rank As Integer, ByVal keyId As String) As String
        ' The "proc" prefix keeps this hash apart from the "code2", "code3" and "checkkey" inputs
        ' to hashgroups. parts must be in the same form whenever proc is created and checked,
        ' because the groups are rejoined with "-".
        Return hashgroups("proc" & vbTab & String.Join("-", parts) & vbTab & CStr(rank) & vbTab & keyId, 5)
    End Function

    ''' <summary>
    ''' codex の第 2 版: 登録されているIDとエディションから決まるコード(PC に結び付かない)。
    ''' 登録されていないとき、IDが読めないときは ""。
    ''' </summary>
    Friend Function gencode2(ByVal s As String) As String
        ' The code is tied to the stored registration, so it needs reged and a stored proid.
        If Not reged OrElse proid Is Nothing OrElse proid = "" Then Return ""
        Dim id As String
        Try
            ' proid is encrypted under _keyId, so _keyId must already hold the value set when the
            ' registration was loaded. Only CryptographicException is caught here.
            id = Encryption.DecryptString(proid, _keyId, False)
        Catch ex As System.Security.Cryptography.CryptographicException
            Return ""
        End Try
        If id = "" Then Return ""
        ' The decrypted ID is converted to the work form before hashing, so the code is the same
        ' whether the ID was stored with O or 0.
        Return hashgroups("code2" & vbTab & toWorkId(id) & vbTab & CStr(editon) & vbTab & s, 5)
    End Function

    ''' <summary>
    ''' codex の第 3 版: lcode とキーIDから決まるコード。どちらかが "" なら ""。
    ''' </summary>
    Friend Function gencode3(ByVal s As String) As String
        ' Both lcode and _keyId are fields, so this gives "" until a registration has been loaded.
        If _keyId Is Nothing OrElse _keyId = "" OrElse lcode Is Nothing OrElse lcode = "" Then Return ""
        Return hashgroups("code3" & vbTab & lcode & vbTab & _keyId & vbTab & CStr(editon) & vbTab & s, 5)
    End Function

    ''' <summary>
    ''' 6 桁のブロックの検査数字: 5 桁それぞれに 3, 7, 9, 1, 3 を掛けて足した数の 1 の位。
    ''' 1 桁だけの誤りは必ず見つかり、000000 は正しいブロック(入力途中の穴埋め)。
    ''' </summary>
    Private Shared Function codxdigit(ByVal block As String) As Integer
        Dim w() As Integer = {3, 7, 9, 1, 3}
        Dim s As Integer = 0
        For i As Integer = 0 To 4
            ' For example, block "12345" gives 3*1 + 7*2 + 9*3 + 1*4 + 3*5 = 63, so its check
            ' digit is 3 and the full block reads "123453". Only the first five characters are
            ' read.
            s += w(i) * (AscW(block.Chars(i)) - AscW("0"c))
        Next
        Return s Mod 10
    End Function

    ''' <summary>
    ''' NCode(unauth = False)と認証解除コード(unauth = True): 数字だけの 6 桁 x 10 ブロック。各ブロックの最後の桁は
    ''' 検査数字。中身(50 桁)は順に、エディション(1 桁、解除コードの先頭)、種類(0 = NCode, 1 = 解除コード)、
    ''' lcode(10 桁、入力されたままのIDの MD5 の値)、キーID(10 桁)、IDとそのほかから作った 28 桁。
    ''' NCode は並べ替えて復号した形のグループを、解除コードは入力されたままのグループを受け取る。
    ''' </summary>
    Friend Function genco(ByVal parts() As String, ByVal rank As Integer, ByVal keyId As String, ByVal unauth As Boolean) As String
        Dim joined As String = String.Join("-", parts)
        Dim raw As String = joined
        If Not unauth Then
            Try
                ' For an NCode, parts arrive in the work form and are turned back into the raw ID,
                ' so that lcode comes from the raw ID. If that conversion throws, the joined text
                ' is used as it is.
                raw = toRawId(joined)
            Catch ex As Exception
                raw = joined
            End Try
        End If
        Dim kid As Long = 0
        ' A key ID that is not a number, is negative or has more than 10 digits becomes 0. That
        ' keeps it within its 10-digit field.
        If Not Long.TryParse(keyId, kid) OrElse kid < 0 OrElse kid > 9999999999L Then kid = 0
        ' 解除コードの先頭の 1 桁から onoffA が作り直せるように、エディションは 1 の位だけを使う。
        Dim r10 As Integer = Math.Abs(rank) Mod 10
        Dim payload As New System.Text.StringBuilder
        payload.Append(CStr(r10))
        payload.Append(If(unauth, "1", "0"))
        ' md5lcode is below 2^31, so it never has more than 10 digits and PadLeft fills the field
        ' exactly.
        payload.Append(md5lcode(raw).PadLeft(10, "0"c))
        payload.Append(CStr(kid).PadLeft(10, "0"c))
        ' unauth is part of the hash input, so an NCode and an unlock code for the same ID and key
        ' ID differ in their last 28 digits.
        Dim h As String = Encryption.GetMD5Hash("genco" & vbTab & raw & vbTab & CStr(r10) & vbTab & CStr(kid) & vbTab & CStr(unauth))
        ' The fill loop needs 50 - 22 = 28 digits and takes one byte (2 hex characters) for each,
        ' so it reads 56 of the 64 hex characters.
        h &= Encryption.GetMD5Hash(h)
        Dim i As Integer = 0
        Do While payload.Length < 50
            payload.Append(CStr(Convert.ToInt32(h.Substring(i * 2, 2), 16) Mod 10))
            i += 1
        Loop
        Dim code As New System.Text.StringBuilder
        ' The 50 digits become 10 blocks of 5 digits plus a check digit each, joined by 9 dashes:
        ' 69 characters in all.
        For b As Integer = 0 To 9
            Dim block As String = payload.ToString(b * 5, 5)
            If b > 0 Then code.Append("-"c)
            code.Append(block)
            code.Append(CStr(codxdigit(block)))
        Next
        Return code.ToString()
    End Function

    ''' <summary>
    ''' NCode か解除コードを検査する。正しければ 0、そうでなければ最初に誤っているブロックの番号(1 から)。
    ''' あるブロックだけを調べるので、入力途中のコード(未入力のブロックは 000000)も調べられる。
    ''' </summary>
    Friend Function codx(ByVal code As String) As Integer
        ' A Nothing code is reported as if its first block were wrong.
        If code Is Nothing Then Return 1
        ' The number of blocks is not checked here, so a shorter code whose blocks are all valid
        ' returns 0. codepayload checks that there are exactly 10.
        Dim blocks() As String = code.Trim().Split("-"c)
        For b As Integer = 0 To blocks.Length - 1
            Dim block As String = blocks(b).Trim()
            If block.Length <> 6 Then Return b + 1
            For Each c As Char In block
                If c < "0"c OrElse c > "9"c Then Return b + 1
            Next
            ' The sixth character must equal codxdigit of the first five. A block of "000000"
            ' passes.
            If codxdigit(block) <> AscW(block.Chars(5)) - AscW("0"c) Then Return b + 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' genco の 10 ブロックから、検査数字を除いた 50 桁を取り出す。正しいコードでなければ FormatException。
    ''' </summary>
    Private Function codepayload(ByVal code As String) As String
        If code Is Nothing OrElse codx(code) <> 0 Then Throw New FormatException("NCode")
        Dim blocks() As String = code.Trim().Split("-"c)
        ' The check that there are exactly 10 blocks happens here, after codx has validated each
        ' block.
        If blocks.Length <> 10 Then Throw New FormatException("NCode")
        Dim payload As New System.Text.StringBuilder
        For Each block As String In blocks
            payload.Append(block.Trim().Substring(0, 5))
        Next
        Dim p As String = payload.ToString()
        ' The payload layout is: position 0 edition, 1 kind (0 or 1), 2 to 11 lcode, 12 to 21 key
        ' ID, and 22 to 49 hash digits.
        If p.Chars(1) <> "0"c AndAlso p.Chars(1) <> "1"c Then Throw New FormatException("NCode")
        ' codx has already confirmed that every character is a digit, so CLng cannot fail. Values
        ' of 2^31 or more cannot come from genco and are rejected.
        If CLng(p.Substring(2, 10)) >= 2147483648L OrElse CLng(p.Substring(12, 10)) >= 2147483648L Then Throw New FormatException("NCode")
        Return p
    End Function

    ''' <summary>
    ''' NCode か解除コードに入っている lcode。正しいコードでなければ例外。
    ''' </summary>
    Friend Function lconuki(ByVal code As String) As String
        ' Going through CLng removes the zero padding. For example, "0000012345" becomes "12345".
        Return CStr(CLng(codepayload(code).Substring(2, 10)))
    End Function

    ''' <summary>
    ''' NCode か解除コードに入っているキーID。正しいコードでなければ例外。
    ''' </summary>
    Friend Function kidnuki(ByVal code As String) As String
        Return CStr(CLng(codepayload(code).Substring(12, 10)))
    End Function

    ''' <summary>
    ''' proc から決まるチェックキー。checkkey には EncryptString(calckey(proc), _keyId) として入る。
    ''' </summary>
    Friend Function calckey(ByVal proc As String) As String
        ' The "checkkey" prefix separates this from the code made by gencode for the same proc.
        Return hashgroups("checkkey" & vbTab & proc, 5)
    End Function

    ''' <summary>
    ''' key が calckey(proc) と同じなら True。例外は出さない。
    ''' </summary>
    Friend Function chkey(ByVal proc As String, ByVal key As String) As Boolean
        Try
            If proc Is Nothing OrElse key Is Nothing OrElse key = "" Then Return False
            ' The comparison is exact and case-sensitive with the 29-character result of
            ' hashgroups.
            Return key = calckey(proc)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' isKey = False: IDのライセンス番号(idchk が lcode として保存するもの)。Newd のIDはデコーダーの結果、
    ''' 古い形式のIDはウィザードが計算する MD5 の値。読めないIDは -1。
    ''' isKey = True: キーをデコーダー(LCS)で読み、そのライセンス番号が expected と同じならキーの TasuID、そうでなければ -1。
    ''' expected が数でなければ(たとえば "not")デコードせずに -1。flag は結果を変えない。
    ''' </summary>
    Friend Function ToLCode(ByVal id As String, ByVal isKey As Boolean, ByVal expected As String, ByVal flag As Boolean) As Integer
        If id Is Nothing Then Return -1
        If isKey Then
            Dim ex As Integer
            ' expected is parsed before the key is decoded, so a non-numeric value returns -1
            ' without creating a session.
            If Not Integer.TryParse(expected, ex) Then Return -1
            Dim ls As New LicenseCheckSession
            Dim kake As Integer, tasu As Integer
            Dim exp As Date
            Dim r As Integer = ls.checkkyoutukeysys(id.Split("-"c), kake, tasu, exp, True)
            ' Negative decoder results are failures. The TasuID is returned only when the license
            ' number matches expected exactly.
            If r >= 0 AndAlso r = ex Then
                Return tasu
            End If
            Return -1
        End If
        Try
            Dim work As String = id.Replace("O", "0").Replace("Z", "2").Replace("I", "1")
            If Newd Then
                Return lcodeNewd(work)
            End If
            ' toWorkId repeats the letter replacement, which does no harm, and then reorders and
            ' decodes before hashing. This matches blkread, so both compute the same lcode for an
            ' ID.
            Return CInt(md5lcode(toWorkId(work)))
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' id は並べ替えて復号した形のグループ(ウィザードが ID を Split したもの)。String の版と同じ値を返す。
    ''' </summary>
    Friend Function ToLCode(ByVal id() As String, ByVal isKey As Boolean, ByVal expected As String, ByVal flag As Boolean) As Integer
        If id Is Nothing Then Return -1
        ' Joining with "-" rebuilds the 29-character text that the String overload expects.
        Dim joined As String = String.Join("-", id)
        If isKey Then
            Return ToLCode(joined, True, expected, flag)
        End If
        Try
            If Newd Then
                ' The groups are in the work form, and the decoder reads the raw form, so toRawId
                ' converts them back first.
                Return lcodeNewd(toRawId(joined))
            End If
            ' joined is already in the work form, so it is hashed directly. That gives the same
            ' value as the String overload's md5lcode(toWorkId(...)).
            Return CInt(md5lcode(joined))
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Newd のIDのライセンス番号: idchk と同じくデコーダーで読んだ結果(0 以上)。読めなければ -1。
    ''' </summary>
    Private Function lcodeNewd(ByVal rawid As String) As Integer
        Dim ls As New LicenseCheckSession
        Dim keyFlags As Integer, keyLank As Integer
        Dim exp As Date
        ' Every negative decoder result collapses to -1, so callers only need to test for -1.
        Dim r As Integer = DirectCast(ls, LicenseChecker).checkkyoutukeysys(rawid.Split("-"c), keyFlags, keyLank, exp, False)
        If r < 0 Then Return -1
        Return r
    End Function
#End Region

#Region "IDの検査"
    ''' <summary>
    ''' 古い形式のIDの 1 グループ: 5 文字で、どれも regwid.list の文字。
    ''' </summary>
    Friend Function chkd(ByVal group As String) As Boolean
        If group Is Nothing OrElse group.Length <> 5 Then Return False
        For Each c As Char In group
            ' The test is case-sensitive against the characters of list.
            If list.IndexOf(c) < 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' 古い形式のID全体(今の製品の SenKeys, VAKey で)。
    ''' </summary>
    Friend Function chkid(ByVal groups() As String) As Boolean
        Return chkidcore(groups, SenKeys, VAKey)
    End Function

    ''' <summary>
    ''' 代わりのもの(stand-in): 古い形式のIDの本当の検査はメーカーのもので手に入らない。キーのデコーダー
    ''' (stubs/licdecoder.c)と同じく、呼び出し元の前提とする形(list の文字の 5 グループ、先頭が SenKeys か
    ''' VAKey)を調べた後、どのIDも通さない。
    ''' </summary>
    Private Function chkidcore(ByVal groups() As String, ByVal senx() As String, ByVal vakx() As String) As Boolean
        If groups Is Nothing OrElse groups.Length <> 5 Then Return False
        For Each g As String In groups
            If Not chkd(g) Then Return False
        Next
        If Array.IndexOf(If(senx, New String() {}), groups(0)) < 0 AndAlso Array.IndexOf(If(vakx, New String() {}), groups(0)) < 0 Then Return False
        Return False
    End Function

    ''' <summary>
    ''' 完全なIDの形: O,Z,I を 0,2,1 に読み替えて 29 文字、5 文字ずつ 5 グループ、使える文字だけ。デコードはしない。
    ''' </summary>
    Friend Function chkde(ByVal id As String) As Boolean
        If id Is Nothing Then Return False
        Dim work As String = id.Replace("O", "0").Replace("Z", "2").Replace("I", "1")
        ' 29 is 5 groups of 5 characters plus 4 dashes. Combined with the group checks below, this
        ' means exactly four dashes are present.
        If work.Length <> 29 Then Return False
        Dim groups() As String = work.Split("-"c)
        If groups.Length <> 5 Then Return False
        For Each g As String In groups
            If Not chkd(g) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' IDが使えるかを idchk と同じ決まりで調べ、まず主製品、だめならスイート(副)製品のエディションを返す。0 は使えない。
    ''' isSnd はスイートのIDなら True。idExp は使えないIDなら Date.MaxValue、期限切れのIDならその期限。
    ''' O,Z,I は自分で読み替える。
    ''' </summary>
    Friend Function chkidd(ByVal id As String, ByRef isSnd As Boolean, ByRef isNewd As Boolean, ByRef useVA As Boolean, ByRef idExp As Date, Optional ByRef channel As Integer = 0) As Integer
        ' All outputs are set before any check, so every early return leaves them at their
        ' defaults.
        isSnd = False
        isNewd = Newd
        useVA = False
        idExp = Date.MaxValue
        channel = 0
        If id Is Nothing Then Return 0
        Dim work As String = id.Replace("O", "0").Replace("Z", "2").Replace("I", "1")
        If Not chkde(work) Then Return 0
        ' The primary product is tried first. The secondary product is tried only when this
        ' returns 0.
        Dim r As Integer = chkiddx(work, False, useVA, idExp, channel)
        If r > 0 Then Return r
        If SecondarySenKeys IsNot Nothing Then
            Dim exp2 As Date = Date.MaxValue
            r = chkiddx(work, True, useVA, exp2, channel)
            If r > 0 Then
                isSnd = True
                idExp = exp2
                Return r
            End If
            ' If the primary check did not report an expiry but the secondary did, the secondary
            ' date is passed back. The caller can then show it.
            If idExp = Date.MaxValue Then idExp = exp2
        End If
        useVA = False
        channel = 0
        Return 0
    End Function

    ''' <summary>
    ''' chkidd の 1 製品ぶん(sndx = True でスイート製品)。
    ''' </summary>
    Private Function chkiddx(ByVal work As String, ByVal sndx As Boolean, ByRef useVA As Boolean, ByRef idExp As Date, ByRef channel As Integer) As Integer
        Dim senx() As String = If(sndx, SecondarySenKeys, PrimarySenKeys)
        Dim vakx() As String = If(sndx, m_VAKey2, m_VAKey1)
        Dim serial As String = If(sndx, SecondarySerialId, PrimarySerialId)
        Dim rank As Integer = 0
        Dim vl As Boolean = False
        Dim ch As Integer = 0
        Try
            If Newd Then
                Dim ls As New LicenseCheckSession
                Dim keyFlags As Integer, keyLank As Integer
                Dim exp As Date
                Dim r As Integer = DirectCast(ls, LicenseChecker).checkkyoutukeysys(work.Split("-"c), keyFlags, keyLank, exp, False)
                If r < 0 Then Return 0
                ' The decoder packs channel and edition into keyLank. For example, 20003 gives
                ' channel 2 and edition 3.
                ch = CInt(keyLank / 10000)
                rank = keyLank Mod 10000
                ' The edition is a 1-based position in the product's key list, so it must fall
                ' between 1 and the list length.
                If senx Is Nothing OrElse senx.Length < rank OrElse rank <= 0 Then Return 0
                ' Or evaluates both sides. keyFlags carries the type in its ten-millions digit and
                ' the serial in its last six digits. For example, 30123456 has type 3 (VA) and
                ' serial 123456, and is accepted only when serial is "123456". If serial is not a
                ' number, CInt throws, and the Catch below turns that into 0.
                If keyFlags \ 10000000 = 2 Or Not (keyFlags Mod 1000000 = CInt(serial)) Then Return 0
                vl = (keyFlags \ 10000000 = 3)
                ' An expired key still reports its date through idExp, so the caller can tell an
                ' expired ID from a wrong one.
                If exp.CompareTo(checktoday(False)) < 0 Then
                    idExp = exp
                    Return 0
                End If
                idExp = exp
            Else
                Dim groups() As String = toWorkId(work).Split("-"c)
                If Not chkidcore(groups, senx, vakx) Then Return 0
                rank = chklank(groups(0), sndx, vl)
                idExp = Date.MaxValue
            End If
        Catch ex As Exception
            Return 0
        End Try
        If rank <= 0 Then Return 0
        If sndx Then
            ' A non-empty allow-list for suite editions takes priority. Only when it is empty does
            ' the minimum edition sndokran apply.
            If m_AllowSndIDLank.Length >= 1 Then
                If Array.IndexOf(m_AllowSndIDLank, rank) < 0 Then Return 0
            ElseIf rank < sndokran Then
                Return 0
            End If
        End If
        useVA = vl
        channel = ch
        Return rank
    End Function

    ''' <summary>
    ''' id が今登録されているIDなら True。
    ''' </summary>
    Friend Function chkwid(ByVal id As String) As Boolean
        If id Is Nothing OrElse Not reged OrElse proid Is Nothing OrElse proid = "" Then Return False
        Try
            Dim cur As String = Encryption.DecryptString(proid, _keyId, False)
            Dim work As String = id.Replace("O", "0").Replace("Z", "2").Replace("I", "1")
            ' The letter replacement is applied to both sides, so "O" in one and "0" in the other
            ' count as the same ID.
            Return cur.Replace("O", "0").Replace("Z", "2").Replace("I", "1") = work
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' id がブラックリストにあれば True で、msg に LicCheck と同じ形の知らせ(理由とその番号)を入れる。
    ''' </summary>
    Friend Function blkread(ByVal id As String, ByRef msg As String) As Boolean
        msg = ""
        If id Is Nothing Then Return False
        Dim lc As String
        Try
            ' The lcode is computed the same way as the old-format ToLCode value and as md5lcode,
            ' so it matches the numbers in the blacklist file.
            lc = md5lcode(toWorkId(id))
        Catch ex As Exception
            Return False
        End Try
        Dim n As Integer = 0
        If chkBkList(lc, n) Then
            ' The message has the same form as the one shown in chksub2, with the reason number in
            ' parentheses.
            msg = ResourceStrings.BkStop2 & bkMsgShow(n) & "(" & n & ")" & ResourceStrings.BkStop3
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 36 文字の手動認証キーを code(NCode)に対して LCS2 で調べる。キーの種類が 2、SID が _systemId、
    ''' TasuID が (code のキーID + ExtraId) Mod 22369621、ライセンス番号が lcode Mod 33554431 のとき True。
    ''' checkDate のときは期限が今日より前なら False。例外は出さない。
    ''' </summary>
    Friend Function chek(ByVal code As String, ByVal key As String, ByVal checkDate As Boolean) As Boolean
        Try
            If key Is Nothing OrElse code Is Nothing Then Return False
            ' Dashes and spaces are removed before the length check, so grouped or ungrouped input
            ' both work. The 36 characters split into six 6-character parts.
            Dim k As String = key.Replace("-", "").Replace(" ", "").Replace("O", "0").Replace("Z", "2").Replace("I", "1")
            If k.Length <> 36 Then Return False
            Dim parts(5) As String
            For i As Integer = 0 To 5
                parts(i) = k.Substring(i * 6, 6)
            Next
            Dim ls As New ixnono.LL.LCS2
            Dim hh As Integer, dk As Integer
            Dim ib As Date
            Dim ijd As Integer = ls.checkkyoutukeysys(parts, hh, dk, ib, False)
            If ijd < 0 Then Return False
            ' kidnuki throws on an invalid code. The outer Catch turns that into False.
            Dim kid As Long = CLng(kidnuki(code))
            ' With ExtraId 0, key ID 2000000000 requires a TasuID of 9103731. lcode 2147483647
            ' requires a license number of 63, because 64 * 33554431 = 2147483584. A non-numeric
            ' _systemId or lcode throws, and the Catch below returns False.
            If hh \ 10000000 = 2 And hh Mod 1000000 = CInt(_systemId) And dk = (kid + CLng(ExtraId)) Mod 22369621 And ijd = CLng(lcode) Mod 33554431 Then
                If checkDate AndAlso ib.CompareTo(checktoday(False)) < 0 Then Return False
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 36 文字の手動認証キーが今の NCode(coden)に対して期限内で正しければ、29 文字のキーと同じように
    ''' 認証済みにして保存し True。そうでなければ何も変えずに False。
    ''' </summary>
    Friend Function wrtkey(ByVal key As String) As Boolean
        ' coden is the NCode built when the registration was loaded, so the key is checked against
        ' this machine's current code.
        If Not chek(coden, key, True) Then Return False
        Dim tmp As String
        Try
            ' The ID is decrypted under the current _keyId before that key may be replaced. It is
            ' then encrypted again under the final key.
            tmp = Encryption.DecryptString(Me.proid, Me._keyId, False)
        Catch ex As System.Security.Cryptography.CryptographicException
            Return False
        End Try
        Me.checkd = True
        ' A new random key and key ID are created only when no positive random key is stored.
        ' Otherwise the existing _keyId is kept.
        If Me._randomKey = "" OrElse (CType(Me._randomKey, Integer) <= 0) Then
            Dim r As New System.Random()
            Me._randomKey = CStr(r.Next(99999))
            ' All-empty arguments make genkid read the current hardware and the new _randomKey, so
            ' the key ID is bound to this machine.
            Me._keyId = CStr(genkid("", "", "", "", "", "", "", "", "", False))
        End If
        Me.proid = Encryption.EncryptString(tmp, Me._keyId, False)
        ' proc is built from the work form, the same form used when the registration is checked at
        ' startup. That keeps proc and checkkey consistent.
        Dim tts() As String = toWorkId(tmp).Split("-"c)
        Me.proc = gencode(tts, Me.editon, Me._keyId)
        Me.checkkey = Encryption.EncryptString(calckey(Me.proc), Me._keyId, False)
        WriteRegistryString(Me.regpath, "ahon", "False", False)
        Me.CanMailChange = False
        ' This writes the updated fields. Nothing is written until every value above has been
        ' recalculated.
        wridat()
        Return True
    End Function
#End Region

#Region "ブラックリスト"
    ''' <summary>
    ''' "lcode,理由" の行のブラックリストファイルを読む(LicSys.LoadBKList と同じやり方)。file はプログラムの
    ''' フォルダーからの相対でもよい。pubKey(空なら nomalPubKey)で enc.kaizanC の署名が確かめられないとき、
    ''' 読めない行があるときは BFileNotf を立てる(chkBkList はどのIDも理由 31 で止める)。
    ''' </summary>
    Friend Sub LoadBKList(ByVal file As String, ByVal pubKey As String)
        Dim pib As String = pubKey
        If pib Is Nothing OrElse pib = "" Then
            pib = nomalPubKey
        End If
        Dim path As String = file
        Try
            If Not System.IO.Path.IsPathRooted(path) Then
                ' A relative name is resolved against the application folder rather than the
                ' current directory.
                path = System.IO.Path.Combine(My.Application.Info.DirectoryPath, file)
            End If
            ' The signature is checked before any line is read, so an unsigned file never changes
            ' BfList.
            If Not Encryption.kaizanC(path, pib) Then
                BFileNotf = True
                Exit Sub
            End If
            Dim l1 As New List(Of Integer)
            Dim l2 As New List(Of Integer)
            For Each line As String In System.IO.File.ReadAllLines(path)
                If line.Trim() = "" Then Continue For
                Dim data() As String = line.Split(","c)
                l1.Add(Convert.ToInt32(data(0).Trim()))
                ' A line without a comma, or with a non-integer field, throws here. The Catch then
                ' sets BFileNotf and leaves the earlier lists in place.
                l2.Add(Convert.ToInt32(data(1).Trim()))
            Next
            ' Both arrays are replaced together only after every line has been parsed, so lcodes
            ' and reasons stay at matching indexes.
            BfList = l1.ToArray()
            Bflist2 = l2.ToArray()
            BFileNotf = False
        Catch ex As Exception
            BFileNotf = True
        End Try
    End Sub

    ''' <summary>
    ''' lcode(MD5 の値、数の文字列)がブラックリストにあれば True で、reason に理由の番号を入れる。
    ''' 正しいブラックリストファイルが読めなかったときは理由 31 で True。setup の BkList にあるものは理由 32。
    ''' </summary>
    Friend Function chkBkList(ByVal lcode As String, ByRef reason As Integer) As Boolean
        ' This test comes first, so while BFileNotf is set every lcode is blocked, even one that
        ' is not a number.
        If BFileNotf Then
            reason = 31
            Return True
        End If
        Dim n As Integer
        ' A non-numeric lcode is not blocked by either list.
        If lcode Is Nothing OrElse Not Integer.TryParse(lcode.Trim(), n) Then Return False
        If BfList IsNot Nothing AndAlso Bflist2 IsNot Nothing Then
            ' Only indexes present in both arrays are scanned. The first match decides the reason.
            For i As Integer = 0 To Math.Min(BfList.Length, Bflist2.Length) - 1
                If BfList(i) = n Then
                    reason = Bflist2(i)
                    Return True
                End If
            Next
        End If
        ' The file's reasons take precedence. BkList gives reason 32 only when the file did not
        ' match.
        If BkList IsNot Nothing AndAlso Array.IndexOf(BkList, n) >= 0 Then
            reason = 32
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 理由の番号 n の文(_bkMessages)。その番号の文が空なら 0 番の文。"(n)" は呼ぶ側が付ける。
    ''' </summary>
    Friend Function bkMsgShow(ByVal n As Integer) As String
        If _bkMessages Is Nothing OrElse _bkMessages.Length = 0 Then Return ""
        ' For example, with five messages, n = 9 or a blank entry at n falls back to message 0. An
        ' empty array gives "".
        If n >= 0 AndAlso n < _bkMessages.Length AndAlso _bkMessages(n) IsNot Nothing AndAlso _bkMessages(n) <> "" Then
            Return _bkMessages(n)
        End If
        Return _bkMessages(0)
    End Function
#End Region

End Class
