Imports Microsoft.Win32

''' <summary>
''' Keeps per-key secrets under HKCU Software\comp\sname\memo, each entry stored as a value pair:
''' "&lt;no&gt;key" holds the ciphertext and "&lt;no&gt;enc" says whether the stored plaintext is
''' already an MD5 hash. mpassauth, or henkan during migration, checks the master password, then
''' sets the shared auth flag and keeps that password in opw. pwkiokure, pwkioku and pwkiokudel
''' depend on that state when their pw argument is left at "useauth". mpassset and henkan read every
''' listed entry with the old password and write it again with the new one. mpoff ends the session.
''' </summary>
Public Class pwkikoku
	'ログイン時にOKならtrue
	Private Shared auth As Boolean
	'IPWを保存
	Private Shared opw As String

	''' <summary>
	''' パスワード記憶されているか確認
	''' </summary>
	''' <param name="no">キー</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <param name="notmd5">暗号化されたIDを認める場合false</param>
	''' <returns>存在する場合true</returns>
	Public Shared Function pwkiokuch(ByVal no As String, Optional ByVal comp As String = "commons", _
	 Optional ByVal sname As String = "common", Optional ByVal notmd5 As Boolean = False) As Boolean
		Dim IDkey As String
		Dim IDenc As Boolean
		Dim regkey2 As RegistryKey

		' The key is opened read-only, and a missing memo subkey means nothing has been stored for
		' this app.
		regkey2 = My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\" & comp & "\" & sname & "\memo", False)

		If regkey2 Is Nothing Then
			Return False
		End If

		' A missing "enc" value converts to False, so an entry without the flag counts as plain
		' text.
		IDkey = CType(regkey2.GetValue(no & "key"), String)
		IDenc = CType(regkey2.GetValue(no & "enc"), Boolean)
		regkey2.Close()
		' In VB a string compared with Nothing equals "", so an empty stored value is treated as
		' absent.
		If IDkey = Nothing Then
			Return False
		End If

		' With notmd5 set, only entries whose enc flag is False count; an entry stored as a hash
		' returns False.
		If notmd5 Then
			If IDenc Then
				Return False
			Else
				Return True
			End If
		Else
			Return True
		End If
	End Function
	''' <summary>
	''' パスワードを取り出す。
	''' </summary>
	''' <param name="no">キー</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <param name="retmd5">MD5ハッシュを取り出す</param>
	''' <param name="pw">認証用パスワード</param>
	''' <param name="aes">暗号化にはAESを使用</param>
	''' <returns>パスワード</returns>
	Public Shared Function pwkiokure(ByVal no As String, Optional ByVal comp As String = "commons", _
		Optional ByVal sname As String = "common", Optional ByVal retmd5 As Boolean = False, _
		 Optional ByVal pw As String = "useauth", Optional ByVal aes As Boolean = True) As String
		Dim IDkey, IDnom As String
		Dim IDenc As Boolean
		Dim regkey2 As RegistryKey

		regkey2 = My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\" & comp & "\" & sname & "\memo", False)

		If regkey2 Is Nothing Then
			Return Nothing
		End If
		'認証パスワード
		If pw = "useauth" Then
			' "useauth" is a marker value meaning "use the logged-in master password". Without a
			' login the method closes the key and returns Nothing.
			If auth Then
				pw = opw
			Else
				regkey2.Close()
				Return Nothing
			End If
		End If

		IDkey = CType(regkey2.GetValue(no & "key"), String)
		IDenc = CType(regkey2.GetValue(no & "enc"), Boolean)
		regkey2.Close()
		If IDkey = Nothing Then
			Return Nothing
		End If
		Try
			' The decryption key is the MD5 of the password, and aes selects the cipher mode. Any
			' exception, such as a wrong password, ends in Nothing.
			IDnom = enc.DecryptString(IDkey, enc.GetMD5Hash(pw), aes)
		Catch ex As Exception
			Return Nothing
		End Try


		' An entry stored as a hash comes back only when retmd5 is set. A plain entry returns its
		' plaintext, or the MD5 of that plaintext when retmd5 is set, so asking for a hash always
		' yields one.
		If IDenc And Not retmd5 Then
			Return Nothing
		ElseIf IDenc And retmd5 Then
			Return IDnom
		ElseIf Not IDenc And Not retmd5 Then
			Return IDnom
		ElseIf Not IDenc And retmd5 Then
			Return enc.GetMD5Hash(IDnom)
		End If
		Return Nothing
	End Function
	''' <summary>
	''' パスワードを記憶されているキーを取り出す。
	''' </summary>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <param name="noretmd5">MD5ハッシュ記憶のキーを取り除く</param>
	''' <returns>キー一覧</returns>
	Public Shared Function pwkiokuls(Optional ByVal comp As String = "commons", _
	 Optional ByVal sname As String = "common", Optional ByVal noretmd5 As Boolean = False) As String()
		Dim allkey As String()
		Dim regkey2 As RegistryKey
		Dim ky As String()

		regkey2 = My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\" & comp & "\" & sname & "\memo", False)

		If regkey2 Is Nothing Then
			Return Nothing
		End If

		' The loop takes its bound from ValueCount and indexes the names array.
		ky = regkey2.GetValueNames
		Dim ln As Integer = 0
		allkey = Nothing

		For i As Integer = 0 To regkey2.ValueCount - 1
			If ky(i).Length < 3 Then
				Continue For
			End If
			' Only names ending in "key" count, with the suffix stripped; for example "mail1key"
			' gives "mail1".
			If ky(i).Substring(ky(i).Length - 3) = "key" Then
				' With noretmd5 set, entries whose enc flag is True are dropped. A missing flag
				' converts to False, so that entry is kept.
				If Not noretmd5 Or (noretmd5 And Not CBool(regkey2.GetValue(ky(i).Substring(0, ky(i).Length - 3) & "enc"))) Then
					' The array grows by one slot for each match.
					ReDim Preserve allkey(ln)
					allkey(ln) = ky(i).Substring(0, ky(i).Length - 3)
					ln += 1
				End If
			End If
		Next
		regkey2.Close()
		' Returns Nothing rather than an empty array when no entry matches or the subkey is
		' missing, so callers check IsNot Nothing.
		Return allkey
	End Function
	''' <summary>
	''' パスワードを登録
	''' </summary>
	''' <param name="no">キー</param>
	''' <param name="key">パスワードまたはオンのMD5ハッシュ値</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <param name="MD5Key">true：記憶する値がMD5ハッシュ値　false：キーをAESで暗号化して登録</param>
	''' <param name="pw">認証に使用するパスワード</param>
	Public Shared Sub pwkioku(ByVal no As String, ByVal key As String, Optional ByVal comp As String = "commons", _
	 Optional ByVal sname As String = "common", Optional ByVal MD5Key As Boolean = False, Optional ByVal pw As String = "useauth")
		Dim IDkey As String
		Dim regkey2 As RegistryKey

		' CreateSubKey creates the memo path if needed and opens it writable.
		regkey2 = My.Computer.Registry.CurrentUser.CreateSubKey( _
			"Software\" & comp & "\" & sname & "\memo")

		' Same "useauth" rule as pwkiokure: with no login, nothing is written.
		If pw = "useauth" Then
			If auth Then
				pw = opw
			Else
				regkey2.Close()
				Exit Sub
			End If
		End If

		' Writing always uses AES mode with the MD5 of the password as the key. MD5Key goes into
		' the "enc" flag unchanged.
		IDkey = enc.EncryptString(key, enc.GetMD5Hash(pw), True)
		regkey2.SetValue(no & "key", IDkey)
		regkey2.SetValue(no & "enc", MD5Key)
		regkey2.Close()
	End Sub
	''' <summary>
	''' パスワードを削除
	''' </summary>
	''' <param name="no">キー</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <param name="noauth">認証パスワードがなくても削除</param>
	Public Shared Sub pwkiokudel(ByVal no As String, Optional ByVal comp As String = "commons", _
	 Optional ByVal sname As String = "common", Optional ByVal noauth As Boolean = False)
		Dim regkey1 As RegistryKey

		' Deletion needs a login unless noauth is set. DeleteValue with False does not throw when
		' a value is already missing.
		If auth Or noauth Then
			regkey1 = My.Computer.Registry.CurrentUser.CreateSubKey( _
				"Software\" & comp & "\" & sname & "\memo")
			regkey1.DeleteValue(no & "key", False)
			regkey1.DeleteValue(no & "enc", False)
			regkey1.Close()
		End If
	End Sub
	''' <summary>
	''' パスワードを更新
	''' </summary>
	''' <param name="pw">新しいパスワード</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <returns>ログイン中の場合true</returns>
	Public Shared Function mpassset(ByVal pw As String, Optional ByVal comp As String = "commons", _
		Optional ByVal sname As String = "common") As Boolean
		Dim ky() As String
		Dim str, k As String
		Dim regkey1 As RegistryKey
		Dim rnd As Random
		' Works only while logged in; otherwise it returns False and changes nothing.
		If auth Then
			regkey1 = My.Computer.Registry.CurrentUser.CreateSubKey( _
			"Software\" & comp & "\" & sname & "\memo\set")
			rnd = New Random
			' The verifier is a five-digit random prefix (42 becomes "00042") followed by the SHA1
			' of the new password, encrypted with the new password itself. mpassauth skips the
			' first 5 characters.
			regkey1.SetValue("mpass", enc.EncryptString(rnd.Next(99999).ToString("D5") + enc.GetSHA1Hash(pw), pw, True))
			' These flags send later mpassauth calls to the AES branch.
			regkey1.SetValue("AESOK", True)
			regkey1.SetValue("NewPassword", True)
			regkey1.Close()
			'ファイル全体を更新する
			ky = pwkikoku.pwkiokuls(comp, sname, False)
			If ky IsNot Nothing Then
				For Each k In ky
					' The entry is read with opw, which still holds the old password until the end
					' of this method. A plain read that yields Nothing is retried in hash mode and
					' then saved with MD5Key True.
					str = pwkikoku.pwkiokure(k, comp, sname, False, opw, True)
					If str = Nothing Then
						str = pwkikoku.pwkiokure(k, comp, sname, True, opw, True)
						If str IsNot Nothing Then pwkikoku.pwkioku(k, str, comp, sname, True, pw)
					Else
						pwkikoku.pwkioku(k, str, comp, sname, False, pw)
					End If
				Next
			End If
			' The shared password changes only after every entry has been rewritten, because the
			' reads above depend on the old one.
			opw = pw
			Return True
		Else
			Return False
		End If
	End Function
	''' <summary>
	''' パスワードの確認
	''' </summary>
	''' <param name="pw">新しいパスワード</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <returns>一致の場合true</returns>
	Public Shared Function mpassauth(ByVal pw As String, Optional ByVal comp As String = "commons", _
		Optional ByVal sname As String = "common") As Boolean
		Dim mpass As String
		Dim aesok As Boolean
		Dim NewPw As Boolean
		Dim regkey1 As RegistryKey
		Dim sha1 As String
		regkey1 = My.Computer.Registry.CurrentUser.OpenSubKey( _
			"Software\" & comp & "\" & sname & "\memo\set", False)
		' With no set subkey (first run), the method creates it with an empty verifier and logs in
		' with whatever password is given.
		If regkey1 Is Nothing Then
			regkey1 = My.Computer.Registry.CurrentUser.CreateSubKey( _
			"Software\" & comp & "\" & sname & "\memo\set")
			regkey1.SetValue("AESOK", True)
			regkey1.SetValue("NewPassword", True)
			regkey1.SetValue("mpass", "")
			regkey1.Close()
			auth = True
			opw = pw
			Return True
		End If

		' Flags that are absent default to False.
		aesok = CBool(regkey1.GetValue("AESOK", False))
		NewPw = CBool(regkey1.GetValue("NewPassword", False))
		mpass = CType(regkey1.GetValue("mpass"), String)
		regkey1.Close()
		'変換されていない場合　MD5をAESライクへ変換
		If Not aesok Then
			' Legacy data (AESOK not set) is migrated by henkan, which also logs in on success.
			Return henkan(pw, True, comp, sname)
		End If
		'AESモード
		If NewPw And mpass <> Nothing Then
			Try
				' A wrong password normally raises CryptographicException, which returns False.
				sha1 = enc.DecryptString(mpass, pw, True)
				' The five-digit random prefix is dropped before the SHA1 values are compared.
				If sha1.Substring(5) = enc.GetSHA1Hash(pw) Then
					auth = True
					opw = pw
					Return True
				Else
					Return False
				End If
			Catch ex As System.Security.Cryptography.CryptographicException
				Return False
			End Try
			'旧モード
		Else
			' In the old mode an empty verifier accepts any password; otherwise the double MD5 of
			' the password must match.
			If mpass = Nothing Or mpass = enc.GetMD5Hash(enc.GetMD5Hash(pw)) Then
				auth = True
				opw = pw
				Return True
			Else
				Return False
			End If
		End If

	End Function
	''' <summary>
	''' MD5モードからAESモードに変換
	''' </summary>
	''' <param name="pw">パスワード</param>
	''' <param name="login">ログインする場合true</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <returns>True変換を行った　False変換失敗</returns>
	Public Shared Function henkan(ByVal pw As String, ByVal login As Boolean, Optional ByVal comp As String = "commons", _
		Optional ByVal sname As String = "common") As Boolean
		Dim mpass As String
		Dim regkey1 As RegistryKey
		Dim ky() As String
		Dim str, k As String
		regkey1 = My.Computer.Registry.CurrentUser.OpenSubKey( _
			"Software\" & comp & "\" & sname & "\memo\set", False)

		' With no set subkey, the method marks AESOK and logs in when login is True. It returns
		' True either way.
		If regkey1 Is Nothing Then
			If login Then
				regkey1 = My.Computer.Registry.CurrentUser.CreateSubKey( _
			"Software\" & comp & "\" & sname & "\memo\set")
				regkey1.SetValue("AESOK", True)
				regkey1.Close()
				auth = True
				opw = pw
			End If
			Return True
		End If

		mpass = CType(regkey1.GetValue("mpass"), String)
		regkey1.Close()
		' The legacy verifier is the single MD5 of the password, and an empty verifier accepts any
		' password.
		If mpass = Nothing Or mpass = enc.GetMD5Hash(pw) Then
			regkey1 = My.Computer.Registry.CurrentUser.CreateSubKey( _
			"Software\" & comp & "\" & sname & "\memo\set")
			' The verifier is rewritten as a double MD5 with NewPassword False, so later checks
			' use the old-mode branch of mpassauth.
			regkey1.SetValue("mpass", enc.GetMD5Hash(enc.GetMD5Hash(pw)))
			regkey1.SetValue("AESOK", True)
			regkey1.SetValue("NewPassword", False)
			regkey1.Close()
			'MD5→AES
			'ファイル全体を更新する
			ky = pwkikoku.pwkiokuls(comp, sname, False)
			If ky IsNot Nothing Then
				For Each k In ky
					' Entries are read with aes False (the legacy cipher), and pwkioku writes them
					' back in AES mode.
					str = pwkikoku.pwkiokure(k, comp, sname, False, pw, False)
					If str = Nothing Then
						str = pwkikoku.pwkiokure(k, comp, sname, True, pw, False)
						If str IsNot Nothing Then pwkikoku.pwkioku(k, str, comp, sname, True, pw)
					Else
						pwkikoku.pwkioku(k, str, comp, sname, False, pw)
					End If
				Next
			End If
			' A login happens only when it was asked for.
			If login Then
				opw = pw
				auth = True
			End If
			Return True
		Else
			' A wrong password returns False and leaves the registry unchanged.
			Return False
		End If
	End Function
	''' <summary>
	''' ログアウトする
	''' </summary>
	Public Shared Sub mpoff()
		' Clearing auth makes every "useauth" call return Nothing or do nothing until the next
		' successful mpassauth.
		auth = False
		opw = enc.GetMD5Hash("")
	End Sub
End Class
