Partial Class onoffA
	Inherits System.Windows.Forms.Form
	
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	Private label1 As System.Windows.Forms.Label
	Private label2 As System.Windows.Forms.Label
	Private panel1 As System.Windows.Forms.Panel
	Private button1 As System.Windows.Forms.Button
	Private label3 As System.Windows.Forms.Label
	Private key As ixnono.mb.idorkeyinputbox
	Private id As ixnono.mb.idorkeyinputbox
	Private label4 As System.Windows.Forms.Label
	Private label5 As System.Windows.Forms.Label
	Private button2 As System.Windows.Forms.Button
	Private button3 As System.Windows.Forms.Button
	Private button4 As System.Windows.Forms.Button
	Private mailadsbox As ixnono.mb.TextBoxEx
	Private kKeybox As ixnono.mb.TextBoxEx
	Private reg As ixnono.mb.TextBoxEx
	Private err As ixnono.mb.TextBoxEx
	Private button5 As System.Windows.Forms.Button
	Private urlBox As ixnono.mb.TextBoxEx
	Private textBoxEx1 As ixnono.mb.TextBoxEx
	Private checkBox1 As System.Windows.Forms.CheckBox
	Private Sub InitializeComponent()
		Me.label1 = New System.Windows.Forms.Label
		Me.label2 = New System.Windows.Forms.Label
		Me.panel1 = New System.Windows.Forms.Panel
		Me.button1 = New System.Windows.Forms.Button
		Me.label3 = New System.Windows.Forms.Label
		Me.key = New ixnono.mb.idorkeyinputbox
		Me.id = New ixnono.mb.idorkeyinputbox
		Me.label4 = New System.Windows.Forms.Label
		Me.label5 = New System.Windows.Forms.Label
		Me.button2 = New System.Windows.Forms.Button
		Me.button3 = New System.Windows.Forms.Button
		Me.button4 = New System.Windows.Forms.Button
		Me.mailadsbox = New ixnono.mb.TextBoxEx
		Me.kKeybox = New ixnono.mb.TextBoxEx
		Me.reg = New ixnono.mb.TextBoxEx
		Me.err = New ixnono.mb.TextBoxEx
		Me.button5 = New System.Windows.Forms.Button
		Me.urlBox = New ixnono.mb.TextBoxEx
		Me.textBoxEx1 = New ixnono.mb.TextBoxEx
		Me.checkBox1 = New System.Windows.Forms.CheckBox
		Me.panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.Location = New System.Drawing.Point(12, 9)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(366, 24)
		Me.label1.TabIndex = 0
		Me.label1.Text = "Sorry,Japanese only."
		'
		'label2
		'
		Me.label2.Location = New System.Drawing.Point(12, 33)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(506, 99)
		Me.label2.TabIndex = 1
		Me.label2.Text = "これは内部用です。現在のところ一般の方は使用できません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Key発行を迅速に行うためのツールです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "まず、NCode、あるいは解除キーを入" & _
				"力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "その後、NCodeの場合はオンライン認証を行ってOKの場合Keyを発行します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "解除キーの場合は解除キーが正しいか検証を行" & _
				"いOKの場合は解除を行います。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		'
		'panel1
		'
		Me.panel1.BackColor = System.Drawing.SystemColors.Control
		Me.panel1.Controls.Add(Me.button1)
		Me.panel1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.panel1.Location = New System.Drawing.Point(0, 490)
		Me.panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.panel1.Name = "panel1"
		Me.panel1.Size = New System.Drawing.Size(530, 68)
		Me.panel1.TabIndex = 17
		'
		'button1
		'
		Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button1.Location = New System.Drawing.Point(428, 15)
		Me.button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.button1.Name = "button1"
		Me.button1.Size = New System.Drawing.Size(87, 34)
		Me.button1.TabIndex = 0
		Me.button1.Text = "閉じる(&C)"
		Me.button1.UseVisualStyleBackColor = True
		'
		'label3
		'
		Me.label3.Location = New System.Drawing.Point(12, 132)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(506, 23)
		Me.label3.TabIndex = 2
		Me.label3.Text = "はじめに、Keyあるいは解除コードを入力してください。"
		'
		'key
		'
		Me.key.AllowChars = "1234567890"
		Me.key.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.key.CueBanner = "Keyまたは解除コードを入力"
		Me.key.IconImg = Nothing
		Me.key.IsShowBallon = True
		Me.key.Location = New System.Drawing.Point(12, 159)
		Me.key.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.key.MaximumSize = New System.Drawing.Size(65535, 64)
		Me.key.MaxLength = 69
		Me.key.MinimumSize = New System.Drawing.Size(0, 64)
		Me.key.Name = "key"
		Me.key.ReplaseTable4 = New String() {"O0", "I1", "Z2"}
		Me.key.SeparatedPoints = New Integer() {6, 13, 20, 27, 34, 41, 48, 55, 62}
		Me.key.Size = New System.Drawing.Size(506, 64)
		Me.key.TabIndex = 3
		AddHandler Me.key.Load, AddressOf Me.KeyLoad
		AddHandler Me.key.IdChanged, AddressOf Me.Idorkeyinputbox1IdChanged
		'
		'id
		'
		Me.id.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.id.CueBanner = "IDを入力"
		Me.id.IconImg = Nothing
		Me.id.IsShowBallon = True
		Me.id.Location = New System.Drawing.Point(12, 260)
		Me.id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.id.MaximumSize = New System.Drawing.Size(65535, 64)
		Me.id.MinimumSize = New System.Drawing.Size(0, 64)
		Me.id.Name = "id"
		Me.id.ReplaseTable4 = New String() {"O0", "I1", "Z2"}
		Me.id.SeparatedPoints = New Integer() {5, 11, 17, 23}
		Me.id.Size = New System.Drawing.Size(506, 64)
		Me.id.TabIndex = 5
		AddHandler Me.id.IdChanged, AddressOf Me.Idorkeyinputbox2IdChanged
		'
		'label4
		'
		Me.label4.Location = New System.Drawing.Point(12, 232)
		Me.label4.Name = "label4"
		Me.label4.Size = New System.Drawing.Size(506, 23)
		Me.label4.TabIndex = 4
		Me.label4.Text = "解除コードの場合はIDを入力してください。"
		'
		'label5
		'
		Me.label5.Location = New System.Drawing.Point(9, 332)
		Me.label5.Name = "label5"
		Me.label5.Size = New System.Drawing.Size(509, 23)
		Me.label5.TabIndex = 6
		Me.label5.Text = "入力後、ボタンを押してください。"
		'
		'button2
		'
		Me.button2.BackColor = System.Drawing.SystemColors.Control
		Me.button2.Enabled = False
		Me.button2.Location = New System.Drawing.Point(9, 358)
		Me.button2.Name = "button2"
		Me.button2.Size = New System.Drawing.Size(114, 58)
		Me.button2.TabIndex = 7
		Me.button2.Text = "認証"
		Me.button2.UseVisualStyleBackColor = True
		AddHandler Me.button2.Click, AddressOf Me.Button2Click
		'
		'button3
		'
		Me.button3.BackColor = System.Drawing.SystemColors.Control
		Me.button3.Enabled = False
		Me.button3.Location = New System.Drawing.Point(129, 358)
		Me.button3.Name = "button3"
		Me.button3.Size = New System.Drawing.Size(114, 58)
		Me.button3.TabIndex = 8
		Me.button3.Text = "認証解除"
		Me.button3.UseVisualStyleBackColor = True
		AddHandler Me.button3.Click, AddressOf Me.Button3Click
		'
		'button4
		'
		Me.button4.BackColor = System.Drawing.SystemColors.Control
		Me.button4.Location = New System.Drawing.Point(249, 358)
		Me.button4.Name = "button4"
		Me.button4.Size = New System.Drawing.Size(114, 58)
		Me.button4.TabIndex = 9
		Me.button4.Text = "取得"
		Me.button4.UseVisualStyleBackColor = True
		AddHandler Me.button4.Click, AddressOf Me.Button4Click
		'
		'mailadsbox
		'
		Me.mailadsbox.CueBanner = "メールアドレスの入力"
		Me.mailadsbox.Location = New System.Drawing.Point(369, 358)
		Me.mailadsbox.Name = "mailadsbox"
		Me.mailadsbox.Size = New System.Drawing.Size(149, 25)
		Me.mailadsbox.TabIndex = 11
		'
		'kKeybox
		'
		Me.kKeybox.CueBanner = "解除キー"
		Me.kKeybox.Location = New System.Drawing.Point(369, 389)
		Me.kKeybox.Name = "kKeybox"
		Me.kKeybox.Size = New System.Drawing.Size(149, 25)
		Me.kKeybox.TabIndex = 12
		'
		'reg
		'
		Me.reg.CueBanner = "Key"
		Me.reg.Location = New System.Drawing.Point(9, 422)
		Me.reg.Name = "reg"
		Me.reg.Size = New System.Drawing.Size(234, 25)
		Me.reg.TabIndex = 13
		'
		'err
		'
		Me.err.CueBanner = "エラー"
		Me.err.Location = New System.Drawing.Point(249, 422)
		Me.err.Name = "err"
		Me.err.Size = New System.Drawing.Size(234, 25)
		Me.err.TabIndex = 14
		'
		'button5
		'
		Me.button5.BackColor = System.Drawing.SystemColors.Control
		Me.button5.Location = New System.Drawing.Point(408, 453)
		Me.button5.Name = "button5"
		Me.button5.Size = New System.Drawing.Size(75, 25)
		Me.button5.TabIndex = 16
		Me.button5.Text = "URL変更"
		Me.button5.UseVisualStyleBackColor = True
		AddHandler Me.button5.Click, AddressOf Me.Button5Click
		'
		'urlBox
		'
		Me.urlBox.CueBanner = "URLを入力"
		Me.urlBox.Location = New System.Drawing.Point(9, 453)
		Me.urlBox.Name = "urlBox"
		Me.urlBox.Size = New System.Drawing.Size(393, 25)
		Me.urlBox.TabIndex = 15
		'
		'textBoxEx1
		'
		Me.textBoxEx1.CueBanner = "SID"
		Me.textBoxEx1.Location = New System.Drawing.Point(369, 327)
		Me.textBoxEx1.Name = "textBoxEx1"
		Me.textBoxEx1.Size = New System.Drawing.Size(149, 25)
		Me.textBoxEx1.TabIndex = 10
		'
		'checkBox1
		'
		Me.checkBox1.Appearance = System.Windows.Forms.Appearance.Button
		Me.checkBox1.Location = New System.Drawing.Point(489, 420)
		Me.checkBox1.Name = "checkBox1"
		Me.checkBox1.Size = New System.Drawing.Size(29, 63)
		Me.checkBox1.TabIndex = 18
		Me.checkBox1.Text = "LK"
		Me.checkBox1.UseVisualStyleBackColor = True
		'
		'onoffA
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 18!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.CancelButton = Me.button1
		Me.ClientSize = New System.Drawing.Size(530, 558)
		Me.Controls.Add(Me.checkBox1)
		Me.Controls.Add(Me.textBoxEx1)
		Me.Controls.Add(Me.urlBox)
		Me.Controls.Add(Me.button5)
		Me.Controls.Add(Me.err)
		Me.Controls.Add(Me.reg)
		Me.Controls.Add(Me.kKeybox)
		Me.Controls.Add(Me.mailadsbox)
		Me.Controls.Add(Me.button4)
		Me.Controls.Add(Me.button3)
		Me.Controls.Add(Me.button2)
		Me.Controls.Add(Me.label5)
		Me.Controls.Add(Me.label4)
		Me.Controls.Add(Me.id)
		Me.Controls.Add(Me.key)
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.panel1)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.label1)
		Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "onoffA"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "オンライン認証でKeyを発行する"
		AddHandler Load, AddressOf Me.OnoffALoad
		AddHandler FormClosed, AddressOf Me.OnoffAFormClosed
		Me.panel1.ResumeLayout(false)
		Me.ResumeLayout(false)
		Me.PerformLayout
	End Sub
End Class
