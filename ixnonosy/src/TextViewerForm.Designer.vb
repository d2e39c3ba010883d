Partial Class TextViewerForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(disposing As Boolean)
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextViewerForm))
		Me.ContentBox = New System.Windows.Forms.RichTextBox
		Me.button1 = New System.Windows.Forms.Button
		Me.button2 = New System.Windows.Forms.Button
		Me.label1 = New System.Windows.Forms.Label
		Me.panel1 = New System.Windows.Forms.Panel
		Me.panel1.SuspendLayout
		Me.SuspendLayout
		'
		'ContentBox
		'
		Me.ContentBox.AccessibleDescription = Nothing
		Me.ContentBox.AccessibleName = Nothing
		Me.ContentBox.Anchor = CType(resources.GetObject("tfb.Anchor"),System.Windows.Forms.AnchorStyles)
		Me.ContentBox.AutoSize = CType(resources.GetObject("tfb.AutoSize"),Boolean)
		Me.ContentBox.BackgroundImage = Nothing
		Me.ContentBox.BackgroundImageLayout = CType(resources.GetObject("tfb.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
		Me.ContentBox.BulletIndent = CType(resources.GetObject("tfb.BulletIndent"),Integer)
		Me.ContentBox.Dock = CType(resources.GetObject("tfb.Dock"),System.Windows.Forms.DockStyle)
		Me.ContentBox.Font = Nothing
		Me.ContentBox.ImeMode = CType(resources.GetObject("tfb.ImeMode"),System.Windows.Forms.ImeMode)
		Me.ContentBox.Location = CType(resources.GetObject("tfb.Location"),System.Drawing.Point)
		Me.ContentBox.MaxLength = CType(resources.GetObject("tfb.MaxLength"),Integer)
		Me.ContentBox.Multiline = CType(resources.GetObject("tfb.Multiline"),Boolean)
		Me.ContentBox.Name = "ContentBox"
		Me.ContentBox.ReadOnly = true
		Me.ContentBox.RightMargin = CType(resources.GetObject("tfb.RightMargin"),Integer)
		Me.ContentBox.RightToLeft = CType(resources.GetObject("tfb.RightToLeft"),System.Windows.Forms.RightToLeft)
		Me.ContentBox.ScrollBars = CType(resources.GetObject("tfb.ScrollBars"),System.Windows.Forms.RichTextBoxScrollBars)
		Me.ContentBox.Size = CType(resources.GetObject("tfb.Size"),System.Drawing.Size)
		Me.ContentBox.TabIndex = CType(resources.GetObject("tfb.TabIndex"),Integer)
		Me.ContentBox.Text = resources.GetString("tfb.Text")
		Me.ContentBox.WordWrap = CType(resources.GetObject("tfb.WordWrap"),Boolean)
		Me.ContentBox.ZoomFactor = CType(resources.GetObject("tfb.ZoomFactor"),Single)
		'
		'button1
		'
		Me.button1.AccessibleDescription = Nothing
		Me.button1.AccessibleName = Nothing
		Me.button1.Anchor = CType(resources.GetObject("button1.Anchor"),System.Windows.Forms.AnchorStyles)
		Me.button1.AutoSize = CType(resources.GetObject("button1.AutoSize"),Boolean)
		Me.button1.AutoSizeMode = CType(resources.GetObject("button1.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
		Me.button1.BackgroundImage = Nothing
		Me.button1.BackgroundImageLayout = CType(resources.GetObject("button1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
		Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.button1.Dock = CType(resources.GetObject("button1.Dock"),System.Windows.Forms.DockStyle)
		Me.button1.FlatStyle = CType(resources.GetObject("button1.FlatStyle"),System.Windows.Forms.FlatStyle)
		Me.button1.Font = Nothing
		Me.button1.ImageAlign = CType(resources.GetObject("button1.ImageAlign"),System.Drawing.ContentAlignment)
		Me.button1.ImageIndex = CType(resources.GetObject("button1.ImageIndex"),Integer)
		Me.button1.ImageKey = resources.GetString("button1.ImageKey")
		Me.button1.ImeMode = CType(resources.GetObject("button1.ImeMode"),System.Windows.Forms.ImeMode)
		Me.button1.Location = CType(resources.GetObject("button1.Location"),System.Drawing.Point)
		Me.button1.Name = "button1"
		Me.button1.RightToLeft = CType(resources.GetObject("button1.RightToLeft"),System.Windows.Forms.RightToLeft)
		Me.button1.Size = CType(resources.GetObject("button1.Size"),System.Drawing.Size)
		Me.button1.TabIndex = CType(resources.GetObject("button1.TabIndex"),Integer)
		Me.button1.Text = resources.GetString("button1.Text")
		Me.button1.TextAlign = CType(resources.GetObject("button1.TextAlign"),System.Drawing.ContentAlignment)
		Me.button1.TextImageRelation = CType(resources.GetObject("button1.TextImageRelation"),System.Windows.Forms.TextImageRelation)
		Me.button1.UseVisualStyleBackColor = true
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
		'
		'button2
		'
		Me.button2.AccessibleDescription = Nothing
		Me.button2.AccessibleName = Nothing
		Me.button2.Anchor = CType(resources.GetObject("button2.Anchor"),System.Windows.Forms.AnchorStyles)
		Me.button2.AutoSize = CType(resources.GetObject("button2.AutoSize"),Boolean)
		Me.button2.AutoSizeMode = CType(resources.GetObject("button2.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
		Me.button2.BackgroundImage = Nothing
		Me.button2.BackgroundImageLayout = CType(resources.GetObject("button2.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
		Me.button2.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.button2.Dock = CType(resources.GetObject("button2.Dock"),System.Windows.Forms.DockStyle)
		Me.button2.FlatStyle = CType(resources.GetObject("button2.FlatStyle"),System.Windows.Forms.FlatStyle)
		Me.button2.Font = Nothing
		Me.button2.ImageAlign = CType(resources.GetObject("button2.ImageAlign"),System.Drawing.ContentAlignment)
		Me.button2.ImageIndex = CType(resources.GetObject("button2.ImageIndex"),Integer)
		Me.button2.ImageKey = resources.GetString("button2.ImageKey")
		Me.button2.ImeMode = CType(resources.GetObject("button2.ImeMode"),System.Windows.Forms.ImeMode)
		Me.button2.Location = CType(resources.GetObject("button2.Location"),System.Drawing.Point)
		Me.button2.Name = "button2"
		Me.button2.RightToLeft = CType(resources.GetObject("button2.RightToLeft"),System.Windows.Forms.RightToLeft)
		Me.button2.Size = CType(resources.GetObject("button2.Size"),System.Drawing.Size)
		Me.button2.TabIndex = CType(resources.GetObject("button2.TabIndex"),Integer)
		Me.button2.Text = resources.GetString("button2.Text")
		Me.button2.TextAlign = CType(resources.GetObject("button2.TextAlign"),System.Drawing.ContentAlignment)
		Me.button2.TextImageRelation = CType(resources.GetObject("button2.TextImageRelation"),System.Windows.Forms.TextImageRelation)
		Me.button2.UseVisualStyleBackColor = true
		Me.button2.Visible = CType(resources.GetObject("button2.Visible"),Boolean)
		'
		'label1
		'
		Me.label1.AccessibleDescription = Nothing
		Me.label1.AccessibleName = Nothing
		Me.label1.Anchor = CType(resources.GetObject("label1.Anchor"),System.Windows.Forms.AnchorStyles)
		Me.label1.AutoSize = CType(resources.GetObject("label1.AutoSize"),Boolean)
		Me.label1.BackgroundImageLayout = CType(resources.GetObject("label1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
		Me.label1.Dock = CType(resources.GetObject("label1.Dock"),System.Windows.Forms.DockStyle)
		Me.label1.Font = Nothing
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
		Me.label1.Visible = CType(resources.GetObject("label1.Visible"),Boolean)
		AddHandler Me.label1.Click, AddressOf Me.Label1Click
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
		Me.panel1.Controls.Add(Me.label1)
		Me.panel1.Controls.Add(Me.button2)
		Me.panel1.Controls.Add(Me.button1)
		Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"),System.Windows.Forms.DockStyle)
		Me.panel1.Font = Nothing
		Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"),System.Windows.Forms.ImeMode)
		Me.panel1.Location = CType(resources.GetObject("panel1.Location"),System.Drawing.Point)
		Me.panel1.Name = "panel1"
		Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"),System.Windows.Forms.RightToLeft)
		Me.panel1.Size = CType(resources.GetObject("panel1.Size"),System.Drawing.Size)
		Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"),Integer)
		'
		'TextViewerForm
		'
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
		Me.CancelButton = Me.button1
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"),System.Drawing.Size)
		Me.Controls.Add(Me.ContentBox)
		Me.Controls.Add(Me.panel1)
		Me.Font = Nothing
		Me.Icon = Nothing
		Me.ImeMode = CType(resources.GetObject("$this.ImeMode"),System.Windows.Forms.ImeMode)
		Me.Location = CType(resources.GetObject("$this.Location"),System.Drawing.Point)
		Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"),System.Drawing.Size)
		Me.MinimizeBox = false
		Me.Name = "TextViewerForm"
		Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"),System.Windows.Forms.RightToLeft)
		Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"),Boolean)
		Me.ShowInTaskbar = false
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"),System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		Me.panel1.ResumeLayout(false)
		Me.ResumeLayout(false)
	End Sub
	Private panel1 As System.Windows.Forms.Panel
	Public label1 As System.Windows.Forms.Label
	Public button2 As System.Windows.Forms.Button
	Private button1 As System.Windows.Forms.Button
	Public ContentBox As System.Windows.Forms.RichTextBox
End Class
