Partial Class gendat
    Inherits System.Windows.Forms.Form
    
    '''<summary>
    '''Windows フォーム デザイナで必要です。
    '''</summary>
    Private components As System.ComponentModel.IContainer
    
    Private cB3 As System.Windows.Forms.CheckBox
    Private nUD5 As System.Windows.Forms.NumericUpDown
    Private nUD4 As System.Windows.Forms.NumericUpDown
    Private nUD3 As System.Windows.Forms.NumericUpDown
    Private nUD2 As System.Windows.Forms.NumericUpDown
    Private nUD1 As System.Windows.Forms.NumericUpDown
    Private sin As System.Windows.Forms.Label
    Private pgb As System.Windows.Forms.ProgressBar
    Private ubs As System.Windows.Forms.CheckBox
    Private button5 As System.Windows.Forms.Button
    Private button4 As System.Windows.Forms.Button
    Private label13 As System.Windows.Forms.Label
    Private hozonb As System.Windows.Forms.SaveFileDialog
    Private button3 As System.Windows.Forms.Button
    Private hozon As System.Windows.Forms.TextBox
    Private label12 As System.Windows.Forms.Label
    Private ketufb As System.Windows.Forms.OpenFileDialog
    Private button2 As System.Windows.Forms.Button
    Private ketuf As System.Windows.Forms.TextBox
    Private label11 As System.Windows.Forms.Label
    Private ketu As System.Windows.Forms.CheckBox
    Private label10 As System.Windows.Forms.Label
    Private noreg As System.Windows.Forms.CheckBox
    Private label9 As System.Windows.Forms.Label
    Private Reg As System.Windows.Forms.CheckBox
    Private label8 As System.Windows.Forms.Label
    Private kosuu1 As System.Windows.Forms.NumericUpDown
    Private label3 As System.Windows.Forms.Label
    Private button1 As System.Windows.Forms.Button
    Private label2 As System.Windows.Forms.Label
    Private datpw As System.Windows.Forms.TextBox
    Private label1 As System.Windows.Forms.Label
    Private kosuu2 As System.Windows.Forms.NumericUpDown
    Private label4 As System.Windows.Forms.Label
    Private kosuu3 As System.Windows.Forms.NumericUpDown
    Private label5 As System.Windows.Forms.Label
    Private kosuu4 As System.Windows.Forms.NumericUpDown
    Private label6 As System.Windows.Forms.Label
    Private kosuu5 As System.Windows.Forms.NumericUpDown
    Private label7 As System.Windows.Forms.Label
    Private tableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

    
    
    Protected Overloads Overrides Sub Dispose(ByVal disposing as Boolean)
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    '''<summary>
    '''デザイナサポートに必要なメソッドです。
    '''このメソッドの内容をコード エディタで変更しないでください。
    '''</summary>
    Private Sub InitializeComponent()
        Me.tableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.label7 = New System.Windows.Forms.Label()
        Me.kosuu5 = New System.Windows.Forms.NumericUpDown()
        Me.label6 = New System.Windows.Forms.Label()
        Me.kosuu4 = New System.Windows.Forms.NumericUpDown()
        Me.label5 = New System.Windows.Forms.Label()
        Me.kosuu3 = New System.Windows.Forms.NumericUpDown()
        Me.label4 = New System.Windows.Forms.Label()
        Me.kosuu2 = New System.Windows.Forms.NumericUpDown()
        Me.label1 = New System.Windows.Forms.Label()
        Me.datpw = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.button1 = New System.Windows.Forms.Button()
        Me.label3 = New System.Windows.Forms.Label()
        Me.kosuu1 = New System.Windows.Forms.NumericUpDown()
        Me.label8 = New System.Windows.Forms.Label()
        Me.Reg = New System.Windows.Forms.CheckBox()
        Me.label9 = New System.Windows.Forms.Label()
        Me.noreg = New System.Windows.Forms.CheckBox()
        Me.label10 = New System.Windows.Forms.Label()
        Me.ketu = New System.Windows.Forms.CheckBox()
        Me.label11 = New System.Windows.Forms.Label()
        Me.ketuf = New System.Windows.Forms.TextBox()
        Me.button2 = New System.Windows.Forms.Button()
        Me.label12 = New System.Windows.Forms.Label()
        Me.hozon = New System.Windows.Forms.TextBox()
        Me.button3 = New System.Windows.Forms.Button()
        Me.label13 = New System.Windows.Forms.Label()
        Me.button4 = New System.Windows.Forms.Button()
        Me.nUD1 = New System.Windows.Forms.NumericUpDown()
        Me.nUD2 = New System.Windows.Forms.NumericUpDown()
        Me.nUD3 = New System.Windows.Forms.NumericUpDown()
        Me.nUD4 = New System.Windows.Forms.NumericUpDown()
        Me.nUD5 = New System.Windows.Forms.NumericUpDown()
        Me.ketufb = New System.Windows.Forms.OpenFileDialog()
        Me.hozonb = New System.Windows.Forms.SaveFileDialog()
        Me.button5 = New System.Windows.Forms.Button()
        Me.ubs = New System.Windows.Forms.CheckBox()
        Me.pgb = New System.Windows.Forms.ProgressBar()
        Me.sin = New System.Windows.Forms.Label()
        Me.cB3 = New System.Windows.Forms.CheckBox()
        Me.tableLayoutPanel1.SuspendLayout
        CType(Me.kosuu5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.kosuu4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.kosuu3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.kosuu2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.kosuu1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nUD1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nUD2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nUD3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nUD4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nUD5,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'tableLayoutPanel1
        '
        Me.tableLayoutPanel1.ColumnCount = 3
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109!))
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 208!))
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85!))
        Me.tableLayoutPanel1.Controls.Add(Me.label7, 0, 6)
        Me.tableLayoutPanel1.Controls.Add(Me.kosuu5, 1, 6)
        Me.tableLayoutPanel1.Controls.Add(Me.label6, 0, 5)
        Me.tableLayoutPanel1.Controls.Add(Me.kosuu4, 1, 5)
        Me.tableLayoutPanel1.Controls.Add(Me.label5, 0, 4)
        Me.tableLayoutPanel1.Controls.Add(Me.kosuu3, 1, 4)
        Me.tableLayoutPanel1.Controls.Add(Me.label4, 0, 3)
        Me.tableLayoutPanel1.Controls.Add(Me.kosuu2, 1, 3)
        Me.tableLayoutPanel1.Controls.Add(Me.label1, 0, 0)
        Me.tableLayoutPanel1.Controls.Add(Me.datpw, 1, 0)
        Me.tableLayoutPanel1.Controls.Add(Me.label2, 0, 1)
        Me.tableLayoutPanel1.Controls.Add(Me.button1, 1, 1)
        Me.tableLayoutPanel1.Controls.Add(Me.label3, 0, 2)
        Me.tableLayoutPanel1.Controls.Add(Me.kosuu1, 1, 2)
        Me.tableLayoutPanel1.Controls.Add(Me.label8, 0, 7)
        Me.tableLayoutPanel1.Controls.Add(Me.Reg, 1, 7)
        Me.tableLayoutPanel1.Controls.Add(Me.label9, 0, 8)
        Me.tableLayoutPanel1.Controls.Add(Me.noreg, 1, 8)
        Me.tableLayoutPanel1.Controls.Add(Me.label10, 0, 9)
        Me.tableLayoutPanel1.Controls.Add(Me.ketu, 1, 9)
        Me.tableLayoutPanel1.Controls.Add(Me.label11, 0, 10)
        Me.tableLayoutPanel1.Controls.Add(Me.ketuf, 1, 10)
        Me.tableLayoutPanel1.Controls.Add(Me.button2, 2, 10)
        Me.tableLayoutPanel1.Controls.Add(Me.label12, 0, 11)
        Me.tableLayoutPanel1.Controls.Add(Me.hozon, 1, 11)
        Me.tableLayoutPanel1.Controls.Add(Me.button3, 2, 11)
        Me.tableLayoutPanel1.Controls.Add(Me.label13, 0, 12)
        Me.tableLayoutPanel1.Controls.Add(Me.button4, 1, 12)
        Me.tableLayoutPanel1.Controls.Add(Me.nUD1, 2, 2)
        Me.tableLayoutPanel1.Controls.Add(Me.nUD2, 2, 3)
        Me.tableLayoutPanel1.Controls.Add(Me.nUD3, 2, 4)
        Me.tableLayoutPanel1.Controls.Add(Me.nUD4, 2, 5)
        Me.tableLayoutPanel1.Controls.Add(Me.nUD5, 2, 6)
        Me.tableLayoutPanel1.Location = New System.Drawing.Point(12, 11)
        Me.tableLayoutPanel1.Name = "tableLayoutPanel1"
        Me.tableLayoutPanel1.RowCount = 14
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24!))
        Me.tableLayoutPanel1.Size = New System.Drawing.Size(402, 314)
        Me.tableLayoutPanel1.TabIndex = 0
        AddHandler Me.tableLayoutPanel1.Paint, AddressOf Me.TableLayoutPanel1Paint
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(3, 144)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(103, 21)
        Me.label7.TabIndex = 12
        Me.label7.Text = "生産個数&5:"
        Me.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kosuu5
        '
        Me.kosuu5.Location = New System.Drawing.Point(112, 147)
        Me.kosuu5.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.kosuu5.Name = "kosuu5"
        Me.kosuu5.Size = New System.Drawing.Size(120, 19)
        Me.kosuu5.TabIndex = 13
        Me.kosuu5.Value = New Decimal(New Integer() {1, 0, 0, 0})
        AddHandler Me.kosuu5.ValueChanged, AddressOf Me.Kosuu5ValueChanged
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(3, 120)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(103, 21)
        Me.label6.TabIndex = 10
        Me.label6.Text = "生産個数&4:"
        Me.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kosuu4
        '
        Me.kosuu4.Location = New System.Drawing.Point(112, 123)
        Me.kosuu4.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.kosuu4.Name = "kosuu4"
        Me.kosuu4.Size = New System.Drawing.Size(120, 19)
        Me.kosuu4.TabIndex = 11
        Me.kosuu4.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(3, 96)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(103, 21)
        Me.label5.TabIndex = 8
        Me.label5.Text = "生産個数&3:"
        Me.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kosuu3
        '
        Me.kosuu3.Location = New System.Drawing.Point(112, 99)
        Me.kosuu3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.kosuu3.Name = "kosuu3"
        Me.kosuu3.Size = New System.Drawing.Size(120, 19)
        Me.kosuu3.TabIndex = 9
        Me.kosuu3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(3, 72)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(103, 21)
        Me.label4.TabIndex = 6
        Me.label4.Text = "生産個数&2:"
        Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kosuu2
        '
        Me.kosuu2.Location = New System.Drawing.Point(112, 75)
        Me.kosuu2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.kosuu2.Name = "kosuu2"
        Me.kosuu2.Size = New System.Drawing.Size(120, 19)
        Me.kosuu2.TabIndex = 7
        Me.kosuu2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(3, 0)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(103, 21)
        Me.label1.TabIndex = 0
        Me.label1.Text = "取得パスワード(&D):"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'datpw
        '
        Me.tableLayoutPanel1.SetColumnSpan(Me.datpw, 2)
        Me.datpw.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2,Byte))
        Me.datpw.Location = New System.Drawing.Point(112, 3)
        Me.datpw.Name = "datpw"
        Me.datpw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.datpw.Size = New System.Drawing.Size(285, 20)
        Me.datpw.TabIndex = 1
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(3, 24)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(103, 21)
        Me.label2.TabIndex = 2
        Me.label2.Text = "取得:"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'button1
        '
        Me.tableLayoutPanel1.SetColumnSpan(Me.button1, 2)
        Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button1.Location = New System.Drawing.Point(112, 27)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(75, 18)
        Me.button1.TabIndex = 3
        Me.button1.Text = "取得(&S)"
        Me.button1.UseVisualStyleBackColor = true
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(3, 48)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(103, 21)
        Me.label3.TabIndex = 4
        Me.label3.Text = "生産個数&1:"
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kosuu1
        '
        Me.kosuu1.Location = New System.Drawing.Point(112, 51)
        Me.kosuu1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.kosuu1.Name = "kosuu1"
        Me.kosuu1.Size = New System.Drawing.Size(120, 19)
        Me.kosuu1.TabIndex = 5
        Me.kosuu1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'label8
        '
        Me.label8.Location = New System.Drawing.Point(3, 168)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(103, 21)
        Me.label8.TabIndex = 14
        Me.label8.Text = "Reg:"
        Me.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Reg
        '
        Me.Reg.Checked = true
        Me.Reg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tableLayoutPanel1.SetColumnSpan(Me.Reg, 2)
        Me.Reg.Location = New System.Drawing.Point(112, 171)
        Me.Reg.Name = "Reg"
        Me.Reg.Size = New System.Drawing.Size(276, 18)
        Me.Reg.TabIndex = 15
        Me.Reg.Text = "登録します(&R) これは生産時間を若干長くするでしょう"
        Me.Reg.UseVisualStyleBackColor = true
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(3, 192)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(100, 21)
        Me.label9.TabIndex = 16
        Me.label9.Text = "NoRegOnly:"
        Me.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'noreg
        '
        Me.noreg.Checked = true
        Me.noreg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tableLayoutPanel1.SetColumnSpan(Me.noreg, 2)
        Me.noreg.Location = New System.Drawing.Point(112, 195)
        Me.noreg.Name = "noreg"
        Me.noreg.Size = New System.Drawing.Size(276, 18)
        Me.noreg.TabIndex = 17
        Me.noreg.Text = "登録されていないもののみ生産(&N) 同上"
        Me.noreg.UseVisualStyleBackColor = true
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(3, 216)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(100, 21)
        Me.label10.TabIndex = 18
        Me.label10.Text = "結合:"
        Me.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ketu
        '
        Me.tableLayoutPanel1.SetColumnSpan(Me.ketu, 2)
        Me.ketu.Location = New System.Drawing.Point(112, 219)
        Me.ketu.Name = "ketu"
        Me.ketu.Size = New System.Drawing.Size(276, 18)
        Me.ketu.TabIndex = 19
        Me.ketu.Text = "結合する(&K) "
        Me.ketu.UseVisualStyleBackColor = true
        '
        'label11
        '
        Me.label11.Location = New System.Drawing.Point(3, 240)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(100, 21)
        Me.label11.TabIndex = 20
        Me.label11.Text = "結合元ファイル(&F):"
        Me.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ketuf
        '
        Me.ketuf.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ketuf.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.ketuf.Location = New System.Drawing.Point(112, 243)
        Me.ketuf.Name = "ketuf"
        Me.ketuf.Size = New System.Drawing.Size(202, 19)
        Me.ketuf.TabIndex = 21
        '
        'button2
        '
        Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button2.Location = New System.Drawing.Point(320, 243)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(75, 18)
        Me.button2.TabIndex = 22
        Me.button2.Text = "参照(&B)"
        Me.button2.UseVisualStyleBackColor = true
        AddHandler Me.button2.Click, AddressOf Me.Button2Click
        '
        'label12
        '
        Me.label12.Location = New System.Drawing.Point(3, 264)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(100, 21)
        Me.label12.TabIndex = 23
        Me.label12.Text = "保存先(&S):"
        Me.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'hozon
        '
        Me.hozon.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.hozon.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.hozon.Location = New System.Drawing.Point(112, 267)
        Me.hozon.Name = "hozon"
        Me.hozon.Size = New System.Drawing.Size(202, 19)
        Me.hozon.TabIndex = 24
        '
        'button3
        '
        Me.button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button3.Location = New System.Drawing.Point(320, 267)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(75, 18)
        Me.button3.TabIndex = 25
        Me.button3.Text = "参照(&o)"
        Me.button3.UseVisualStyleBackColor = true
        AddHandler Me.button3.Click, AddressOf Me.Button3Click
        '
        'label13
        '
        Me.label13.Location = New System.Drawing.Point(3, 288)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(100, 21)
        Me.label13.TabIndex = 26
        Me.label13.Text = "生産:"
        Me.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'button4
        '
        Me.button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button4.Location = New System.Drawing.Point(112, 291)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(75, 18)
        Me.button4.TabIndex = 27
        Me.button4.Text = "生産(&G)"
        Me.button4.UseVisualStyleBackColor = true
        AddHandler Me.button4.Click, AddressOf Me.Button4Click
        '
        'nUD1
        '
        Me.nUD1.Location = New System.Drawing.Point(320, 51)
        Me.nUD1.Name = "nUD1"
        Me.nUD1.Size = New System.Drawing.Size(79, 19)
        Me.nUD1.TabIndex = 28
        '
        'nUD2
        '
        Me.nUD2.Location = New System.Drawing.Point(320, 75)
        Me.nUD2.Name = "nUD2"
        Me.nUD2.Size = New System.Drawing.Size(79, 19)
        Me.nUD2.TabIndex = 29
        '
        'nUD3
        '
        Me.nUD3.Location = New System.Drawing.Point(320, 99)
        Me.nUD3.Name = "nUD3"
        Me.nUD3.Size = New System.Drawing.Size(79, 19)
        Me.nUD3.TabIndex = 30
        '
        'nUD4
        '
        Me.nUD4.Location = New System.Drawing.Point(320, 123)
        Me.nUD4.Name = "nUD4"
        Me.nUD4.Size = New System.Drawing.Size(79, 19)
        Me.nUD4.TabIndex = 31
        '
        'nUD5
        '
        Me.nUD5.Location = New System.Drawing.Point(320, 147)
        Me.nUD5.Name = "nUD5"
        Me.nUD5.Size = New System.Drawing.Size(79, 19)
        Me.nUD5.TabIndex = 32
        '
        'ketufb
        '
        Me.ketufb.FileName = "ketuf.text"
        '
        'button5
        '
        Me.button5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button5.Location = New System.Drawing.Point(339, 350)
        Me.button5.Name = "button5"
        Me.button5.Size = New System.Drawing.Size(75, 21)
        Me.button5.TabIndex = 3
        Me.button5.Text = "終了(&E)"
        Me.button5.UseVisualStyleBackColor = true
        '
        'ubs
        '
        Me.ubs.Location = New System.Drawing.Point(214, 331)
        Me.ubs.Name = "ubs"
        Me.ubs.Size = New System.Drawing.Size(119, 22)
        Me.ubs.TabIndex = 1
        Me.ubs.Text = "&Usebigregspase"
        Me.ubs.UseVisualStyleBackColor = true
        '
        'pgb
        '
        Me.pgb.Location = New System.Drawing.Point(12, 331)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(196, 21)
        Me.pgb.Step = 1
        Me.pgb.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pgb.TabIndex = 3
        Me.pgb.Visible = false
        '
        'sin
        '
        Me.sin.Location = New System.Drawing.Point(12, 354)
        Me.sin.Name = "sin"
        Me.sin.Size = New System.Drawing.Size(196, 21)
        Me.sin.TabIndex = 4
        Me.sin.Text = "情報を入力して生産ボタンを押してください･"
        Me.sin.Visible = false
        AddHandler Me.sin.Click, AddressOf Me.SinClick
        '
        'cB3
        '
        Me.cB3.Location = New System.Drawing.Point(214, 359)
        Me.cB3.Name = "cB3"
        Me.cB3.Size = New System.Drawing.Size(104, 22)
        Me.cB3.TabIndex = 2
        Me.cB3.Text = "新&IDを使用"
        Me.cB3.UseVisualStyleBackColor = true
        AddHandler Me.cB3.CheckedChanged, AddressOf Me.CheckBox1CheckedChanged
        '
        'gendat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 382)
        Me.Controls.Add(Me.cB3)
        Me.Controls.Add(Me.sin)
        Me.Controls.Add(Me.pgb)
        Me.Controls.Add(Me.ubs)
        Me.Controls.Add(Me.button5)
        Me.Controls.Add(Me.tableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "gendat"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.Text = "CGI用データ作成"
        AddHandler Load, AddressOf Me.GendatLoad
        Me.tableLayoutPanel1.ResumeLayout(false)
        Me.tableLayoutPanel1.PerformLayout
        CType(Me.kosuu5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.kosuu4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.kosuu3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.kosuu2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.kosuu1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nUD1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nUD2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nUD3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nUD4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nUD5,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
    End Sub
End Class
