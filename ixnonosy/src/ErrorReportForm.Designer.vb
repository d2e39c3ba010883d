Partial Class ErrorReportForm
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
            If (Not (components) Is Nothing) Then
                components.Dispose
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    Private inf As System.Windows.Forms.Label
    Private jto As System.Windows.Forms.Label
    Private pb As System.Windows.Forms.ProgressBar
    Private url As System.Windows.Forms.LinkLabel
    Private contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Private uRLをコピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private button1 As System.Windows.Forms.Button
    Private t1 As System.Windows.Forms.Timer
    Private ret As System.Windows.Forms.Button
    Private t2 As System.Windows.Forms.Timer
    Private panel1 As System.Windows.Forms.Panel
    
    ''' <summary>
    ''' This method is required for Windows Forms designer support.
    ''' Do not change the method contents inside the source code editor. The Forms designer might
    ''' not be able to load this method if it was changed manually.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErrorReportForm))
        Me.inf = New System.Windows.Forms.Label
        Me.jto = New System.Windows.Forms.Label
        Me.pb = New System.Windows.Forms.ProgressBar
        Me.url = New System.Windows.Forms.LinkLabel
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uRLをコピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.button1 = New System.Windows.Forms.Button
        Me.t1 = New System.Windows.Forms.Timer(Me.components)
        Me.ret = New System.Windows.Forms.Button
        Me.t2 = New System.Windows.Forms.Timer(Me.components)
        Me.panel1 = New System.Windows.Forms.Panel
        Me.contextMenuStrip1.SuspendLayout
        Me.panel1.SuspendLayout
        Me.SuspendLayout
        '
        'inf
        '
        Me.inf.AccessibleDescription = Nothing
        Me.inf.AccessibleName = Nothing
        Me.inf.Anchor = CType(resources.GetObject("inf.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.inf.AutoSize = CType(resources.GetObject("inf.AutoSize"),Boolean)
        Me.inf.BackgroundImageLayout = CType(resources.GetObject("inf.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.inf.Dock = CType(resources.GetObject("inf.Dock"),System.Windows.Forms.DockStyle)
        Me.inf.Font = Nothing
        Me.inf.ImageAlign = CType(resources.GetObject("inf.ImageAlign"),System.Drawing.ContentAlignment)
        Me.inf.ImageIndex = CType(resources.GetObject("inf.ImageIndex"),Integer)
        Me.inf.ImageKey = resources.GetString("inf.ImageKey")
        Me.inf.ImeMode = CType(resources.GetObject("inf.ImeMode"),System.Windows.Forms.ImeMode)
        Me.inf.Location = CType(resources.GetObject("inf.Location"),System.Drawing.Point)
        Me.inf.Name = "inf"
        Me.inf.RightToLeft = CType(resources.GetObject("inf.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.inf.Size = CType(resources.GetObject("inf.Size"),System.Drawing.Size)
        Me.inf.TabIndex = CType(resources.GetObject("inf.TabIndex"),Integer)
        Me.inf.Text = resources.GetString("inf.Text")
        Me.inf.TextAlign = CType(resources.GetObject("inf.TextAlign"),System.Drawing.ContentAlignment)
        '
        'jto
        '
        Me.jto.AccessibleDescription = Nothing
        Me.jto.AccessibleName = Nothing
        Me.jto.Anchor = CType(resources.GetObject("jto.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.jto.AutoSize = CType(resources.GetObject("jto.AutoSize"),Boolean)
        Me.jto.BackgroundImageLayout = CType(resources.GetObject("jto.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.jto.Dock = CType(resources.GetObject("jto.Dock"),System.Windows.Forms.DockStyle)
        Me.jto.Font = Nothing
        Me.jto.ImageAlign = CType(resources.GetObject("jto.ImageAlign"),System.Drawing.ContentAlignment)
        Me.jto.ImageIndex = CType(resources.GetObject("jto.ImageIndex"),Integer)
        Me.jto.ImageKey = resources.GetString("jto.ImageKey")
        Me.jto.ImeMode = CType(resources.GetObject("jto.ImeMode"),System.Windows.Forms.ImeMode)
        Me.jto.Location = CType(resources.GetObject("jto.Location"),System.Drawing.Point)
        Me.jto.Name = "jto"
        Me.jto.RightToLeft = CType(resources.GetObject("jto.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.jto.Size = CType(resources.GetObject("jto.Size"),System.Drawing.Size)
        Me.jto.TabIndex = CType(resources.GetObject("jto.TabIndex"),Integer)
        Me.jto.TextAlign = CType(resources.GetObject("jto.TextAlign"),System.Drawing.ContentAlignment)
        AddHandler Me.jto.Click, AddressOf Me.JtoClick
        '
        'pb
        '
        Me.pb.AccessibleDescription = Nothing
        Me.pb.AccessibleName = Nothing
        Me.pb.Anchor = CType(resources.GetObject("pb.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.pb.BackgroundImage = Nothing
        Me.pb.BackgroundImageLayout = CType(resources.GetObject("pb.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.pb.Dock = CType(resources.GetObject("pb.Dock"),System.Windows.Forms.DockStyle)
        Me.pb.Font = Nothing
        Me.pb.ImeMode = CType(resources.GetObject("pb.ImeMode"),System.Windows.Forms.ImeMode)
        Me.pb.Location = CType(resources.GetObject("pb.Location"),System.Drawing.Point)
        Me.pb.MarqueeAnimationSpeed = 50
        Me.pb.Name = "pb"
        Me.pb.RightToLeft = CType(resources.GetObject("pb.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.pb.RightToLeftLayout = CType(resources.GetObject("pb.RightToLeftLayout"),Boolean)
        Me.pb.Size = CType(resources.GetObject("pb.Size"),System.Drawing.Size)
        Me.pb.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pb.TabIndex = CType(resources.GetObject("pb.TabIndex"),Integer)
        AddHandler Me.pb.Click, AddressOf Me.ProgressBar1Click
        '
        'url
        '
        Me.url.AccessibleDescription = Nothing
        Me.url.AccessibleName = Nothing
        Me.url.Anchor = CType(resources.GetObject("url.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.url.AutoSize = CType(resources.GetObject("url.AutoSize"),Boolean)
        Me.url.BackgroundImageLayout = CType(resources.GetObject("url.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.url.ContextMenuStrip = Me.contextMenuStrip1
        Me.url.Dock = CType(resources.GetObject("url.Dock"),System.Windows.Forms.DockStyle)
        Me.url.Font = Nothing
        Me.url.ImageAlign = CType(resources.GetObject("url.ImageAlign"),System.Drawing.ContentAlignment)
        Me.url.ImageIndex = CType(resources.GetObject("url.ImageIndex"),Integer)
        Me.url.ImageKey = resources.GetString("url.ImageKey")
        Me.url.ImeMode = CType(resources.GetObject("url.ImeMode"),System.Windows.Forms.ImeMode)
        Me.url.Location = CType(resources.GetObject("url.Location"),System.Drawing.Point)
        Me.url.Name = "url"
        Me.url.RightToLeft = CType(resources.GetObject("url.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.url.Size = CType(resources.GetObject("url.Size"),System.Drawing.Size)
        Me.url.TabIndex = CType(resources.GetObject("url.TabIndex"),Integer)
        Me.url.TextAlign = CType(resources.GetObject("url.TextAlign"),System.Drawing.ContentAlignment)
        Me.url.UseMnemonic = false
        Me.url.Visible = CType(resources.GetObject("url.Visible"),Boolean)
        AddHandler Me.url.LinkClicked, AddressOf Me.UrlLinkClicked
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.AccessibleDescription = Nothing
        Me.contextMenuStrip1.AccessibleName = Nothing
        Me.contextMenuStrip1.Anchor = CType(resources.GetObject("contextMenuStrip1.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.contextMenuStrip1.AutoSize = CType(resources.GetObject("contextMenuStrip1.AutoSize"),Boolean)
        Me.contextMenuStrip1.BackgroundImage = Nothing
        Me.contextMenuStrip1.BackgroundImageLayout = CType(resources.GetObject("contextMenuStrip1.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.contextMenuStrip1.Dock = CType(resources.GetObject("contextMenuStrip1.Dock"),System.Windows.Forms.DockStyle)
        Me.contextMenuStrip1.Font = Nothing
        Me.contextMenuStrip1.ImeMode = CType(resources.GetObject("contextMenuStrip1.ImeMode"),System.Windows.Forms.ImeMode)
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uRLをコピーToolStripMenuItem})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.RightToLeft = CType(resources.GetObject("contextMenuStrip1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.contextMenuStrip1.Size = CType(resources.GetObject("contextMenuStrip1.Size"),System.Drawing.Size)
        '
        'uRLをコピーToolStripMenuItem
        '
        Me.uRLをコピーToolStripMenuItem.AccessibleDescription = Nothing
        Me.uRLをコピーToolStripMenuItem.AccessibleName = Nothing
        Me.uRLをコピーToolStripMenuItem.AutoSize = CType(resources.GetObject("uRLをコピーToolStripMenuItem.AutoSize"),Boolean)
        Me.uRLをコピーToolStripMenuItem.BackgroundImage = Nothing
        Me.uRLをコピーToolStripMenuItem.BackgroundImageLayout = CType(resources.GetObject("uRLをコピーToolStripMenuItem.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.uRLをコピーToolStripMenuItem.Enabled = CType(resources.GetObject("uRLをコピーToolStripMenuItem.Enabled"),Boolean)
        Me.uRLをコピーToolStripMenuItem.ImageAlign = CType(resources.GetObject("uRLをコピーToolStripMenuItem.ImageAlign"),System.Drawing.ContentAlignment)
        Me.uRLをコピーToolStripMenuItem.ImageScaling = CType(resources.GetObject("uRLをコピーToolStripMenuItem.ImageScaling"),System.Windows.Forms.ToolStripItemImageScaling)
        Me.uRLをコピーToolStripMenuItem.Name = "uRLをコピーToolStripMenuItem"
        Me.uRLをコピーToolStripMenuItem.RightToLeftAutoMirrorImage = CType(resources.GetObject("uRLをコピーToolStripMenuItem.RightToLeftAutoMirrorImage"),Boolean)
        Me.uRLをコピーToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        Me.uRLをコピーToolStripMenuItem.ShortcutKeys = CType(resources.GetObject("uRLをコピーToolStripMenuItem.ShortcutKeys"),System.Windows.Forms.Keys)
        Me.uRLをコピーToolStripMenuItem.ShowShortcutKeys = CType(resources.GetObject("uRLをコピーToolStripMenuItem.ShowShortcutKeys"),Boolean)
        Me.uRLをコピーToolStripMenuItem.Size = CType(resources.GetObject("uRLをコピーToolStripMenuItem.Size"),System.Drawing.Size)
        Me.uRLをコピーToolStripMenuItem.Text = resources.GetString("uRLをコピーToolStripMenuItem.Text")
        Me.uRLをコピーToolStripMenuItem.TextAlign = CType(resources.GetObject("uRLをコピーToolStripMenuItem.TextAlign"),System.Drawing.ContentAlignment)
        Me.uRLをコピーToolStripMenuItem.TextImageRelation = CType(resources.GetObject("uRLをコピーToolStripMenuItem.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        AddHandler Me.uRLをコピーToolStripMenuItem.Click, AddressOf Me.URLをコピーToolStripMenuItemClick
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
        't1
        '
        Me.t1.Enabled = true
        Me.t1.Interval = 1
        AddHandler Me.t1.Tick, AddressOf Me.T1Tick
        '
        'ret
        '
        Me.ret.AccessibleDescription = Nothing
        Me.ret.AccessibleName = Nothing
        Me.ret.Anchor = CType(resources.GetObject("ret.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.ret.AutoSize = CType(resources.GetObject("ret.AutoSize"),Boolean)
        Me.ret.AutoSizeMode = CType(resources.GetObject("ret.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.ret.BackgroundImage = Nothing
        Me.ret.BackgroundImageLayout = CType(resources.GetObject("ret.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.ret.Dock = CType(resources.GetObject("ret.Dock"),System.Windows.Forms.DockStyle)
        Me.ret.FlatStyle = CType(resources.GetObject("ret.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.ret.Font = Nothing
        Me.ret.ImageAlign = CType(resources.GetObject("ret.ImageAlign"),System.Drawing.ContentAlignment)
        Me.ret.ImageIndex = CType(resources.GetObject("ret.ImageIndex"),Integer)
        Me.ret.ImageKey = resources.GetString("ret.ImageKey")
        Me.ret.ImeMode = CType(resources.GetObject("ret.ImeMode"),System.Windows.Forms.ImeMode)
        Me.ret.Location = CType(resources.GetObject("ret.Location"),System.Drawing.Point)
        Me.ret.Name = "ret"
        Me.ret.RightToLeft = CType(resources.GetObject("ret.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.ret.Size = CType(resources.GetObject("ret.Size"),System.Drawing.Size)
        Me.ret.TabIndex = CType(resources.GetObject("ret.TabIndex"),Integer)
        Me.ret.Text = resources.GetString("ret.Text")
        Me.ret.TextAlign = CType(resources.GetObject("ret.TextAlign"),System.Drawing.ContentAlignment)
        Me.ret.TextImageRelation = CType(resources.GetObject("ret.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        Me.ret.UseVisualStyleBackColor = true
        Me.ret.Visible = CType(resources.GetObject("ret.Visible"),Boolean)
        AddHandler Me.ret.Click, AddressOf Me.RetClick
        '
        't2
        '
        Me.t2.Interval = 15000
        AddHandler Me.t2.Tick, AddressOf Me.T2Tick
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
        Me.panel1.Controls.Add(Me.button1)
        Me.panel1.Controls.Add(Me.ret)
        Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"),System.Windows.Forms.DockStyle)
        Me.panel1.Font = Nothing
        Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"),System.Windows.Forms.ImeMode)
        Me.panel1.Location = CType(resources.GetObject("panel1.Location"),System.Drawing.Point)
        Me.panel1.Name = "panel1"
        Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.panel1.Size = CType(resources.GetObject("panel1.Size"),System.Drawing.Size)
        Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"),Integer)
        '
        'ErrorReportForm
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
        Me.Controls.Add(Me.url)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.jto)
        Me.Controls.Add(Me.inf)
        Me.Controls.Add(Me.panel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"),System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"),System.Drawing.Point)
        Me.MaximizeBox = false
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"),System.Drawing.Size)
        Me.MinimizeBox = false
        Me.Name = "ErrorReportForm"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"),Boolean)
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"),System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Load, AddressOf Me.SendLoad
        Me.contextMenuStrip1.ResumeLayout(false)
        Me.panel1.ResumeLayout(false)
        Me.ResumeLayout(false)
    End Sub
End Class
