Partial Class ButtonwithNote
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

    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    Private Sub InitializeComponent()
        Me.panel3 = New System.Windows.Forms.Panel
        Me.label2 = New System.Windows.Forms.Label
        Me.button2 = New System.Windows.Forms.Button
        Me.buttonex1 = New buttonex
        Me.panel1 = New System.Windows.Forms.Panel
        Me.panel3.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel3
        '
        Me.panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.panel3.Controls.Add(Me.label2)
        Me.panel3.Controls.Add(Me.button2)
        Me.panel3.Location = New System.Drawing.Point(0, 0)
        Me.panel3.Name = "panel3"
        Me.panel3.Size = New System.Drawing.Size(250, 59)
        Me.panel3.TabIndex = 15
        Me.panel3.Visible = False
        '
        'label2
        '
        Me.label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.label2.Location = New System.Drawing.Point(23, 27)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(224, 31)
        Me.label2.TabIndex = 1
        Me.label2.Text = "Note"
        '
        'button2
        '
        Me.button2.AutoSize = True
        Me.button2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.button2.Location = New System.Drawing.Point(3, 3)
        Me.button2.MaximumSize = New System.Drawing.Size(439, 22)
        Me.button2.MinimumSize = New System.Drawing.Size(140, 22)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(140, 22)
        Me.button2.TabIndex = 0
        Me.button2.Text = "ButtonText"
        Me.button2.UseVisualStyleBackColor = True
        AddHandler Me.button2.Click, AddressOf Me.Buttonex1Click
        '
        'buttonex1
        '
        Me.buttonex1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.buttonex1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.buttonex1.Location = New System.Drawing.Point(0, 0)
        Me.buttonex1.Name = "buttonex1"
        Me.buttonex1.Note = "Note"
        Me.buttonex1.Size = New System.Drawing.Size(250, 59)
        Me.buttonex1.TabIndex = 2
        Me.buttonex1.Text = "ButtonText"
        Me.buttonex1.Usenote = True
        Me.buttonex1.UseVisualStyleBackColor = True
        AddHandler Me.buttonex1.Click, AddressOf Me.Buttonex1Click
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.buttonex1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(250, 59)
        Me.panel1.TabIndex = 3
        '
        'ButtonwithNote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panel3)
        Me.Controls.Add(Me.panel1)
        Me.Name = "ButtonwithNote"
        Me.Size = New System.Drawing.Size(250, 59)
        Me.panel3.ResumeLayout(False)
        Me.panel3.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private panel1 As System.Windows.Forms.Panel
    Private button2 As System.Windows.Forms.Button
    Private label2 As System.Windows.Forms.Label
    Private buttonex1 As ixnono.mb.buttonex
    Private panel3 As System.Windows.Forms.Panel

End Class
