Imports ixnono.mb
Imports ixnono.LL
Imports ixnono.LL.LKConvert

''' <summary>
''' オンライン認証でKeyを発行するフォーム。
''' </summary>
Partial Public Class onoffA
	Friend _registration As regwid
	Private kid As String = ""
	Private lcode As String = ""
	Private id3 As String = ""
	
	Public Sub New()
		Me.InitializeComponent()
	End Sub
	
	Public Shared Sub ShowOnOffA(ByVal regwid As regwid,ByVal Key As String )
		' The first two terms can never both hold, so only the exact string "TestKey ActKey" opens
		' the form.
		If (Key = "ActKey" ) And Not (Key = "ActKey" ) Or Key = ("TestKey ActKey") Then
			Dim frm As New onoffA
			frm._registration = regwid
			frm.ShowDialog()
		Else
			Exit Sub
		End If
	End Sub
	Sub Idorkeyinputbox1IdChanged(ByVal sender As System.Object, ByVal e As ixnono.mb.IdChangedEventArgs)
		' Any edit disables both actions, and only Button4Click enables them again after a
		' successful lookup.
		button2.Enabled = False
		button3.Enabled = False
		If e.IsMaxInputed = True Then
			Dim s = _registration.codx(key.Text)
			If s <> 0 Then
				key.infoText = "NCodeの第" & s & "ブロックが間違っています。"
				Exit Sub
			End If
			Try
				lcode = _registration.lconuki(key.Text)
				kid = _registration.kidnuki(key.Text)
				key.infoText = "OK"
			Catch
				key.infoText = "不正なNCode"
			End Try
		Else
			If key.infoText = "OK" Or (key.infoText.StartsWith("NCodeの第")) Then
				key.infoText = ""
			End If
			Try
				Dim chkc As Integer
				Dim strx As String

				Dim dim0() As String = key.Text.Split("-"c)
				Dim i = 0, ix As Integer
				For Each tep In dim0
					strx = tep.Trim
					' A block that is not exactly six digits becomes 000000, so codx can still
					' name a wrong block while the code is being typed.
					If Not Integer.TryParse(tep, ix) Or strx.Length <> 6 Then
						dim0(i) = "000000"
					Else
						dim0(i) = ix.ToString
						dim0(i) = dim0(i).PadLeft(6,"0"c)
					End If
					i += 1
				Next
				chkc = _registration.codx(String.Join("-",dim0))
				If chkc <> 0 Then
					key.infoText = "NCodeの第" & chkc & "ブロックが間違っています。"
				End If
			Catch
			End Try
		End If
	End Sub
	''' <summary>
	''' IDのLCodeを求める関数です。
	''' </summary>
	Public Function GetLCode(ByVal id As String,Optional ByVal NoNwID As Boolean = false) As Integer
		Dim id2 As String = id
		If _registration._newIdFormat And Not NoNwID Then
			id2 = _registration.iddec(id2)
			id2 = _registration.idnarabikae(id2)
		End If
		Dim hash = Encryption.GetMD5Hash(id2)
		Dim part1 As Int64
		part1 = Convert.ToInt64(hash.Substring(0,8),16)
		Dim part2 As Int64
		part2 = Convert.ToInt64(hash.Substring(8,8),16)
		Dim part3 As Int64
		part3 = Convert.ToInt64(hash.Substring(16,8),16)
		Dim part4 As Int64
		part4 = Convert.ToInt64(hash.Substring(24,8),16)
		' The four 32-bit parts of the hex MD5 add up to at most about 1.7e10, which Int64 holds.
		' Mod 2147483648 brings the result into Int32 range. For example, 1 + 2 + 3 + 2147483648
		' gives 6.
		Return Convert.ToInt32(CDec(part1 + part2 + part3 + part4) Mod 2147483648)
	End Function
	Sub Idorkeyinputbox2IdChanged(ByVal sender As System.Object, ByVal e As ixnono.mb.IdChangedEventArgs)
		button3.Enabled = False
		If e.IsMaxInputed = True Then
			If _registration.chkde(id.Text) Then
				' The ID is first checked without new-format decoding. On a match, lcode is
				' replaced by the decoded value, and later server requests send that value as
				' siri.
				If CStr(GetLCode(id.Text,True)) = lcode Then
					id.infoText = "OK"
					lcode = GetLCode(id.Text)
				Else
					id.infoText = "解除コードのLCodeとIDのLCodeが一致しない"
				End If
			Else
				id.infoText = "IDが誤っている"
			End If
		Else
			If id.infoText = "OK" Then
				id.infoText = ""
			End If
		End If
	End Sub
	
	''' <summary>
	''' 認証ボタンを押したときの処理
	''' </summary>
	Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs) 
		If mailadsbox.Text = "" Then Exit Sub
		If key.infoText <> "OK" Then Exit Sub
		Dim err As String = ""
		If ninsyo(mailadsbox.Text,err,FALSE,"",kKeybox.Text) = True Then
			Dim d As Date = Nothing
			d = Today().Date.AddDays(+3)
			If checkBox1.Checked = True Then
				' With LK checked, only the decoded id3 is shown.
				reg.Text = id3
				Exit Sub
			End If
			Try
					
			Catch ex As Exception
				Me.err.Text = "NCodeが不正です。Keyは生産されません。"
			End Try
		Else
			Me.err.Text = err
		End If
	End Sub
	Sub Button3Click(ByVal sender As System.Object, ByVal e As System.EventArgs) 
		If reg.Text = "" Then Exit Sub
		If key.infoText <> "OK" Then Exit Sub
		Dim err As String = ""
		If ninsyo("",err,True,reg.Text,kKeybox.Text) = False Then
			Me.err.Text = err
		Else
			Me.err.Text = "完了!"
			reg.Text = ""
		End If
	End Sub
	Function getmailads(ByRef rete As String, ByVal kaijyoC As Boolean,Optional ByVal kKey As String = "")As Boolean
		Try
			Dim client As New Net.WebClient()		
			Dim statuc,LkL As Integer
			Dim extraParams As String = ""
			LkL = lcode
			statuc = kid
			If kaijyoC Then
				If _registration.Newd Then
					LkL = _registration.ToLCode(id.Text,False,"not",False)
				End If
				extraParams = "&kaijyoc=1&modv=1&kKey=" & kKey
			End If
			' The reply is read as code page 932, with the status on the first line and the
			' payload on the second.
			Dim stream As IO.Stream = client.OpenRead(_registration.url & "payok2.cgi?siri=" & LkL & "&kid=" & statuc & "&sid=" & _registration._systemId & "&mch=1" & extraParams)	
			' 入力用ストリームを作成
			Dim reader As New IO.StreamReader(stream, System.Text.Encoding.GetEncoding(932))
		
			' 1行読み込む
			Dim rt1 As String = reader.ReadLine()
			Dim rt2 As String = reader.ReadLine()
			Select Case rt1
				Case "OK"
					rete = rt2
					Return True
				Case "ERROR"
					rete = rt2
					Return False
				Case "NOM"
					rete = "user@domain"
					Return True
				Case "YESM"
					rete = "user@domain"
					Return True
				Case "YES"
					' A non-numeric payload makes CInt throw, which is not a WebException and so
					' leaves this method.
					rete = CInt(rt2) Mod 432897
					Return True
			End Select
			rete = "サーバーが不明な応答を返しました。メンテナンス中の可能性があります。"
			Return False
		Catch ex As Net.WebException
			' Every network failure is reported as the fixed text NS.
			rete = "NS"
			Return False
		End Try
	End Function
	Function ninsyo(ByVal mailads As String,ByRef errm As String,Optional ByVal kaijyo As Boolean = FALSE,Optional ByVal kaijyoC As String = "",Optional ByVal kKey As String = "",Optional ByVal syudo As String = "")As Boolean
		Try
			Dim client As New Net.WebClient()		
			Dim statuc,LkL,kaijyoH As Integer
			LkL = lcode
			statuc = kid
			kaijyoH = kaijyo
			Dim extraParams As String = ""
			If kaijyo Then
				If _registration.Newd Then
					LkL = _registration.ToLCode(id.Text,False,"not",False)
				End If
				extraParams = "&kaijyo=1&kaijyo2=1&chkey=" & kaijyoC
			Else
				extraParams = "&newlogic=1&syudomod=" & syudo
			End If
			Dim stream As IO.Stream = client.OpenRead(_registration.url & "payok2.cgi?siri=" & LkL & "&kid=" & statuc & "&sid=" & _registration._systemId & _
				"&modv=1&mailads=" & mailads & "&kKey=" & kKey & extraParams)	
			' 入力用ストリームを作成
			Dim reader As New IO.StreamReader(stream, System.Text.Encoding.GetEncoding(932))
		
			' 1行読み込む
			Dim rt1 As String = reader.ReadLine()
			Dim rt2 As String = reader.ReadLine()
			Select Case rt1
				Case "ERROR"
					errm = rt2
					Return False
				Case "OK"
					' The reply counts as valid only when its ToLCode equals (kid + ExtraId) Mod
					' 22369621. For example, 22369620 + 5 gives 4.
					Dim rt4 As Integer = statuc + CInt(_registration.ExtraId)
					rt4 = rt4 Mod 22369621
					Try
						' id3 is decoded before the check and is left empty when the reply cannot
						' be decoded.
						id3 = HenkanDec(rt2)
					Catch ex As FormatException
						id3 = ""
					End Try
					If _registration.ToLCode(rt2,True,CStr(LkL Mod 33554431),True) = rt4 Then
						Return True
					Else
						' When revoking, the literal reply kaijyok also counts as success.
						If kaijyo And rt2 = ("kaijyok") Then
							Return True
						End If
					End If
					errm ="NI"
					Return False
			End Select
			errm = "サーバーが不明な応答を返しました。メンテナンス中の可能性があります。"
			Return False
		Catch ex As Net.WebException
			errm = "NS"
			Return False
		End Try
	End Function 	
	''' <summary>
	''' 取得ボタンを押したときの処理
	''' </summary>
	Sub Button4Click(ByVal sender As System.Object, ByVal e As System.EventArgs) 
		' The system ID is taken from the box before any request, so both lookups below use it.
		_registration._systemId = textBoxEx1.Text
		If key.infoText <> "OK" Then
			If key.infoText = "" Then
				key.infoText = "この欄は必須入力です。"
			End If
			Exit Sub
		End If
		Dim err As String = ""
		If getmailads(err,false) = False Then
			me.err.Text = err
			Exit Sub
		Else
			mailadsbox.Text = err
			button2.Enabled = True
		End If
		' The unlock lookup also runs when the Key box holds NotCheck.
		If IsUnlockKeyValid() Or reg.Text = "NotCheck" Then
			If getmailads(err,True,kKeybox.Text) = False Then
				Me.err.Text = err
			Else
				reg.Text = err
				button3.Enabled = True
			End If
		Else
			Me.err.Text = "解除コードが誤っています。"
		End If
		
	End Sub
	Function IsUnlockKeyValid As Boolean
		If id.infoText = "OK" Then
			Dim s = CInt(key.Text.Substring(0,1))
			Dim array As String() = id.Text.Split("-"c)
			If key.Text = _registration.genco(array,s,kid,True) Then
				Return True
			Else
				Return False
			End If
		End If
		Return False
	End Function
	Sub KeyLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub
	Sub Button5Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		_registration.url = urlBox.Text
	End Sub
	Sub OnoffALoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' The URL and system ID are saved here and put back in OnoffAFormClosed, so changes made
		' in this dialog last only while it is open.
		oldurl = _registration.url
		urlBox.Text = _registration.url
		textBoxEx1.Text = _registration._systemId
		oldsid = _registration._systemId
	End Sub
	Private oldurl As String = ""
	Private oldsid As String
	Sub OnoffAFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
		_registration.url = oldurl
		_registration._systemId = oldsid
	End Sub
End Class
