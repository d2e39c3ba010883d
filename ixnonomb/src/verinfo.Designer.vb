Partial Class verinfo
Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Private linkLabel1 As System.Windows.Forms.LinkLabel
    Private textBox1 As System.Windows.Forms.TextBox
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private label4 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label1 As System.Windows.Forms.Label
    Private buttonex1 As buttonex
    Private buttonex2 As buttonex
    Private panel1 As System.Windows.Forms.Panel

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Обязательно для конструктора форм Windows.Forms
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(verinfo))
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.buttonex2 = New buttonex()
        Me.buttonex1 = New buttonex()
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.linkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.panel1.SuspendLayout
        Me.groupBox1.SuspendLayout
        Me.SuspendLayout
        '
        'panel1
        '
        Me.panel1.AccessibleDescription = Nothing
        Me.panel1.AccessibleName = Nothing
        Me.panel1.Anchor = CType(resources.GetObject("panel1.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.panel1.AutoScroll = CType(resources.GetObject("panel1.AutoScroll"),Boolean)
        Me.panel1.AutoSize = CType(resources.GetObject("panel1.AutoSize"),Boolean)
        Me.panel1.AutoSizeMode = CType(resources.GetObject("panel1.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.panel1.BackColor = System.Drawing.SystemColors.Control
        Me.panel1.BackgroundImage = Nothing
        Me.panel1.BackgroundImageLayout = CType(resources.GetObject("panel1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.panel1.Controls.Add(Me.buttonex2)
        Me.panel1.Controls.Add(Me.buttonex1)
        Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"),System.Windows.Forms.DockStyle)
        Me.panel1.Font = Nothing
        Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"),System.Windows.Forms.ImeMode)
        Me.panel1.Location = CType(resources.GetObject("panel1.Location"),System.Drawing.Point)
        Me.panel1.Name = "panel1"
        Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.panel1.Size = CType(resources.GetObject("panel1.Size"),System.Drawing.Size)
        Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"),Integer)
        '
        'buttonex2
        '
        Me.buttonex2.AccessibleDescription = Nothing
        Me.buttonex2.AccessibleName = Nothing
        Me.buttonex2.Anchor = CType(resources.GetObject("buttonex2.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.buttonex2.AutoSize = CType(resources.GetObject("buttonex2.AutoSize"),Boolean)
        Me.buttonex2.AutoSizeMode = CType(resources.GetObject("buttonex2.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.buttonex2.BackgroundImage = Nothing
        Me.buttonex2.BackgroundImageLayout = CType(resources.GetObject("buttonex2.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.buttonex2.Dock = CType(resources.GetObject("buttonex2.Dock"),System.Windows.Forms.DockStyle)
        Me.buttonex2.FlatStyle = CType(resources.GetObject("buttonex2.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.buttonex2.Font = Nothing
        Me.buttonex2.ImageAlign = CType(resources.GetObject("buttonex2.ImageAlign"),System.Drawing.ContentAlignment)
        Me.buttonex2.ImageIndex = CType(resources.GetObject("buttonex2.ImageIndex"),Integer)
        Me.buttonex2.ImageKey = resources.GetString("buttonex2.ImageKey")
        Me.buttonex2.ImeMode = CType(resources.GetObject("buttonex2.ImeMode"),System.Windows.Forms.ImeMode)
        Me.buttonex2.Location = CType(resources.GetObject("buttonex2.Location"),System.Drawing.Point)
        Me.buttonex2.Name = "buttonex2"
        Me.buttonex2.Note = resources.GetString("buttonex2.Note")
        Me.buttonex2.RightToLeft = CType(resources.GetObject("buttonex2.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.buttonex2.Size = CType(resources.GetObject("buttonex2.Size"),System.Drawing.Size)
        Me.buttonex2.TabIndex = CType(resources.GetObject("buttonex2.TabIndex"),Integer)
        Me.buttonex2.Text = resources.GetString("buttonex2.Text")
        Me.buttonex2.TextAlign = CType(resources.GetObject("buttonex2.TextAlign"),System.Drawing.ContentAlignment)
        Me.buttonex2.TextImageRelation = CType(resources.GetObject("buttonex2.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        Me.buttonex2.UseVisualStyleBackColor = true
        Me.buttonex2.Visible = CType(resources.GetObject("buttonex2.Visible"),Boolean)
        AddHandler Me.buttonex2.Click, AddressOf Me.Buttonex2Click
        '
        'buttonex1
        '
        Me.buttonex1.AccessibleDescription = Nothing
        Me.buttonex1.AccessibleName = Nothing
        Me.buttonex1.Anchor = CType(resources.GetObject("buttonex1.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.buttonex1.AutoSize = CType(resources.GetObject("buttonex1.AutoSize"),Boolean)
        Me.buttonex1.AutoSizeMode = CType(resources.GetObject("buttonex1.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.buttonex1.BackgroundImage = Nothing
        Me.buttonex1.BackgroundImageLayout = CType(resources.GetObject("buttonex1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.buttonex1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonex1.Dock = CType(resources.GetObject("buttonex1.Dock"),System.Windows.Forms.DockStyle)
        Me.buttonex1.FlatStyle = CType(resources.GetObject("buttonex1.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.buttonex1.Font = Nothing
        Me.buttonex1.ImageAlign = CType(resources.GetObject("buttonex1.ImageAlign"),System.Drawing.ContentAlignment)
        Me.buttonex1.ImageIndex = CType(resources.GetObject("buttonex1.ImageIndex"),Integer)
        Me.buttonex1.ImageKey = resources.GetString("buttonex1.ImageKey")
        Me.buttonex1.ImeMode = CType(resources.GetObject("buttonex1.ImeMode"),System.Windows.Forms.ImeMode)
        Me.buttonex1.Location = CType(resources.GetObject("buttonex1.Location"),System.Drawing.Point)
        Me.buttonex1.Name = "buttonex1"
        Me.buttonex1.Note = resources.GetString("buttonex1.Note")
        Me.buttonex1.RightToLeft = CType(resources.GetObject("buttonex1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.buttonex1.Size = CType(resources.GetObject("buttonex1.Size"),System.Drawing.Size)
        Me.buttonex1.TabIndex = CType(resources.GetObject("buttonex1.TabIndex"),Integer)
        Me.buttonex1.Text = resources.GetString("buttonex1.Text")
        Me.buttonex1.TextAlign = CType(resources.GetObject("buttonex1.TextAlign"),System.Drawing.ContentAlignment)
        Me.buttonex1.TextImageRelation = CType(resources.GetObject("buttonex1.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        Me.buttonex1.UseVisualStyleBackColor = true
        AddHandler Me.buttonex1.Click, AddressOf Me.Buttonex1Click
        '
        'label1
        '
        Me.label1.AccessibleDescription = Nothing
        Me.label1.AccessibleName = Nothing
        Me.label1.Anchor = CType(resources.GetObject("label1.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label1.AutoSize = CType(resources.GetObject("label1.AutoSize"),Boolean)
        Me.label1.BackgroundImageLayout = CType(resources.GetObject("label1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label1.Dock = CType(resources.GetObject("label1.Dock"),System.Windows.Forms.DockStyle)
        Me.label1.Font = CType(resources.GetObject("label1.Font"),System.Drawing.Font)
        Me.label1.ImageAlign = CType(resources.GetObject("label1.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label1.ImageIndex = CType(resources.GetObject("label1.ImageIndex"),Integer)
        Me.label1.ImageKey = resources.GetString("label1.ImageKey")
        Me.label1.ImeMode = CType(resources.GetObject("label1.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label1.Location = CType(resources.GetObject("label1.Location"),System.Drawing.Point)
        Me.label1.Name = "label1"
        Me.label1.RightToLeft = CType(resources.GetObject("label1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label1.Size = CType(resources.GetObject("label1.Size"),System.Drawing.Size)
        Me.label1.TabIndex = CType(resources.GetObject("label1.TabIndex"),Integer)
        Me.label1.Text = resources.GetString("label1.Text")
        Me.label1.TextAlign = CType(resources.GetObject("label1.TextAlign"),System.Drawing.ContentAlignment)
        '
        'label2
        '
        Me.label2.AccessibleDescription = Nothing
        Me.label2.AccessibleName = Nothing
        Me.label2.Anchor = CType(resources.GetObject("label2.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label2.AutoSize = CType(resources.GetObject("label2.AutoSize"),Boolean)
        Me.label2.BackgroundImageLayout = CType(resources.GetObject("label2.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label2.Dock = CType(resources.GetObject("label2.Dock"),System.Windows.Forms.DockStyle)
        Me.label2.Font = CType(resources.GetObject("label2.Font"),System.Drawing.Font)
        Me.label2.ImageAlign = CType(resources.GetObject("label2.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label2.ImageIndex = CType(resources.GetObject("label2.ImageIndex"),Integer)
        Me.label2.ImageKey = resources.GetString("label2.ImageKey")
        Me.label2.ImeMode = CType(resources.GetObject("label2.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label2.Location = CType(resources.GetObject("label2.Location"),System.Drawing.Point)
        Me.label2.Name = "label2"
        Me.label2.RightToLeft = CType(resources.GetObject("label2.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label2.Size = CType(resources.GetObject("label2.Size"),System.Drawing.Size)
        Me.label2.TabIndex = CType(resources.GetObject("label2.TabIndex"),Integer)
        Me.label2.Text = resources.GetString("label2.Text")
        Me.label2.TextAlign = CType(resources.GetObject("label2.TextAlign"),System.Drawing.ContentAlignment)
        '
        'label3
        '
        Me.label3.AccessibleDescription = Nothing
        Me.label3.AccessibleName = Nothing
        Me.label3.Anchor = CType(resources.GetObject("label3.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label3.AutoSize = CType(resources.GetObject("label3.AutoSize"),Boolean)
        Me.label3.BackgroundImageLayout = CType(resources.GetObject("label3.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label3.Dock = CType(resources.GetObject("label3.Dock"),System.Windows.Forms.DockStyle)
        Me.label3.Font = Nothing
        Me.label3.ImageAlign = CType(resources.GetObject("label3.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label3.ImageIndex = CType(resources.GetObject("label3.ImageIndex"),Integer)
        Me.label3.ImageKey = resources.GetString("label3.ImageKey")
        Me.label3.ImeMode = CType(resources.GetObject("label3.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label3.Location = CType(resources.GetObject("label3.Location"),System.Drawing.Point)
        Me.label3.Name = "label3"
        Me.label3.RightToLeft = CType(resources.GetObject("label3.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label3.Size = CType(resources.GetObject("label3.Size"),System.Drawing.Size)
        Me.label3.TabIndex = CType(resources.GetObject("label3.TabIndex"),Integer)
        Me.label3.TextAlign = CType(resources.GetObject("label3.TextAlign"),System.Drawing.ContentAlignment)
        '
        'label4
        '
        Me.label4.AccessibleDescription = Nothing
        Me.label4.AccessibleName = Nothing
        Me.label4.Anchor = CType(resources.GetObject("label4.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label4.AutoSize = CType(resources.GetObject("label4.AutoSize"),Boolean)
        Me.label4.BackgroundImageLayout = CType(resources.GetObject("label4.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label4.Dock = CType(resources.GetObject("label4.Dock"),System.Windows.Forms.DockStyle)
        Me.label4.Font = Nothing
        Me.label4.ImageAlign = CType(resources.GetObject("label4.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label4.ImageIndex = CType(resources.GetObject("label4.ImageIndex"),Integer)
        Me.label4.ImageKey = resources.GetString("label4.ImageKey")
        Me.label4.ImeMode = CType(resources.GetObject("label4.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label4.Location = CType(resources.GetObject("label4.Location"),System.Drawing.Point)
        Me.label4.Name = "label4"
        Me.label4.RightToLeft = CType(resources.GetObject("label4.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label4.Size = CType(resources.GetObject("label4.Size"),System.Drawing.Size)
        Me.label4.TabIndex = CType(resources.GetObject("label4.TabIndex"),Integer)
        Me.label4.Text = resources.GetString("label4.Text")
        Me.label4.TextAlign = CType(resources.GetObject("label4.TextAlign"),System.Drawing.ContentAlignment)
        '
        'groupBox1
        '
        Me.groupBox1.AccessibleDescription = Nothing
        Me.groupBox1.AccessibleName = Nothing
        Me.groupBox1.Anchor = CType(resources.GetObject("groupBox1.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.groupBox1.AutoSize = CType(resources.GetObject("groupBox1.AutoSize"),Boolean)
        Me.groupBox1.AutoSizeMode = CType(resources.GetObject("groupBox1.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.groupBox1.BackgroundImage = Nothing
        Me.groupBox1.BackgroundImageLayout = CType(resources.GetObject("groupBox1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.groupBox1.Controls.Add(Me.textBox1)
        Me.groupBox1.Dock = CType(resources.GetObject("groupBox1.Dock"),System.Windows.Forms.DockStyle)
        Me.groupBox1.Font = Nothing
        Me.groupBox1.ImeMode = CType(resources.GetObject("groupBox1.ImeMode"),System.Windows.Forms.ImeMode)
        Me.groupBox1.Location = CType(resources.GetObject("groupBox1.Location"),System.Drawing.Point)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.RightToLeft = CType(resources.GetObject("groupBox1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.groupBox1.Size = CType(resources.GetObject("groupBox1.Size"),System.Drawing.Size)
        Me.groupBox1.TabIndex = CType(resources.GetObject("groupBox1.TabIndex"),Integer)
        Me.groupBox1.TabStop = false
        '
        'textBox1
        '
        Me.textBox1.AccessibleDescription = Nothing
        Me.textBox1.AccessibleName = Nothing
        Me.textBox1.Anchor = CType(resources.GetObject("textBox1.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.textBox1.BackColor = System.Drawing.SystemColors.Window
        Me.textBox1.BackgroundImage = Nothing
        Me.textBox1.BackgroundImageLayout = CType(resources.GetObject("textBox1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.textBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.textBox1.Dock = CType(resources.GetObject("textBox1.Dock"),System.Windows.Forms.DockStyle)
        Me.textBox1.Font = Nothing
        Me.textBox1.ImeMode = CType(resources.GetObject("textBox1.ImeMode"),System.Windows.Forms.ImeMode)
        Me.textBox1.Location = CType(resources.GetObject("textBox1.Location"),System.Drawing.Point)
        Me.textBox1.MaxLength = CType(resources.GetObject("textBox1.MaxLength"),Integer)
        Me.textBox1.Multiline = CType(resources.GetObject("textBox1.Multiline"),Boolean)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.PasswordChar = CType(resources.GetObject("textBox1.PasswordChar"),Char)
        Me.textBox1.ReadOnly = true
        Me.textBox1.RightToLeft = CType(resources.GetObject("textBox1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.textBox1.ScrollBars = CType(resources.GetObject("textBox1.ScrollBars"),System.Windows.Forms.ScrollBars)
        Me.textBox1.Size = CType(resources.GetObject("textBox1.Size"),System.Drawing.Size)
        Me.textBox1.TabIndex = CType(resources.GetObject("textBox1.TabIndex"),Integer)
        Me.textBox1.TextAlign = CType(resources.GetObject("textBox1.TextAlign"),System.Windows.Forms.HorizontalAlignment)
        Me.textBox1.WordWrap = CType(resources.GetObject("textBox1.WordWrap"),Boolean)
        '
        'linkLabel1
        '
        Me.linkLabel1.AccessibleDescription = Nothing
        Me.linkLabel1.AccessibleName = Nothing
        Me.linkLabel1.Anchor = CType(resources.GetObject("linkLabel1.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.linkLabel1.AutoSize = CType(resources.GetObject("linkLabel1.AutoSize"),Boolean)
        Me.linkLabel1.BackgroundImageLayout = CType(resources.GetObject("linkLabel1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.linkLabel1.Dock = CType(resources.GetObject("linkLabel1.Dock"),System.Windows.Forms.DockStyle)
        Me.linkLabel1.Font = Nothing
        Me.linkLabel1.ImageAlign = CType(resources.GetObject("linkLabel1.ImageAlign"),System.Drawing.ContentAlignment)
        Me.linkLabel1.ImageIndex = CType(resources.GetObject("linkLabel1.ImageIndex"),Integer)
        Me.linkLabel1.ImageKey = resources.GetString("linkLabel1.ImageKey")
        Me.linkLabel1.ImeMode = CType(resources.GetObject("linkLabel1.ImeMode"),System.Windows.Forms.ImeMode)
        Me.linkLabel1.LinkArea = CType(resources.GetObject("linkLabel1.LinkArea"),System.Windows.Forms.LinkArea)
        Me.linkLabel1.Location = CType(resources.GetObject("linkLabel1.Location"),System.Drawing.Point)
        Me.linkLabel1.Name = "linkLabel1"
        Me.linkLabel1.RightToLeft = CType(resources.GetObject("linkLabel1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.linkLabel1.Size = CType(resources.GetObject("linkLabel1.Size"),System.Drawing.Size)
        Me.linkLabel1.TabIndex = CType(resources.GetObject("linkLabel1.TabIndex"),Integer)
        Me.linkLabel1.TabStop = true
        Me.linkLabel1.Text = resources.GetString("linkLabel1.Text")
        Me.linkLabel1.TextAlign = CType(resources.GetObject("linkLabel1.TextAlign"),System.Drawing.ContentAlignment)
        Me.linkLabel1.UseCompatibleTextRendering = true
        Me.linkLabel1.Visible = CType(resources.GetObject("linkLabel1.Visible"),Boolean)
        AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
        '
        'verinfo
        '
        Me.AcceptButton = Me.buttonex1
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"),System.Drawing.SizeF)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"),Boolean)
        Me.AutoSize = CType(resources.GetObject("$this.AutoSize"),Boolean)
        Me.AutoSizeMode = CType(resources.GetObject("$this.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = Nothing
        Me.BackgroundImageLayout = CType(resources.GetObject("$this.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.CancelButton = Me.buttonex1
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"),System.Drawing.Size)
        Me.Controls.Add(Me.linkLabel1)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.panel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"),System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"),System.Drawing.Point)
        Me.MaximizeBox = false
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"),System.Drawing.Size)
        Me.MinimizeBox = false
        Me.Name = "verinfo"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"),Boolean)
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"),System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Load, AddressOf Me.VerinfoLoad
        Me.panel1.ResumeLayout(false)
        Me.groupBox1.ResumeLayout(false)
        Me.groupBox1.PerformLayout
        Me.ResumeLayout(false)
    End Sub
End Class
