''' <summary>
''' Looks up installed-software entries in the Uninstall registry key of the current-user and
''' local-machine hives, always opening keys read-only. uninstalllist gathers the subkey names from
''' both hives into one array, and the other functions take one such name and read a value from its
''' subkey. Each lookup tries the current-user entry first and then the local-machine entry, so a
''' current-user value wins. Each opened key is closed after reading, and Nothing means no usable
''' value was found.
''' </summary>
Public Class uninstalltools
	''' <summary>
	''' Returns Nothing if either hive lacks the Uninstall key, even when the other hive has it.
	''' </summary>
	Public Shared Function uninstalllist() As String()
		Dim keyList As String()
		Dim id As Integer
		Dim keyCU As Microsoft.Win32.RegistryKey = _
			My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\Microsoft\Windows\CurrentVersion\Uninstall", False)
		If keyCU Is Nothing Then
			Return Nothing
		End If
		
		' The names are copied into an array before Close, so they stay usable once the key is
		' released.
		Dim keyNmsCU As String() = keyCU.GetSubKeyNames()
		keyCU.Close()
		
		keyCU = My.Computer.Registry.LocalMachine.OpenSubKey( _
					"Software\Microsoft\Windows\CurrentVersion\Uninstall", False)
		If keyCU Is Nothing Then
			Return Nothing
		End If
		
		Dim keyNmsCU_Mac As String() = keyCU.GetSubKeyNames()
		keyCU.Close()
		
		
		
		'配列の要素数を拡張
		ReDim Preserve keyList(keyNmsCU.Length + keyNmsCU_Mac.Length - 1)
		
		'コピー
		For Each s As String In keyNmsCU
			' id starts at 0 and carries on across both loops. With 3 current-user names and 5
			' local-machine names, the ReDim sets upper bound 7, so current-user names fill slots
			' 0 to 2 and local-machine names fill slots 3 to 7.
			keyList(id) = s
			id = id + 1
		Next s
		
		For Each s As String In keyNmsCU_Mac
			keyList(id) = s
			id = id + 1
		Next s
		
		
		
		' A name present in both hives appears twice, because duplicates are not removed.
		Return keyList
		
	End Function
	
	''' <summary>
	''' Returns DisplayName if either hive has it. Otherwise it returns keyname when the subkey
	''' exists in some hive, and Nothing when neither hive has the subkey.
	''' </summary>
	Public Shared Function softname(ByVal keyname As String) As String
		
		Dim s As String
		Dim FoundCU As Boolean
		
		'CurrentUserを探す
		Dim keyCU As Microsoft.Win32.RegistryKey = _
			My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\Microsoft\Windows\CurrentVersion\Uninstall\" & keyname, False)
		If Not keyCU Is Nothing Then
			
			' Comparing a String with = Nothing treats Nothing and "" alike, so a missing or empty
			' DisplayName falls through to the local-machine check.
			s = keyCU.GetValue("DisplayName")
			keyCU.Close()
			'見つかったことを記録
			FoundCU = True
			
			'DisplayNameの値があれば
			If Not s = Nothing Then
				Return s
			End If
		End If
		
		
		'LocalMachineを探す
		keyCU = My.Computer.Registry.LocalMachine.OpenSubKey( _
					"Software\Microsoft\Windows\CurrentVersion\Uninstall\" & keyname, False)
		
		If Not keyCU Is Nothing Then
			s = keyCU.GetValue("DisplayName")
			keyCU.Close()
			
			'DisplayNameの値があれば
			If Not s = Nothing Then
				Return s
			End If
			
			'キー名を返す
			Return keyname
		Else
			'見つかっていたら、キー名を返す
			If FoundCU Then
				' Reached when the current-user subkey had no DisplayName and no local-machine
				' subkey exists.
				Return keyname
			End If
		End If
		
		'どちらも見つからないとき
		'Nothingを返す
		Return Nothing
		
		
	End Function
	
	
	'アンインストールで保存されている値を取得する
	'変更と修復で使用している可能性のあるValueNameは
	'次の通り
	'・ModifyPath
	'	アンインストールと変更が１つのインストーラーでひとまとめになっている時
	'	アンインストール時と変更時に別のプログラムを起動する時
	'・NoModify
	'	この値が１の時は変更できない
	Public Shared Function ModifyPath(ByVal keyname As String) As String
		
		' A missing NoModify value converts to False, so its absence means modification is allowed
		' and ModifyPath is read.
		Dim s As String
		Dim FoundCU As Boolean
		
		Dim NoModify As Boolean
		
		
		'CurrentUserを探す
		Dim keyCU As Microsoft.Win32.RegistryKey = _
			My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\Microsoft\Windows\CurrentVersion\Uninstall\" & keyname, False)
		If Not keyCU Is Nothing Then
			
			'NoModifyの値が１でない時、ModifyPathを検索
			NoModify = keyCU.GetValue("NoModify")
			' When the current-user NoModify is set, the local-machine entry is still consulted
			' and can supply a ModifyPath.
			If Not NoModify Then
				s = keyCU.GetValue("ModifyPath")
				keyCU.Close()
				
				'ModifyPathの値があれば
				If Not s = Nothing Then
					Return s
				End If
			Else
				keyCU.Close()
				'見つかったことを記録
				FoundCU = True
			End If
			
		End If
		
		
		'LocalMachineを探す
		keyCU = My.Computer.Registry.LocalMachine.OpenSubKey( _
					"Software\Microsoft\Windows\CurrentVersion\Uninstall\" & keyname, False)
				
		If Not keyCU Is Nothing Then
			
			'NoModifyの値が１でない時、ModifyPathを検索
			NoModify = keyCU.GetValue("NoModify")
			If Not NoModify Then
				s = keyCU.GetValue("ModifyPath")
				
				'ModifyPathの値があれば
				If Not s = Nothing Then
					keyCU.Close()
					Return s
				Else
					'消されている可能性がある場合
					keyCU.Close()
					' Once a local-machine entry allows modification but has no ModifyPath, the
					' search ends with Nothing.
					Return Nothing
				End If
			Else
				'変更できない場合
				keyCU.Close()
			End If
			
		Else
			'見つかっていたら、Nothingを返す
			If FoundCU Then
				Return Nothing
			End If
		End If
		
		'どちらも見つからないとき
		'Nothingを返す
		Return Nothing
		
	End Function
	
	Public Shared Function UninstallString(ByVal keyname As String) As String
		
		Dim s As String
		Dim FoundCU As Boolean
		'WindowsInstallerかどうか調べる
		Dim WindowsInstaller As Boolean
		
		
		'CurrentUserを探す
		Dim keyCU As Microsoft.Win32.RegistryKey = _
			My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\Microsoft\Windows\CurrentVersion\Uninstall\" & keyname, False)
		If Not keyCU Is Nothing Then
			
			'WindowsInstallerの値を入手
			WindowsInstaller = keyCU.GetValue("WindowsInstaller")
			'Uninstall文字列を入手
			s = keyCU.GetValue("UninstallString")
			
			keyCU.Close()
			
			' For a Windows Installer entry, the stored string is replaced by "MsiExec.exe /X"
			' joined directly to keyname, so {ABC} gives MsiExec.exe /X{ABC}. This happens only
			' when UninstallString itself is present.
			If Not WindowsInstaller Then
				'見つかったことを記録
				FoundCU = True
				
				'Uninstall文字列がある場合
				If Not s = Nothing Then
					Return s
				End If
			Else
				'Uninstall文字列がある場合
				If Not s = Nothing Then
					'Uninstall文字列を推測で作る
					Return "MsiExec.exe /X" & keyname
				End If
			End If
			
		End If
		
		
		'LocalMachineを探す
		keyCU = My.Computer.Registry.LocalMachine.OpenSubKey( _
					"Software\Microsoft\Windows\CurrentVersion\Uninstall\" & keyname, False)
				
		If Not keyCU Is Nothing Then
			
			'WindowsInstallerの値を入手
			WindowsInstaller = keyCU.GetValue("WindowsInstaller")
			
			'Uninstall文字列を入手
			s = keyCU.GetValue("UninstallString")
			
			keyCU.Close()
			
			
			' Every path here returns, so an existing local-machine entry decides the result.
			If Not WindowsInstaller Then
				'見つかったことを記録
				FoundCU = True
				
				'Uninstall文字列がある場合
				If Not s = Nothing Then
					Return s
				Else
					Return Nothing
				End If
				
			Else
				'Uninstall文字列がある場合
				If Not s = Nothing Then
					'Uninstall文字列を推測で作る
					Return "MsiExec.exe /X" & keyname
				Else
					Return Nothing
				End If
			End If
			
		Else
			'見つかっていたら、Nothingを返す
			If FoundCU Then
				Return Nothing
			End If
		End If
		
		'どちらも見つからないとき
		'Nothingを返す
		Return Nothing
		
	End Function
	
	''' <summary>
	''' Reads the value named syutokujyo from the keyname entry, using the same current-user-first
	''' order.
	''' </summary>
	Public Shared Function sonota(ByVal keyname As String, ByVal syutokujyo As String) As String
		
		Dim s As String
		Dim FoundCU As Boolean
		
		
		'CurrentUserを探す
		Dim keyCU As Microsoft.Win32.RegistryKey = _
			My.Computer.Registry.CurrentUser.OpenSubKey( _
				"Software\Microsoft\Windows\CurrentVersion\Uninstall\" & keyname, False)
		If Not keyCU Is Nothing Then
			
			'値を入手
			s = keyCU.GetValue(syutokujyo)
			keyCU.Close()
			
			
			'見つかったことを記録
			FoundCU = True
			
			'値がある場合
			If Not s = Nothing Then
				Return s
			End If
			
			
		End If
		
		
		'LocalMachineを探す
		keyCU = My.Computer.Registry.LocalMachine.OpenSubKey( _
					"Software\Microsoft\Windows\CurrentVersion\Uninstall\" & keyname, False)
				
		' Reached only when the current-user value was missing or empty, or its subkey was absent.
		If Not keyCU Is Nothing Then
			
			
			s = keyCU.GetValue(syutokujyo)
			keyCU.Close()
			
			'値がある場合
			If Not s = Nothing Then
				Return s
			Else
				Return Nothing
			End If
			
		Else
			'見つかっていたら、Nothingを返す
			If FoundCU Then
				Return Nothing
			End If
		End If
		
		'どちらも見つからないとき
		'Nothingを返す
		Return Nothing
	End Function
	
End Class
