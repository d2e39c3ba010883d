''' <summary>
''' 署名の確認に失敗したファイルを知らせるダイアログ (sharedclass.kaizanCwb / kaizanCwb512 が表示します)
''' 再確認して問題がなくなったとき、または「無視して続行」で Ignore を、キャンセルで Cancel を返します。
''' </summary>
Partial Friend Class kaizanW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' m_file is what the retry checks and, through the File setter, what label2 shows; setting
    ''' File rather than the field keeps the two in step.
    ''' </summary>
    Private m_file As String = ""
    Private m_pubk As String = ""
    Private m_keyhash As String = ""
    Private m_use512 As Boolean = False

    Sub New()
        InitializeComponent()

        ' InitializeComponent の後で設定して、デザイナーのフォントをシステムのメッセージボックスのフォントに置き換えます。
        Me.Font = System.Drawing.SystemFonts.MessageBoxFont
        ' The warning icon comes from the system icon at run time, so it follows the platform's
        ' look.
        Me.pictureBox1.Image = System.Drawing.SystemIcons.Warning.ToBitmap()
    End Sub

    ''' <summary>
    ''' 確認するファイル
    ''' </summary>
    Public Property File As String
        Get
            Return m_file
        End Get
        Set(ByVal value As String)
            m_file = value
            Me.label2.Text = value
        End Set
    End Property

    ''' <summary>
    ''' 署名の確認に使う公開鍵
    ''' </summary>
    Public Property Pubk As String
        Get
            Return m_pubk
        End Get
        Set(ByVal value As String)
            m_pubk = value
        End Set
    End Property

    ''' <summary>
    ''' 表示する鍵のハッシュ。空の場合は表示しません。
    ''' </summary>
    Public Property Keyhash As String
        Get
            Return m_keyhash
        End Get
        Set(ByVal value As String)
            m_keyhash = value
            Me.label3.Text = "鍵のハッシュ: " & value
            Me.label3.Visible = (value <> "")
        End Set
    End Property

    ''' <summary>
    ''' True の場合 SHA512 の署名 (kaizanC512) で確認します。
    ''' </summary>
    Public Property Use512 As Boolean
        Get
            Return m_use512
        End Get
        Set(ByVal value As Boolean)
            m_use512 = value
        End Set
    End Property

    Private Sub button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button1.Click
        ' 再試行: もう一度確認し、問題がなければ続行 (Ignore) で閉じます。
        Dim ok As Boolean
        ' Use512 and Pubk must be set before the user can retry: the flag picks kaizanC512 or
        ' kaizanC to check m_file against m_pubk, and it defaults to kaizanC.
        If m_use512 Then
            ok = enc.kaizanC512(m_file, m_pubk)
        Else
            ok = enc.kaizanC(m_file, m_pubk)
        End If
        If ok Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
            Me.Close()
        Else
            Me.label4.Text = "もう一度確認しましたが、ファイルは署名と一致しません。"
        End If
    End Sub
End Class
