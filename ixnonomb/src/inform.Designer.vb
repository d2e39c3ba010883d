Imports ixnono
Partial Class inform

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(inform))
        Me.label1 = New System.Windows.Forms.Label
        Me.textBox1 = New ixnono.mb.TextBoxEx
        Me.button1 = New System.Windows.Forms.Button
        Me.button2 = New System.Windows.Forms.Button
        Me.panel1 = New System.Windows.Forms.Panel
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
        Me.label1.TextAlign = CType(resources.GetObject("label1.TextAlign"), System.Drawing.ContentAlignment)
        AddHandler Me.label1.Click, AddressOf Me.Label1Click
        '
        'textBox1
        '
        Me.textBox1.AccessibleDescription = Nothing
        Me.textBox1.AccessibleName = Nothing
        Me.textBox1.Anchor = CType(resources.GetObject("textBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textBox1.BackgroundImage = Nothing
        Me.textBox1.BackgroundImageLayout = CType(resources.GetObject("textBox1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.textBox1.CueBanner = resources.GetString("textBox1.CueBanner")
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
        AddHandler Me.textBox1.TextChanged, AddressOf Me.TextBox1TextChanged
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
        Me.button1.DialogResult = System.Windows.Forms.DialogResult.OK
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
        Me.button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        AddHandler Me.button2.Click, AddressOf Me.Button2Click
        '
        'panel1
        '
        Me.panel1.AccessibleDescription = Nothing
        Me.panel1.AccessibleName = Nothing
        Me.panel1.Anchor = CType(resources.GetObject("panel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.panel1.AutoScroll = CType(resources.GetObject("panel1.AutoScroll"), Boolean)
        Me.panel1.AutoSize = CType(resources.GetObject("panel1.AutoSize"), Boolean)
        Me.panel1.AutoSizeMode = CType(resources.GetObject("panel1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.panel1.BackColor = System.Drawing.SystemColors.Control
        Me.panel1.BackgroundImage = Nothing
        Me.panel1.BackgroundImageLayout = CType(resources.GetObject("panel1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.panel1.Controls.Add(Me.button2)
        Me.panel1.Controls.Add(Me.button1)
        Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"), System.Windows.Forms.DockStyle)
        Me.panel1.Font = Nothing
        Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.panel1.Location = CType(resources.GetObject("panel1.Location"), System.Drawing.Point)
        Me.panel1.Margin = CType(resources.GetObject("panel1.Margin"), System.Windows.Forms.Padding)
        Me.panel1.Name = "panel1"
        Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.panel1.Size = CType(resources.GetObject("panel1.Size"), System.Drawing.Size)
        Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"), Integer)
        '
        'inform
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
        Me.CancelButton = Me.button2
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.panel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.Margin = CType(resources.GetObject("$this.Margin"), System.Windows.Forms.Padding)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.Name = "inform"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Me.Load, AddressOf Me.Form1Load
        AddHandler Me.FormClosing, AddressOf Me.Form1FormClosing
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private panel1 As System.Windows.Forms.Panel
    Private button2 As System.Windows.Forms.Button
    Private button1 As System.Windows.Forms.Button
    Private textBox1 As TextBoxEx
    Private label1 As System.Windows.Forms.Label
End Class
