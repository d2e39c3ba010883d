Partial Class IdInputUI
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
            If (Not (Me.components) Is Nothing) Then
                Me.components.Dispose
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IdInputUI))
        Me.label1 = New System.Windows.Forms.Label
        Me.evalrad = New System.Windows.Forms.RadioButton
        Me.evalp = New System.Windows.Forms.Panel
        Me.editonB = New System.Windows.Forms.ComboBox
        Me.label2 = New System.Windows.Forms.Label
        Me.enterrad = New System.Windows.Forms.RadioButton
        Me.enterp = New System.Windows.Forms.Panel
        Me.linkLabel2 = New System.Windows.Forms.LinkLabel
        Me.actnow = New System.Windows.Forms.CheckBox
        Me.label6 = New System.Windows.Forms.Label
        Me.linkLabel1 = New System.Windows.Forms.LinkLabel
        Me.idbox = New ixnono.mb.idorkeyinputbox
        Me.label3 = New System.Windows.Forms.Label
        Me.dontrad = New System.Windows.Forms.RadioButton
        Me.okbtn = New System.Windows.Forms.Button
        Me.button2 = New System.Windows.Forms.Button
        Me.notV = New System.Windows.Forms.Label
        Me.cantUse = New System.Windows.Forms.Label
        Me.t1 = New System.Windows.Forms.Timer(Me.components)
        Me.toppanel = New System.Windows.Forms.Panel
        Me.label5 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.regfailed = New System.Windows.Forms.Label
        Me.enterexp = New System.Windows.Forms.Label
        Me.label7 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.label9 = New System.Windows.Forms.Label
        Me.label10 = New System.Windows.Forms.Label
        Me.label11 = New System.Windows.Forms.Label
        Me.linkLabel3 = New System.Windows.Forms.LinkLabel
        Me.regfailed2 = New System.Windows.Forms.Label
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.label12 = New System.Windows.Forms.Label
        Me.evalp.SuspendLayout
        Me.enterp.SuspendLayout
        Me.toppanel.SuspendLayout
        Me.SuspendLayout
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
        '
        'evalrad
        '
        Me.evalrad.AccessibleDescription = Nothing
        Me.evalrad.AccessibleName = Nothing
        Me.evalrad.Anchor = CType(resources.GetObject("evalrad.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.evalrad.Appearance = CType(resources.GetObject("evalrad.Appearance"),System.Windows.Forms.Appearance)
        Me.evalrad.AutoSize = CType(resources.GetObject("evalrad.AutoSize"),Boolean)
        Me.evalrad.BackgroundImage = Nothing
        Me.evalrad.BackgroundImageLayout = CType(resources.GetObject("evalrad.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.evalrad.CheckAlign = CType(resources.GetObject("evalrad.CheckAlign"),System.Drawing.ContentAlignment)
        Me.evalrad.Dock = CType(resources.GetObject("evalrad.Dock"),System.Windows.Forms.DockStyle)
        Me.evalrad.FlatStyle = CType(resources.GetObject("evalrad.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.evalrad.Font = Nothing
        Me.evalrad.ImageAlign = CType(resources.GetObject("evalrad.ImageAlign"),System.Drawing.ContentAlignment)
        Me.evalrad.ImageIndex = CType(resources.GetObject("evalrad.ImageIndex"),Integer)
        Me.evalrad.ImageKey = resources.GetString("evalrad.ImageKey")
        Me.evalrad.ImeMode = CType(resources.GetObject("evalrad.ImeMode"),System.Windows.Forms.ImeMode)
        Me.evalrad.Location = CType(resources.GetObject("evalrad.Location"),System.Drawing.Point)
        Me.evalrad.Name = "evalrad"
        Me.evalrad.RightToLeft = CType(resources.GetObject("evalrad.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.evalrad.Size = CType(resources.GetObject("evalrad.Size"),System.Drawing.Size)
        Me.evalrad.TabIndex = CType(resources.GetObject("evalrad.TabIndex"),Integer)
        Me.evalrad.Text = resources.GetString("evalrad.Text")
        Me.evalrad.TextAlign = CType(resources.GetObject("evalrad.TextAlign"),System.Drawing.ContentAlignment)
        Me.evalrad.TextImageRelation = CType(resources.GetObject("evalrad.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        Me.evalrad.UseVisualStyleBackColor = true
        AddHandler Me.evalrad.CheckedChanged, AddressOf Me.RadioButton1CheckedChanged
        '
        'evalp
        '
        Me.evalp.AccessibleDescription = Nothing
        Me.evalp.AccessibleName = Nothing
        Me.evalp.Anchor = CType(resources.GetObject("evalp.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.evalp.AutoScroll = CType(resources.GetObject("evalp.AutoScroll"),Boolean)
        Me.evalp.AutoSize = CType(resources.GetObject("evalp.AutoSize"),Boolean)
        Me.evalp.AutoSizeMode = CType(resources.GetObject("evalp.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.evalp.BackgroundImage = Nothing
        Me.evalp.BackgroundImageLayout = CType(resources.GetObject("evalp.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.evalp.Controls.Add(Me.editonB)
        Me.evalp.Controls.Add(Me.label2)
        Me.evalp.Dock = CType(resources.GetObject("evalp.Dock"),System.Windows.Forms.DockStyle)
        Me.evalp.Enabled = CType(resources.GetObject("evalp.Enabled"),Boolean)
        Me.evalp.Font = Nothing
        Me.evalp.ImeMode = CType(resources.GetObject("evalp.ImeMode"),System.Windows.Forms.ImeMode)
        Me.evalp.Location = CType(resources.GetObject("evalp.Location"),System.Drawing.Point)
        Me.evalp.Name = "evalp"
        Me.evalp.RightToLeft = CType(resources.GetObject("evalp.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.evalp.Size = CType(resources.GetObject("evalp.Size"),System.Drawing.Size)
        Me.evalp.TabIndex = CType(resources.GetObject("evalp.TabIndex"),Integer)
        '
        'editonB
        '
        Me.editonB.AccessibleDescription = Nothing
        Me.editonB.AccessibleName = Nothing
        Me.editonB.Anchor = CType(resources.GetObject("editonB.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.editonB.BackgroundImage = Nothing
        Me.editonB.BackgroundImageLayout = CType(resources.GetObject("editonB.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.editonB.Dock = CType(resources.GetObject("editonB.Dock"),System.Windows.Forms.DockStyle)
        Me.editonB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.editonB.FlatStyle = CType(resources.GetObject("editonB.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.editonB.Font = Nothing
        Me.editonB.FormattingEnabled = true
        Me.editonB.ImeMode = CType(resources.GetObject("editonB.ImeMode"),System.Windows.Forms.ImeMode)
        Me.editonB.IntegralHeight = CType(resources.GetObject("editonB.IntegralHeight"),Boolean)
        Me.editonB.Location = CType(resources.GetObject("editonB.Location"),System.Drawing.Point)
        Me.editonB.MaxDropDownItems = CType(resources.GetObject("editonB.MaxDropDownItems"),Integer)
        Me.editonB.MaxLength = CType(resources.GetObject("editonB.MaxLength"),Integer)
        Me.editonB.Name = "editonB"
        Me.editonB.RightToLeft = CType(resources.GetObject("editonB.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.editonB.Size = CType(resources.GetObject("editonB.Size"),System.Drawing.Size)
        Me.editonB.TabIndex = CType(resources.GetObject("editonB.TabIndex"),Integer)
        '
        'label2
        '
        Me.label2.AccessibleDescription = Nothing
        Me.label2.AccessibleName = Nothing
        Me.label2.Anchor = CType(resources.GetObject("label2.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label2.AutoSize = CType(resources.GetObject("label2.AutoSize"),Boolean)
        Me.label2.BackgroundImageLayout = CType(resources.GetObject("label2.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label2.Dock = CType(resources.GetObject("label2.Dock"),System.Windows.Forms.DockStyle)
        Me.label2.Font = Nothing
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
        'enterrad
        '
        Me.enterrad.AccessibleDescription = Nothing
        Me.enterrad.AccessibleName = Nothing
        Me.enterrad.Anchor = CType(resources.GetObject("enterrad.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.enterrad.Appearance = CType(resources.GetObject("enterrad.Appearance"),System.Windows.Forms.Appearance)
        Me.enterrad.AutoSize = CType(resources.GetObject("enterrad.AutoSize"),Boolean)
        Me.enterrad.BackgroundImage = Nothing
        Me.enterrad.BackgroundImageLayout = CType(resources.GetObject("enterrad.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.enterrad.CheckAlign = CType(resources.GetObject("enterrad.CheckAlign"),System.Drawing.ContentAlignment)
        Me.enterrad.Dock = CType(resources.GetObject("enterrad.Dock"),System.Windows.Forms.DockStyle)
        Me.enterrad.FlatStyle = CType(resources.GetObject("enterrad.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.enterrad.Font = Nothing
        Me.enterrad.ImageAlign = CType(resources.GetObject("enterrad.ImageAlign"),System.Drawing.ContentAlignment)
        Me.enterrad.ImageIndex = CType(resources.GetObject("enterrad.ImageIndex"),Integer)
        Me.enterrad.ImageKey = resources.GetString("enterrad.ImageKey")
        Me.enterrad.ImeMode = CType(resources.GetObject("enterrad.ImeMode"),System.Windows.Forms.ImeMode)
        Me.enterrad.Location = CType(resources.GetObject("enterrad.Location"),System.Drawing.Point)
        Me.enterrad.Name = "enterrad"
        Me.enterrad.RightToLeft = CType(resources.GetObject("enterrad.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.enterrad.Size = CType(resources.GetObject("enterrad.Size"),System.Drawing.Size)
        Me.enterrad.TabIndex = CType(resources.GetObject("enterrad.TabIndex"),Integer)
        Me.enterrad.Text = resources.GetString("enterrad.Text")
        Me.enterrad.TextAlign = CType(resources.GetObject("enterrad.TextAlign"),System.Drawing.ContentAlignment)
        Me.enterrad.TextImageRelation = CType(resources.GetObject("enterrad.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        Me.enterrad.UseVisualStyleBackColor = true
        AddHandler Me.enterrad.CheckedChanged, AddressOf Me.RadioButton2CheckedChanged
        '
        'enterp
        '
        Me.enterp.AccessibleDescription = Nothing
        Me.enterp.AccessibleName = Nothing
        Me.enterp.Anchor = CType(resources.GetObject("enterp.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.enterp.AutoScroll = CType(resources.GetObject("enterp.AutoScroll"),Boolean)
        Me.enterp.AutoSize = CType(resources.GetObject("enterp.AutoSize"),Boolean)
        Me.enterp.AutoSizeMode = CType(resources.GetObject("enterp.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.enterp.BackgroundImage = Nothing
        Me.enterp.BackgroundImageLayout = CType(resources.GetObject("enterp.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.enterp.Controls.Add(Me.linkLabel2)
        Me.enterp.Controls.Add(Me.actnow)
        Me.enterp.Controls.Add(Me.label6)
        Me.enterp.Controls.Add(Me.linkLabel1)
        Me.enterp.Controls.Add(Me.idbox)
        Me.enterp.Controls.Add(Me.label3)
        Me.enterp.Dock = CType(resources.GetObject("enterp.Dock"),System.Windows.Forms.DockStyle)
        Me.enterp.Enabled = CType(resources.GetObject("enterp.Enabled"),Boolean)
        Me.enterp.Font = Nothing
        Me.enterp.ImeMode = CType(resources.GetObject("enterp.ImeMode"),System.Windows.Forms.ImeMode)
        Me.enterp.Location = CType(resources.GetObject("enterp.Location"),System.Drawing.Point)
        Me.enterp.Name = "enterp"
        Me.enterp.RightToLeft = CType(resources.GetObject("enterp.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.enterp.Size = CType(resources.GetObject("enterp.Size"),System.Drawing.Size)
        Me.enterp.TabIndex = CType(resources.GetObject("enterp.TabIndex"),Integer)
        '
        'linkLabel2
        '
        Me.linkLabel2.AccessibleDescription = Nothing
        Me.linkLabel2.AccessibleName = Nothing
        Me.linkLabel2.Anchor = CType(resources.GetObject("linkLabel2.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.linkLabel2.AutoSize = CType(resources.GetObject("linkLabel2.AutoSize"),Boolean)
        Me.linkLabel2.BackgroundImageLayout = CType(resources.GetObject("linkLabel2.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.linkLabel2.Dock = CType(resources.GetObject("linkLabel2.Dock"),System.Windows.Forms.DockStyle)
        Me.linkLabel2.Font = Nothing
        Me.linkLabel2.ImageAlign = CType(resources.GetObject("linkLabel2.ImageAlign"),System.Drawing.ContentAlignment)
        Me.linkLabel2.ImageIndex = CType(resources.GetObject("linkLabel2.ImageIndex"),Integer)
        Me.linkLabel2.ImageKey = resources.GetString("linkLabel2.ImageKey")
        Me.linkLabel2.ImeMode = CType(resources.GetObject("linkLabel2.ImeMode"),System.Windows.Forms.ImeMode)
        Me.linkLabel2.Location = CType(resources.GetObject("linkLabel2.Location"),System.Drawing.Point)
        Me.linkLabel2.Name = "linkLabel2"
        Me.linkLabel2.RightToLeft = CType(resources.GetObject("linkLabel2.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.linkLabel2.Size = CType(resources.GetObject("linkLabel2.Size"),System.Drawing.Size)
        Me.linkLabel2.TabIndex = CType(resources.GetObject("linkLabel2.TabIndex"),Integer)
        Me.linkLabel2.TabStop = true
        Me.linkLabel2.Text = resources.GetString("linkLabel2.Text")
        Me.linkLabel2.TextAlign = CType(resources.GetObject("linkLabel2.TextAlign"),System.Drawing.ContentAlignment)
        Me.linkLabel2.Visible = CType(resources.GetObject("linkLabel2.Visible"),Boolean)
        AddHandler Me.linkLabel2.LinkClicked, AddressOf Me.LinkLabel2LinkClicked
        '
        'actnow
        '
        Me.actnow.AccessibleDescription = Nothing
        Me.actnow.AccessibleName = Nothing
        Me.actnow.Anchor = CType(resources.GetObject("actnow.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.actnow.Appearance = CType(resources.GetObject("actnow.Appearance"),System.Windows.Forms.Appearance)
        Me.actnow.AutoSize = CType(resources.GetObject("actnow.AutoSize"),Boolean)
        Me.actnow.BackgroundImage = Nothing
        Me.actnow.BackgroundImageLayout = CType(resources.GetObject("actnow.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.actnow.CheckAlign = CType(resources.GetObject("actnow.CheckAlign"),System.Drawing.ContentAlignment)
        Me.actnow.Dock = CType(resources.GetObject("actnow.Dock"),System.Windows.Forms.DockStyle)
        Me.actnow.FlatStyle = CType(resources.GetObject("actnow.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.actnow.Font = Nothing
        Me.actnow.ImageAlign = CType(resources.GetObject("actnow.ImageAlign"),System.Drawing.ContentAlignment)
        Me.actnow.ImageIndex = CType(resources.GetObject("actnow.ImageIndex"),Integer)
        Me.actnow.ImageKey = resources.GetString("actnow.ImageKey")
        Me.actnow.ImeMode = CType(resources.GetObject("actnow.ImeMode"),System.Windows.Forms.ImeMode)
        Me.actnow.Location = CType(resources.GetObject("actnow.Location"),System.Drawing.Point)
        Me.actnow.Name = "actnow"
        Me.actnow.RightToLeft = CType(resources.GetObject("actnow.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.actnow.Size = CType(resources.GetObject("actnow.Size"),System.Drawing.Size)
        Me.actnow.TabIndex = CType(resources.GetObject("actnow.TabIndex"),Integer)
        Me.actnow.Text = resources.GetString("actnow.Text")
        Me.actnow.TextAlign = CType(resources.GetObject("actnow.TextAlign"),System.Drawing.ContentAlignment)
        Me.actnow.TextImageRelation = CType(resources.GetObject("actnow.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        Me.actnow.UseVisualStyleBackColor = true
        Me.actnow.Visible = CType(resources.GetObject("actnow.Visible"),Boolean)
        AddHandler Me.actnow.CheckedChanged, AddressOf Me.ActnowCheckedChanged
        '
        'label6
        '
        Me.label6.AccessibleDescription = Nothing
        Me.label6.AccessibleName = Nothing
        Me.label6.Anchor = CType(resources.GetObject("label6.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label6.AutoSize = CType(resources.GetObject("label6.AutoSize"),Boolean)
        Me.label6.BackgroundImageLayout = CType(resources.GetObject("label6.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label6.Dock = CType(resources.GetObject("label6.Dock"),System.Windows.Forms.DockStyle)
        Me.label6.Font = Nothing
        Me.label6.ImageAlign = CType(resources.GetObject("label6.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label6.ImageIndex = CType(resources.GetObject("label6.ImageIndex"),Integer)
        Me.label6.ImageKey = resources.GetString("label6.ImageKey")
        Me.label6.ImeMode = CType(resources.GetObject("label6.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label6.Location = CType(resources.GetObject("label6.Location"),System.Drawing.Point)
        Me.label6.Name = "label6"
        Me.label6.RightToLeft = CType(resources.GetObject("label6.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label6.Size = CType(resources.GetObject("label6.Size"),System.Drawing.Size)
        Me.label6.TabIndex = CType(resources.GetObject("label6.TabIndex"),Integer)
        Me.label6.Text = resources.GetString("label6.Text")
        Me.label6.TextAlign = CType(resources.GetObject("label6.TextAlign"),System.Drawing.ContentAlignment)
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
        Me.linkLabel1.Location = CType(resources.GetObject("linkLabel1.Location"),System.Drawing.Point)
        Me.linkLabel1.Name = "linkLabel1"
        Me.linkLabel1.RightToLeft = CType(resources.GetObject("linkLabel1.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.linkLabel1.Size = CType(resources.GetObject("linkLabel1.Size"),System.Drawing.Size)
        Me.linkLabel1.TabIndex = CType(resources.GetObject("linkLabel1.TabIndex"),Integer)
        Me.linkLabel1.TabStop = true
        Me.linkLabel1.Text = resources.GetString("linkLabel1.Text")
        Me.linkLabel1.TextAlign = CType(resources.GetObject("linkLabel1.TextAlign"),System.Drawing.ContentAlignment)
        AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
        '
        'idbox
        '
        Me.idbox.AccessibleDescription = Nothing
        Me.idbox.AccessibleName = Nothing
        Me.idbox.AllowChars = CType(resources.GetObject("idbox.AllowChars"),String)
        Me.idbox.Anchor = CType(resources.GetObject("idbox.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.idbox.AutoScroll = CType(resources.GetObject("idbox.AutoScroll"),Boolean)
        Me.idbox.AutoSize = CType(resources.GetObject("idbox.AutoSize"),Boolean)
        Me.idbox.AutoSizeMode = CType(resources.GetObject("idbox.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.idbox.BackgroundImage = Nothing
        Me.idbox.BackgroundImageLayout = CType(resources.GetObject("idbox.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.idbox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idbox.CueBanner = CType(resources.GetObject("idbox.CueBanner"),String)
        Me.idbox.Dock = CType(resources.GetObject("idbox.Dock"),System.Windows.Forms.DockStyle)
        Me.idbox.Font = Nothing
        Me.idbox.IconImg = Nothing
        Me.idbox.ImeMode = CType(resources.GetObject("idbox.ImeMode"),System.Windows.Forms.ImeMode)
        Me.idbox.infoText = CType(resources.GetObject("idbox.infoText"),String)
        Me.idbox.IsShowBallon = true
        Me.idbox.Location = CType(resources.GetObject("idbox.Location"),System.Drawing.Point)
        Me.idbox.MaximumSize = New System.Drawing.Size(65535, 44)
        Me.idbox.MinimumSize = New System.Drawing.Size(0, 44)
        Me.idbox.Name = "idbox"
        Me.idbox.ReplaseTable4 = CType(resources.GetObject("idbox.ReplaseTable4"),String())
        Me.idbox.RightToLeft = CType(resources.GetObject("idbox.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.idbox.SeparatedChar = CType(resources.GetObject("idbox.SeparatedChar"),String)
        Me.idbox.SeparatedPoints = CType(resources.GetObject("idbox.SeparatedPoints"),Integer())
        Me.idbox.Size = CType(resources.GetObject("idbox.Size"),System.Drawing.Size)
        Me.idbox.TabIndex = CType(resources.GetObject("idbox.TabIndex"),Integer)
        AddHandler Me.idbox.Load, AddressOf Me.IdboxLoad
        AddHandler Me.idbox.IdChanged, AddressOf Me.Idorkeyinputbox1IdChanged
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
        Me.label3.Text = resources.GetString("label3.Text")
        Me.label3.TextAlign = CType(resources.GetObject("label3.TextAlign"),System.Drawing.ContentAlignment)
        '
        'dontrad
        '
        Me.dontrad.AccessibleDescription = Nothing
        Me.dontrad.AccessibleName = Nothing
        Me.dontrad.Anchor = CType(resources.GetObject("dontrad.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.dontrad.Appearance = CType(resources.GetObject("dontrad.Appearance"),System.Windows.Forms.Appearance)
        Me.dontrad.AutoSize = CType(resources.GetObject("dontrad.AutoSize"),Boolean)
        Me.dontrad.BackgroundImage = Nothing
        Me.dontrad.BackgroundImageLayout = CType(resources.GetObject("dontrad.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.dontrad.CheckAlign = CType(resources.GetObject("dontrad.CheckAlign"),System.Drawing.ContentAlignment)
        Me.dontrad.Dock = CType(resources.GetObject("dontrad.Dock"),System.Windows.Forms.DockStyle)
        Me.dontrad.FlatStyle = CType(resources.GetObject("dontrad.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.dontrad.Font = Nothing
        Me.dontrad.ImageAlign = CType(resources.GetObject("dontrad.ImageAlign"),System.Drawing.ContentAlignment)
        Me.dontrad.ImageIndex = CType(resources.GetObject("dontrad.ImageIndex"),Integer)
        Me.dontrad.ImageKey = resources.GetString("dontrad.ImageKey")
        Me.dontrad.ImeMode = CType(resources.GetObject("dontrad.ImeMode"),System.Windows.Forms.ImeMode)
        Me.dontrad.Location = CType(resources.GetObject("dontrad.Location"),System.Drawing.Point)
        Me.dontrad.Name = "dontrad"
        Me.dontrad.RightToLeft = CType(resources.GetObject("dontrad.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.dontrad.Size = CType(resources.GetObject("dontrad.Size"),System.Drawing.Size)
        Me.dontrad.TabIndex = CType(resources.GetObject("dontrad.TabIndex"),Integer)
        Me.dontrad.Text = resources.GetString("dontrad.Text")
        Me.dontrad.TextAlign = CType(resources.GetObject("dontrad.TextAlign"),System.Drawing.ContentAlignment)
        Me.dontrad.TextImageRelation = CType(resources.GetObject("dontrad.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        Me.dontrad.UseVisualStyleBackColor = true
        AddHandler Me.dontrad.CheckedChanged, AddressOf Me.DontradCheckedChanged
        '
        'okbtn
        '
        Me.okbtn.AccessibleDescription = Nothing
        Me.okbtn.AccessibleName = Nothing
        Me.okbtn.Anchor = CType(resources.GetObject("okbtn.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.okbtn.AutoSize = CType(resources.GetObject("okbtn.AutoSize"),Boolean)
        Me.okbtn.AutoSizeMode = CType(resources.GetObject("okbtn.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.okbtn.BackgroundImage = Nothing
        Me.okbtn.BackgroundImageLayout = CType(resources.GetObject("okbtn.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.okbtn.Dock = CType(resources.GetObject("okbtn.Dock"),System.Windows.Forms.DockStyle)
        Me.okbtn.Enabled = CType(resources.GetObject("okbtn.Enabled"),Boolean)
        Me.okbtn.FlatStyle = CType(resources.GetObject("okbtn.FlatStyle"),System.Windows.Forms.FlatStyle)
        Me.okbtn.Font = Nothing
        Me.okbtn.ImageAlign = CType(resources.GetObject("okbtn.ImageAlign"),System.Drawing.ContentAlignment)
        Me.okbtn.ImageIndex = CType(resources.GetObject("okbtn.ImageIndex"),Integer)
        Me.okbtn.ImageKey = resources.GetString("okbtn.ImageKey")
        Me.okbtn.ImeMode = CType(resources.GetObject("okbtn.ImeMode"),System.Windows.Forms.ImeMode)
        Me.okbtn.Location = CType(resources.GetObject("okbtn.Location"),System.Drawing.Point)
        Me.okbtn.Name = "okbtn"
        Me.okbtn.RightToLeft = CType(resources.GetObject("okbtn.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.okbtn.Size = CType(resources.GetObject("okbtn.Size"),System.Drawing.Size)
        Me.okbtn.TabIndex = CType(resources.GetObject("okbtn.TabIndex"),Integer)
        Me.okbtn.Text = resources.GetString("okbtn.Text")
        Me.okbtn.TextAlign = CType(resources.GetObject("okbtn.TextAlign"),System.Drawing.ContentAlignment)
        Me.okbtn.TextImageRelation = CType(resources.GetObject("okbtn.TextImageRelation"),System.Windows.Forms.TextImageRelation)
        Me.okbtn.UseVisualStyleBackColor = true
        AddHandler Me.okbtn.Click, AddressOf Me.OkbtnClick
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
        Me.button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        '
        'notV
        '
        Me.notV.AccessibleDescription = Nothing
        Me.notV.AccessibleName = Nothing
        Me.notV.Anchor = CType(resources.GetObject("notV.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.notV.AutoSize = CType(resources.GetObject("notV.AutoSize"),Boolean)
        Me.notV.BackgroundImageLayout = CType(resources.GetObject("notV.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.notV.Dock = CType(resources.GetObject("notV.Dock"),System.Windows.Forms.DockStyle)
        Me.notV.Font = Nothing
        Me.notV.ImageAlign = CType(resources.GetObject("notV.ImageAlign"),System.Drawing.ContentAlignment)
        Me.notV.ImageIndex = CType(resources.GetObject("notV.ImageIndex"),Integer)
        Me.notV.ImageKey = resources.GetString("notV.ImageKey")
        Me.notV.ImeMode = CType(resources.GetObject("notV.ImeMode"),System.Windows.Forms.ImeMode)
        Me.notV.Location = CType(resources.GetObject("notV.Location"),System.Drawing.Point)
        Me.notV.Name = "notV"
        Me.notV.RightToLeft = CType(resources.GetObject("notV.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.notV.Size = CType(resources.GetObject("notV.Size"),System.Drawing.Size)
        Me.notV.TabIndex = CType(resources.GetObject("notV.TabIndex"),Integer)
        Me.notV.Text = resources.GetString("notV.Text")
        Me.notV.TextAlign = CType(resources.GetObject("notV.TextAlign"),System.Drawing.ContentAlignment)
        Me.notV.Visible = CType(resources.GetObject("notV.Visible"),Boolean)
        '
        'cantUse
        '
        Me.cantUse.AccessibleDescription = Nothing
        Me.cantUse.AccessibleName = Nothing
        Me.cantUse.Anchor = CType(resources.GetObject("cantUse.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.cantUse.AutoSize = CType(resources.GetObject("cantUse.AutoSize"),Boolean)
        Me.cantUse.BackgroundImageLayout = CType(resources.GetObject("cantUse.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.cantUse.Dock = CType(resources.GetObject("cantUse.Dock"),System.Windows.Forms.DockStyle)
        Me.cantUse.Font = Nothing
        Me.cantUse.ImageAlign = CType(resources.GetObject("cantUse.ImageAlign"),System.Drawing.ContentAlignment)
        Me.cantUse.ImageIndex = CType(resources.GetObject("cantUse.ImageIndex"),Integer)
        Me.cantUse.ImageKey = resources.GetString("cantUse.ImageKey")
        Me.cantUse.ImeMode = CType(resources.GetObject("cantUse.ImeMode"),System.Windows.Forms.ImeMode)
        Me.cantUse.Location = CType(resources.GetObject("cantUse.Location"),System.Drawing.Point)
        Me.cantUse.Name = "cantUse"
        Me.cantUse.RightToLeft = CType(resources.GetObject("cantUse.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.cantUse.Size = CType(resources.GetObject("cantUse.Size"),System.Drawing.Size)
        Me.cantUse.TabIndex = CType(resources.GetObject("cantUse.TabIndex"),Integer)
        Me.cantUse.Text = resources.GetString("cantUse.Text")
        Me.cantUse.TextAlign = CType(resources.GetObject("cantUse.TextAlign"),System.Drawing.ContentAlignment)
        Me.cantUse.Visible = CType(resources.GetObject("cantUse.Visible"),Boolean)
        '
        't1
        '
        AddHandler Me.t1.Tick, AddressOf Me.T1Tick
        '
        'toppanel
        '
        Me.toppanel.AccessibleDescription = Nothing
        Me.toppanel.AccessibleName = Nothing
        Me.toppanel.Anchor = CType(resources.GetObject("toppanel.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.toppanel.AutoScroll = CType(resources.GetObject("toppanel.AutoScroll"),Boolean)
        Me.toppanel.AutoSize = CType(resources.GetObject("toppanel.AutoSize"),Boolean)
        Me.toppanel.AutoSizeMode = CType(resources.GetObject("toppanel.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.toppanel.BackColor = System.Drawing.SystemColors.Window
        Me.toppanel.BackgroundImage = Nothing
        Me.toppanel.BackgroundImageLayout = CType(resources.GetObject("toppanel.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.toppanel.Controls.Add(Me.label5)
        Me.toppanel.Controls.Add(Me.label4)
        Me.toppanel.Controls.Add(Me.evalrad)
        Me.toppanel.Controls.Add(Me.label1)
        Me.toppanel.Controls.Add(Me.evalp)
        Me.toppanel.Controls.Add(Me.enterrad)
        Me.toppanel.Controls.Add(Me.dontrad)
        Me.toppanel.Controls.Add(Me.enterp)
        Me.toppanel.Dock = CType(resources.GetObject("toppanel.Dock"),System.Windows.Forms.DockStyle)
        Me.toppanel.Font = Nothing
        Me.toppanel.ImeMode = CType(resources.GetObject("toppanel.ImeMode"),System.Windows.Forms.ImeMode)
        Me.toppanel.Location = CType(resources.GetObject("toppanel.Location"),System.Drawing.Point)
        Me.toppanel.Name = "toppanel"
        Me.toppanel.RightToLeft = CType(resources.GetObject("toppanel.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.toppanel.Size = CType(resources.GetObject("toppanel.Size"),System.Drawing.Size)
        Me.toppanel.TabIndex = CType(resources.GetObject("toppanel.TabIndex"),Integer)
        AddHandler Me.toppanel.Paint, AddressOf Me.ToppanelPaint
        '
        'label5
        '
        Me.label5.AccessibleDescription = Nothing
        Me.label5.AccessibleName = Nothing
        Me.label5.Anchor = CType(resources.GetObject("label5.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label5.AutoSize = CType(resources.GetObject("label5.AutoSize"),Boolean)
        Me.label5.BackgroundImageLayout = CType(resources.GetObject("label5.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label5.Dock = CType(resources.GetObject("label5.Dock"),System.Windows.Forms.DockStyle)
        Me.label5.Font = Nothing
        Me.label5.ImageAlign = CType(resources.GetObject("label5.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label5.ImageIndex = CType(resources.GetObject("label5.ImageIndex"),Integer)
        Me.label5.ImageKey = resources.GetString("label5.ImageKey")
        Me.label5.ImeMode = CType(resources.GetObject("label5.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label5.Location = CType(resources.GetObject("label5.Location"),System.Drawing.Point)
        Me.label5.Name = "label5"
        Me.label5.RightToLeft = CType(resources.GetObject("label5.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label5.Size = CType(resources.GetObject("label5.Size"),System.Drawing.Size)
        Me.label5.TabIndex = CType(resources.GetObject("label5.TabIndex"),Integer)
        Me.label5.Text = resources.GetString("label5.Text")
        Me.label5.TextAlign = CType(resources.GetObject("label5.TextAlign"),System.Drawing.ContentAlignment)
        '
        'label4
        '
        Me.label4.AccessibleDescription = Nothing
        Me.label4.AccessibleName = Nothing
        Me.label4.Anchor = CType(resources.GetObject("label4.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label4.AutoSize = CType(resources.GetObject("label4.AutoSize"),Boolean)
        Me.label4.BackgroundImageLayout = CType(resources.GetObject("label4.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label4.Dock = CType(resources.GetObject("label4.Dock"),System.Windows.Forms.DockStyle)
        Me.label4.Font = CType(resources.GetObject("label4.Font"),System.Drawing.Font)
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
        'regfailed
        '
        Me.regfailed.AccessibleDescription = Nothing
        Me.regfailed.AccessibleName = Nothing
        Me.regfailed.Anchor = CType(resources.GetObject("regfailed.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.regfailed.AutoSize = CType(resources.GetObject("regfailed.AutoSize"),Boolean)
        Me.regfailed.BackgroundImageLayout = CType(resources.GetObject("regfailed.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.regfailed.Dock = CType(resources.GetObject("regfailed.Dock"),System.Windows.Forms.DockStyle)
        Me.regfailed.Font = Nothing
        Me.regfailed.ImageAlign = CType(resources.GetObject("regfailed.ImageAlign"),System.Drawing.ContentAlignment)
        Me.regfailed.ImageIndex = CType(resources.GetObject("regfailed.ImageIndex"),Integer)
        Me.regfailed.ImageKey = resources.GetString("regfailed.ImageKey")
        Me.regfailed.ImeMode = CType(resources.GetObject("regfailed.ImeMode"),System.Windows.Forms.ImeMode)
        Me.regfailed.Location = CType(resources.GetObject("regfailed.Location"),System.Drawing.Point)
        Me.regfailed.Name = "regfailed"
        Me.regfailed.RightToLeft = CType(resources.GetObject("regfailed.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.regfailed.Size = CType(resources.GetObject("regfailed.Size"),System.Drawing.Size)
        Me.regfailed.TabIndex = CType(resources.GetObject("regfailed.TabIndex"),Integer)
        Me.regfailed.Text = resources.GetString("regfailed.Text")
        Me.regfailed.TextAlign = CType(resources.GetObject("regfailed.TextAlign"),System.Drawing.ContentAlignment)
        Me.regfailed.Visible = CType(resources.GetObject("regfailed.Visible"),Boolean)
        '
        'enterexp
        '
        Me.enterexp.AccessibleDescription = Nothing
        Me.enterexp.AccessibleName = Nothing
        Me.enterexp.Anchor = CType(resources.GetObject("enterexp.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.enterexp.AutoSize = CType(resources.GetObject("enterexp.AutoSize"),Boolean)
        Me.enterexp.BackgroundImageLayout = CType(resources.GetObject("enterexp.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.enterexp.Dock = CType(resources.GetObject("enterexp.Dock"),System.Windows.Forms.DockStyle)
        Me.enterexp.Font = Nothing
        Me.enterexp.ImageAlign = CType(resources.GetObject("enterexp.ImageAlign"),System.Drawing.ContentAlignment)
        Me.enterexp.ImageIndex = CType(resources.GetObject("enterexp.ImageIndex"),Integer)
        Me.enterexp.ImageKey = resources.GetString("enterexp.ImageKey")
        Me.enterexp.ImeMode = CType(resources.GetObject("enterexp.ImeMode"),System.Windows.Forms.ImeMode)
        Me.enterexp.Location = CType(resources.GetObject("enterexp.Location"),System.Drawing.Point)
        Me.enterexp.Name = "enterexp"
        Me.enterexp.RightToLeft = CType(resources.GetObject("enterexp.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.enterexp.Size = CType(resources.GetObject("enterexp.Size"),System.Drawing.Size)
        Me.enterexp.TabIndex = CType(resources.GetObject("enterexp.TabIndex"),Integer)
        Me.enterexp.Text = resources.GetString("enterexp.Text")
        Me.enterexp.TextAlign = CType(resources.GetObject("enterexp.TextAlign"),System.Drawing.ContentAlignment)
        Me.enterexp.Visible = CType(resources.GetObject("enterexp.Visible"),Boolean)
        '
        'label7
        '
        Me.label7.AccessibleDescription = Nothing
        Me.label7.AccessibleName = Nothing
        Me.label7.Anchor = CType(resources.GetObject("label7.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label7.AutoSize = CType(resources.GetObject("label7.AutoSize"),Boolean)
        Me.label7.BackgroundImageLayout = CType(resources.GetObject("label7.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label7.Dock = CType(resources.GetObject("label7.Dock"),System.Windows.Forms.DockStyle)
        Me.label7.Font = Nothing
        Me.label7.ImageAlign = CType(resources.GetObject("label7.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label7.ImageIndex = CType(resources.GetObject("label7.ImageIndex"),Integer)
        Me.label7.ImageKey = resources.GetString("label7.ImageKey")
        Me.label7.ImeMode = CType(resources.GetObject("label7.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label7.Location = CType(resources.GetObject("label7.Location"),System.Drawing.Point)
        Me.label7.Name = "label7"
        Me.label7.RightToLeft = CType(resources.GetObject("label7.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label7.Size = CType(resources.GetObject("label7.Size"),System.Drawing.Size)
        Me.label7.TabIndex = CType(resources.GetObject("label7.TabIndex"),Integer)
        Me.label7.Text = resources.GetString("label7.Text")
        Me.label7.TextAlign = CType(resources.GetObject("label7.TextAlign"),System.Drawing.ContentAlignment)
        Me.label7.Visible = CType(resources.GetObject("label7.Visible"),Boolean)
        '
        'label8
        '
        Me.label8.AccessibleDescription = Nothing
        Me.label8.AccessibleName = Nothing
        Me.label8.Anchor = CType(resources.GetObject("label8.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label8.AutoSize = CType(resources.GetObject("label8.AutoSize"),Boolean)
        Me.label8.BackgroundImageLayout = CType(resources.GetObject("label8.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label8.Dock = CType(resources.GetObject("label8.Dock"),System.Windows.Forms.DockStyle)
        Me.label8.Font = Nothing
        Me.label8.ImageAlign = CType(resources.GetObject("label8.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label8.ImageIndex = CType(resources.GetObject("label8.ImageIndex"),Integer)
        Me.label8.ImageKey = resources.GetString("label8.ImageKey")
        Me.label8.ImeMode = CType(resources.GetObject("label8.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label8.Location = CType(resources.GetObject("label8.Location"),System.Drawing.Point)
        Me.label8.Name = "label8"
        Me.label8.RightToLeft = CType(resources.GetObject("label8.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label8.Size = CType(resources.GetObject("label8.Size"),System.Drawing.Size)
        Me.label8.TabIndex = CType(resources.GetObject("label8.TabIndex"),Integer)
        Me.label8.Text = resources.GetString("label8.Text")
        Me.label8.TextAlign = CType(resources.GetObject("label8.TextAlign"),System.Drawing.ContentAlignment)
        Me.label8.Visible = CType(resources.GetObject("label8.Visible"),Boolean)
        '
        'label9
        '
        Me.label9.AccessibleDescription = Nothing
        Me.label9.AccessibleName = Nothing
        Me.label9.Anchor = CType(resources.GetObject("label9.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label9.AutoSize = CType(resources.GetObject("label9.AutoSize"),Boolean)
        Me.label9.BackgroundImageLayout = CType(resources.GetObject("label9.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label9.Dock = CType(resources.GetObject("label9.Dock"),System.Windows.Forms.DockStyle)
        Me.label9.Font = Nothing
        Me.label9.ImageAlign = CType(resources.GetObject("label9.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label9.ImageIndex = CType(resources.GetObject("label9.ImageIndex"),Integer)
        Me.label9.ImageKey = resources.GetString("label9.ImageKey")
        Me.label9.ImeMode = CType(resources.GetObject("label9.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label9.Location = CType(resources.GetObject("label9.Location"),System.Drawing.Point)
        Me.label9.Name = "label9"
        Me.label9.RightToLeft = CType(resources.GetObject("label9.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label9.Size = CType(resources.GetObject("label9.Size"),System.Drawing.Size)
        Me.label9.TabIndex = CType(resources.GetObject("label9.TabIndex"),Integer)
        Me.label9.Text = resources.GetString("label9.Text")
        Me.label9.TextAlign = CType(resources.GetObject("label9.TextAlign"),System.Drawing.ContentAlignment)
        Me.label9.Visible = CType(resources.GetObject("label9.Visible"),Boolean)
        '
        'label10
        '
        Me.label10.AccessibleDescription = Nothing
        Me.label10.AccessibleName = Nothing
        Me.label10.Anchor = CType(resources.GetObject("label10.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label10.AutoSize = CType(resources.GetObject("label10.AutoSize"),Boolean)
        Me.label10.BackgroundImageLayout = CType(resources.GetObject("label10.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label10.Dock = CType(resources.GetObject("label10.Dock"),System.Windows.Forms.DockStyle)
        Me.label10.Font = Nothing
        Me.label10.ImageAlign = CType(resources.GetObject("label10.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label10.ImageIndex = CType(resources.GetObject("label10.ImageIndex"),Integer)
        Me.label10.ImageKey = resources.GetString("label10.ImageKey")
        Me.label10.ImeMode = CType(resources.GetObject("label10.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label10.Location = CType(resources.GetObject("label10.Location"),System.Drawing.Point)
        Me.label10.Name = "label10"
        Me.label10.RightToLeft = CType(resources.GetObject("label10.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label10.Size = CType(resources.GetObject("label10.Size"),System.Drawing.Size)
        Me.label10.TabIndex = CType(resources.GetObject("label10.TabIndex"),Integer)
        Me.label10.Text = resources.GetString("label10.Text")
        Me.label10.TextAlign = CType(resources.GetObject("label10.TextAlign"),System.Drawing.ContentAlignment)
        Me.label10.Visible = CType(resources.GetObject("label10.Visible"),Boolean)
        '
        'label11
        '
        Me.label11.AccessibleDescription = Nothing
        Me.label11.AccessibleName = Nothing
        Me.label11.Anchor = CType(resources.GetObject("label11.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label11.AutoSize = CType(resources.GetObject("label11.AutoSize"),Boolean)
        Me.label11.BackgroundImageLayout = CType(resources.GetObject("label11.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label11.Dock = CType(resources.GetObject("label11.Dock"),System.Windows.Forms.DockStyle)
        Me.label11.Font = Nothing
        Me.label11.ImageAlign = CType(resources.GetObject("label11.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label11.ImageIndex = CType(resources.GetObject("label11.ImageIndex"),Integer)
        Me.label11.ImageKey = resources.GetString("label11.ImageKey")
        Me.label11.ImeMode = CType(resources.GetObject("label11.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label11.Location = CType(resources.GetObject("label11.Location"),System.Drawing.Point)
        Me.label11.Name = "label11"
        Me.label11.RightToLeft = CType(resources.GetObject("label11.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label11.Size = CType(resources.GetObject("label11.Size"),System.Drawing.Size)
        Me.label11.TabIndex = CType(resources.GetObject("label11.TabIndex"),Integer)
        Me.label11.Text = resources.GetString("label11.Text")
        Me.label11.TextAlign = CType(resources.GetObject("label11.TextAlign"),System.Drawing.ContentAlignment)
        Me.label11.Visible = CType(resources.GetObject("label11.Visible"),Boolean)
        '
        'linkLabel3
        '
        Me.linkLabel3.AccessibleDescription = Nothing
        Me.linkLabel3.AccessibleName = Nothing
        Me.linkLabel3.Anchor = CType(resources.GetObject("linkLabel3.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.linkLabel3.AutoSize = CType(resources.GetObject("linkLabel3.AutoSize"),Boolean)
        Me.linkLabel3.BackgroundImageLayout = CType(resources.GetObject("linkLabel3.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.linkLabel3.Dock = CType(resources.GetObject("linkLabel3.Dock"),System.Windows.Forms.DockStyle)
        Me.linkLabel3.Font = Nothing
        Me.linkLabel3.ImageAlign = CType(resources.GetObject("linkLabel3.ImageAlign"),System.Drawing.ContentAlignment)
        Me.linkLabel3.ImageIndex = CType(resources.GetObject("linkLabel3.ImageIndex"),Integer)
        Me.linkLabel3.ImageKey = resources.GetString("linkLabel3.ImageKey")
        Me.linkLabel3.ImeMode = CType(resources.GetObject("linkLabel3.ImeMode"),System.Windows.Forms.ImeMode)
        Me.linkLabel3.Location = CType(resources.GetObject("linkLabel3.Location"),System.Drawing.Point)
        Me.linkLabel3.Name = "linkLabel3"
        Me.linkLabel3.RightToLeft = CType(resources.GetObject("linkLabel3.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.linkLabel3.Size = CType(resources.GetObject("linkLabel3.Size"),System.Drawing.Size)
        Me.linkLabel3.TabIndex = CType(resources.GetObject("linkLabel3.TabIndex"),Integer)
        Me.linkLabel3.TabStop = true
        Me.linkLabel3.Text = resources.GetString("linkLabel3.Text")
        Me.linkLabel3.TextAlign = CType(resources.GetObject("linkLabel3.TextAlign"),System.Drawing.ContentAlignment)
        AddHandler Me.linkLabel3.LinkClicked, AddressOf Me.LinkLabel3LinkClicked
        '
        'regfailed2
        '
        Me.regfailed2.AccessibleDescription = Nothing
        Me.regfailed2.AccessibleName = Nothing
        Me.regfailed2.Anchor = CType(resources.GetObject("regfailed2.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.regfailed2.AutoSize = CType(resources.GetObject("regfailed2.AutoSize"),Boolean)
        Me.regfailed2.BackgroundImageLayout = CType(resources.GetObject("regfailed2.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.regfailed2.Dock = CType(resources.GetObject("regfailed2.Dock"),System.Windows.Forms.DockStyle)
        Me.regfailed2.Font = Nothing
        Me.regfailed2.ImageAlign = CType(resources.GetObject("regfailed2.ImageAlign"),System.Drawing.ContentAlignment)
        Me.regfailed2.ImageIndex = CType(resources.GetObject("regfailed2.ImageIndex"),Integer)
        Me.regfailed2.ImageKey = resources.GetString("regfailed2.ImageKey")
        Me.regfailed2.ImeMode = CType(resources.GetObject("regfailed2.ImeMode"),System.Windows.Forms.ImeMode)
        Me.regfailed2.Location = CType(resources.GetObject("regfailed2.Location"),System.Drawing.Point)
        Me.regfailed2.Name = "regfailed2"
        Me.regfailed2.RightToLeft = CType(resources.GetObject("regfailed2.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.regfailed2.Size = CType(resources.GetObject("regfailed2.Size"),System.Drawing.Size)
        Me.regfailed2.TabIndex = CType(resources.GetObject("regfailed2.TabIndex"),Integer)
        Me.regfailed2.Text = resources.GetString("regfailed2.Text")
        Me.regfailed2.TextAlign = CType(resources.GetObject("regfailed2.TextAlign"),System.Drawing.ContentAlignment)
        Me.regfailed2.Visible = CType(resources.GetObject("regfailed2.Visible"),Boolean)
        '
        'timer1
        '
        Me.timer1.Interval = 1
        AddHandler Me.timer1.Tick, AddressOf Me.Timer1Tick
        '
        'label12
        '
        Me.label12.AccessibleDescription = Nothing
        Me.label12.AccessibleName = Nothing
        Me.label12.Anchor = CType(resources.GetObject("label12.Anchor"),System.Windows.Forms.AnchorStyles)
        Me.label12.AutoSize = CType(resources.GetObject("label12.AutoSize"),Boolean)
        Me.label12.BackgroundImageLayout = CType(resources.GetObject("label12.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.label12.Dock = CType(resources.GetObject("label12.Dock"),System.Windows.Forms.DockStyle)
        Me.label12.Font = Nothing
        Me.label12.ImageAlign = CType(resources.GetObject("label12.ImageAlign"),System.Drawing.ContentAlignment)
        Me.label12.ImageIndex = CType(resources.GetObject("label12.ImageIndex"),Integer)
        Me.label12.ImageKey = resources.GetString("label12.ImageKey")
        Me.label12.ImeMode = CType(resources.GetObject("label12.ImeMode"),System.Windows.Forms.ImeMode)
        Me.label12.Location = CType(resources.GetObject("label12.Location"),System.Drawing.Point)
        Me.label12.Name = "label12"
        Me.label12.RightToLeft = CType(resources.GetObject("label12.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.label12.Size = CType(resources.GetObject("label12.Size"),System.Drawing.Size)
        Me.label12.TabIndex = CType(resources.GetObject("label12.TabIndex"),Integer)
        Me.label12.Text = resources.GetString("label12.Text")
        Me.label12.TextAlign = CType(resources.GetObject("label12.TextAlign"),System.Drawing.ContentAlignment)
        Me.label12.Visible = CType(resources.GetObject("label12.Visible"),Boolean)
        '
        'IdInputUI
        '
        Me.AcceptButton = Me.okbtn
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleDimensions = CType(resources.GetObject("$this.AutoScaleDimensions"),System.Drawing.SizeF)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"),Boolean)
        Me.AutoSize = CType(resources.GetObject("$this.AutoSize"),Boolean)
        Me.AutoSizeMode = CType(resources.GetObject("$this.AutoSizeMode"),System.Windows.Forms.AutoSizeMode)
        Me.BackgroundImage = Nothing
        Me.BackgroundImageLayout = CType(resources.GetObject("$this.BackgroundImageLayout"),System.Windows.Forms.ImageLayout)
        Me.CancelButton = Me.button2
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"),System.Drawing.Size)
        Me.Controls.Add(Me.label12)
        Me.Controls.Add(Me.linkLabel3)
        Me.Controls.Add(Me.label11)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.enterexp)
        Me.Controls.Add(Me.regfailed)
        Me.Controls.Add(Me.cantUse)
        Me.Controls.Add(Me.notV)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.okbtn)
        Me.Controls.Add(Me.toppanel)
        Me.Controls.Add(Me.regfailed2)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"),System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"),System.Drawing.Point)
        Me.MaximizeBox = false
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"),System.Drawing.Size)
        Me.MinimizeBox = false
        Me.Name = "IdInputUI"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"),System.Windows.Forms.RightToLeft)
        Me.RightToLeftLayout = CType(resources.GetObject("$this.RightToLeftLayout"),Boolean)
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"),System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        AddHandler Load, AddressOf Me.IdInputUILoad
        AddHandler Shown, AddressOf Me.IdInputUIShown
        Me.evalp.ResumeLayout(false)
        Me.enterp.ResumeLayout(false)
        Me.toppanel.ResumeLayout(false)
        Me.ResumeLayout(false)
    End Sub
    Private toppanel As System.Windows.Forms.Panel
    Friend dontrad As System.Windows.Forms.RadioButton
    Private enterp As System.Windows.Forms.Panel
    Friend evalp As System.Windows.Forms.Panel
    Friend enterrad As System.Windows.Forms.RadioButton
    Friend evalrad As System.Windows.Forms.RadioButton
    Private label2 As System.Windows.Forms.Label
    Private label1 As System.Windows.Forms.Label
    Private cantUse As System.Windows.Forms.Label
    Private notV As System.Windows.Forms.Label
    Private t1 As System.Windows.Forms.Timer
    Private okbtn As System.Windows.Forms.Button
    Private editonB As System.Windows.Forms.ComboBox
    Private button2 As System.Windows.Forms.Button
    Friend idbox As ixnono.mb.idorkeyinputbox
    Private regfailed As System.Windows.Forms.Label
    Private enterexp As System.Windows.Forms.Label
    Friend actnow As System.Windows.Forms.CheckBox
    Private linkLabel1 As System.Windows.Forms.LinkLabel
    Private label6 As System.Windows.Forms.Label
    Friend linkLabel2 As System.Windows.Forms.LinkLabel
    Private linkLabel3 As System.Windows.Forms.LinkLabel
    Private label9 As System.Windows.Forms.Label
    Private label5 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private label8 As System.Windows.Forms.Label
    Private label7 As System.Windows.Forms.Label
    Private label10 As System.Windows.Forms.Label
    Private label11 As System.Windows.Forms.Label
    Private regfailed2 As System.Windows.Forms.Label
    Private timer1 As System.Windows.Forms.Timer
    Private label12 As System.Windows.Forms.Label
End Class
