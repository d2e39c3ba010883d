' Dialog form that shows progress, using the system message-box font and adding the class style
' bit its comment says removes the close button.
Partial Friend Class progress
    Inherits System.Windows.Forms.Form

    Sub New()
        InitializeComponent()

        Me.Font = System.Drawing.SystemFonts.MessageBoxFont
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            '閉じるボタンを消す
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property
End Class
