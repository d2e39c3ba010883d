Partial Class selectform
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Private buttonwithNote3 As ButtonwithNote
    Private buttonwithNote2 As ButtonwithNote
    Private buttonwithNote1 As ButtonwithNote
    Private label4 As System.Windows.Forms.Label
    Private button11 As System.Windows.Forms.Button
    Private panel1 As System.Windows.Forms.Panel

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(selectform))
        Me.panel1 = New System.Windows.Forms.Panel
        Me.button11 = New System.Windows.Forms.Button
        Me.label4 = New System.Windows.Forms.Label
        Me.buttonwithNote1 = New ButtonwithNote
        Me.buttonwithNote2 = New ButtonwithNote
        Me.buttonwithNote3 = New ButtonwithNote
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.panel1.Controls.Add(Me.button11)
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
        'button11
        '
        Me.button11.AccessibleDescription = Nothing
        Me.button11.AccessibleName = Nothing
        Me.button11.Anchor = CType(resources.GetObject("button11.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.button11.AutoSize = CType(resources.GetObject("button11.AutoSize"), Boolean)
        Me.button11.AutoSizeMode = CType(resources.GetObject("button11.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.button11.BackgroundImage = Nothing
        Me.button11.BackgroundImageLayout = CType(resources.GetObject("button11.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.button11.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button11.Dock = CType(resources.GetObject("button11.Dock"), System.Windows.Forms.DockStyle)
        Me.button11.FlatStyle = CType(resources.GetObject("button11.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.button11.Font = Nothing
        Me.button11.ImageAlign = CType(resources.GetObject("button11.ImageAlign"), System.Drawing.ContentAlignment)
        Me.button11.ImageIndex = CType(resources.GetObject("button11.ImageIndex"), Integer)
        Me.button11.ImageKey = resources.GetString("button11.ImageKey")
        Me.button11.ImeMode = CType(resources.GetObject("button11.ImeMode"), System.Windows.Forms.ImeMode)
        Me.button11.Location = CType(resources.GetObject("button11.Location"), System.Drawing.Point)
        Me.button11.Margin = CType(resources.GetObject("button11.Margin"), System.Windows.Forms.Padding)
        Me.button11.Name = "button11"
        Me.button11.RightToLeft = CType(resources.GetObject("button11.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.button11.Size = CType(resources.GetObject("button11.Size"), System.Drawing.Size)
        Me.button11.TabIndex = CType(resources.GetObject("button11.TabIndex"), Integer)
        Me.button11.Text = resources.GetString("button11.Text")
        Me.button11.TextAlign = CType(resources.GetObject("button11.TextAlign"), System.Drawing.ContentAlignment)
        Me.button11.TextImageRelation = CType(resources.GetObject("button11.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.button11.UseVisualStyleBackColor = True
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
        'buttonwithNote1
        '
        Me.buttonwithNote1.AccessibleDescription = Nothing
        Me.buttonwithNote1.AccessibleName = Nothing
        Me.buttonwithNote1.Anchor = CType(resources.GetObject("buttonwithNote1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.buttonwithNote1.AutoScroll = CType(resources.GetObject("buttonwithNote1.AutoScroll"), Boolean)
        Me.buttonwithNote1.AutoSize = CType(resources.GetObject("buttonwithNote1.AutoSize"), Boolean)
        Me.buttonwithNote1.AutoSizeMode = CType(resources.GetObject("buttonwithNote1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.buttonwithNote1.BackgroundImage = Nothing
        Me.buttonwithNote1.BackgroundImageLayout = CType(resources.GetObject("buttonwithNote1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.buttonwithNote1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonwithNote1.Dock = CType(resources.GetObject("buttonwithNote1.Dock"), System.Windows.Forms.DockStyle)
        Me.buttonwithNote1.Font = Nothing
        Me.buttonwithNote1.ImeMode = CType(resources.GetObject("buttonwithNote1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.buttonwithNote1.Location = CType(resources.GetObject("buttonwithNote1.Location"), System.Drawing.Point)
        Me.buttonwithNote1.Margin = CType(resources.GetObject("buttonwithNote1.Margin"), System.Windows.Forms.Padding)
        Me.buttonwithNote1.Name = "buttonwithNote1"
        Me.buttonwithNote1.Note = resources.GetString("buttonwithNote1.Note")
        Me.buttonwithNote1.RightToLeft = CType(resources.GetObject("buttonwithNote1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.buttonwithNote1.Size = CType(resources.GetObject("buttonwithNote1.Size"), System.Drawing.Size)
        Me.buttonwithNote1.TabIndex = CType(resources.GetObject("buttonwithNote1.TabIndex"), Integer)
        Me.buttonwithNote1.Text2 = resources.GetString("buttonwithNote1.Text2")
        AddHandler Me.buttonwithNote1.Load, AddressOf Me.ButtonwithNote1Load
        AddHandler Me.buttonwithNote1.Click, AddressOf Me.ButtonwithNote1Click
        '
        'buttonwithNote2
        '
        Me.buttonwithNote2.AccessibleDescription = Nothing
        Me.buttonwithNote2.AccessibleName = Nothing
        Me.buttonwithNote2.Anchor = CType(resources.GetObject("buttonwithNote2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.buttonwithNote2.AutoScroll = CType(resources.GetObject("buttonwithNote2.AutoScroll"), Boolean)
        Me.buttonwithNote2.AutoSize = CType(resources.GetObject("buttonwithNote2.AutoSize"), Boolean)
        Me.buttonwithNote2.AutoSizeMode = CType(resources.GetObject("buttonwithNote2.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.buttonwithNote2.BackgroundImage = Nothing
        Me.buttonwithNote2.BackgroundImageLayout = CType(resources.GetObject("buttonwithNote2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.buttonwithNote2.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonwithNote2.Dock = CType(resources.GetObject("buttonwithNote2.Dock"), System.Windows.Forms.DockStyle)
        Me.buttonwithNote2.Font = Nothing
        Me.buttonwithNote2.ImeMode = CType(resources.GetObject("buttonwithNote2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.buttonwithNote2.Location = CType(resources.GetObject("buttonwithNote2.Location"), System.Drawing.Point)
        Me.buttonwithNote2.Margin = CType(resources.GetObject("buttonwithNote2.Margin"), System.Windows.Forms.Padding)
        Me.buttonwithNote2.Name = "buttonwithNote2"
        Me.buttonwithNote2.Note = resources.GetString("buttonwithNote2.Note")
        Me.buttonwithNote2.RightToLeft = CType(resources.GetObject("buttonwithNote2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.buttonwithNote2.Size = CType(resources.GetObject("buttonwithNote2.Size"), System.Drawing.Size)
        Me.buttonwithNote2.TabIndex = CType(resources.GetObject("buttonwithNote2.TabIndex"), Integer)
        Me.buttonwithNote2.Text2 = resources.GetString("buttonwithNote2.Text2")
        AddHandler Me.buttonwithNote2.Load, AddressOf Me.ButtonwithNote2Load
        AddHandler Me.buttonwithNote2.Click, AddressOf Me.ButtonwithNote2Click
        '
        'buttonwithNote3
        '
        Me.buttonwithNote3.AccessibleDescription = Nothing
        Me.buttonwithNote3.AccessibleName = Nothing
        Me.buttonwithNote3.Anchor = CType(resources.GetObject("buttonwithNote3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.buttonwithNote3.AutoScroll = CType(resources.GetObject("buttonwithNote3.AutoScroll"), Boolean)
        Me.buttonwithNote3.AutoSize = CType(resources.GetObject("buttonwithNote3.AutoSize"), Boolean)
        Me.buttonwithNote3.AutoSizeMode = CType(resources.GetObject("buttonwithNote3.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.buttonwithNote3.BackgroundImage = Nothing
        Me.buttonwithNote3.BackgroundImageLayout = CType(resources.GetObject("buttonwithNote3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.buttonwithNote3.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buttonwithNote3.Dock = CType(resources.GetObject("buttonwithNote3.Dock"), System.Windows.Forms.DockStyle)
        Me.buttonwithNote3.Font = Nothing
        Me.buttonwithNote3.ImeMode = CType(resources.GetObject("buttonwithNote3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.buttonwithNote3.Location = CType(resources.GetObject("buttonwithNote3.Location"), System.Drawing.Point)
        Me.buttonwithNote3.Margin = CType(resources.GetObject("buttonwithNote3.Margin"), System.Windows.Forms.Padding)
        Me.buttonwithNote3.Name = "buttonwithNote3"
        Me.buttonwithNote3.Note = resources.GetString("buttonwithNote3.Note")
        Me.buttonwithNote3.RightToLeft = CType(resources.GetObject("buttonwithNote3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.buttonwithNote3.Size = CType(resources.GetObject("buttonwithNote3.Size"), System.Drawing.Size)
        Me.buttonwithNote3.TabIndex = CType(resources.GetObject("buttonwithNote3.TabIndex"), Integer)
        Me.buttonwithNote3.Text2 = resources.GetString("buttonwithNote3.Text2")
        AddHandler Me.buttonwithNote3.Load, AddressOf Me.ButtonwithNote3Load
        AddHandler Me.buttonwithNote3.Click, AddressOf Me.ButtonwithNote3Click
        '
        'selectform
        '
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
        Me.CancelButton = Me.button11
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.buttonwithNote3)
        Me.Controls.Add(Me.buttonwithNote2)
        Me.Controls.Add(Me.buttonwithNote1)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.panel1)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.KeyPreview = True
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.Margin = CType(resources.GetObject("$this.Margin"), System.Windows.Forms.Padding)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.Name = "selectform"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Load, AddressOf Me.SelectformLoad
        AddHandler Shown, AddressOf Me.SelectformShown
        AddHandler FormClosed, AddressOf Me.SelectformFormClosed
        AddHandler KeyPress, AddressOf Me.SelectformKeyPress
        AddHandler KeyUp, AddressOf Me.SelectformKeyUp
        AddHandler PreviewKeyDown, AddressOf Me.SelectformPreviewKeyDown
        AddHandler KeyDown, AddressOf Me.SelectformKeyDown
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
