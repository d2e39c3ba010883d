''' <summary>
''' パスワードを入力するダイアログ (sharedclass.pwinbox が表示します)
''' </summary>
Partial Friend Class passinput
    Inherits System.Windows.Forms.Form

    Sub New()
        InitializeComponent()

        ' InitializeComponent の後で設定して、デザイナーのフォントをシステムのメッセージボックスのフォントに置き換えます。
        Me.Font = System.Drawing.SystemFonts.MessageBoxFont
    End Sub

    ''' <summary>
    ''' タイトルと説明を設定してダイアログを表示します。
    ''' </summary>
    ''' <param name="title">ダイアログのタイトル</param>
    ''' <param name="text">入力を促す説明</param>
    ''' <returns>OK ボタンで OK、キャンセルボタン・Esc キー・閉じるボタンで Cancel</returns>
    Public Function inbox(ByVal title As String, ByVal text As String) As DialogResult
        Me.Text = title
        Me.label1.Text = text
        Return Me.ShowDialog()
    End Function
End Class
