Partial Class kaizanW
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの破棄をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ:  以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    Private Sub InitializeComponent()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.button1 = New System.Windows.Forms.Button()
        Me.button2 = New System.Windows.Forms.Button()
        Me.button3 = New System.Windows.Forms.Button()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictureBox1
        '
        Me.pictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.pictureBox1.TabIndex = 0
        Me.pictureBox1.TabStop = False
        '
        'label1
        '
        Me.label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label1.Location = New System.Drawing.Point(56, 12)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(356, 32)
        Me.label1.TabIndex = 1
        Me.label1.Text = "次のファイルは正しく署名されていないか、署名の後に変更(改ざん)されています。"
        '
        'label2
        '
        Me.label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label2.Location = New System.Drawing.Point(56, 48)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(356, 32)
        Me.label2.TabIndex = 2
        '
        'label3
        '
        Me.label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label3.Location = New System.Drawing.Point(56, 84)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(356, 32)
        Me.label3.TabIndex = 3
        Me.label3.Visible = False
        '
        'label4
        '
        Me.label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label4.Location = New System.Drawing.Point(56, 120)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(356, 32)
        Me.label4.TabIndex = 4
        Me.label4.Text = "ファイルを元に戻してから [再試行] を押してください。"
        '
        'button1
        '
        Me.button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button1.Location = New System.Drawing.Point(106, 164)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(90, 25)
        Me.button1.TabIndex = 5
        Me.button1.Text = "再試行(&R)"
        Me.button1.UseVisualStyleBackColor = True
        '
        'button2
        '
        Me.button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button2.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.button2.Location = New System.Drawing.Point(202, 164)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(114, 25)
        Me.button2.TabIndex = 6
        Me.button2.Text = "無視して続行(&I)"
        Me.button2.UseVisualStyleBackColor = True
        '
        'button3
        '
        Me.button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button3.Location = New System.Drawing.Point(322, 164)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(90, 25)
        Me.button3.TabIndex = 7
        Me.button3.Text = "キャンセル"
        Me.button3.UseVisualStyleBackColor = True
        '
        'kaizanW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.button3
        Me.ClientSize = New System.Drawing.Size(424, 201)
        Me.Controls.Add(Me.button3)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.pictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "kaizanW"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイルの確認"
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend pictureBox1 As System.Windows.Forms.PictureBox
    Friend label1 As System.Windows.Forms.Label
    Friend label2 As System.Windows.Forms.Label
    Friend label3 As System.Windows.Forms.Label
    Friend label4 As System.Windows.Forms.Label
    Friend WithEvents button1 As System.Windows.Forms.Button
    Friend button2 As System.Windows.Forms.Button
    Friend button3 As System.Windows.Forms.Button
End Class
