Imports ixnono.mb
Imports ixnono.mb.StringEx
Partial Public Class idorkeyinputbox
	Public Sub New()
		' この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。

	End Sub

	Private m_separatedChar As String = "-"

	Property SeparatedChar() As String
		Get
			Return m_separatedChar
		End Get
		Set(ByVal value As String)
			' Exactly one character is required because the change handler compares one-character
			' substrings against it.
			If value.Length <> 1 Then
				Throw New ArgumentException _
						("このプロパティーは1文字のみ指定できます。指定した文字数は" _
						 & value.Length & "文字です。")
			Else
				m_separatedChar = value
			End If
		End Set
	End Property
	''' <summary>
	''' Zero-based indexes in the finished text that count earlier separators, so the defaults give
	''' five-character groups such as ABCDE-FGHJK. They are checked in array order.
	''' </summary>
	Private m_separatedPoints As Integer() = {5, 11, 17, 23}
	Property SeparatedPoints() As Integer()
		Get
			Return Me.m_separatedPoints
		End Get
		Set(ByVal value As Integer())
			Me.m_separatedPoints = value
		End Set
	End Property
	Private deleteKeyDown As Boolean = False
	''' <summary>
	''' Digits and uppercase letters except I, O and Z. The handler turns those three into 1, 0 and
	''' 2 before this check runs, and the check is case-sensitive.
	''' </summary>
	Private m_allowchars As String = "1234567890QWERTYUPASDFGHJKLXCVBNM"
	Property AllowChars() As String
		Get
			Return m_allowchars
		End Get
		Set(ByVal value As String)

			m_allowchars = value
		End Set
	End Property
	Private m_IsShowBallon As Boolean = False
	'入力できない文字バルーンを表示するか
	Property IsShowBallon() As Boolean
		Get
			Return m_IsShowBallon
		End Get
		Set(ByVal value As Boolean)
			m_IsShowBallon = value
		End Set
	End Property

	Sub IdkeytextboxTextChanged(sender As Object, e As EventArgs)
		Dim posi As Integer = idkeytextbox.SelectionStart
		If posi = idkeytextbox.Text.Length Then
			' A caret at the end becomes 99, which is past the default separator positions. Select
			' puts the caret at the end of the text, so it stays at the end after an insert.
			posi = 99
		End If
		Me.TTip.Hide(Me.idkeytextbox)
		' A pass that replaces any of these letters restores the caret and stops before the other
		' checks.
		If idkeytextbox.Text.IndexOf("O") <> -1 _
		Or idkeytextbox.Text.IndexOf("Z") <> -1 _
		Or idkeytextbox.Text.IndexOf("I") <> -1 Then
			idkeytextbox.Text = idkeytextbox.Text.Replace("O", "0")
			idkeytextbox.Text = idkeytextbox.Text.Replace("Z", "2")
			idkeytextbox.Text = idkeytextbox.Text.Replace("I", "1")
			idkeytextbox.Select(posi, 0)
			Exit Sub
		End If



		Dim i As Integer = Array.IndexOf(m_separatedPoints, posi)

		' While typing, a caret on a separator index moves one place right so it ends up after the
		' separator. During Backspace or Delete it stays where it is.
		If i >= 0 And deleteKeyDown = False Then
			posi = posi + 1
		End If
		For charIndex As Integer = 0 To idkeytextbox.Text.Length - 1
			' Separator positions are exempt from the check, so the separator there is not
			' stripped. A separator typed anywhere else fails the check and is removed.
			If Array.IndexOf(m_separatedPoints, charIndex) < 0 Then
				If m_allowchars.IndexOf _
				(CChar(idkeytextbox.Text.Substring(charIndex, 1))) = -1 Then
					idkeytextbox.Text = idkeytextbox.Text.Remove(charIndex, 1)
					' A character removed before the caret leaves the caret where it was typed.
					idkeytextbox.Select(Math.Min(charIndex, posi), 0)
					' The balloon text comes from the tooltip's Tag.
					If m_IsShowBallon Then
						Me.TTip.Show(TTip.Tag, Me.idkeytextbox)


						Me.TTip.Show(TTip.Tag, Me.idkeytextbox)
					End If
					Exit Sub

				End If
			End If
		Next
		' Substring throws ArgumentOutOfRangeException, which is an ArgumentException, once a
		' separator index reaches the end of the text. The catch ends the scan and reports the
		' text as not full.
		Try
			For Each separatorIndex As Integer In m_separatedPoints
				If Not (idkeytextbox.Text.Substring(separatorIndex, 1) = m_separatedChar) Then
					' For example, ABCDEF fails the check at index 5 and becomes ABCDE-F.
					idkeytextbox.Text = idkeytextbox.Text.Insert(separatorIndex, m_separatedChar)
					idkeytextbox.Select(posi, 0)
					Exit Sub
				End If
			Next
		Catch ex As ArgumentException
			Dim Isnull As Boolean = False
			If idkeytextbox.Text.Length = 0 Then
				Isnull = True
			End If
			RaiseEvent IdChanged(Me, New IdChangedEventArgs(False, idkeytextbox.Text.Length, Isnull))
			Exit Sub
		End Try
		idkeytextbox.Select(posi, 0)
		idkeytextbox.Update()
		idkeytextbox.Select(posi, 0)
		' The length compared here includes the separators.
		If idkeytextbox.Text.Length = idkeytextbox.MaxLength Then
			RaiseEvent IdChanged(Me, New IdChangedEventArgs _
				 (True, idkeytextbox.Text.Length, False))
		Else
			Dim Isnull As Boolean = False
			If idkeytextbox.Text.Length = 0 Then
				Isnull = True
			End If
			RaiseEvent IdChanged(Me, New IdChangedEventArgs(False, idkeytextbox.Text.Length, Isnull))
		End If
	End Sub

	Public Event IdChanged As EventHandler(Of IdChangedEventArgs)
	''' <summary>
	''' ラベル-1のテキスト
	''' </summary>
	''' <remarks>何を表示すべきかを説明するテキスト</remarks>
	Public Property infoText() As String

		Get
			Return Me.infolabel.Text

		End Get
		Set(ByVal value As String)
			Me.infolabel.Text = value
			Me.infolabel.Update()
		End Set
	End Property

	Public Property MaxLength() As Integer
		Get
			Return Me.idkeytextbox.MaxLength
		End Get
		Set(ByVal value As Integer)
			Me.idkeytextbox.MaxLength = value

		End Set
	End Property

	''' <summary>
	''' アイコンイメージ
	''' </summary>
	Public Property IconImg() As Image
		Get
			Return Me.picbox.Image
		End Get

		Set(ByVal value As Image)
			Me.picbox.Image = value
			Me.picbox.Update()
		End Set
	End Property

	''' <summary>
	''' ナカミ
	''' </summary>
	Public Overrides Property Text() As String
		Get
			Return Me.idkeytextbox.Text
		End Get
		Set(ByVal Value As String)
			Me.idkeytextbox.Text = Value
		End Set
	End Property

	''' <summary>
	''' 教えとき
	''' </summary>
	<System.ComponentModel.Localizable(True)> _
	Public Property CueBanner() As String
		Get
			Return Me.idkeytextbox.CueBanner
		End Get
		Set(ByVal Value As String)
			Me.idkeytextbox.CueBanner = Value
		End Set
	End Property

	''' <summary>
	''' 入力大文字小文字変換
	''' </summary>
	Property CharacterCasing() As System.Windows.Forms.CharacterCasing
		Get
			Return Me.idkeytextbox.CharacterCasing
		End Get
		Set(ByVal value As System.Windows.Forms.CharacterCasing)
			Me.idkeytextbox.CharacterCasing = value
		End Set
	End Property
	''' <summary>
	''' deleteKeyDown is True while Backspace or Delete drives the edit. KeyUp clears it only for
	''' Backspace.
	''' </summary>
	Public Sub IdkeytextboxKeyDown(sender As Object, e As KeyEventArgs)

		' Any other key clears the flag, so a character typed after a deletion moves the caret
		' past separators again.
		If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
			deleteKeyDown = True
		Else
			deleteKeyDown = False
		End If
	End Sub
	Sub IdkeytextboxKeyUp(sender As Object, e As KeyEventArgs)
		If e.KeyCode = Keys.Back Then
			deleteKeyDown = False
		End If
	End Sub
End Class
