''' <summary>
''' キューバナー (入力前に薄く表示する説明文) を持つテキストボックス
''' </summary>
Public Class TextBoxEx
    Inherits TextBox

    ''' <summary>
    ''' This copy lets the banner be set before a handle exists and survive handle recreation.
    ''' </summary>
    Dim CueBannermsg As String = ""

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Browsable(True), System.ComponentModel.Localizable(True), System.ComponentModel.Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), System.ComponentModel.DefaultValue("")> Public Property CueBanner() As String
        Get
            ' ネイティブのテキストボックスが持つ文字列を読み、空なら保持している文字列を返します。
            Dim out As String = ""
            ' Reading the native text needs a window, so without a handle only the field is used.
            If Me.IsHandleCreated Then Call sharedclass.GetCueBanner(Me, out)
            If out = "" Then out = CueBannermsg
            Return out
        End Get
        Set(ByVal value As String)
            CueBannermsg = value
            ' ハンドルがまだ無いときは CreateHandle で送ります。
            If Me.IsHandleCreated Then Call sharedclass.SetCueBanner(Me, value, True)
        End Set
    End Property

    Protected Overrides Sub CreateHandle()
        ' The base call must run first so the native window exists when the banner is sent.
        MyBase.CreateHandle()
        ' キューバナーはネイティブのウィンドウが持つので、ハンドルを作るたびに設定し直します。
        Call sharedclass.SetCueBanner(Me, CueBannermsg, True)
    End Sub

End Class
