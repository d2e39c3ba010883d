' A modal text-input dialog: inbox puts the title, prompt and starting text in place, with that
' text held in the public field aaa, shows the form, and returns aaa once it closes. Form1Load
' copies aaa into the text box, Button1Click copies the edited text back, and Button2Click sets it
' to Nothing. The caller therefore gets the edited text, the starting text, or Nothing.
Imports ixnono
''' <summary>
''' Carries three values set once by the constructor; the fields stay public and writable.
''' </summary>
Public Class IdChangedEventArgs
    Inherits System.EventArgs

    Public Sub New(ByVal IsMaxInputed As Boolean, ByVal InputedLength As Integer, ByVal IsNull As Boolean)
        Me.IsMaxInputed = IsMaxInputed
        Me.InputedLength = InputedLength
        Me.IsNull = IsNull
    End Sub
    Public IsMaxInputed As Boolean
    Public InputedLength As Integer
    Public IsNull As Boolean
End Class
Partial Public Class inform
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' フィールドを初期化します。
        InitializeComponent()
        Me.Font = SystemFonts.MessageBoxFont
    End Sub
    Public Sub Form1Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        textBox1.Text = aaa
    End Sub
    Public Sub Label1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Public Sub TextBox1TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Public Sub Button1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        aaa = textBox1.Text
    End Sub
    ' User-Defined Variable
    Public aaa As String
    Public Function inbox(ByVal title As String, ByVal text As String, ByVal aa As String) As String
        aaa = aa
        Me.Text = title
        Me.label1.Text = text
        Me.ShowDialog()
        Return aaa
    End Function
    Public Function inbox(ByVal title As String, ByVal text As String, ByVal aa As String, ByVal usepw As Boolean, ByVal cuebarn As String) As String
        aaa = aa
        Me.Text = title
        Me.label1.Text = text
        Me.textBox1.UseSystemPasswordChar = usepw
        Me.textBox1.CueBanner = cuebarn
        ' Only a Cancel result sets the shared flag, and it is never reset here, so it stays True
        ' for later calls.
        If Me.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            ixnono.mb.sharedclass.m_Canceled = True
        End If
        Return aaa
    End Function
    Public Sub Form1FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

    End Sub
    Public Sub Button2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The caller then receives Nothing rather than an empty or typed string.
        aaa = Nothing
    End Sub
End Class
