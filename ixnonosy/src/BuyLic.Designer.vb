Partial Class BuyLic
	Inherits System.Windows.Forms.Form

	'''<summary>
	'''Clean up any resources being used.
	'''</summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
        Private components As System.ComponentModel.IContainer
	
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BuyLic))
            Me.label1 = New System.Windows.Forms.Label
            Me.label2 = New System.Windows.Forms.Label
            Me.sndorG = New System.Windows.Forms.Panel
            Me.sndid = New System.Windows.Forms.RadioButton
            Me.gid = New System.Windows.Forms.RadioButton
            Me.label3 = New System.Windows.Forms.Label
            Me.editonB = New System.Windows.Forms.ComboBox
            Me.checkBox1 = New System.Windows.Forms.CheckBox
            Me.UpgP = New System.Windows.Forms.Panel
            Me.label8 = New System.Windows.Forms.Label
            Me.textBox2 = New System.Windows.Forms.TextBox
            Me.label7 = New System.Windows.Forms.Label
            Me.textBox1 = New System.Windows.Forms.TextBox
            Me.label6 = New System.Windows.Forms.Label
            Me.EditonB2 = New System.Windows.Forms.ComboBox
            Me.label5 = New System.Windows.Forms.Label
            Me.label4 = New System.Windows.Forms.Label
            Me.label9 = New System.Windows.Forms.Label
            Me.underp = New System.Windows.Forms.Panel
            Me.NoBuy = New System.Windows.Forms.Label
            Me.button1 = New System.Windows.Forms.Button
            Me.button5 = New System.Windows.Forms.Button
            Me.sndorG.SuspendLayout()
            Me.UpgP.SuspendLayout()
            Me.underp.SuspendLayout()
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
            'sndorG
            '
            Me.sndorG.AccessibleDescription = Nothing
            Me.sndorG.AccessibleName = Nothing
            Me.sndorG.Anchor = CType(resources.GetObject("sndorG.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.sndorG.AutoScroll = CType(resources.GetObject("sndorG.AutoScroll"), Boolean)
            Me.sndorG.AutoSize = CType(resources.GetObject("sndorG.AutoSize"), Boolean)
            Me.sndorG.AutoSizeMode = CType(resources.GetObject("sndorG.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
            Me.sndorG.BackgroundImage = Nothing
            Me.sndorG.BackgroundImageLayout = CType(resources.GetObject("sndorG.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.sndorG.Controls.Add(Me.sndid)
            Me.sndorG.Controls.Add(Me.gid)
            Me.sndorG.Controls.Add(Me.label2)
            Me.sndorG.Dock = CType(resources.GetObject("sndorG.Dock"), System.Windows.Forms.DockStyle)
            Me.sndorG.Font = Nothing
            Me.sndorG.ImeMode = CType(resources.GetObject("sndorG.ImeMode"), System.Windows.Forms.ImeMode)
            Me.sndorG.Location = CType(resources.GetObject("sndorG.Location"), System.Drawing.Point)
            Me.sndorG.Margin = CType(resources.GetObject("sndorG.Margin"), System.Windows.Forms.Padding)
            Me.sndorG.Name = "sndorG"
            Me.sndorG.RightToLeft = CType(resources.GetObject("sndorG.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.sndorG.Size = CType(resources.GetObject("sndorG.Size"), System.Drawing.Size)
            Me.sndorG.TabIndex = CType(resources.GetObject("sndorG.TabIndex"), Integer)
            '
            'sndid
            '
            Me.sndid.AccessibleDescription = Nothing
            Me.sndid.AccessibleName = Nothing
            Me.sndid.Anchor = CType(resources.GetObject("sndid.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.sndid.Appearance = CType(resources.GetObject("sndid.Appearance"), System.Windows.Forms.Appearance)
            Me.sndid.AutoSize = CType(resources.GetObject("sndid.AutoSize"), Boolean)
            Me.sndid.BackgroundImage = Nothing
            Me.sndid.BackgroundImageLayout = CType(resources.GetObject("sndid.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.sndid.CheckAlign = CType(resources.GetObject("sndid.CheckAlign"), System.Drawing.ContentAlignment)
            Me.sndid.Dock = CType(resources.GetObject("sndid.Dock"), System.Windows.Forms.DockStyle)
            Me.sndid.FlatStyle = CType(resources.GetObject("sndid.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.sndid.Font = Nothing
            Me.sndid.ImageAlign = CType(resources.GetObject("sndid.ImageAlign"), System.Drawing.ContentAlignment)
            Me.sndid.ImageIndex = CType(resources.GetObject("sndid.ImageIndex"), Integer)
            Me.sndid.ImageKey = resources.GetString("sndid.ImageKey")
            Me.sndid.ImeMode = CType(resources.GetObject("sndid.ImeMode"), System.Windows.Forms.ImeMode)
            Me.sndid.Location = CType(resources.GetObject("sndid.Location"), System.Drawing.Point)
            Me.sndid.Margin = CType(resources.GetObject("sndid.Margin"), System.Windows.Forms.Padding)
            Me.sndid.Name = "sndid"
            Me.sndid.RightToLeft = CType(resources.GetObject("sndid.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.sndid.Size = CType(resources.GetObject("sndid.Size"), System.Drawing.Size)
            Me.sndid.TabIndex = CType(resources.GetObject("sndid.TabIndex"), Integer)
            Me.sndid.Text = resources.GetString("sndid.Text")
            Me.sndid.TextAlign = CType(resources.GetObject("sndid.TextAlign"), System.Drawing.ContentAlignment)
            Me.sndid.TextImageRelation = CType(resources.GetObject("sndid.TextImageRelation"), System.Windows.Forms.TextImageRelation)
            Me.sndid.UseVisualStyleBackColor = true
            AddHandler Me.sndid.CheckedChanged, AddressOf Me.SndidCheckedChanged
            '
            'gid
            '
            Me.gid.AccessibleDescription = Nothing
            Me.gid.AccessibleName = Nothing
            Me.gid.Anchor = CType(resources.GetObject("gid.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.gid.Appearance = CType(resources.GetObject("gid.Appearance"), System.Windows.Forms.Appearance)
            Me.gid.AutoSize = CType(resources.GetObject("gid.AutoSize"), Boolean)
            Me.gid.BackgroundImage = Nothing
            Me.gid.BackgroundImageLayout = CType(resources.GetObject("gid.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.gid.CheckAlign = CType(resources.GetObject("gid.CheckAlign"), System.Drawing.ContentAlignment)
            Me.gid.Checked = true
            Me.gid.Dock = CType(resources.GetObject("gid.Dock"), System.Windows.Forms.DockStyle)
            Me.gid.FlatStyle = CType(resources.GetObject("gid.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.gid.Font = Nothing
            Me.gid.ImageAlign = CType(resources.GetObject("gid.ImageAlign"), System.Drawing.ContentAlignment)
            Me.gid.ImageIndex = CType(resources.GetObject("gid.ImageIndex"), Integer)
            Me.gid.ImageKey = resources.GetString("gid.ImageKey")
            Me.gid.ImeMode = CType(resources.GetObject("gid.ImeMode"), System.Windows.Forms.ImeMode)
            Me.gid.Location = CType(resources.GetObject("gid.Location"), System.Drawing.Point)
            Me.gid.Margin = CType(resources.GetObject("gid.Margin"), System.Windows.Forms.Padding)
            Me.gid.Name = "gid"
            Me.gid.RightToLeft = CType(resources.GetObject("gid.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.gid.Size = CType(resources.GetObject("gid.Size"), System.Drawing.Size)
            Me.gid.TabIndex = CType(resources.GetObject("gid.TabIndex"), Integer)
            Me.gid.TabStop = true
            Me.gid.Text = resources.GetString("gid.Text")
            Me.gid.TextAlign = CType(resources.GetObject("gid.TextAlign"), System.Drawing.ContentAlignment)
            Me.gid.TextImageRelation = CType(resources.GetObject("gid.TextImageRelation"), System.Windows.Forms.TextImageRelation)
            Me.gid.UseVisualStyleBackColor = true
            AddHandler Me.gid.CheckedChanged, AddressOf Me.GidCheckedChanged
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
            '
            'editonB
            '
            Me.editonB.AccessibleDescription = Nothing
            Me.editonB.AccessibleName = Nothing
            Me.editonB.Anchor = CType(resources.GetObject("editonB.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.editonB.BackgroundImage = Nothing
            Me.editonB.BackgroundImageLayout = CType(resources.GetObject("editonB.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.editonB.Dock = CType(resources.GetObject("editonB.Dock"), System.Windows.Forms.DockStyle)
            Me.editonB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.editonB.FlatStyle = CType(resources.GetObject("editonB.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.editonB.Font = Nothing
            Me.editonB.FormattingEnabled = true
            Me.editonB.ImeMode = CType(resources.GetObject("editonB.ImeMode"), System.Windows.Forms.ImeMode)
            Me.editonB.IntegralHeight = CType(resources.GetObject("editonB.IntegralHeight"), Boolean)
            Me.editonB.Location = CType(resources.GetObject("editonB.Location"), System.Drawing.Point)
            Me.editonB.Margin = CType(resources.GetObject("editonB.Margin"), System.Windows.Forms.Padding)
            Me.editonB.MaxDropDownItems = CType(resources.GetObject("editonB.MaxDropDownItems"), Integer)
            Me.editonB.MaxLength = CType(resources.GetObject("editonB.MaxLength"), Integer)
            Me.editonB.Name = "editonB"
            Me.editonB.RightToLeft = CType(resources.GetObject("editonB.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.editonB.Size = CType(resources.GetObject("editonB.Size"), System.Drawing.Size)
            Me.editonB.TabIndex = CType(resources.GetObject("editonB.TabIndex"), Integer)
            '
            'checkBox1
            '
            Me.checkBox1.AccessibleDescription = Nothing
            Me.checkBox1.AccessibleName = Nothing
            Me.checkBox1.Anchor = CType(resources.GetObject("checkBox1.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.checkBox1.Appearance = CType(resources.GetObject("checkBox1.Appearance"), System.Windows.Forms.Appearance)
            Me.checkBox1.AutoSize = CType(resources.GetObject("checkBox1.AutoSize"), Boolean)
            Me.checkBox1.BackgroundImage = Nothing
            Me.checkBox1.BackgroundImageLayout = CType(resources.GetObject("checkBox1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.checkBox1.CheckAlign = CType(resources.GetObject("checkBox1.CheckAlign"), System.Drawing.ContentAlignment)
            Me.checkBox1.Dock = CType(resources.GetObject("checkBox1.Dock"), System.Windows.Forms.DockStyle)
            Me.checkBox1.FlatStyle = CType(resources.GetObject("checkBox1.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.checkBox1.Font = Nothing
            Me.checkBox1.ImageAlign = CType(resources.GetObject("checkBox1.ImageAlign"), System.Drawing.ContentAlignment)
            Me.checkBox1.ImageIndex = CType(resources.GetObject("checkBox1.ImageIndex"), Integer)
            Me.checkBox1.ImageKey = resources.GetString("checkBox1.ImageKey")
            Me.checkBox1.ImeMode = CType(resources.GetObject("checkBox1.ImeMode"), System.Windows.Forms.ImeMode)
            Me.checkBox1.Location = CType(resources.GetObject("checkBox1.Location"), System.Drawing.Point)
            Me.checkBox1.Margin = CType(resources.GetObject("checkBox1.Margin"), System.Windows.Forms.Padding)
            Me.checkBox1.Name = "checkBox1"
            Me.checkBox1.RightToLeft = CType(resources.GetObject("checkBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.checkBox1.Size = CType(resources.GetObject("checkBox1.Size"), System.Drawing.Size)
            Me.checkBox1.TabIndex = CType(resources.GetObject("checkBox1.TabIndex"), Integer)
            Me.checkBox1.Text = resources.GetString("checkBox1.Text")
            Me.checkBox1.TextAlign = CType(resources.GetObject("checkBox1.TextAlign"), System.Drawing.ContentAlignment)
            Me.checkBox1.TextImageRelation = CType(resources.GetObject("checkBox1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
            Me.checkBox1.UseVisualStyleBackColor = true
            AddHandler Me.checkBox1.CheckedChanged, AddressOf Me.CheckBox1CheckedChanged
            '
            'UpgP
            '
            Me.UpgP.AccessibleDescription = Nothing
            Me.UpgP.AccessibleName = Nothing
            Me.UpgP.Anchor = CType(resources.GetObject("UpgP.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.UpgP.AutoScroll = CType(resources.GetObject("UpgP.AutoScroll"), Boolean)
            Me.UpgP.AutoSize = CType(resources.GetObject("UpgP.AutoSize"), Boolean)
            Me.UpgP.AutoSizeMode = CType(resources.GetObject("UpgP.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
            Me.UpgP.BackgroundImage = Nothing
            Me.UpgP.BackgroundImageLayout = CType(resources.GetObject("UpgP.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.UpgP.Controls.Add(Me.label8)
            Me.UpgP.Controls.Add(Me.textBox2)
            Me.UpgP.Controls.Add(Me.label7)
            Me.UpgP.Controls.Add(Me.textBox1)
            Me.UpgP.Controls.Add(Me.label6)
            Me.UpgP.Controls.Add(Me.EditonB2)
            Me.UpgP.Controls.Add(Me.label5)
            Me.UpgP.Controls.Add(Me.label4)
            Me.UpgP.Dock = CType(resources.GetObject("UpgP.Dock"), System.Windows.Forms.DockStyle)
            Me.UpgP.Enabled = CType(resources.GetObject("UpgP.Enabled"), Boolean)
            Me.UpgP.Font = Nothing
            Me.UpgP.ImeMode = CType(resources.GetObject("UpgP.ImeMode"), System.Windows.Forms.ImeMode)
            Me.UpgP.Location = CType(resources.GetObject("UpgP.Location"), System.Drawing.Point)
            Me.UpgP.Margin = CType(resources.GetObject("UpgP.Margin"), System.Windows.Forms.Padding)
            Me.UpgP.Name = "UpgP"
            Me.UpgP.RightToLeft = CType(resources.GetObject("UpgP.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.UpgP.Size = CType(resources.GetObject("UpgP.Size"), System.Drawing.Size)
            Me.UpgP.TabIndex = CType(resources.GetObject("UpgP.TabIndex"), Integer)
            '
            'label8
            '
            Me.label8.AccessibleDescription = Nothing
            Me.label8.AccessibleName = Nothing
            Me.label8.Anchor = CType(resources.GetObject("label8.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.label8.AutoSize = CType(resources.GetObject("label8.AutoSize"), Boolean)
            Me.label8.BackgroundImageLayout = CType(resources.GetObject("label8.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.label8.Dock = CType(resources.GetObject("label8.Dock"), System.Windows.Forms.DockStyle)
            Me.label8.Font = Nothing
            Me.label8.ImageAlign = CType(resources.GetObject("label8.ImageAlign"), System.Drawing.ContentAlignment)
            Me.label8.ImageIndex = CType(resources.GetObject("label8.ImageIndex"), Integer)
            Me.label8.ImageKey = resources.GetString("label8.ImageKey")
            Me.label8.ImeMode = CType(resources.GetObject("label8.ImeMode"), System.Windows.Forms.ImeMode)
            Me.label8.Location = CType(resources.GetObject("label8.Location"), System.Drawing.Point)
            Me.label8.Name = "label8"
            Me.label8.RightToLeft = CType(resources.GetObject("label8.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.label8.Size = CType(resources.GetObject("label8.Size"), System.Drawing.Size)
            Me.label8.TabIndex = CType(resources.GetObject("label8.TabIndex"), Integer)
            Me.label8.Text = resources.GetString("label8.Text")
            Me.label8.TextAlign = CType(resources.GetObject("label8.TextAlign"), System.Drawing.ContentAlignment)
            '
            'textBox2
            '
            Me.textBox2.AccessibleDescription = Nothing
            Me.textBox2.AccessibleName = Nothing
            Me.textBox2.Anchor = CType(resources.GetObject("textBox2.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.textBox2.BackgroundImage = Nothing
            Me.textBox2.BackgroundImageLayout = CType(resources.GetObject("textBox2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.textBox2.Dock = CType(resources.GetObject("textBox2.Dock"), System.Windows.Forms.DockStyle)
            Me.textBox2.Font = Nothing
            Me.textBox2.ImeMode = CType(resources.GetObject("textBox2.ImeMode"), System.Windows.Forms.ImeMode)
            Me.textBox2.Location = CType(resources.GetObject("textBox2.Location"), System.Drawing.Point)
            Me.textBox2.Margin = CType(resources.GetObject("textBox2.Margin"), System.Windows.Forms.Padding)
            Me.textBox2.MaxLength = CType(resources.GetObject("textBox2.MaxLength"), Integer)
            Me.textBox2.Multiline = CType(resources.GetObject("textBox2.Multiline"), Boolean)
            Me.textBox2.Name = "textBox2"
            Me.textBox2.PasswordChar = CType(resources.GetObject("textBox2.PasswordChar"), Char)
            Me.textBox2.RightToLeft = CType(resources.GetObject("textBox2.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.textBox2.ScrollBars = CType(resources.GetObject("textBox2.ScrollBars"), System.Windows.Forms.ScrollBars)
            Me.textBox2.Size = CType(resources.GetObject("textBox2.Size"), System.Drawing.Size)
            Me.textBox2.TabIndex = CType(resources.GetObject("textBox2.TabIndex"), Integer)
            Me.textBox2.TextAlign = CType(resources.GetObject("textBox2.TextAlign"), System.Windows.Forms.HorizontalAlignment)
            Me.textBox2.UseSystemPasswordChar = true
            Me.textBox2.WordWrap = CType(resources.GetObject("textBox2.WordWrap"), Boolean)
            '
            'label7
            '
            Me.label7.AccessibleDescription = Nothing
            Me.label7.AccessibleName = Nothing
            Me.label7.Anchor = CType(resources.GetObject("label7.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.label7.AutoSize = CType(resources.GetObject("label7.AutoSize"), Boolean)
            Me.label7.BackgroundImageLayout = CType(resources.GetObject("label7.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.label7.Dock = CType(resources.GetObject("label7.Dock"), System.Windows.Forms.DockStyle)
            Me.label7.Font = Nothing
            Me.label7.ImageAlign = CType(resources.GetObject("label7.ImageAlign"), System.Drawing.ContentAlignment)
            Me.label7.ImageIndex = CType(resources.GetObject("label7.ImageIndex"), Integer)
            Me.label7.ImageKey = resources.GetString("label7.ImageKey")
            Me.label7.ImeMode = CType(resources.GetObject("label7.ImeMode"), System.Windows.Forms.ImeMode)
            Me.label7.Location = CType(resources.GetObject("label7.Location"), System.Drawing.Point)
            Me.label7.Name = "label7"
            Me.label7.RightToLeft = CType(resources.GetObject("label7.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.label7.Size = CType(resources.GetObject("label7.Size"), System.Drawing.Size)
            Me.label7.TabIndex = CType(resources.GetObject("label7.TabIndex"), Integer)
            Me.label7.Text = resources.GetString("label7.Text")
            Me.label7.TextAlign = CType(resources.GetObject("label7.TextAlign"), System.Drawing.ContentAlignment)
            '
            'textBox1
            '
            Me.textBox1.AccessibleDescription = Nothing
            Me.textBox1.AccessibleName = Nothing
            Me.textBox1.Anchor = CType(resources.GetObject("textBox1.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.textBox1.BackgroundImage = Nothing
            Me.textBox1.BackgroundImageLayout = CType(resources.GetObject("textBox1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.textBox1.Dock = CType(resources.GetObject("textBox1.Dock"), System.Windows.Forms.DockStyle)
            Me.textBox1.Font = Nothing
            Me.textBox1.ImeMode = CType(resources.GetObject("textBox1.ImeMode"), System.Windows.Forms.ImeMode)
            Me.textBox1.Location = CType(resources.GetObject("textBox1.Location"), System.Drawing.Point)
            Me.textBox1.Margin = CType(resources.GetObject("textBox1.Margin"), System.Windows.Forms.Padding)
            Me.textBox1.MaxLength = CType(resources.GetObject("textBox1.MaxLength"), Integer)
            Me.textBox1.Multiline = CType(resources.GetObject("textBox1.Multiline"), Boolean)
            Me.textBox1.Name = "textBox1"
            Me.textBox1.PasswordChar = CType(resources.GetObject("textBox1.PasswordChar"), Char)
            Me.textBox1.RightToLeft = CType(resources.GetObject("textBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.textBox1.ScrollBars = CType(resources.GetObject("textBox1.ScrollBars"), System.Windows.Forms.ScrollBars)
            Me.textBox1.Size = CType(resources.GetObject("textBox1.Size"), System.Drawing.Size)
            Me.textBox1.TabIndex = CType(resources.GetObject("textBox1.TabIndex"), Integer)
            Me.textBox1.TextAlign = CType(resources.GetObject("textBox1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
            Me.textBox1.WordWrap = CType(resources.GetObject("textBox1.WordWrap"), Boolean)
            '
            'label6
            '
            Me.label6.AccessibleDescription = Nothing
            Me.label6.AccessibleName = Nothing
            Me.label6.Anchor = CType(resources.GetObject("label6.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.label6.AutoSize = CType(resources.GetObject("label6.AutoSize"), Boolean)
            Me.label6.BackgroundImageLayout = CType(resources.GetObject("label6.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.label6.Dock = CType(resources.GetObject("label6.Dock"), System.Windows.Forms.DockStyle)
            Me.label6.Font = Nothing
            Me.label6.ImageAlign = CType(resources.GetObject("label6.ImageAlign"), System.Drawing.ContentAlignment)
            Me.label6.ImageIndex = CType(resources.GetObject("label6.ImageIndex"), Integer)
            Me.label6.ImageKey = resources.GetString("label6.ImageKey")
            Me.label6.ImeMode = CType(resources.GetObject("label6.ImeMode"), System.Windows.Forms.ImeMode)
            Me.label6.Location = CType(resources.GetObject("label6.Location"), System.Drawing.Point)
            Me.label6.Name = "label6"
            Me.label6.RightToLeft = CType(resources.GetObject("label6.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.label6.Size = CType(resources.GetObject("label6.Size"), System.Drawing.Size)
            Me.label6.TabIndex = CType(resources.GetObject("label6.TabIndex"), Integer)
            Me.label6.Text = resources.GetString("label6.Text")
            Me.label6.TextAlign = CType(resources.GetObject("label6.TextAlign"), System.Drawing.ContentAlignment)
            '
            'EditonB2
            '
            Me.EditonB2.AccessibleDescription = Nothing
            Me.EditonB2.AccessibleName = Nothing
            Me.EditonB2.Anchor = CType(resources.GetObject("EditonB2.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.EditonB2.BackgroundImage = Nothing
            Me.EditonB2.BackgroundImageLayout = CType(resources.GetObject("EditonB2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.EditonB2.Dock = CType(resources.GetObject("EditonB2.Dock"), System.Windows.Forms.DockStyle)
            Me.EditonB2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.EditonB2.FlatStyle = CType(resources.GetObject("EditonB2.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.EditonB2.Font = Nothing
            Me.EditonB2.FormattingEnabled = true
            Me.EditonB2.ImeMode = CType(resources.GetObject("EditonB2.ImeMode"), System.Windows.Forms.ImeMode)
            Me.EditonB2.IntegralHeight = CType(resources.GetObject("EditonB2.IntegralHeight"), Boolean)
            Me.EditonB2.Location = CType(resources.GetObject("EditonB2.Location"), System.Drawing.Point)
            Me.EditonB2.Margin = CType(resources.GetObject("EditonB2.Margin"), System.Windows.Forms.Padding)
            Me.EditonB2.MaxDropDownItems = CType(resources.GetObject("EditonB2.MaxDropDownItems"), Integer)
            Me.EditonB2.MaxLength = CType(resources.GetObject("EditonB2.MaxLength"), Integer)
            Me.EditonB2.Name = "EditonB2"
            Me.EditonB2.RightToLeft = CType(resources.GetObject("EditonB2.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.EditonB2.Size = CType(resources.GetObject("EditonB2.Size"), System.Drawing.Size)
            Me.EditonB2.TabIndex = CType(resources.GetObject("EditonB2.TabIndex"), Integer)
            '
            'label5
            '
            Me.label5.AccessibleDescription = Nothing
            Me.label5.AccessibleName = Nothing
            Me.label5.Anchor = CType(resources.GetObject("label5.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.label5.AutoSize = CType(resources.GetObject("label5.AutoSize"), Boolean)
            Me.label5.BackgroundImageLayout = CType(resources.GetObject("label5.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.label5.Dock = CType(resources.GetObject("label5.Dock"), System.Windows.Forms.DockStyle)
            Me.label5.Font = Nothing
            Me.label5.ImageAlign = CType(resources.GetObject("label5.ImageAlign"), System.Drawing.ContentAlignment)
            Me.label5.ImageIndex = CType(resources.GetObject("label5.ImageIndex"), Integer)
            Me.label5.ImageKey = resources.GetString("label5.ImageKey")
            Me.label5.ImeMode = CType(resources.GetObject("label5.ImeMode"), System.Windows.Forms.ImeMode)
            Me.label5.Location = CType(resources.GetObject("label5.Location"), System.Drawing.Point)
            Me.label5.Name = "label5"
            Me.label5.RightToLeft = CType(resources.GetObject("label5.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.label5.Size = CType(resources.GetObject("label5.Size"), System.Drawing.Size)
            Me.label5.TabIndex = CType(resources.GetObject("label5.TabIndex"), Integer)
            Me.label5.Text = resources.GetString("label5.Text")
            Me.label5.TextAlign = CType(resources.GetObject("label5.TextAlign"), System.Drawing.ContentAlignment)
            '
            'label4
            '
            Me.label4.AccessibleDescription = Nothing
            Me.label4.AccessibleName = Nothing
            Me.label4.Anchor = CType(resources.GetObject("label4.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.label4.AutoSize = CType(resources.GetObject("label4.AutoSize"), Boolean)
            Me.label4.BackgroundImageLayout = CType(resources.GetObject("label4.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.label4.Dock = CType(resources.GetObject("label4.Dock"), System.Windows.Forms.DockStyle)
            Me.label4.Font = Nothing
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
            'label9
            '
            Me.label9.AccessibleDescription = Nothing
            Me.label9.AccessibleName = Nothing
            Me.label9.Anchor = CType(resources.GetObject("label9.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.label9.AutoSize = CType(resources.GetObject("label9.AutoSize"), Boolean)
            Me.label9.BackgroundImageLayout = CType(resources.GetObject("label9.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.label9.Dock = CType(resources.GetObject("label9.Dock"), System.Windows.Forms.DockStyle)
            Me.label9.Font = Nothing
            Me.label9.ImageAlign = CType(resources.GetObject("label9.ImageAlign"), System.Drawing.ContentAlignment)
            Me.label9.ImageIndex = CType(resources.GetObject("label9.ImageIndex"), Integer)
            Me.label9.ImageKey = resources.GetString("label9.ImageKey")
            Me.label9.ImeMode = CType(resources.GetObject("label9.ImeMode"), System.Windows.Forms.ImeMode)
            Me.label9.Location = CType(resources.GetObject("label9.Location"), System.Drawing.Point)
            Me.label9.Name = "label9"
            Me.label9.RightToLeft = CType(resources.GetObject("label9.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.label9.Size = CType(resources.GetObject("label9.Size"), System.Drawing.Size)
            Me.label9.TabIndex = CType(resources.GetObject("label9.TabIndex"), Integer)
            Me.label9.Text = resources.GetString("label9.Text")
            Me.label9.TextAlign = CType(resources.GetObject("label9.TextAlign"), System.Drawing.ContentAlignment)
            '
            'underp
            '
            Me.underp.AccessibleDescription = Nothing
            Me.underp.AccessibleName = Nothing
            Me.underp.Anchor = CType(resources.GetObject("underp.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.underp.AutoScroll = CType(resources.GetObject("underp.AutoScroll"), Boolean)
            Me.underp.AutoSize = CType(resources.GetObject("underp.AutoSize"), Boolean)
            Me.underp.AutoSizeMode = CType(resources.GetObject("underp.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
            Me.underp.BackColor = System.Drawing.SystemColors.Control
            Me.underp.BackgroundImage = Nothing
            Me.underp.BackgroundImageLayout = CType(resources.GetObject("underp.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.underp.Controls.Add(Me.NoBuy)
            Me.underp.Controls.Add(Me.button1)
            Me.underp.Controls.Add(Me.button5)
            Me.underp.Dock = CType(resources.GetObject("underp.Dock"), System.Windows.Forms.DockStyle)
            Me.underp.Font = Nothing
            Me.underp.ImeMode = CType(resources.GetObject("underp.ImeMode"), System.Windows.Forms.ImeMode)
            Me.underp.Location = CType(resources.GetObject("underp.Location"), System.Drawing.Point)
            Me.underp.Margin = CType(resources.GetObject("underp.Margin"), System.Windows.Forms.Padding)
            Me.underp.Name = "underp"
            Me.underp.RightToLeft = CType(resources.GetObject("underp.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.underp.Size = CType(resources.GetObject("underp.Size"), System.Drawing.Size)
            Me.underp.TabIndex = CType(resources.GetObject("underp.TabIndex"), Integer)
            '
            'NoBuy
            '
            Me.NoBuy.AccessibleDescription = Nothing
            Me.NoBuy.AccessibleName = Nothing
            Me.NoBuy.Anchor = CType(resources.GetObject("NoBuy.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.NoBuy.AutoSize = CType(resources.GetObject("NoBuy.AutoSize"), Boolean)
            Me.NoBuy.BackgroundImageLayout = CType(resources.GetObject("NoBuy.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.NoBuy.Dock = CType(resources.GetObject("NoBuy.Dock"), System.Windows.Forms.DockStyle)
            Me.NoBuy.Font = Nothing
            Me.NoBuy.ImageAlign = CType(resources.GetObject("NoBuy.ImageAlign"), System.Drawing.ContentAlignment)
            Me.NoBuy.ImageIndex = CType(resources.GetObject("NoBuy.ImageIndex"), Integer)
            Me.NoBuy.ImageKey = resources.GetString("NoBuy.ImageKey")
            Me.NoBuy.ImeMode = CType(resources.GetObject("NoBuy.ImeMode"), System.Windows.Forms.ImeMode)
            Me.NoBuy.Location = CType(resources.GetObject("NoBuy.Location"), System.Drawing.Point)
            Me.NoBuy.Name = "NoBuy"
            Me.NoBuy.RightToLeft = CType(resources.GetObject("NoBuy.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.NoBuy.Size = CType(resources.GetObject("NoBuy.Size"), System.Drawing.Size)
            Me.NoBuy.TabIndex = CType(resources.GetObject("NoBuy.TabIndex"), Integer)
            Me.NoBuy.Text = resources.GetString("NoBuy.Text")
            Me.NoBuy.TextAlign = CType(resources.GetObject("NoBuy.TextAlign"), System.Drawing.ContentAlignment)
            Me.NoBuy.Visible = CType(resources.GetObject("NoBuy.Visible"), Boolean)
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
            Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
            Me.button1.UseVisualStyleBackColor = true
            AddHandler Me.button1.Click, AddressOf Me.Button1Click
            '
            'button5
            '
            Me.button5.AccessibleDescription = Nothing
            Me.button5.AccessibleName = Nothing
            Me.button5.Anchor = CType(resources.GetObject("button5.Anchor"), System.Windows.Forms.AnchorStyles)
            Me.button5.AutoSize = CType(resources.GetObject("button5.AutoSize"), Boolean)
            Me.button5.AutoSizeMode = CType(resources.GetObject("button5.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
            Me.button5.BackgroundImage = Nothing
            Me.button5.BackgroundImageLayout = CType(resources.GetObject("button5.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.button5.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.button5.Dock = CType(resources.GetObject("button5.Dock"), System.Windows.Forms.DockStyle)
            Me.button5.FlatStyle = CType(resources.GetObject("button5.FlatStyle"), System.Windows.Forms.FlatStyle)
            Me.button5.Font = Nothing
            Me.button5.ImageAlign = CType(resources.GetObject("button5.ImageAlign"), System.Drawing.ContentAlignment)
            Me.button5.ImageIndex = CType(resources.GetObject("button5.ImageIndex"), Integer)
            Me.button5.ImageKey = resources.GetString("button5.ImageKey")
            Me.button5.ImeMode = CType(resources.GetObject("button5.ImeMode"), System.Windows.Forms.ImeMode)
            Me.button5.Location = CType(resources.GetObject("button5.Location"), System.Drawing.Point)
            Me.button5.Name = "button5"
            Me.button5.RightToLeft = CType(resources.GetObject("button5.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.button5.Size = CType(resources.GetObject("button5.Size"), System.Drawing.Size)
            Me.button5.TabIndex = CType(resources.GetObject("button5.TabIndex"), Integer)
            Me.button5.Text = resources.GetString("button5.Text")
            Me.button5.TextAlign = CType(resources.GetObject("button5.TextAlign"), System.Drawing.ContentAlignment)
            Me.button5.TextImageRelation = CType(resources.GetObject("button5.TextImageRelation"), System.Windows.Forms.TextImageRelation)
            Me.button5.UseVisualStyleBackColor = true
            AddHandler Me.button5.Click, AddressOf Me.Button5Click
            '
            'BuyLic
            '
            Me.AcceptButton = Me.button1
            Me.AccessibleDescription = Nothing
            Me.AccessibleName = Nothing
            Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"), System.Drawing.SizeF)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
            Me.AutoSize = CType(resources.GetObject("$this.AutoSize"), Boolean)
            Me.AutoSizeMode = CType(resources.GetObject("$this.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
            Me.BackColor = System.Drawing.SystemColors.Window
            Me.BackgroundImage = Nothing
            Me.BackgroundImageLayout = CType(resources.GetObject("$this.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
            Me.CancelButton = Me.button5
            Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
            Me.Controls.Add(Me.underp)
            Me.Controls.Add(Me.label9)
            Me.Controls.Add(Me.UpgP)
            Me.Controls.Add(Me.checkBox1)
            Me.Controls.Add(Me.editonB)
            Me.Controls.Add(Me.label3)
            Me.Controls.Add(Me.sndorG)
            Me.Controls.Add(Me.label1)
            Me.Font = Nothing
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.Icon = Nothing
            Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
            Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
            Me.MaximizeBox = false
            Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
            Me.MinimizeBox = false
            Me.Name = "BuyLic"
            Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
            Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
            Me.ShowIcon = false
            Me.ShowInTaskbar = false
            Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
            Me.Text = resources.GetString("$this.Text")
            AddHandler Load, AddressOf Me.BuyLicLoad
            Me.sndorG.ResumeLayout(false)
            Me.UpgP.ResumeLayout(false)
            Me.UpgP.PerformLayout
            Me.underp.ResumeLayout(false)
            Me.ResumeLayout(false)

        End Sub
	Private label1 As System.Windows.Forms.Label
	Private label2 As System.Windows.Forms.Label
	Private sndorG As System.Windows.Forms.Panel
	Private sndid As System.Windows.Forms.RadioButton
	Private gid As System.Windows.Forms.RadioButton
	Private label3 As System.Windows.Forms.Label
	Private editonB As System.Windows.Forms.ComboBox
	Private checkBox1 As System.Windows.Forms.CheckBox
	Private UpgP As System.Windows.Forms.Panel
	Private label8 As System.Windows.Forms.Label
	Private textBox2 As System.Windows.Forms.TextBox
	Private label7 As System.Windows.Forms.Label
	Private textBox1 As System.Windows.Forms.TextBox
	Private label6 As System.Windows.Forms.Label
	Private EditonB2 As System.Windows.Forms.ComboBox
	Private label5 As System.Windows.Forms.Label
	Private label4 As System.Windows.Forms.Label
	Private label9 As System.Windows.Forms.Label
	Private underp As System.Windows.Forms.Panel
	Private NoBuy As System.Windows.Forms.Label
        Private button1 As System.Windows.Forms.Button
        Private button5 As System.Windows.Forms.Button
End Class
