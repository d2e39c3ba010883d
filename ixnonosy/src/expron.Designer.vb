Partial Class expron
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(expron))
		Me.label1 = New System.Windows.Forms.Label()
		Me.label2 = New System.Windows.Forms.Label()
		Me.ExceptionTextBox = New System.Windows.Forms.TextBox()
		Me.button1 = New System.Windows.Forms.Button()
		Me.button2 = New System.Windows.Forms.Button()
		Me.label3 = New System.Windows.Forms.Label()
		Me.debug = New System.Windows.Forms.TextBox()
		Me.con = New System.Windows.Forms.Button()
		Me.res = New System.Windows.Forms.CheckBox()
		Me.label4 = New System.Windows.Forms.Label()
		Me.she = New System.Windows.Forms.LinkLabel()
		Me.syou = New System.Windows.Forms.Panel()
		Me.dbgfr = New System.Windows.Forms.Panel()
		Me.linkLabel1 = New System.Windows.Forms.LinkLabel()
		Me.b = New System.Windows.Forms.Label()
		Me.linkLabel2 = New System.Windows.Forms.LinkLabel()
		Me.t1 = New System.Windows.Forms.Timer(Me.components)
		Me.panel1 = New System.Windows.Forms.Panel()
		Me.syou.SuspendLayout()
		Me.dbgfr.SuspendLayout()
		Me.panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.AccessibleDescription = Nothing
		Me.label1.AccessibleName = Nothing
		Me.label1.Anchor = CType(resources.GetObject("label1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.label1.AutoSize = CType(resources.GetObject("label1.AutoSize"), Boolean)
		Me.label1.BackgroundImageLayout = CType(resources.GetObject("label1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.label1.Dock = CType(resources.GetObject("label1.Dock"), System.Windows.Forms.DockStyle)
		Me.label1.Font = Nothing
		Me.label1.ImageAlign = CType(resources.GetObject("label1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.label1.ImageIndex = CType(resources.GetObject("label1.ImageIndex"), Integer)
		Me.label1.ImageKey = resources.GetString("label1.ImageKey")
		Me.label1.ImeMode = CType(resources.GetObject("label1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.label1.Location = CType(resources.GetObject("label1.Location"), System.Drawing.Point)
		Me.label1.Name = "label1"
		Me.label1.RightToLeft = CType(resources.GetObject("label1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.label1.Size = CType(resources.GetObject("label1.Size"), System.Drawing.Size)
		Me.label1.TabIndex = CType(resources.GetObject("label1.TabIndex"), Integer)
		Me.label1.Text = resources.GetString("label1.Text")
		Me.label1.TextAlign = CType(resources.GetObject("label1.TextAlign"), System.Drawing.ContentAlignment)
		AddHandler Me.label1.Click, AddressOf Me.Label1Click
		'
		'label2
		'
		Me.label2.AccessibleDescription = Nothing
		Me.label2.AccessibleName = Nothing
		Me.label2.Anchor = CType(resources.GetObject("label2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.label2.AutoSize = CType(resources.GetObject("label2.AutoSize"), Boolean)
		Me.label2.BackgroundImageLayout = CType(resources.GetObject("label2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.label2.Dock = CType(resources.GetObject("label2.Dock"), System.Windows.Forms.DockStyle)
		Me.label2.Font = Nothing
		Me.label2.ImageAlign = CType(resources.GetObject("label2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.label2.ImageIndex = CType(resources.GetObject("label2.ImageIndex"), Integer)
		Me.label2.ImageKey = resources.GetString("label2.ImageKey")
		Me.label2.ImeMode = CType(resources.GetObject("label2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.label2.Location = CType(resources.GetObject("label2.Location"), System.Drawing.Point)
		Me.label2.Name = "label2"
		Me.label2.RightToLeft = CType(resources.GetObject("label2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.label2.Size = CType(resources.GetObject("label2.Size"), System.Drawing.Size)
		Me.label2.TabIndex = CType(resources.GetObject("label2.TabIndex"), Integer)
		Me.label2.Text = resources.GetString("label2.Text")
		Me.label2.TextAlign = CType(resources.GetObject("label2.TextAlign"), System.Drawing.ContentAlignment)
		'
		'ex
		'
		Me.ExceptionTextBox.AccessibleDescription = Nothing
		Me.ExceptionTextBox.AccessibleName = Nothing
		Me.ExceptionTextBox.Anchor = CType(resources.GetObject("ex.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.ExceptionTextBox.BackgroundImage = Nothing
		Me.ExceptionTextBox.BackgroundImageLayout = CType(resources.GetObject("ex.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.ExceptionTextBox.Dock = CType(resources.GetObject("ex.Dock"), System.Windows.Forms.DockStyle)
		Me.ExceptionTextBox.Font = Nothing
		Me.ExceptionTextBox.ImeMode = CType(resources.GetObject("ex.ImeMode"), System.Windows.Forms.ImeMode)
		Me.ExceptionTextBox.Location = CType(resources.GetObject("ex.Location"), System.Drawing.Point)
		Me.ExceptionTextBox.MaxLength = CType(resources.GetObject("ex.MaxLength"), Integer)
		Me.ExceptionTextBox.Multiline = CType(resources.GetObject("ex.Multiline"), Boolean)
		Me.ExceptionTextBox.Name = "ex"
		Me.ExceptionTextBox.PasswordChar = CType(resources.GetObject("ex.PasswordChar"), Char)
		Me.ExceptionTextBox.ReadOnly = True
		Me.ExceptionTextBox.RightToLeft = CType(resources.GetObject("ex.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.ExceptionTextBox.ScrollBars = CType(resources.GetObject("ex.ScrollBars"), System.Windows.Forms.ScrollBars)
		Me.ExceptionTextBox.Size = CType(resources.GetObject("ex.Size"), System.Drawing.Size)
		Me.ExceptionTextBox.TabIndex = CType(resources.GetObject("ex.TabIndex"), Integer)
		Me.ExceptionTextBox.TextAlign = CType(resources.GetObject("ex.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.ExceptionTextBox.WordWrap = CType(resources.GetObject("ex.WordWrap"), Boolean)
		AddHandler Me.ExceptionTextBox.TextChanged, AddressOf Me.ExTextChanged
		'
		'button1
		'
		Me.button1.AccessibleDescription = Nothing
		Me.button1.AccessibleName = Nothing
		Me.button1.Anchor = CType(resources.GetObject("button1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.button1.AutoSize = CType(resources.GetObject("button1.AutoSize"), Boolean)
		Me.button1.AutoSizeMode = CType(resources.GetObject("button1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.button1.BackgroundImage = Nothing
		Me.button1.BackgroundImageLayout = CType(resources.GetObject("button1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.button1.DialogResult = System.Windows.Forms.DialogResult.Abort
		Me.button1.Dock = CType(resources.GetObject("button1.Dock"), System.Windows.Forms.DockStyle)
		Me.button1.FlatStyle = CType(resources.GetObject("button1.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.button1.Font = Nothing
		Me.button1.ImageAlign = CType(resources.GetObject("button1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.button1.ImageIndex = CType(resources.GetObject("button1.ImageIndex"), Integer)
		Me.button1.ImageKey = resources.GetString("button1.ImageKey")
		Me.button1.ImeMode = CType(resources.GetObject("button1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.button1.Location = CType(resources.GetObject("button1.Location"), System.Drawing.Point)
		Me.button1.Name = "button1"
		Me.button1.RightToLeft = CType(resources.GetObject("button1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.button1.Size = CType(resources.GetObject("button1.Size"), System.Drawing.Size)
		Me.button1.TabIndex = CType(resources.GetObject("button1.TabIndex"), Integer)
		Me.button1.Text = resources.GetString("button1.Text")
		Me.button1.TextAlign = CType(resources.GetObject("button1.TextAlign"), System.Drawing.ContentAlignment)
		Me.button1.TextImageRelation = CType(resources.GetObject("button1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.button1.UseVisualStyleBackColor = True
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
		'
		'button2
		'
		Me.button2.AccessibleDescription = Nothing
		Me.button2.AccessibleName = Nothing
		Me.button2.Anchor = CType(resources.GetObject("button2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.button2.AutoSize = CType(resources.GetObject("button2.AutoSize"), Boolean)
		Me.button2.AutoSizeMode = CType(resources.GetObject("button2.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.button2.BackgroundImage = Nothing
		Me.button2.BackgroundImageLayout = CType(resources.GetObject("button2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.button2.DialogResult = System.Windows.Forms.DialogResult.Abort
		Me.button2.Dock = CType(resources.GetObject("button2.Dock"), System.Windows.Forms.DockStyle)
		Me.button2.FlatStyle = CType(resources.GetObject("button2.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.button2.Font = Nothing
		Me.button2.ImageAlign = CType(resources.GetObject("button2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.button2.ImageIndex = CType(resources.GetObject("button2.ImageIndex"), Integer)
		Me.button2.ImageKey = resources.GetString("button2.ImageKey")
		Me.button2.ImeMode = CType(resources.GetObject("button2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.button2.Location = CType(resources.GetObject("button2.Location"), System.Drawing.Point)
		Me.button2.Name = "button2"
		Me.button2.RightToLeft = CType(resources.GetObject("button2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.button2.Size = CType(resources.GetObject("button2.Size"), System.Drawing.Size)
		Me.button2.TabIndex = CType(resources.GetObject("button2.TabIndex"), Integer)
		Me.button2.Text = resources.GetString("button2.Text")
		Me.button2.TextAlign = CType(resources.GetObject("button2.TextAlign"), System.Drawing.ContentAlignment)
		Me.button2.TextImageRelation = CType(resources.GetObject("button2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.button2.UseVisualStyleBackColor = True
		'
		'label3
		'
		Me.label3.AccessibleDescription = Nothing
		Me.label3.AccessibleName = Nothing
		Me.label3.Anchor = CType(resources.GetObject("label3.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.label3.AutoSize = CType(resources.GetObject("label3.AutoSize"), Boolean)
		Me.label3.BackgroundImageLayout = CType(resources.GetObject("label3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.label3.Dock = CType(resources.GetObject("label3.Dock"), System.Windows.Forms.DockStyle)
		Me.label3.Font = Nothing
		Me.label3.ImageAlign = CType(resources.GetObject("label3.ImageAlign"), System.Drawing.ContentAlignment)
		Me.label3.ImageIndex = CType(resources.GetObject("label3.ImageIndex"), Integer)
		Me.label3.ImageKey = resources.GetString("label3.ImageKey")
		Me.label3.ImeMode = CType(resources.GetObject("label3.ImeMode"), System.Windows.Forms.ImeMode)
		Me.label3.Location = CType(resources.GetObject("label3.Location"), System.Drawing.Point)
		Me.label3.Name = "label3"
		Me.label3.RightToLeft = CType(resources.GetObject("label3.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.label3.Size = CType(resources.GetObject("label3.Size"), System.Drawing.Size)
		Me.label3.TabIndex = CType(resources.GetObject("label3.TabIndex"), Integer)
		Me.label3.Text = resources.GetString("label3.Text")
		Me.label3.TextAlign = CType(resources.GetObject("label3.TextAlign"), System.Drawing.ContentAlignment)
		AddHandler Me.label3.Click, AddressOf Me.Label3Click
		'
		'debug
		'
		Me.debug.AccessibleDescription = Nothing
		Me.debug.AccessibleName = Nothing
		Me.debug.Anchor = CType(resources.GetObject("debug.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.debug.BackgroundImage = Nothing
		Me.debug.BackgroundImageLayout = CType(resources.GetObject("debug.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.debug.Dock = CType(resources.GetObject("debug.Dock"), System.Windows.Forms.DockStyle)
		Me.debug.Font = Nothing
		Me.debug.ImeMode = CType(resources.GetObject("debug.ImeMode"), System.Windows.Forms.ImeMode)
		Me.debug.Location = CType(resources.GetObject("debug.Location"), System.Drawing.Point)
		Me.debug.MaxLength = CType(resources.GetObject("debug.MaxLength"), Integer)
		Me.debug.Multiline = CType(resources.GetObject("debug.Multiline"), Boolean)
		Me.debug.Name = "debug"
		Me.debug.PasswordChar = CType(resources.GetObject("debug.PasswordChar"), Char)
		Me.debug.RightToLeft = CType(resources.GetObject("debug.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.debug.ScrollBars = CType(resources.GetObject("debug.ScrollBars"), System.Windows.Forms.ScrollBars)
		Me.debug.Size = CType(resources.GetObject("debug.Size"), System.Drawing.Size)
		Me.debug.TabIndex = CType(resources.GetObject("debug.TabIndex"), Integer)
		Me.debug.TextAlign = CType(resources.GetObject("debug.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.debug.UseSystemPasswordChar = True
		Me.debug.WordWrap = CType(resources.GetObject("debug.WordWrap"), Boolean)
		AddHandler Me.debug.TextChanged, AddressOf Me.DebugTextChanged
		'
		'con
		'
		Me.con.AccessibleDescription = Nothing
		Me.con.AccessibleName = Nothing
		Me.con.Anchor = CType(resources.GetObject("con.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.con.AutoSize = CType(resources.GetObject("con.AutoSize"), Boolean)
		Me.con.AutoSizeMode = CType(resources.GetObject("con.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.con.BackgroundImage = Nothing
		Me.con.BackgroundImageLayout = CType(resources.GetObject("con.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.con.DialogResult = System.Windows.Forms.DialogResult.Ignore
		Me.con.Dock = CType(resources.GetObject("con.Dock"), System.Windows.Forms.DockStyle)
		Me.con.Enabled = CType(resources.GetObject("con.Enabled"), Boolean)
		Me.con.FlatStyle = CType(resources.GetObject("con.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.con.Font = Nothing
		Me.con.ImageAlign = CType(resources.GetObject("con.ImageAlign"), System.Drawing.ContentAlignment)
		Me.con.ImageIndex = CType(resources.GetObject("con.ImageIndex"), Integer)
		Me.con.ImageKey = resources.GetString("con.ImageKey")
		Me.con.ImeMode = CType(resources.GetObject("con.ImeMode"), System.Windows.Forms.ImeMode)
		Me.con.Location = CType(resources.GetObject("con.Location"), System.Drawing.Point)
		Me.con.Name = "con"
		Me.con.RightToLeft = CType(resources.GetObject("con.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.con.Size = CType(resources.GetObject("con.Size"), System.Drawing.Size)
		Me.con.TabIndex = CType(resources.GetObject("con.TabIndex"), Integer)
		Me.con.Text = resources.GetString("con.Text")
		Me.con.TextAlign = CType(resources.GetObject("con.TextAlign"), System.Drawing.ContentAlignment)
		Me.con.TextImageRelation = CType(resources.GetObject("con.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.con.UseVisualStyleBackColor = True
		AddHandler Me.con.Click, AddressOf Me.Button3Click
		'
		'res
		'
		Me.res.AccessibleDescription = Nothing
		Me.res.AccessibleName = Nothing
		Me.res.Anchor = CType(resources.GetObject("res.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.res.Appearance = CType(resources.GetObject("res.Appearance"), System.Windows.Forms.Appearance)
		Me.res.AutoSize = CType(resources.GetObject("res.AutoSize"), Boolean)
		Me.res.BackgroundImage = Nothing
		Me.res.BackgroundImageLayout = CType(resources.GetObject("res.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.res.CheckAlign = CType(resources.GetObject("res.CheckAlign"), System.Drawing.ContentAlignment)
		Me.res.Dock = CType(resources.GetObject("res.Dock"), System.Windows.Forms.DockStyle)
		Me.res.FlatStyle = CType(resources.GetObject("res.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.res.Font = Nothing
		Me.res.ImageAlign = CType(resources.GetObject("res.ImageAlign"), System.Drawing.ContentAlignment)
		Me.res.ImageIndex = CType(resources.GetObject("res.ImageIndex"), Integer)
		Me.res.ImageKey = resources.GetString("res.ImageKey")
		Me.res.ImeMode = CType(resources.GetObject("res.ImeMode"), System.Windows.Forms.ImeMode)
		Me.res.Location = CType(resources.GetObject("res.Location"), System.Drawing.Point)
		Me.res.Name = "res"
		Me.res.RightToLeft = CType(resources.GetObject("res.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.res.Size = CType(resources.GetObject("res.Size"), System.Drawing.Size)
		Me.res.TabIndex = CType(resources.GetObject("res.TabIndex"), Integer)
		Me.res.Text = resources.GetString("res.Text")
		Me.res.TextAlign = CType(resources.GetObject("res.TextAlign"), System.Drawing.ContentAlignment)
		Me.res.TextImageRelation = CType(resources.GetObject("res.TextImageRelation"), System.Windows.Forms.TextImageRelation)
		Me.res.UseVisualStyleBackColor = True
		'
		'label4
		'
		Me.label4.AccessibleDescription = Nothing
		Me.label4.AccessibleName = Nothing
		Me.label4.Anchor = CType(resources.GetObject("label4.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.label4.AutoSize = CType(resources.GetObject("label4.AutoSize"), Boolean)
		Me.label4.BackgroundImageLayout = CType(resources.GetObject("label4.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.label4.Dock = CType(resources.GetObject("label4.Dock"), System.Windows.Forms.DockStyle)
		Me.label4.Font = CType(resources.GetObject("label4.Font"), System.Drawing.Font)
		Me.label4.ImageAlign = CType(resources.GetObject("label4.ImageAlign"), System.Drawing.ContentAlignment)
		Me.label4.ImageIndex = CType(resources.GetObject("label4.ImageIndex"), Integer)
		Me.label4.ImageKey = resources.GetString("label4.ImageKey")
		Me.label4.ImeMode = CType(resources.GetObject("label4.ImeMode"), System.Windows.Forms.ImeMode)
		Me.label4.Location = CType(resources.GetObject("label4.Location"), System.Drawing.Point)
		Me.label4.Name = "label4"
		Me.label4.RightToLeft = CType(resources.GetObject("label4.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.label4.Size = CType(resources.GetObject("label4.Size"), System.Drawing.Size)
		Me.label4.TabIndex = CType(resources.GetObject("label4.TabIndex"), Integer)
		Me.label4.Text = resources.GetString("label4.Text")
		Me.label4.TextAlign = CType(resources.GetObject("label4.TextAlign"), System.Drawing.ContentAlignment)
		'
		'she
		'
		Me.she.AccessibleDescription = Nothing
		Me.she.AccessibleName = Nothing
		Me.she.Anchor = CType(resources.GetObject("she.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.she.AutoSize = CType(resources.GetObject("she.AutoSize"), Boolean)
		Me.she.BackgroundImageLayout = CType(resources.GetObject("she.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.she.Dock = CType(resources.GetObject("she.Dock"), System.Windows.Forms.DockStyle)
		Me.she.Font = Nothing
		Me.she.ImageAlign = CType(resources.GetObject("she.ImageAlign"), System.Drawing.ContentAlignment)
		Me.she.ImageIndex = CType(resources.GetObject("she.ImageIndex"), Integer)
		Me.she.ImageKey = resources.GetString("she.ImageKey")
		Me.she.ImeMode = CType(resources.GetObject("she.ImeMode"), System.Windows.Forms.ImeMode)
		Me.she.Location = CType(resources.GetObject("she.Location"), System.Drawing.Point)
		Me.she.Name = "she"
		Me.she.RightToLeft = CType(resources.GetObject("she.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.she.Size = CType(resources.GetObject("she.Size"), System.Drawing.Size)
		Me.she.TabIndex = CType(resources.GetObject("she.TabIndex"), Integer)
		Me.she.TabStop = True
		Me.she.Text = resources.GetString("she.Text")
		Me.she.TextAlign = CType(resources.GetObject("she.TextAlign"), System.Drawing.ContentAlignment)
		AddHandler Me.she.LinkClicked, AddressOf Me.SheLinkClicked
		'
		'syou
		'
		Me.syou.AccessibleDescription = Nothing
		Me.syou.AccessibleName = Nothing
		Me.syou.Anchor = CType(resources.GetObject("syou.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.syou.AutoScroll = CType(resources.GetObject("syou.AutoScroll"), Boolean)
		Me.syou.AutoSize = CType(resources.GetObject("syou.AutoSize"), Boolean)
		Me.syou.AutoSizeMode = CType(resources.GetObject("syou.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.syou.BackgroundImage = Nothing
		Me.syou.BackgroundImageLayout = CType(resources.GetObject("syou.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.syou.Controls.Add(Me.dbgfr)
		Me.syou.Controls.Add(Me.linkLabel1)
		Me.syou.Controls.Add(Me.b)
		Me.syou.Controls.Add(Me.label2)
		Me.syou.Controls.Add(Me.ExceptionTextBox)
		Me.syou.Dock = CType(resources.GetObject("syou.Dock"), System.Windows.Forms.DockStyle)
		Me.syou.Font = Nothing
		Me.syou.ImeMode = CType(resources.GetObject("syou.ImeMode"), System.Windows.Forms.ImeMode)
		Me.syou.Location = CType(resources.GetObject("syou.Location"), System.Drawing.Point)
		Me.syou.Name = "syou"
		Me.syou.RightToLeft = CType(resources.GetObject("syou.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.syou.Size = CType(resources.GetObject("syou.Size"), System.Drawing.Size)
		Me.syou.TabIndex = CType(resources.GetObject("syou.TabIndex"), Integer)
		Me.syou.Visible = CType(resources.GetObject("syou.Visible"), Boolean)
		'
		'dbgfr
		'
		Me.dbgfr.AccessibleDescription = Nothing
		Me.dbgfr.AccessibleName = Nothing
		Me.dbgfr.Anchor = CType(resources.GetObject("dbgfr.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.dbgfr.AutoScroll = CType(resources.GetObject("dbgfr.AutoScroll"), Boolean)
		Me.dbgfr.AutoSize = CType(resources.GetObject("dbgfr.AutoSize"), Boolean)
		Me.dbgfr.AutoSizeMode = CType(resources.GetObject("dbgfr.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.dbgfr.BackgroundImage = Nothing
		Me.dbgfr.BackgroundImageLayout = CType(resources.GetObject("dbgfr.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.dbgfr.Controls.Add(Me.label3)
		Me.dbgfr.Controls.Add(Me.debug)
		Me.dbgfr.Controls.Add(Me.con)
		Me.dbgfr.Dock = CType(resources.GetObject("dbgfr.Dock"), System.Windows.Forms.DockStyle)
		Me.dbgfr.Font = Nothing
		Me.dbgfr.ImeMode = CType(resources.GetObject("dbgfr.ImeMode"), System.Windows.Forms.ImeMode)
		Me.dbgfr.Location = CType(resources.GetObject("dbgfr.Location"), System.Drawing.Point)
		Me.dbgfr.Name = "dbgfr"
		Me.dbgfr.RightToLeft = CType(resources.GetObject("dbgfr.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.dbgfr.Size = CType(resources.GetObject("dbgfr.Size"), System.Drawing.Size)
		Me.dbgfr.TabIndex = CType(resources.GetObject("dbgfr.TabIndex"), Integer)
		Me.dbgfr.Visible = CType(resources.GetObject("dbgfr.Visible"), Boolean)
		'
		'linkLabel1
		'
		Me.linkLabel1.AccessibleDescription = Nothing
		Me.linkLabel1.AccessibleName = Nothing
		Me.linkLabel1.Anchor = CType(resources.GetObject("linkLabel1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.linkLabel1.AutoSize = CType(resources.GetObject("linkLabel1.AutoSize"), Boolean)
		Me.linkLabel1.BackgroundImageLayout = CType(resources.GetObject("linkLabel1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.linkLabel1.Dock = CType(resources.GetObject("linkLabel1.Dock"), System.Windows.Forms.DockStyle)
		Me.linkLabel1.Font = Nothing
		Me.linkLabel1.ImageAlign = CType(resources.GetObject("linkLabel1.ImageAlign"), System.Drawing.ContentAlignment)
		Me.linkLabel1.ImageIndex = CType(resources.GetObject("linkLabel1.ImageIndex"), Integer)
		Me.linkLabel1.ImageKey = resources.GetString("linkLabel1.ImageKey")
		Me.linkLabel1.ImeMode = CType(resources.GetObject("linkLabel1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.linkLabel1.Location = CType(resources.GetObject("linkLabel1.Location"), System.Drawing.Point)
		Me.linkLabel1.Name = "linkLabel1"
		Me.linkLabel1.RightToLeft = CType(resources.GetObject("linkLabel1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.linkLabel1.Size = CType(resources.GetObject("linkLabel1.Size"), System.Drawing.Size)
		Me.linkLabel1.TabIndex = CType(resources.GetObject("linkLabel1.TabIndex"), Integer)
		Me.linkLabel1.TabStop = True
		Me.linkLabel1.Text = resources.GetString("linkLabel1.Text")
		Me.linkLabel1.TextAlign = CType(resources.GetObject("linkLabel1.TextAlign"), System.Drawing.ContentAlignment)
		AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
		'
		'b
		'
		Me.b.AccessibleDescription = Nothing
		Me.b.AccessibleName = Nothing
		Me.b.Anchor = CType(resources.GetObject("b.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.b.AutoSize = CType(resources.GetObject("b.AutoSize"), Boolean)
		Me.b.BackgroundImageLayout = CType(resources.GetObject("b.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.b.Dock = CType(resources.GetObject("b.Dock"), System.Windows.Forms.DockStyle)
		Me.b.Font = Nothing
		Me.b.ImageAlign = CType(resources.GetObject("b.ImageAlign"), System.Drawing.ContentAlignment)
		Me.b.ImageIndex = CType(resources.GetObject("b.ImageIndex"), Integer)
		Me.b.ImageKey = resources.GetString("b.ImageKey")
		Me.b.ImeMode = CType(resources.GetObject("b.ImeMode"), System.Windows.Forms.ImeMode)
		Me.b.Location = CType(resources.GetObject("b.Location"), System.Drawing.Point)
		Me.b.Name = "b"
		Me.b.RightToLeft = CType(resources.GetObject("b.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.b.Size = CType(resources.GetObject("b.Size"), System.Drawing.Size)
		Me.b.TabIndex = CType(resources.GetObject("b.TabIndex"), Integer)
		Me.b.TextAlign = CType(resources.GetObject("b.TextAlign"), System.Drawing.ContentAlignment)
		AddHandler Me.b.Click, AddressOf Me.BClick
		'
		'linkLabel2
		'
		Me.linkLabel2.AccessibleDescription = Nothing
		Me.linkLabel2.AccessibleName = Nothing
		Me.linkLabel2.Anchor = CType(resources.GetObject("linkLabel2.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.linkLabel2.AutoSize = CType(resources.GetObject("linkLabel2.AutoSize"), Boolean)
		Me.linkLabel2.BackgroundImageLayout = CType(resources.GetObject("linkLabel2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.linkLabel2.Dock = CType(resources.GetObject("linkLabel2.Dock"), System.Windows.Forms.DockStyle)
		Me.linkLabel2.Font = Nothing
		Me.linkLabel2.ImageAlign = CType(resources.GetObject("linkLabel2.ImageAlign"), System.Drawing.ContentAlignment)
		Me.linkLabel2.ImageIndex = CType(resources.GetObject("linkLabel2.ImageIndex"), Integer)
		Me.linkLabel2.ImageKey = resources.GetString("linkLabel2.ImageKey")
		Me.linkLabel2.ImeMode = CType(resources.GetObject("linkLabel2.ImeMode"), System.Windows.Forms.ImeMode)
		Me.linkLabel2.Location = CType(resources.GetObject("linkLabel2.Location"), System.Drawing.Point)
		Me.linkLabel2.Name = "linkLabel2"
		Me.linkLabel2.RightToLeft = CType(resources.GetObject("linkLabel2.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.linkLabel2.Size = CType(resources.GetObject("linkLabel2.Size"), System.Drawing.Size)
		Me.linkLabel2.TabIndex = CType(resources.GetObject("linkLabel2.TabIndex"), Integer)
		Me.linkLabel2.TabStop = True
		Me.linkLabel2.Text = resources.GetString("linkLabel2.Text")
		Me.linkLabel2.TextAlign = CType(resources.GetObject("linkLabel2.TextAlign"), System.Drawing.ContentAlignment)
		AddHandler Me.linkLabel2.LinkClicked, AddressOf Me.LinkLabel2LinkClicked
		'
		't1
		'
		Me.t1.Interval = 1
		AddHandler Me.t1.Tick, AddressOf Me.T1Tick
		'
		'panel1
		'
		Me.panel1.AccessibleDescription = Nothing
		Me.panel1.AccessibleName = Nothing
		Me.panel1.Anchor = CType(resources.GetObject("panel1.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.panel1.AutoScroll = CType(resources.GetObject("panel1.AutoScroll"), Boolean)
		Me.panel1.AutoSize = CType(resources.GetObject("panel1.AutoSize"), Boolean)
		Me.panel1.AutoSizeMode = CType(resources.GetObject("panel1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.panel1.BackColor = System.Drawing.SystemColors.Window
		Me.panel1.BackgroundImage = Nothing
		Me.panel1.BackgroundImageLayout = CType(resources.GetObject("panel1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.panel1.Controls.Add(Me.label4)
		Me.panel1.Controls.Add(Me.linkLabel2)
		Me.panel1.Controls.Add(Me.label1)
		Me.panel1.Controls.Add(Me.res)
		Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"), System.Windows.Forms.DockStyle)
		Me.panel1.Font = Nothing
		Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"), System.Windows.Forms.ImeMode)
		Me.panel1.Location = CType(resources.GetObject("panel1.Location"), System.Drawing.Point)
		Me.panel1.Name = "panel1"
		Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.panel1.Size = CType(resources.GetObject("panel1.Size"), System.Drawing.Size)
		Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"), Integer)
		'
		'expron
		'
		Me.AccessibleDescription = Nothing
		Me.AccessibleName = Nothing
		Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"), System.Drawing.SizeF)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
		Me.AutoSize = CType(resources.GetObject("$this.AutoSize"), Boolean)
		Me.AutoSizeMode = CType(resources.GetObject("$this.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
		Me.BackgroundImage = Nothing
		Me.BackgroundImageLayout = CType(resources.GetObject("$this.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
		Me.Controls.Add(Me.she)
		Me.Controls.Add(Me.button2)
		Me.Controls.Add(Me.button1)
		Me.Controls.Add(Me.syou)
		Me.Controls.Add(Me.panel1)
		Me.Font = Nothing
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = Nothing
		Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
		Me.KeyPreview = True
		Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
		Me.MaximizeBox = False
		Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
		Me.MinimizeBox = False
		Me.Name = "expron"
		Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		AddHandler Load, AddressOf Me.ExpronLoad
		AddHandler Me.KeyDown, AddressOf Me.ExpronKeyDown
		Me.syou.ResumeLayout(False)
		Me.syou.PerformLayout()
		Me.dbgfr.ResumeLayout(False)
		Me.dbgfr.PerformLayout()
		Me.panel1.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub

	Private panel1 As System.Windows.Forms.Panel
	Private t1 As System.Windows.Forms.Timer
	Private linkLabel2 As System.Windows.Forms.LinkLabel
	Private linkLabel1 As System.Windows.Forms.LinkLabel
	Private b As System.Windows.Forms.Label
	Private dbgfr As System.Windows.Forms.Panel
	Private syou As System.Windows.Forms.Panel
	Private she As System.Windows.Forms.LinkLabel
	Private label4 As System.Windows.Forms.Label
	Private res As System.Windows.Forms.CheckBox
	Private con As System.Windows.Forms.Button
	Private debug As System.Windows.Forms.TextBox
	Private label3 As System.Windows.Forms.Label
	Private button2 As System.Windows.Forms.Button
	Private button1 As System.Windows.Forms.Button
	Public ExceptionTextBox As System.Windows.Forms.TextBox
	Private label2 As System.Windows.Forms.Label
	Private label1 As System.Windows.Forms.Label
End Class
