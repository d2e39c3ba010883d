Imports Microsoft.Win32
'2.4.xxx
Public Class pwkikoku2
	''' <summary>
	''' True once mpassauth or henkan accepts a password, or whenever encryption is off (test and
	''' mpoff set it then). Reads, writes and master changes that use the "useauth" default check
	''' it.
	''' </summary>
	Dim auth As Boolean
	''' <summary>
	''' Master password kept after login. Its MD5 hex, not the text, is the key handed to enc for
	''' every entry.
	''' </summary>
	Dim opw As String
	Dim comp As String
	Dim sname As String
	Dim subkeyname As String = "memo"
	''' <summary>
	''' Loaded from EncDat by test(). When True, pwkioku stores values AES-encrypted; otherwise it
	''' stores them as plain text.
	''' </summary>
	Dim m_Enc As Boolean = True 'AESを使うか(デフォルト値)

#Region "旧プロパティ"
	'暗号化するかどうか
	Public Property Encx() As Boolean
		Get
			Return m_Enc
		End Get
		Set(ByVal Value As Boolean)
			Dim _old As Boolean = m_Enc
			' Once encryption is on, only a logged-in caller may change it. Turning it on from off
			' needs no login.
			If _old And Not auth Then Exit Property 'すでにON かつ 未認証なら変更できない
			m_Enc = Value
			Dim subkey As RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set") 'keyがあればそれを返し、なければキーを作成しそれを返す
			subkey.SetValue("EncDat", Value)
			'暗号化をする(OFF->ON)又はOFFにする(ON->OFF)
			If _old Xor Value Then
				' While EncChange is True, pwkiokure picks decryption by m_Enc Xor EncChange,
				' which is the old mode, and pwkioku writes in the new m_Enc mode. So mpassset("")
				' reads each entry the old way and rewrites it the new way under an empty master
				' password; going from ON to OFF, reads decrypt with opw and writes are plain.
				EncChange = True	'変更中だと知らせる
				mpassset("")	'暗号化に使うパスワードは空
				EncChange = False
			End If
			subkey.Close()
		End Set
	End Property
	'暗号化の状態を変更中であるか
	Dim EncChange As Boolean = False

#End Region

#Region "クラス関連"

	''' <summary>
	''' Every constructor sets the three registry path parts before test(), which needs them to find
	''' the set subkey.
	''' </summary>
	Public Sub New()
		comp = "commons"
		sname = "common"
		subkeyname = "memo"
		test()
	End Sub
	Public Sub New(ByVal compx As String)
		comp = compx
		sname = "common"
		subkeyname = "memo"
		test()
	End Sub
	Public Sub New(ByVal compx As String, ByVal snamex As String)
		comp = compx
		sname = snamex
		subkeyname = "memo"
		test()
	End Sub
	Public Sub New(ByVal compx As String, ByVal snamex As String, ByVal subkeynamex As String)
		comp = compx
		sname = snamex
		Me.subkeyname = subkeynamex
		test()
	End Sub
	''' <summary>
	''' On first use (no set subkey) it creates the subkey with EncDat and AESOK True and leaves
	''' m_Enc True and auth False, so the first mpassauth accepts any password. Otherwise it loads
	''' EncDat, and plain mode counts as logged in.
	''' </summary>
	Private Sub test()
		Dim subkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set", False)	'キーを開く
		If subkey Is Nothing Then
			subkey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set")
			subkey.SetValue("EncDat", True)
			subkey.SetValue("AESOK", True)
			subkey.Close()
			Exit Sub
		Else
			m_Enc = CBool(subkey.GetValue("EncDat", True))
			subkey.Close()
			If Not m_Enc Then auth = True
		End If
	End Sub

#End Region

#Region "パスワード関連"	'pwkiokuch,pwkiokure,pwkiokuls,pwkioku,pwkiokudel,mpassset,mpassauth,henkan

	''' <summary>'キーがtrueなら指定した番号で保存されているデータがある</summary>
	''' <param name="no">URL登録変数番号</param>
	''' <param name="notmd5">no で保存されているデータが暗号化されていなければ falseを返す</param>
	''' <returns>キーがtrueなら指定した番号で保存されているデータがある</returns>
	Public Function pwkiokuch(ByVal no As String, Optional ByVal notmd5 As Boolean = False) As Boolean

		' Each entry is a value pair under this key: "<no>key" holds the stored text and "<no>enc"
		' is a flag that the text is an MD5 hash.
		Dim key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname, False) 'キーを開く

		If key Is Nothing Then Exit Function 'キーがなければ、保存されていない

		Dim ps As String = CStr(key.GetValue(no & "key"))	'保存されてある数値
		' CBool(Nothing) is False, so a missing flag means the entry is not a hash.
		Dim md As Boolean = CBool(key.GetValue(no & "enc"))  'md5変換されてる？
		key.Close()
		' In VB string comparison Nothing equals "", so an empty stored value also counts as
		' absent and the default False is returned.
		If ps = Nothing Then Exit Function 'キーがから、保存されていない

		'で、あればTRUE、なければFALSE
		If Not notmd5 OrElse Not md Then Return True
		' Reached only when notmd5 is set and the entry is a hash.
		Return False

	End Function

	'指定した番号のデータを返す
	Public Function pwkiokure(ByVal no As String, Optional ByVal retmd5 As Boolean = False, Optional ByVal pw As String = "useauth", Optional ByVal aes As Boolean = True) As String

		Dim key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname, False) 'キーを開く
		If key Is Nothing Then Exit Function 'キーがなければ、保存されていない

		' "useauth" is a sentinel meaning "use the logged-in password". Without a login the
		' function returns Nothing before reading any entry.
		If pw = "useauth" Then
			If auth Then
				pw = opw
			Else
				key.Close()
				Exit Function
			End If
		End If
		Dim ps As String = CStr(key.GetValue(no & "key"))	'保存されてある数値
		Dim md As Boolean = CBool(key.GetValue(no & "enc"))  'md5変換されてる？
		key.Close()
		If ps = Nothing Then Exit Function 'キーがから、保存されていない

		'暗号化してだして、そうでなければそのまま
		Dim buf As String
		' Gives the mode the entries are in now. During an Encx change m_Enc already holds the new
		' mode, so the Xor flips it back to the old one.
		If m_Enc Xor EncChange Then
			Try
				' A wrong password makes decryption throw, and that is reported as Nothing, the
				' same as a missing entry. aes False selects the older cipher, which henkan uses
				' to read unconverted values.
				buf = enc.DecryptString(ps, enc.GetMD5Hash(pw), aes)
			Catch
				Return Nothing
			End Try
		Else
			buf = ps
		End If
		'でも、ハッシュにしてあるならそのまま返せない
		If md Then
			' Hashed entries come back only when the caller asks for the hash. For plain entries,
			' retmd5 hashes the decrypted text on the spot, so either kind can be compared as a
			' hash.
			If Not retmd5 Then
				Return Nothing
			Else
				'md5のままひっぱってくる
				Return buf
			End If
		ElseIf retmd5 Then
			'中身がハッシュじゃないけど、ハッシュを返せ夜なんて
			'その場でハッシュに変えて返す
			Return enc.GetMD5Hash(buf)
		Else
			'中身がハッシュじゃないんで呼び出しも普通
			Return buf
		End If

	End Function

	'すべての要素を捜す
	Public Function pwkiokuls(Optional ByVal noretmd5 As Boolean = False) As String()

		Dim key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname, False) 'キーを開く
		If key Is Nothing Then Exit Function 'キーがなければ、保存されていない

		Dim i, ended As Integer
		Dim na As String() = key.GetValueNames()
		Dim a As String() = Nothing

		' Returns Nothing for a key with no values. It also returns Nothing when no name matches,
		' since a is created only on the first match.
		If key.ValueCount = 0 Then key.Close() : Exit Function '要素がなければ、保存されていない

		For i = 0 To key.ValueCount - 1
			' Names shorter than three characters cannot end in "key". The suffix check below
			' strips those three characters to get the id, e.g. "akey" becomes "a".
			If na(i).Length < 3 Then Continue For 'keyではない

			' With noretmd5, ids whose "<no>enc" flag is True are left out. A missing flag reads
			' as False, so those entries stay in.
			If na(i).Substring(na(i).Length - 3) = "key" AndAlso _
				(Not noretmd5 Or (noretmd5 And Not CBool(key.GetValue(na(i).Substring(0, na(i).Length - 3) & "enc")))) Then
				ReDim Preserve a(ended)
				a(ended) = na(i).Substring(0, na(i).Length - 3)
				ended += 1
			End If
		Next
		key.Close()
		Return a

	End Function

	'設定する
	Public Sub pwkioku(ByVal no As String, ByVal key As String, Optional ByVal MD5Key As Boolean = False, Optional ByVal pw As String = "useauth")
		Dim subkey As RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname) 'キーを開く

		' The default call without a login returns having written nothing. An explicit pw writes
		' without any login, and mpassset and henkan use this to store entries under the new
		' password.
		If pw = "useauth" Then
			If Not auth Then subkey.Close() : Exit Sub
			pw = opw
		End If
		Dim st As String
		If m_Enc Then
			' New values are always written with AES, even when they were read with the older
			' cipher.
			st = enc.EncryptString(key, enc.GetMD5Hash(pw), True)
		Else
			st = key
		End If
		subkey.SetValue(no & "key", st)
		' MD5Key is only recorded as a flag and the value is not hashed here, so callers pass text
		' they have already hashed.
		subkey.SetValue(no & "enc", MD5Key)
		subkey.Close()
	End Sub
	'本当は、設置場所の番号ごとで削除可能不可能の場合あり(例 メール転送)
	Public Sub pwkiokudel(ByVal no As String, Optional ByVal noauth As Boolean = False)

		'削除する資格があるか
		If auth Or noauth Then
			' noauth lets a caller delete without a login. DeleteValue with False ignores values
			' that are already gone.
			Dim subkey As RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname)

			subkey.DeleteValue(no & "key", False)
			subkey.DeleteValue(no & "enc", False)
			subkey.Close()
		End If

	End Sub

	'マスターパスワードをセットする
	Public Function mpassset(ByVal pw As String) As Boolean
		' Needs a login, and returns False without touching the store when encryption is off and
		' no Encx change is under way. Otherwise it stores MD5 of MD5 of pw as the verifier and
		' rewrites every entry under pw. opw changes only at the end, because the rereads need the
		' old password.
		If auth Then
			'暗号化のON/OFFがない、出ないなら実行中止
			If Not (EncChange Or m_Enc) Then Return False

			Dim subkey As RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set")
			subkey.SetValue("mpass", enc.GetMD5Hash(enc.GetMD5Hash(pw)))
			subkey.SetValue("AESOK", True)
			subkey.Close()

			Dim lk() As String = pwkiokuls(False)
			If lk IsNot Nothing Then
				For Each s As String In lk
					'一般でいけるなら
					Dim st As String = pwkiokure(s, False, opw)
					'すでにMD5なら、戻してみる
					If st = Nothing Then
						' A hashed entry gives Nothing on the plain read, so it is read again as a
						' hash and rewritten with its flag kept. An entry that fails both reads is
						' left unchanged.
						st = pwkiokure(s, True, opw)
						If st IsNot Nothing Then pwkioku(s, st, True, pw)
					Else
						pwkioku(s, st, False, pw)
					End If
				Next
			End If

			opw = pw
			Return True
		End If
		Return False
	End Function

	'マスターパスワードチェック
	'そこに設置されたマスターパスワードのハッシュと入力された内容のハッシュを比べる
	Public Function mpassauth(ByVal pw As String) As Boolean
		Dim aesok As Boolean
		Dim subkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set", False)
		'なければAESはまだ使えないことの証明
		If subkey Is Nothing Then
			' Without a set subkey the store was never set up: the password is accepted as given
			' and becomes the session password, and no verifier is written.
			subkey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set")
			subkey.SetValue("AESOK", True)
			subkey.Close()
			auth = True
			opw = pw
			Return True
		Else
			' A missing AESOK reads as False, and henkan converts such a store and logs in.
			aesok = CBool(subkey.GetValue("AESOK", False))
			Dim s As String = CStr(subkey.GetValue("mpass"))
			subkey.Close()
			'旧式パスワードの場合
			If Not aesok Then Return Me.henkan(pw, True)

			'があればmd5...
			If s = Nothing OrElse s = enc.GetMD5Hash(enc.GetMD5Hash(pw)) Then
				' An empty or missing verifier accepts any password; otherwise the double MD5 of
				' pw must match.
				auth = True
				opw = pw
				Return True
			End If
		End If
		Return False
	End Function

	'今のパスワードをaesに変換する
	Public Function henkan(ByVal pw As String, ByVal login As Boolean) As Boolean
		' Old stores keep a single MD5 of the password as verifier and hold values in the older
		' cipher. On a match, it writes the double-MD5 verifier and AESOK, then rereads each entry
		' with aes False and rewrites it through pwkioku, which writes AES.
		Dim subkey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set", False)
		'なければAESの変換は必要ないためTrueを返す
		If subkey Is Nothing Then
			' login decides whether success also starts a session; without it only the store is
			' converted.
			If login Then
				subkey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set")
				subkey.SetValue("AESOK", True)
				subkey.Close()
				auth = True
				opw = pw
			End If
			Return True
		Else
			'もし、Encryptをつかわないと決めているのなら、AESに変換する必要はない(すでにされている)
			If Not m_Enc Then subkey.Close() : Return True
			Dim s As String = CStr(subkey.GetValue("mpass"))
			subkey.Close()
			'Strutureでmpassがnullならmd5の確認は必要ないため（既定値がmd5ではないため）
			If s = Nothing OrElse s = enc.GetMD5Hash(pw) Then
				' A missing verifier also passes here, so any password converts such a store.
				subkey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\set")
				subkey.SetValue("mpass", enc.GetMD5Hash(enc.GetMD5Hash(pw)))
				subkey.SetValue("AESOK", True)
				subkey.Close()
				'すべて読み込んでAES化
				Dim lk() As String = pwkiokuls(False)
				If lk IsNot Nothing Then
					For Each s In lk
						'一般でいけるなら
						Dim st As String = pwkiokure(s, False, pw, False)
						'すでにMD5なら、戻してみる
						If st = Nothing Then
							st = pwkiokure(s, True, pw, False)
							If st IsNot Nothing Then pwkioku(s, st, True, pw)
						Else
							pwkioku(s, st, False, pw)
						End If
					Next
				End If
				If login Then
					opw = pw : auth = True
				End If
				Return True
			End If
		End If
		Return False
	End Function

	'マスターパスワードオフ(復号化に使わない)
	Public Sub mpoff()
		' opw becomes the MD5 hex of the empty string rather than the old password. Plain mode
		' stays logged in because it needs no password.
		auth = False
		opw = enc.GetMD5Hash("")
		If Not m_Enc Then auth = True
	End Sub

#End Region

End Class
