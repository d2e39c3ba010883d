''' <summary>
''' Shows an unhandled application exception in a modal dialog and turns the user's choice into an
''' exret value. ShowException fills the text box with exception, environment and product details,
''' then ShowDialog raises ExpronLoad, which records the collapsed and expanded sizes. The two links
''' set a target height in saki and start timer t1, and T1Tick eases the form toward that height. A
''' hidden debug panel opens with Ctrl+F12 while details are expanded.
''' </summary>
Friend Class expron
	Private rw As regwid
	Private novarsize As System.Drawing.Size
	Private varsize As System.Drawing.Size
	''' <summary>
	''' Target height for T1Tick; it is set by the link handlers before t1 starts.
	''' </summary>
	Private saki As Integer
	''' <summary>
	''' True while expanding; T1Tick swaps the links back only when this is False.
	''' </summary>
	Private sh As Boolean
	Private mode As Integer

	Public Sub New()
		'
		' この呼び出しは Windows フォーム デザイナで必要です。
		'
		InitializeComponent()
	End Sub

	Friend Function ShowException(ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs, ByVal regwid As regwid, ByVal resok As Boolean, ByVal resc As Boolean) As exret
		Dim inex As String
		rw = regwid  'インスタンス変数にコピー
		' With no inner exception, that part of the report is an empty line.
		If (e.Exception.InnerException Is Nothing) Then
			inex = ""
		Else
			inex = "内部例外" & vbCrLf & e.Exception.InnerException.ToString()
		End If
		ExceptionTextBox.Text = e.Exception.ToString() & vbCrLf & _
		"場所" & vbCrLf & e.Exception.Source & vbCrLf & _
		"詳しくは、次のURIを参照してください。:" & e.Exception.HelpLink & vbCrLf & _
		"呼び出しクラス:" & e.Exception.TargetSite.ToString() & vbCrLf & _
		inex & vbCrLf & _
		"使用中のOS:" & System.Environment.OSVersion.VersionString & vbCrLf & _
		"ユーザー名:" & System.Environment.UserName & vbCrLf & _
		"CLRのバージョン:" & System.Environment.Version.ToString()
		Dim prox As String
		Dim corx As String
		prox = rw.dsoftname   '製品名の変数
		corx = rw.dmaker   '製造者の変数
		' If the display name or maker is empty, rw.prox or rw.corx is used instead.
		If (prox = "") Then   '製品名が空だったら
			prox = rw.prox
		End If
		If (corx = "") Then   '書いてなかったら
			corx = rw.corx
		End If
		ExceptionTextBox.Text &= vbCrLf & "ソフトウェア名とそのバージョン:" & prox & " " & My.Application.Info.Version.ToString()
		ExceptionTextBox.Text &= vbCrLf & "製造者:" & corx
		ExceptionTextBox.Text &= vbCrLf & "ixnono.syシステムのバージョン:" & licinfo.GetVerInfo()
		' The restart checkbox appears only when resok is set, and resc sets its initial state.
		res.Visible = resok
		res.Checked = resc
		' Ignore keeps the app running. Any other way of closing ends it, and the res checkbox
		' decides whether it restarts.
		If (Me.ShowDialog() = DialogResult.Ignore) Then
			Return exret.EX_CONTINUE   '続行
		Else
			If (res.Checked = True) Then
				Return exret.EX_EXIT_RESTART
			Else
				Return exret.EX_EXIT_NORESTART
			End If
		End If
	End Function

	Public Sub Button3Click(ByVal sender As Object, ByVal e As EventArgs)
		con.Enabled = False
		debug.Text = ""
	End Sub

	Public Sub DebugTextChanged(ByVal sender As Object, ByVal e As EventArgs)
		' con is enabled only while the box holds exactly "debug". Button3Click clears the box,
		' and this handler then disables con again.
		If (debug.Text = "debug") Then
			con.Enabled = True
		Else
			con.Enabled = False
		End If
	End Sub

	Public Sub Label1Click(ByVal sender As Object, ByVal e As EventArgs)

	End Sub

	Public Sub Button1Click(ByVal sender As Object, ByVal e As EventArgs)
		Dim reportForm As New ErrorReportForm
		reportForm.ShowForReport(rw, Me)
	End Sub

	Public Sub SheLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		' syou is shown before the form grows so it appears as the window expands.
		syou.Visible = True
		she.Visible = False
		saki = varsize.Height
		sh = True
		mode = 9
		t1.Enabled = True
	End Sub

	Public Sub LinkLabel1LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		she.Visible = True
		she.Focus()
		' she returns at once, but syou stays visible until T1Tick finishes the collapse.
		saki = novarsize.Height
		mode = -9
		sh = False
		t1.Enabled = True
	End Sub

	Public Sub BClick(ByVal sender As Object, ByVal e As EventArgs)
		dbgfr.Visible = True
		linkLabel1.Visible = False
	End Sub

	Public Sub ExTextChanged(ByVal sender As Object, ByVal e As EventArgs)

	End Sub

	Public Sub Label3Click(ByVal sender As Object, ByVal e As EventArgs)
		dbgfr.Visible = False
		linkLabel1.Visible = True
	End Sub

	Public Sub LinkLabel2LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		rw.polshow()
	End Sub

	Public Sub T1Tick(ByVal sender As Object, ByVal e As EventArgs)
		Dim shasize As System.Drawing.Size
		shasize = Me.Size
		' Each tick covers a seventh of the remaining gap. For example, going from 300 toward 400
		' gives 300 + 14.29, rounded to 314.
		shasize.Height = CInt(shasize.Height - ((shasize.Height - saki) / 7.0))
		' Near the target the seventh truncates to zero, so the form steps one pixel toward it.
		' For example, at 396 toward 400 the gap is -4, Fix(-0.57) is 0, and the height becomes
		' 397, so the loop still ends.
		If ((Fix(((shasize.Height - saki) / 7.0)) = 0)) Then
			shasize.Height = shasize.Height - Math.Sign(shasize.Height - saki)
		End If
		Me.Size = shasize
		If (shasize.Height = saki) Then
			t1.Enabled = False
			If (sh = False) Then
				she.Visible = True
				syou.Visible = False
			End If
		End If
	End Sub

	Public Sub ExpronKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
		' Works only while details are expanded, which is when she is hidden.
		If (she.Visible = False AndAlso e.Control = True AndAlso e.KeyCode = Keys.F12) Then
			BClick(sender, EventArgs.Empty)
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' 詳細を隠した大きさ(novarsize)と、syou の高さを足した詳細表示の大きさ(varsize)を決め、
	''' 詳細を隠した状態で開く。varsize は MaximumSize を超えないようにする(超えると T1Tick が止まらない)。
	''' </summary>
	Public Sub ExpronLoad(ByVal sender As Object, ByVal e As EventArgs)
		novarsize = Me.Size
		varsize = New System.Drawing.Size(Me.Size.Width, Me.Size.Height + syou.Height)
		If (Me.MaximumSize.Height > 0 AndAlso varsize.Height > Me.MaximumSize.Height) Then
			varsize.Height = Me.MaximumSize.Height
		End If
		syou.Visible = False
		she.Visible = True
		' Load runs inside ShowDialog, after ShowException has assigned rw.
		If (rw IsNot Nothing) Then
			If (rw.dsoftname <> "") Then
				Me.Text = rw.dsoftname
			Else
				Me.Text = rw.prox
			End If
		End If
	End Sub
End Class
