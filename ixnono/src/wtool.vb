Imports Microsoft.Win32

''' <summary>
''' Gathers Windows helpers. A second secret store under Software\comp\sname\memory uses the same
''' "&lt;no&gt;key"/"&lt;no&gt;enc" value pairs as pwkikoku, but encrypts with a fixed key taken
''' from a type name and needs no login state. A toolbar theme number is saved as the "Th" value by
''' sevetheme, then read back and applied through ToolStripManager by themel, while settheme applies
''' the same mapping without saving. Other members check the administrator role, start processes
''' with the "runas" verb, and turn error codes into text with FormatMessage.
''' </summary>
Public Class wtool

	''' <summary>
	''' FormatMessage source flags. FROM_HMODULE searches the module passed as lpSource, and
	''' FROM_SYSTEM searches the system message table.
	''' </summary>
	Const FORMAT_MESSAGE_FROM_HMODULE As Integer = 2048
	Const FORMAT_MESSAGE_FROM_SYSTEM As Integer = 4096

	''' <summary>
	''' Codes from 2100 to 2999 are network errors whose text lives in netmsg.dll rather than in the
	''' system table.
	''' </summary>
	Const NERR_BASE As Integer = 2100
	Const MAX_NERR As Integer = 2999

	''' <summary>
	''' Loads a module only so its resources can be read, without running its code.
	''' </summary>
	Const LOAD_LIBRARY_AS_DATAFILE As Integer = &H2
	Private Declare Function LoadLibraryEx Lib "kernel32" Alias "LoadLibraryExA" _
	 (ByVal lpLibFileName As String, ByVal hFile As Integer, ByVal dwFlags As Integer) As IntPtr
	Private Declare Function FreeLibrary Lib "kernel32" _
	 (ByVal hLibModule As IntPtr) As Integer
	Private Declare Sub lstrcpyW Lib "kernel32" _
	 (ByVal dest As Object, ByVal src As Object)
	Private Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" _
	 (ByVal dwFlags As Integer, ByVal lpSource As Integer, ByVal dwMessageId As Integer, _
	  ByVal dwLanguageId As Integer, ByVal lpBuffer As System.Text.StringBuilder, ByVal nSize As Integer _
	   , ByRef Arguments As IntPtr) As Integer

	''' <summary>
	''' パスワード記憶されているか確認
	''' </summary>
	''' <param name="no">キー</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <param name="notmd5">MD5ハッシュを認める場合false</param>
	''' <returns>存在する場合true</returns>
	Public Shared Function pwkiokuch(ByVal no As String, Optional ByVal comp As String = "commons", _
 Optional ByVal sname As String = "common", Optional ByVal notmd5 As Boolean = False) As Boolean
		Dim IDkey As String
		Dim IDenc As Boolean
		Dim regkey2 As RegistryKey

		' Uses the "memory" subkey, which is separate from pwkikoku's "memo", so entries are not
		' shared between the two classes.
		regkey2 = My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\" & comp & "\" & sname & "\memory", False)

		If regkey2 Is Nothing Then
			Return False
		End If

		IDkey = CType(regkey2.GetValue(no & "key"), String)
		IDenc = CType(regkey2.GetValue(no & "enc"), Boolean)
		regkey2.Close()
		' An empty or missing ciphertext counts as no entry, because "" equals Nothing in VB
		' string comparison.
		If IDkey = Nothing Then
			Return False
		End If

		' With notmd5 set, entries flagged as hashes are reported as absent.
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
	''' パスワードを取り出す
	''' </summary>
	''' <param name="no">キー</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	''' <param name="retmd5">MD5ハッシュを取り出す</param>
	''' <returns>パスワード</returns>
	Public Shared Function pwkiokure(ByVal no As String, Optional ByVal comp As String = "commons", _
 Optional ByVal sname As String = "common", Optional ByVal retmd5 As Boolean = False) As String
		Dim IDkey, IDnom As String
		Dim IDenc As Boolean
		Dim regkey2 As RegistryKey

		regkey2 = My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\" & comp & "\" & sname & "\memory", False)

		If regkey2 Is Nothing Then
			Return Nothing
		End If

		IDkey = CType(regkey2.GetValue(no & "key"), String)
		IDenc = CType(regkey2.GetValue(no & "enc"), Boolean)
		regkey2.Close()
		If IDkey = Nothing Then
			Return Nothing
		End If
		' The decryption key is the full name of the RegistryKey type, with the non-AES mode.
		' Exceptions from DecryptString are not caught here and reach the caller.
		IDnom = enc.DecryptString(IDkey, GetType(Microsoft.Win32.RegistryKey).ToString, False)

		' Same result table as pwkikoku: a hash-stored entry comes back only for retmd5, and a
		' plain entry is hashed when retmd5 is set.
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
	''' <param name="noretmd5">MD5ハッシュ記憶のキーを含めない</param>
	''' <returns>キー一覧</returns>
	Public Shared Function pwkiokuls(Optional ByVal comp As String = "commons", _
	 Optional ByVal sname As String = "common", Optional ByVal noretmd5 As Boolean = False) As String()
		Dim allkey As String()
		Dim regkey2 As RegistryKey
		Dim ky As String()

		regkey2 = My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\" & comp & "\" & sname & "\memory", False)

		If regkey2 Is Nothing Then
			Return Nothing
		End If

		ky = regkey2.GetValueNames
		Dim ln As Integer = 0
		allkey = Nothing

		For i As Integer = 0 To regkey2.ValueCount - 1
			If ky(i).Length < 3 Then
				Continue For
			End If
			If ky(i).Substring(ky(i).Length - 3) = "key" Then
				' With noretmd5 set, names whose "enc" flag is True are skipped. A missing flag
				' converts to False, so that name is kept.
				If Not noretmd5 Or (noretmd5 And Not CBool(regkey2.GetValue(ky(i).Substring(0, ky(i).Length - 3) & "enc"))) Then
					ReDim Preserve allkey(ln)
					allkey(ln) = ky(i).Substring(0, ky(i).Length - 3)
					ln += 1
				End If
			End If
		Next
		regkey2.Close()
		' Nothing, not an empty array, when no name ends in "key".
		Return allkey
	End Function
	Public Shared Sub pwkioku(ByVal no As String, ByVal key As String, Optional ByVal comp As String = "commons", _
 Optional ByVal sname As String = "common", Optional ByVal MD5Key As Boolean = False)
		Dim IDkey As String
		Dim regkey2 As RegistryKey

		regkey2 = My.Computer.Registry.CurrentUser.CreateSubKey( _
			"Software\" & comp & "\" & sname & "\memory")

		' Encrypts with the same fixed type-name key and non-AES mode that pwkiokure expects.
		' Entries written here cannot be read by pwkikoku's methods.
		IDkey = enc.EncryptString(key, GetType(Microsoft.Win32.RegistryKey).ToString, False)
		regkey2.SetValue(no & "key", IDkey)
		regkey2.SetValue(no & "enc", MD5Key)
		regkey2.Close()
	End Sub
	Public Shared Sub pwkiokudel(ByVal no As String, Optional ByVal comp As String = "commons", _
 Optional ByVal sname As String = "common")
		Dim regkey1 As RegistryKey
		' No login is needed. CreateSubKey makes the path if it is missing, and DeleteValue with
		' False ignores values that are already gone.
		regkey1 = My.Computer.Registry.CurrentUser.CreateSubKey( _
		   "Software\" & comp & "\" & sname & "\memory")
		regkey1.DeleteValue(no & "key", False)
		regkey1.DeleteValue(no & "enc", False)
		regkey1.Close()
	End Sub
	''' <summary>
	''' ウインドウスタイルを維持する
	''' </summary>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	Public Shared Sub themel(Optional ByVal comp As String = "commons", _
 Optional ByVal sname As String = "common")
		Dim regkey1 As RegistryKey
		Dim no As Integer

		regkey1 = My.Computer.Registry.CurrentUser.OpenSubKey( _
					   "Software\" & comp & "\" & sname, False)

		' Creates the app key when it is missing and reopens it read-only, so the GetValue below
		' always has a key to read.
		If regkey1 Is Nothing Then
			regkey1 = My.Computer.Registry.CurrentUser.CreateSubKey( _
		  "Software\" & comp & "\" & sname)
			regkey1.Close()
			regkey1 = My.Computer.Registry.CurrentUser.OpenSubKey( _
					   "Software\" & comp & "\" & sname, False)
		End If

		' Theme 0 is used when "Th" has never been saved.
		no = CInt(regkey1.GetValue("Th", 0))
		regkey1.Close()
		' Mapping: 0 is the Professional renderer with visual styles, 1 is Professional without
		' them, 2 is System with them, and 3 is System without them. For example, Th=2 gives the
		' System renderer with VisualStylesEnabled True. Any other number leaves the current
		' settings unchanged.
		Select Case no
			Case 0
				'Office2003 Style
				ToolStripManager.RenderMode = ToolStripManagerRenderMode.Professional
				vstx(True)

			Case 1
				'office2003クラシック
				ToolStripManager.RenderMode = ToolStripManagerRenderMode.Professional
				vstx(False)
			Case 2
				'Visual Style
				ToolStripManager.RenderMode = ToolStripManagerRenderMode.System
				vstx(True)
			Case 3
				'Std
				ToolStripManager.RenderMode = ToolStripManagerRenderMode.System
				vstx(False)
		End Select
	End Sub
	''' <summary>
	''' ツールバーの設定
	''' </summary>
	''' <param name="no">テーマ番号</param>
	''' <param name="comp">会社名</param>
	''' <param name="sname">ソフト名</param>
	Public Shared Sub sevetheme(ByVal no As Integer, Optional ByVal comp As String = "commons", _
	 Optional ByVal sname As String = "common")
		Dim regkey1 As RegistryKey

		' Only saves the number. It takes effect at the next themel call, or right away if the
		' caller also calls settheme.
		regkey1 = My.Computer.Registry.CurrentUser.CreateSubKey( _
			"Software\" & comp & "\" & sname)
		regkey1.SetValue("Th", no)
		regkey1.Close()
	End Sub

	''' <summary>
	''' Applies a theme number right away with the same mapping as themel, without saving it.
	''' </summary>
	Public Shared Sub settheme(ByVal no As Integer)
		Select Case no
			Case 0
				'Office2003 Style
				ToolStripManager.RenderMode = ToolStripManagerRenderMode.Professional
				vstx(True)

			Case 1
				'office2003クラシック
				ToolStripManager.RenderMode = ToolStripManagerRenderMode.Professional
				vstx(False)
			Case 2
				'Visual Style
				ToolStripManager.RenderMode = ToolStripManagerRenderMode.System
				vstx(True)
			Case 3
				'Std
				ToolStripManager.RenderMode = ToolStripManagerRenderMode.System
				vstx(False)
		End Select
	End Sub
	''' <summary>
	''' ビジュアルスタイル用
	''' </summary>
	''' <param name="vson"></param>
	Public Shared Sub vstx(ByVal vson As Boolean)
		ToolStripManager.VisualStylesEnabled = vson
	End Sub
	''' <summary>
	''' このプロセスは管理者権限で実行されているか？
	''' </summary>
	''' <returns></returns>
	Public Shared Function IsAdmin() As Boolean

		' Binds My.User to the current Windows identity so that the role check below tests that
		' account against the built-in Administrators role.
		My.User.InitializeWithWindowsUser()
		Return My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator)

	End Function
	''' <summary>
	''' 管理者権限でアプリケーションを起動する。
	''' </summary>
	''' <param name="filename">起動するアプリケーションの場所を特定するパス</param>
	''' <param name="workdir">アプリケーションが実行されるディレクトリの完全なパス</param>
	''' <param name="cmdopt">コマンドラインオプション</param>
	''' <returns>起動できたか？</returns>
	Public Shared Function StartAdmin(ByVal filename As String, ByVal workdir As String, ByVal cmdopt As String) As Boolean
		' The "runas" verb is honoured only through shell execution, so UseShellExecute must stay
		' True.
		Dim pinfo As New ProcessStartInfo()
		'ProcessStartInfoのプロパティを設定
		'Shellを使う
		pinfo.UseShellExecute = True
		'管理者として実行
		pinfo.Verb = "runas"
		pinfo.FileName = filename
		pinfo.WorkingDirectory = workdir
		pinfo.Arguments = cmdopt

		'起動
		Try
			' A Win32Exception, raised for example when the elevation prompt is declined or the
			' file cannot be started, gives False. Other exceptions propagate.
			Process.Start(pinfo)
		Catch ex As System.ComponentModel.Win32Exception
			Return False
		End Try

		Return True
	End Function
	''' <summary>
	''' 管理者権限のアプリケーションを起動する関数のオーバーロード、起動オプションを省略する。
	''' </summary>
	''' <param name="filename">起動するアプリケーションの場所を特定するパス</param>
	''' <param name="workdir">アプリケーションが実行されるディレクトリの完全なパス</param>
	''' <returns>起動できたか？</returns>
	Public Shared Function StartAdmin(ByVal filename As String, ByVal workdir As String) As Boolean
		Return StartAdmin(filename, workdir, "")
	End Function
	''' <summary>
	''' 管理者権限のアプリケーションを起動する関数のオーバーロード、開始ディレクトリを省略する。実行形式のパスを指定してください。
	''' </summary>
	''' <param name="filename">起動するアプリケーションの実行形式ファイルのフルパス</param>
	''' <returns>起動できたか？</returns>
	Public Shared Function StartAdmin(ByVal filename As String) As Boolean
		' The working directory is the folder of the full path; for example, a relative
		' "tools\app.exe" is resolved against the current directory first.
		Return StartAdmin(filename, System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(filename)))
	End Function
	''' <summary>
	''' 管理者権限でアプリケーションを起動する。
	''' </summary>
	''' <param name="filename">起動するアプリケーションの場所を特定するパス</param>
	''' <param name="workdir">アプリケーションが実行されるディレクトリの完全なパス</param>
	''' <param name="cmdopt">コマンドラインオプション</param>
	''' <returns>起動したProcess情報</returns>
	Public Shared Function StartAdmin2(ByVal filename As String, ByVal workdir As String, ByVal cmdopt As String) As Process
		Dim pinfo As New ProcessStartInfo()
		'ProcessStartInfoのプロパティを設定
		'Shellを使う
		pinfo.UseShellExecute = True
		'管理者として実行
		pinfo.Verb = "runas"
		pinfo.FileName = filename
		pinfo.WorkingDirectory = workdir
		pinfo.Arguments = cmdopt

		'起動
		Try
			' Returns the started Process, or Nothing when a Win32Exception occurs, so callers
			' must check before waiting on it.
			Return Process.Start(pinfo)
		Catch ex As System.ComponentModel.Win32Exception
			Return Nothing
		End Try
	End Function
	''' <summary>
	''' 管理者権限のアプリケーションを起動する関数のオーバーロード、起動オプションを省略する。
	''' </summary>
	''' <param name="filename">起動するアプリケーションの場所を特定するパス</param>
	''' <param name="workdir">アプリケーションが実行されるディレクトリの完全なパス</param>
	''' <returns>起動したProcess情報</returns>
	Public Shared Function StartAdmin2(ByVal filename As String, ByVal workdir As String) As Process
		Return StartAdmin2(filename, workdir, "")
	End Function
	''' <summary>
	''' 管理者権限のアプリケーションを起動する関数のオーバーロード、開始ディレクトリを省略する。実行形式のパスを指定してください。
	''' </summary>
	''' <param name="filename">起動するアプリケーションの実行形式ファイルのフルパス</param>
	''' <returns>起動したProcess情報</returns>
	Public Shared Function StartAdmin2(ByVal filename As String) As Process
		' Same directory rule as the one-argument StartAdmin.
		Return StartAdmin2(filename, System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(filename)))
	End Function
	''' <summary>
	''' WinSock2 Error Codeのメッセージを取得する関数
	''' </summary>
	''' <param name="lCode">WinSock2 Error Code
	''' 定数として与えているのではなく、戻り値で得ているのを格納した変数等を与えること。
	''' </param>
	''' <returns>エラーの説明</returns>
	Public Shared Function GetErrMsg(ByVal lCode As Integer) As String
		' The buffer capacity matches the nSize of 256 passed to FormatMessage.
		Dim szErrString As New System.Text.StringBuilder(256)
		Dim hLast As IntPtr = IntPtr.Zero
		Dim dwFlags As Integer = FORMAT_MESSAGE_FROM_SYSTEM
		Dim dwWritten As Integer

		' For network codes, for example 2102, netmsg.dll is loaded and FROM_HMODULE is added so
		' that its message table is searched. If loading fails, only the system table is used.
		If lCode >= NERR_BASE And lCode <= MAX_NERR Then
			hLast = LoadLibraryEx("netmsg.dll", 0, LOAD_LIBRARY_AS_DATAFILE)
			If hLast <> CType(0, IntPtr) Then
				dwFlags = dwFlags Or FORMAT_MESSAGE_FROM_HMODULE
			End If
		End If

		' Language 0 lets the system pick the language used for the message.
		dwWritten = FormatMessage(dwFlags, hLast, lCode, 0, szErrString, 256, Nothing)

		' On failure the method returns a text containing LastDllError, and frees the module
		' before returning.
		If dwWritten = 0 Then
			Dim msg As String = "FormatMessage Error : " & CStr(Err.LastDllError)
			If hLast <> CType(0, IntPtr) Then FreeLibrary(hLast)
			Return msg
		End If
		' The module loaded for network codes is released on the success path as well.
		If hLast <> CType(0, IntPtr) Then
			FreeLibrary(hLast)
		End If
		Return szErrString.ToString
	End Function
	''' <summary>
	''' 64bitOSかを確認する関数
	''' </summary>
	''' <returns>64bitOSならTrue</returns>
	Public Shared Function Check64bit() As Boolean
		' IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one, so a 32-bit process returns
		' False even on 64-bit Windows.
		If IntPtr.Size = 4 Then
			Return False
		End If
		If IntPtr.Size = 8 Then
			Return True
		End If
		Return False
	End Function
	''' <summary>
	''' 何ビットOSかを確認する関数
	''' </summary>
	''' <returns></returns>
	Public Shared Function Checkbit() As Int32
		' Writes the result to the Debug output and returns 32 or 64 for the usual pointer sizes.
		Select Case IntPtr.Size
			Case 4
				Debug.Print("32Bit")
				Return 32
			Case 8
				Debug.Print("64Bit")
				Return 64
		End Select
		Return CType(IntPtr.Size ^ 2, Int32)
	End Function
End Class
