Partial Class idorkeyinputbox
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(idorkeyinputbox))
        Me.idkeytextbox = New TextBoxEx()
        Me.infolabel = New System.Windows.Forms.Label()
        Me.picbox = New System.Windows.Forms.PictureBox()
        Me.TTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tooltip = New System.Windows.Forms.Label()
        Me.ttp = New System.Windows.Forms.Label()
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'idkeytextbox
        '
        Me.idkeytextbox.AccessibleDescription = Nothing
        Me.idkeytextbox.AccessibleName = Nothing
        Me.idkeytextbox.Anchor = CType(resources.GetObject("idkeytextbox.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.idkeytextbox.BackgroundImage = Nothing
        Me.idkeytextbox.BackgroundImageLayout = CType(resources.GetObject("idkeytextbox.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.idkeytextbox.CueBanner = resources.GetString("idkeytextbox.CueBanner")
        Me.idkeytextbox.Dock = CType(resources.GetObject("idkeytextbox.Dock"), System.Windows.Forms.DockStyle)
        Me.idkeytextbox.Font = Nothing
        Me.idkeytextbox.ImeMode = CType(resources.GetObject("idkeytextbox.ImeMode"), System.Windows.Forms.ImeMode)
        Me.idkeytextbox.Location = CType(resources.GetObject("idkeytextbox.Location"), System.Drawing.Point)
        Me.idkeytextbox.MaxLength = CType(resources.GetObject("idkeytextbox.MaxLength"), Integer)
        Me.idkeytextbox.Multiline = CType(resources.GetObject("idkeytextbox.Multiline"), Boolean)
        Me.idkeytextbox.Name = "idkeytextbox"
        Me.idkeytextbox.PasswordChar = CType(resources.GetObject("idkeytextbox.PasswordChar"), Char)
        Me.idkeytextbox.RightToLeft = CType(resources.GetObject("idkeytextbox.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.idkeytextbox.ScrollBars = CType(resources.GetObject("idkeytextbox.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.idkeytextbox.Size = CType(resources.GetObject("idkeytextbox.Size"), System.Drawing.Size)
        Me.idkeytextbox.TabIndex = CType(resources.GetObject("idkeytextbox.TabIndex"), Integer)
        Me.idkeytextbox.TextAlign = CType(resources.GetObject("idkeytextbox.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.TTip.SetToolTip(Me.idkeytextbox, resources.GetString("idkeytextbox.ToolTip"))
        Me.idkeytextbox.WordWrap = CType(resources.GetObject("idkeytextbox.WordWrap"), Boolean)
        AddHandler Me.idkeytextbox.TextChanged, AddressOf Me.IdkeytextboxTextChanged
        AddHandler Me.idkeytextbox.PreviewKeyDown, AddressOf Me.IdkeytextboxPreviewKeyDown
        AddHandler Me.idkeytextbox.KeyDown, AddressOf Me.IdkeytextboxKeyDown
        AddHandler Me.idkeytextbox.KeyUp, AddressOf Me.IdkeytextboxKeyUp
        AddHandler Me.idkeytextbox.KeyPress, AddressOf Me.IdkeytextboxKeyPress
        '
        'infolabel
        '
        Me.infolabel.AccessibleDescription = Nothing
        Me.infolabel.AccessibleName = Nothing
        Me.infolabel.Anchor = CType(resources.GetObject("infolabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.infolabel.AutoSize = CType(resources.GetObject("infolabel.AutoSize"), Boolean)
        Me.infolabel.BackgroundImageLayout = CType(resources.GetObject("infolabel.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.infolabel.Dock = CType(resources.GetObject("infolabel.Dock"), System.Windows.Forms.DockStyle)
        Me.infolabel.Font = Nothing
        Me.infolabel.ImageAlign = CType(resources.GetObject("infolabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.infolabel.ImageIndex = CType(resources.GetObject("infolabel.ImageIndex"), Integer)
        Me.infolabel.ImageKey = resources.GetString("infolabel.ImageKey")
        Me.infolabel.ImeMode = CType(resources.GetObject("infolabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.infolabel.Location = CType(resources.GetObject("infolabel.Location"), System.Drawing.Point)
        Me.infolabel.Name = "infolabel"
        Me.infolabel.RightToLeft = CType(resources.GetObject("infolabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.infolabel.Size = CType(resources.GetObject("infolabel.Size"), System.Drawing.Size)
        Me.infolabel.TabIndex = CType(resources.GetObject("infolabel.TabIndex"), Integer)
        Me.infolabel.TextAlign = CType(resources.GetObject("infolabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.TTip.SetToolTip(Me.infolabel, resources.GetString("infolabel.ToolTip"))
        '
        'picbox
        '
        Me.picbox.AccessibleDescription = Nothing
        Me.picbox.AccessibleName = Nothing
        Me.picbox.Anchor = CType(resources.GetObject("picbox.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.picbox.BackgroundImage = Nothing
        Me.picbox.BackgroundImageLayout = CType(resources.GetObject("picbox.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.picbox.Dock = CType(resources.GetObject("picbox.Dock"), System.Windows.Forms.DockStyle)
        Me.picbox.Font = Nothing
        Me.picbox.ImageLocation = Nothing
        Me.picbox.ImeMode = CType(resources.GetObject("picbox.ImeMode"), System.Windows.Forms.ImeMode)
        Me.picbox.Location = CType(resources.GetObject("picbox.Location"), System.Drawing.Point)
        Me.picbox.Name = "picbox"
        Me.picbox.RightToLeft = CType(resources.GetObject("picbox.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.picbox.Size = CType(resources.GetObject("picbox.Size"), System.Drawing.Size)
        Me.picbox.SizeMode = CType(resources.GetObject("picbox.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.picbox.TabIndex = CType(resources.GetObject("picbox.TabIndex"), Integer)
        Me.picbox.TabStop = False
        Me.TTip.SetToolTip(Me.picbox, resources.GetString("picbox.ToolTip"))
        Me.picbox.WaitOnLoad = CType(resources.GetObject("picbox.WaitOnLoad"), Boolean)
        '
        'TTip
        '
        Me.TTip.IsBalloon = True
        Me.TTip.ShowAlways = True
        Me.TTip.Tag = "は入力できません。"
        Me.TTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.[Error]
        Me.TTip.ToolTipTitle = "入力できない文字"
        '
        'tooltip
        '
        Me.tooltip.AccessibleDescription = Nothing
        Me.tooltip.AccessibleName = Nothing
        Me.tooltip.Anchor = CType(resources.GetObject("tooltip.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tooltip.AutoSize = CType(resources.GetObject("tooltip.AutoSize"), Boolean)
        Me.tooltip.BackgroundImageLayout = CType(resources.GetObject("tooltip.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.tooltip.Dock = CType(resources.GetObject("tooltip.Dock"), System.Windows.Forms.DockStyle)
        Me.tooltip.Enabled = CType(resources.GetObject("tooltip.Enabled"), Boolean)
        Me.tooltip.Font = Nothing
        Me.tooltip.ImageAlign = CType(resources.GetObject("tooltip.ImageAlign"), System.Drawing.ContentAlignment)
        Me.tooltip.ImageIndex = CType(resources.GetObject("tooltip.ImageIndex"), Integer)
        Me.tooltip.ImageKey = resources.GetString("tooltip.ImageKey")
        Me.tooltip.ImeMode = CType(resources.GetObject("tooltip.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tooltip.Location = CType(resources.GetObject("tooltip.Location"), System.Drawing.Point)
        Me.tooltip.Name = "tooltip"
        Me.tooltip.RightToLeft = CType(resources.GetObject("tooltip.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tooltip.Size = CType(resources.GetObject("tooltip.Size"), System.Drawing.Size)
        Me.tooltip.TabIndex = CType(resources.GetObject("tooltip.TabIndex"), Integer)
        Me.tooltip.Text = resources.GetString("tooltip.Text")
        Me.tooltip.TextAlign = CType(resources.GetObject("tooltip.TextAlign"), System.Drawing.ContentAlignment)
        Me.TTip.SetToolTip(Me.tooltip, resources.GetString("tooltip.ToolTip"))
        Me.tooltip.Visible = CType(resources.GetObject("tooltip.Visible"), Boolean)
        '
        'ttp
        '
        Me.ttp.AccessibleDescription = Nothing
        Me.ttp.AccessibleName = Nothing
        Me.ttp.Anchor = CType(resources.GetObject("ttp.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ttp.AutoSize = CType(resources.GetObject("ttp.AutoSize"), Boolean)
        Me.ttp.BackgroundImageLayout = CType(resources.GetObject("ttp.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.ttp.Dock = CType(resources.GetObject("ttp.Dock"), System.Windows.Forms.DockStyle)
        Me.ttp.Font = Nothing
        Me.ttp.ImageAlign = CType(resources.GetObject("ttp.ImageAlign"), System.Drawing.ContentAlignment)
        Me.ttp.ImageIndex = CType(resources.GetObject("ttp.ImageIndex"), Integer)
        Me.ttp.ImageKey = resources.GetString("ttp.ImageKey")
        Me.ttp.ImeMode = CType(resources.GetObject("ttp.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ttp.Location = CType(resources.GetObject("ttp.Location"), System.Drawing.Point)
        Me.ttp.Name = "ttp"
        Me.ttp.RightToLeft = CType(resources.GetObject("ttp.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ttp.Size = CType(resources.GetObject("ttp.Size"), System.Drawing.Size)
        Me.ttp.TabIndex = CType(resources.GetObject("ttp.TabIndex"), Integer)
        Me.ttp.Text = resources.GetString("ttp.Text")
        Me.ttp.TextAlign = CType(resources.GetObject("ttp.TextAlign"), System.Drawing.ContentAlignment)
        Me.TTip.SetToolTip(Me.ttp, resources.GetString("ttp.ToolTip"))
        Me.ttp.Visible = CType(resources.GetObject("ttp.Visible"), Boolean)
        '
        'idorkeyinputbox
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
        Me.Controls.Add(Me.picbox)
        Me.Controls.Add(Me.infolabel)
        Me.Controls.Add(Me.idkeytextbox)
        Me.Controls.Add(Me.tooltip)
        Me.Controls.Add(Me.ttp)
        Me.Font = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = New System.Drawing.Size(1920, 47)
        Me.MinimumSize = New System.Drawing.Size(0, 47)
        Me.Name = "idorkeyinputbox"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Size = CType(resources.GetObject("$this.Size"), System.Drawing.Size)
        Me.TTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        AddHandler Me.Load, AddressOf Me.IdorkeyinputboxLoad
        AddHandler Me.Leave, AddressOf Me.IdorkeyinputboxLeave
        AddHandler Me.SizeChanged, AddressOf Me.IdorkeyinputboxSizeChanged
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private ttp As System.Windows.Forms.Label
    Private tooltip As System.Windows.Forms.Label
    Private TTip As System.Windows.Forms.ToolTip
    Private picbox As System.Windows.Forms.PictureBox
    Private infolabel As System.Windows.Forms.Label
    Public idkeytextbox As TextBoxEx
End Class
