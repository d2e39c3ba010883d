Partial Class MsgBoxex
    Inherits System.Windows.Forms.Form
    Private components As System.ComponentModel.IContainer
    Private Retryl As System.Windows.Forms.Label
    Private Abortl As System.Windows.Forms.Label
    Private Ignorel As System.Windows.Forms.Label
    Private Cancell As System.Windows.Forms.Label
    Private okl As System.Windows.Forms.Label
    Private Nol As System.Windows.Forms.Label
    Private Yesl As System.Windows.Forms.Label
    Private btnhelp As System.Windows.Forms.Button
    Private btn1 As System.Windows.Forms.Button
    Private btn2 As System.Windows.Forms.Button
    Private btn3 As System.Windows.Forms.Button
    Friend pictureBox1 As System.Windows.Forms.PictureBox
    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private panel1 As System.Windows.Forms.Panel
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing) Then
            If (Not (Me.components) Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MsgBoxex))
        Me.panel1 = New System.Windows.Forms.Panel
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btnhelp = New System.Windows.Forms.Button
        Me.Yesl = New System.Windows.Forms.Label
        Me.Nol = New System.Windows.Forms.Label
        Me.okl = New System.Windows.Forms.Label
        Me.Cancell = New System.Windows.Forms.Label
        Me.Ignorel = New System.Windows.Forms.Label
        Me.Retryl = New System.Windows.Forms.Label
        Me.Abortl = New System.Windows.Forms.Label
        Me.panel1.SuspendLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.panel1.BackColor = System.Drawing.SystemColors.Window
        Me.panel1.BackgroundImage = Nothing
        Me.panel1.BackgroundImageLayout = CType(resources.GetObject("panel1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.panel1.Controls.Add(Me.label2)
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Controls.Add(Me.pictureBox1)
        Me.panel1.Dock = CType(resources.GetObject("panel1.Dock"), System.Windows.Forms.DockStyle)
        Me.panel1.Font = Nothing
        Me.panel1.ImeMode = CType(resources.GetObject("panel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.panel1.Location = CType(resources.GetObject("panel1.Location"), System.Drawing.Point)
        Me.panel1.Margin = CType(resources.GetObject("panel1.Margin"), System.Windows.Forms.Padding)
        Me.panel1.MinimumSize = New System.Drawing.Size(434, 50)
        Me.panel1.Name = "panel1"
        Me.panel1.Padding = CType(resources.GetObject("panel1.Padding"), System.Windows.Forms.Padding)
        Me.panel1.RightToLeft = CType(resources.GetObject("panel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.panel1.Size = CType(resources.GetObject("panel1.Size"), System.Drawing.Size)
        Me.panel1.TabIndex = CType(resources.GetObject("panel1.TabIndex"), Integer)
        AddHandler Me.panel1.Resize, AddressOf Me.Panel1Resize
        '
        'label2
        '
        Me.label2.AccessibleDescription = Nothing
        Me.label2.AccessibleName = Nothing
        Me.label2.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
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
        Me.label2.Margin = CType(resources.GetObject("label2.Margin"), System.Windows.Forms.Padding)
        Me.label2.Name = "label2"
        Me.label2.RightToLeft = CType(resources.GetObject("label2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.label2.Size = CType(resources.GetObject("label2.Size"), System.Drawing.Size)
        Me.label2.TabIndex = CType(resources.GetObject("label2.TabIndex"), Integer)
        Me.label2.Text = resources.GetString("label2.Text")
        Me.label2.TextAlign = CType(resources.GetObject("label2.TextAlign"), System.Drawing.ContentAlignment)
        '
        'label1
        '
        Me.label1.AccessibleDescription = Nothing
        Me.label1.AccessibleName = Nothing
        Me.label1.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.label1.Anchor = CType(resources.GetObject("label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.label1.AutoSize = CType(resources.GetObject("label1.AutoSize"), Boolean)
        Me.label1.BackgroundImageLayout = CType(resources.GetObject("label1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.label1.Dock = CType(resources.GetObject("label1.Dock"), System.Windows.Forms.DockStyle)
        Me.label1.Font = CType(resources.GetObject("label1.Font"), System.Drawing.Font)
        Me.label1.ImageAlign = CType(resources.GetObject("label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.label1.ImageIndex = CType(resources.GetObject("label1.ImageIndex"), Integer)
        Me.label1.ImageKey = resources.GetString("label1.ImageKey")
        Me.label1.ImeMode = CType(resources.GetObject("label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.label1.Location = CType(resources.GetObject("label1.Location"), System.Drawing.Point)
        Me.label1.Margin = CType(resources.GetObject("label1.Margin"), System.Windows.Forms.Padding)
        Me.label1.Name = "label1"
        Me.label1.RightToLeft = CType(resources.GetObject("label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.label1.Size = CType(resources.GetObject("label1.Size"), System.Drawing.Size)
        Me.label1.TabIndex = CType(resources.GetObject("label1.TabIndex"), Integer)
        Me.label1.Text = resources.GetString("label1.Text")
        Me.label1.TextAlign = CType(resources.GetObject("label1.TextAlign"), System.Drawing.ContentAlignment)
        '
        'pictureBox1
        '
        Me.pictureBox1.AccessibleDescription = Nothing
        Me.pictureBox1.AccessibleName = Nothing
        Me.pictureBox1.Anchor = CType(resources.GetObject("pictureBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.pictureBox1.BackgroundImage = Nothing
        Me.pictureBox1.BackgroundImageLayout = CType(resources.GetObject("pictureBox1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.pictureBox1.Dock = CType(resources.GetObject("pictureBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.pictureBox1.Font = Nothing
        Me.pictureBox1.Image = CType(resources.GetObject("pictureBox1.Image"), System.Drawing.Image)
        Me.pictureBox1.ImageLocation = Nothing
        Me.pictureBox1.ImeMode = CType(resources.GetObject("pictureBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.pictureBox1.Location = CType(resources.GetObject("pictureBox1.Location"), System.Drawing.Point)
        Me.pictureBox1.Margin = CType(resources.GetObject("pictureBox1.Margin"), System.Windows.Forms.Padding)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.RightToLeft = CType(resources.GetObject("pictureBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.pictureBox1.Size = CType(resources.GetObject("pictureBox1.Size"), System.Drawing.Size)
        Me.pictureBox1.SizeMode = CType(resources.GetObject("pictureBox1.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.pictureBox1.TabIndex = CType(resources.GetObject("pictureBox1.TabIndex"), Integer)
        Me.pictureBox1.TabStop = False
        Me.pictureBox1.WaitOnLoad = CType(resources.GetObject("pictureBox1.WaitOnLoad"), Boolean)
        '
        'btn1
        '
        Me.btn1.AccessibleDescription = Nothing
        Me.btn1.AccessibleName = Nothing
        Me.btn1.Anchor = CType(resources.GetObject("btn1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn1.AutoSize = CType(resources.GetObject("btn1.AutoSize"), Boolean)
        Me.btn1.AutoSizeMode = CType(resources.GetObject("btn1.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.btn1.BackgroundImage = Nothing
        Me.btn1.BackgroundImageLayout = CType(resources.GetObject("btn1.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.btn1.Dock = CType(resources.GetObject("btn1.Dock"), System.Windows.Forms.DockStyle)
        Me.btn1.FlatStyle = CType(resources.GetObject("btn1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn1.Font = Nothing
        Me.btn1.ImageAlign = CType(resources.GetObject("btn1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn1.ImageIndex = CType(resources.GetObject("btn1.ImageIndex"), Integer)
        Me.btn1.ImageKey = resources.GetString("btn1.ImageKey")
        Me.btn1.ImeMode = CType(resources.GetObject("btn1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn1.Location = CType(resources.GetObject("btn1.Location"), System.Drawing.Point)
        Me.btn1.Margin = CType(resources.GetObject("btn1.Margin"), System.Windows.Forms.Padding)
        Me.btn1.Name = "btn1"
        Me.btn1.RightToLeft = CType(resources.GetObject("btn1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn1.Size = CType(resources.GetObject("btn1.Size"), System.Drawing.Size)
        Me.btn1.TabIndex = CType(resources.GetObject("btn1.TabIndex"), Integer)
        Me.btn1.Text = resources.GetString("btn1.Text")
        Me.btn1.TextAlign = CType(resources.GetObject("btn1.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn1.TextImageRelation = CType(resources.GetObject("btn1.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.AccessibleDescription = Nothing
        Me.btn2.AccessibleName = Nothing
        Me.btn2.Anchor = CType(resources.GetObject("btn2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn2.AutoSize = CType(resources.GetObject("btn2.AutoSize"), Boolean)
        Me.btn2.AutoSizeMode = CType(resources.GetObject("btn2.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.btn2.BackgroundImage = Nothing
        Me.btn2.BackgroundImageLayout = CType(resources.GetObject("btn2.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.btn2.Dock = CType(resources.GetObject("btn2.Dock"), System.Windows.Forms.DockStyle)
        Me.btn2.FlatStyle = CType(resources.GetObject("btn2.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn2.Font = Nothing
        Me.btn2.ImageAlign = CType(resources.GetObject("btn2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn2.ImageIndex = CType(resources.GetObject("btn2.ImageIndex"), Integer)
        Me.btn2.ImageKey = resources.GetString("btn2.ImageKey")
        Me.btn2.ImeMode = CType(resources.GetObject("btn2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn2.Location = CType(resources.GetObject("btn2.Location"), System.Drawing.Point)
        Me.btn2.Margin = CType(resources.GetObject("btn2.Margin"), System.Windows.Forms.Padding)
        Me.btn2.Name = "btn2"
        Me.btn2.RightToLeft = CType(resources.GetObject("btn2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn2.Size = CType(resources.GetObject("btn2.Size"), System.Drawing.Size)
        Me.btn2.TabIndex = CType(resources.GetObject("btn2.TabIndex"), Integer)
        Me.btn2.Text = resources.GetString("btn2.Text")
        Me.btn2.TextAlign = CType(resources.GetObject("btn2.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn2.TextImageRelation = CType(resources.GetObject("btn2.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn3
        '
        Me.btn3.AccessibleDescription = Nothing
        Me.btn3.AccessibleName = Nothing
        Me.btn3.Anchor = CType(resources.GetObject("btn3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn3.AutoSize = CType(resources.GetObject("btn3.AutoSize"), Boolean)
        Me.btn3.AutoSizeMode = CType(resources.GetObject("btn3.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.btn3.BackgroundImage = Nothing
        Me.btn3.BackgroundImageLayout = CType(resources.GetObject("btn3.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.btn3.Dock = CType(resources.GetObject("btn3.Dock"), System.Windows.Forms.DockStyle)
        Me.btn3.FlatStyle = CType(resources.GetObject("btn3.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn3.Font = Nothing
        Me.btn3.ImageAlign = CType(resources.GetObject("btn3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn3.ImageIndex = CType(resources.GetObject("btn3.ImageIndex"), Integer)
        Me.btn3.ImageKey = resources.GetString("btn3.ImageKey")
        Me.btn3.ImeMode = CType(resources.GetObject("btn3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn3.Location = CType(resources.GetObject("btn3.Location"), System.Drawing.Point)
        Me.btn3.Margin = CType(resources.GetObject("btn3.Margin"), System.Windows.Forms.Padding)
        Me.btn3.Name = "btn3"
        Me.btn3.RightToLeft = CType(resources.GetObject("btn3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn3.Size = CType(resources.GetObject("btn3.Size"), System.Drawing.Size)
        Me.btn3.TabIndex = CType(resources.GetObject("btn3.TabIndex"), Integer)
        Me.btn3.Text = resources.GetString("btn3.Text")
        Me.btn3.TextAlign = CType(resources.GetObject("btn3.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn3.TextImageRelation = CType(resources.GetObject("btn3.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btnhelp
        '
        Me.btnhelp.AccessibleDescription = Nothing
        Me.btnhelp.AccessibleName = Nothing
        Me.btnhelp.Anchor = CType(resources.GetObject("btnhelp.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnhelp.AutoSize = CType(resources.GetObject("btnhelp.AutoSize"), Boolean)
        Me.btnhelp.AutoSizeMode = CType(resources.GetObject("btnhelp.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.btnhelp.BackgroundImage = Nothing
        Me.btnhelp.BackgroundImageLayout = CType(resources.GetObject("btnhelp.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.btnhelp.Dock = CType(resources.GetObject("btnhelp.Dock"), System.Windows.Forms.DockStyle)
        Me.btnhelp.FlatStyle = CType(resources.GetObject("btnhelp.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnhelp.Font = Nothing
        Me.btnhelp.ImageAlign = CType(resources.GetObject("btnhelp.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnhelp.ImageIndex = CType(resources.GetObject("btnhelp.ImageIndex"), Integer)
        Me.btnhelp.ImageKey = resources.GetString("btnhelp.ImageKey")
        Me.btnhelp.ImeMode = CType(resources.GetObject("btnhelp.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnhelp.Location = CType(resources.GetObject("btnhelp.Location"), System.Drawing.Point)
        Me.btnhelp.Margin = CType(resources.GetObject("btnhelp.Margin"), System.Windows.Forms.Padding)
        Me.btnhelp.Name = "btnhelp"
        Me.btnhelp.RightToLeft = CType(resources.GetObject("btnhelp.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnhelp.Size = CType(resources.GetObject("btnhelp.Size"), System.Drawing.Size)
        Me.btnhelp.TabIndex = CType(resources.GetObject("btnhelp.TabIndex"), Integer)
        Me.btnhelp.Text = resources.GetString("btnhelp.Text")
        Me.btnhelp.TextAlign = CType(resources.GetObject("btnhelp.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnhelp.TextImageRelation = CType(resources.GetObject("btnhelp.TextImageRelation"), System.Windows.Forms.TextImageRelation)
        Me.btnhelp.UseVisualStyleBackColor = True
        Me.btnhelp.Visible = CType(resources.GetObject("btnhelp.Visible"), Boolean)
        '
        'Yesl
        '
        Me.Yesl.AccessibleDescription = Nothing
        Me.Yesl.AccessibleName = Nothing
        Me.Yesl.Anchor = CType(resources.GetObject("Yesl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Yesl.AutoSize = CType(resources.GetObject("Yesl.AutoSize"), Boolean)
        Me.Yesl.BackgroundImageLayout = CType(resources.GetObject("Yesl.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.Yesl.Dock = CType(resources.GetObject("Yesl.Dock"), System.Windows.Forms.DockStyle)
        Me.Yesl.Font = Nothing
        Me.Yesl.ImageAlign = CType(resources.GetObject("Yesl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Yesl.ImageIndex = CType(resources.GetObject("Yesl.ImageIndex"), Integer)
        Me.Yesl.ImageKey = resources.GetString("Yesl.ImageKey")
        Me.Yesl.ImeMode = CType(resources.GetObject("Yesl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Yesl.Location = CType(resources.GetObject("Yesl.Location"), System.Drawing.Point)
        Me.Yesl.Name = "Yesl"
        Me.Yesl.RightToLeft = CType(resources.GetObject("Yesl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Yesl.Size = CType(resources.GetObject("Yesl.Size"), System.Drawing.Size)
        Me.Yesl.TabIndex = CType(resources.GetObject("Yesl.TabIndex"), Integer)
        Me.Yesl.Text = resources.GetString("Yesl.Text")
        Me.Yesl.TextAlign = CType(resources.GetObject("Yesl.TextAlign"), System.Drawing.ContentAlignment)
        Me.Yesl.Visible = CType(resources.GetObject("Yesl.Visible"), Boolean)
        '
        'Nol
        '
        Me.Nol.AccessibleDescription = Nothing
        Me.Nol.AccessibleName = Nothing
        Me.Nol.Anchor = CType(resources.GetObject("Nol.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Nol.AutoSize = CType(resources.GetObject("Nol.AutoSize"), Boolean)
        Me.Nol.BackgroundImageLayout = CType(resources.GetObject("Nol.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.Nol.Dock = CType(resources.GetObject("Nol.Dock"), System.Windows.Forms.DockStyle)
        Me.Nol.Font = Nothing
        Me.Nol.ImageAlign = CType(resources.GetObject("Nol.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Nol.ImageIndex = CType(resources.GetObject("Nol.ImageIndex"), Integer)
        Me.Nol.ImageKey = resources.GetString("Nol.ImageKey")
        Me.Nol.ImeMode = CType(resources.GetObject("Nol.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Nol.Location = CType(resources.GetObject("Nol.Location"), System.Drawing.Point)
        Me.Nol.Name = "Nol"
        Me.Nol.RightToLeft = CType(resources.GetObject("Nol.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Nol.Size = CType(resources.GetObject("Nol.Size"), System.Drawing.Size)
        Me.Nol.TabIndex = CType(resources.GetObject("Nol.TabIndex"), Integer)
        Me.Nol.Text = resources.GetString("Nol.Text")
        Me.Nol.TextAlign = CType(resources.GetObject("Nol.TextAlign"), System.Drawing.ContentAlignment)
        Me.Nol.Visible = CType(resources.GetObject("Nol.Visible"), Boolean)
        '
        'okl
        '
        Me.okl.AccessibleDescription = Nothing
        Me.okl.AccessibleName = Nothing
        Me.okl.Anchor = CType(resources.GetObject("okl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.okl.AutoSize = CType(resources.GetObject("okl.AutoSize"), Boolean)
        Me.okl.BackgroundImageLayout = CType(resources.GetObject("okl.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.okl.Dock = CType(resources.GetObject("okl.Dock"), System.Windows.Forms.DockStyle)
        Me.okl.Font = Nothing
        Me.okl.ImageAlign = CType(resources.GetObject("okl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.okl.ImageIndex = CType(resources.GetObject("okl.ImageIndex"), Integer)
        Me.okl.ImageKey = resources.GetString("okl.ImageKey")
        Me.okl.ImeMode = CType(resources.GetObject("okl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.okl.Location = CType(resources.GetObject("okl.Location"), System.Drawing.Point)
        Me.okl.Name = "okl"
        Me.okl.RightToLeft = CType(resources.GetObject("okl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.okl.Size = CType(resources.GetObject("okl.Size"), System.Drawing.Size)
        Me.okl.TabIndex = CType(resources.GetObject("okl.TabIndex"), Integer)
        Me.okl.Text = resources.GetString("okl.Text")
        Me.okl.TextAlign = CType(resources.GetObject("okl.TextAlign"), System.Drawing.ContentAlignment)
        Me.okl.Visible = CType(resources.GetObject("okl.Visible"), Boolean)
        '
        'Cancell
        '
        Me.Cancell.AccessibleDescription = Nothing
        Me.Cancell.AccessibleName = Nothing
        Me.Cancell.Anchor = CType(resources.GetObject("Cancell.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Cancell.AutoSize = CType(resources.GetObject("Cancell.AutoSize"), Boolean)
        Me.Cancell.BackgroundImageLayout = CType(resources.GetObject("Cancell.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.Cancell.Dock = CType(resources.GetObject("Cancell.Dock"), System.Windows.Forms.DockStyle)
        Me.Cancell.Font = Nothing
        Me.Cancell.ImageAlign = CType(resources.GetObject("Cancell.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Cancell.ImageIndex = CType(resources.GetObject("Cancell.ImageIndex"), Integer)
        Me.Cancell.ImageKey = resources.GetString("Cancell.ImageKey")
        Me.Cancell.ImeMode = CType(resources.GetObject("Cancell.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Cancell.Location = CType(resources.GetObject("Cancell.Location"), System.Drawing.Point)
        Me.Cancell.Name = "Cancell"
        Me.Cancell.RightToLeft = CType(resources.GetObject("Cancell.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Cancell.Size = CType(resources.GetObject("Cancell.Size"), System.Drawing.Size)
        Me.Cancell.TabIndex = CType(resources.GetObject("Cancell.TabIndex"), Integer)
        Me.Cancell.Text = resources.GetString("Cancell.Text")
        Me.Cancell.TextAlign = CType(resources.GetObject("Cancell.TextAlign"), System.Drawing.ContentAlignment)
        Me.Cancell.Visible = CType(resources.GetObject("Cancell.Visible"), Boolean)
        '
        'Ignorel
        '
        Me.Ignorel.AccessibleDescription = Nothing
        Me.Ignorel.AccessibleName = Nothing
        Me.Ignorel.Anchor = CType(resources.GetObject("Ignorel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Ignorel.AutoSize = CType(resources.GetObject("Ignorel.AutoSize"), Boolean)
        Me.Ignorel.BackgroundImageLayout = CType(resources.GetObject("Ignorel.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.Ignorel.Dock = CType(resources.GetObject("Ignorel.Dock"), System.Windows.Forms.DockStyle)
        Me.Ignorel.Font = Nothing
        Me.Ignorel.ImageAlign = CType(resources.GetObject("Ignorel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Ignorel.ImageIndex = CType(resources.GetObject("Ignorel.ImageIndex"), Integer)
        Me.Ignorel.ImageKey = resources.GetString("Ignorel.ImageKey")
        Me.Ignorel.ImeMode = CType(resources.GetObject("Ignorel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Ignorel.Location = CType(resources.GetObject("Ignorel.Location"), System.Drawing.Point)
        Me.Ignorel.Name = "Ignorel"
        Me.Ignorel.RightToLeft = CType(resources.GetObject("Ignorel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Ignorel.Size = CType(resources.GetObject("Ignorel.Size"), System.Drawing.Size)
        Me.Ignorel.TabIndex = CType(resources.GetObject("Ignorel.TabIndex"), Integer)
        Me.Ignorel.Text = resources.GetString("Ignorel.Text")
        Me.Ignorel.TextAlign = CType(resources.GetObject("Ignorel.TextAlign"), System.Drawing.ContentAlignment)
        Me.Ignorel.Visible = CType(resources.GetObject("Ignorel.Visible"), Boolean)
        '
        'Retryl
        '
        Me.Retryl.AccessibleDescription = Nothing
        Me.Retryl.AccessibleName = Nothing
        Me.Retryl.Anchor = CType(resources.GetObject("Retryl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Retryl.AutoSize = CType(resources.GetObject("Retryl.AutoSize"), Boolean)
        Me.Retryl.BackgroundImageLayout = CType(resources.GetObject("Retryl.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.Retryl.Dock = CType(resources.GetObject("Retryl.Dock"), System.Windows.Forms.DockStyle)
        Me.Retryl.Font = Nothing
        Me.Retryl.ImageAlign = CType(resources.GetObject("Retryl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Retryl.ImageIndex = CType(resources.GetObject("Retryl.ImageIndex"), Integer)
        Me.Retryl.ImageKey = resources.GetString("Retryl.ImageKey")
        Me.Retryl.ImeMode = CType(resources.GetObject("Retryl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Retryl.Location = CType(resources.GetObject("Retryl.Location"), System.Drawing.Point)
        Me.Retryl.Name = "Retryl"
        Me.Retryl.RightToLeft = CType(resources.GetObject("Retryl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Retryl.Size = CType(resources.GetObject("Retryl.Size"), System.Drawing.Size)
        Me.Retryl.TabIndex = CType(resources.GetObject("Retryl.TabIndex"), Integer)
        Me.Retryl.Text = resources.GetString("Retryl.Text")
        Me.Retryl.TextAlign = CType(resources.GetObject("Retryl.TextAlign"), System.Drawing.ContentAlignment)
        Me.Retryl.Visible = CType(resources.GetObject("Retryl.Visible"), Boolean)
        '
        'Abortl
        '
        Me.Abortl.AccessibleDescription = Nothing
        Me.Abortl.AccessibleName = Nothing
        Me.Abortl.Anchor = CType(resources.GetObject("Abortl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Abortl.AutoSize = CType(resources.GetObject("Abortl.AutoSize"), Boolean)
        Me.Abortl.BackgroundImageLayout = CType(resources.GetObject("Abortl.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.Abortl.Dock = CType(resources.GetObject("Abortl.Dock"), System.Windows.Forms.DockStyle)
        Me.Abortl.Font = Nothing
        Me.Abortl.ImageAlign = CType(resources.GetObject("Abortl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Abortl.ImageIndex = CType(resources.GetObject("Abortl.ImageIndex"), Integer)
        Me.Abortl.ImageKey = resources.GetString("Abortl.ImageKey")
        Me.Abortl.ImeMode = CType(resources.GetObject("Abortl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Abortl.Location = CType(resources.GetObject("Abortl.Location"), System.Drawing.Point)
        Me.Abortl.Name = "Abortl"
        Me.Abortl.RightToLeft = CType(resources.GetObject("Abortl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Abortl.Size = CType(resources.GetObject("Abortl.Size"), System.Drawing.Size)
        Me.Abortl.TabIndex = CType(resources.GetObject("Abortl.TabIndex"), Integer)
        Me.Abortl.Text = resources.GetString("Abortl.Text")
        Me.Abortl.TextAlign = CType(resources.GetObject("Abortl.TextAlign"), System.Drawing.ContentAlignment)
        Me.Abortl.Visible = CType(resources.GetObject("Abortl.Visible"), Boolean)
        '
        'MsgBoxex
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Dialog
        Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"), System.Drawing.SizeF)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoSize = CType(resources.GetObject("$this.AutoSize"), Boolean)
        Me.AutoSizeMode = CType(resources.GetObject("$this.AutoSizeMode"), System.Windows.Forms.AutoSizeMode)
        Me.BackgroundImage = Nothing
        Me.BackgroundImageLayout = CType(resources.GetObject("$this.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.Abortl)
        Me.Controls.Add(Me.Retryl)
        Me.Controls.Add(Me.Ignorel)
        Me.Controls.Add(Me.Cancell)
        Me.Controls.Add(Me.okl)
        Me.Controls.Add(Me.Nol)
        Me.Controls.Add(Me.Yesl)
        Me.Controls.Add(Me.btnhelp)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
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
        Me.Name = "MsgBoxex"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"), Boolean)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Me.Load, AddressOf Me.MsgBoxexLoad
        AddHandler Me.Shown, AddressOf Me.MsgBoxexShown
        AddHandler Me.KeyPress, AddressOf Me.MsgBoxexKeyPress
        AddHandler Me.KeyDown, AddressOf Me.MsgBoxexKeyDown
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
