''' <summary>
''' A licensed program's start, as a host does it: the crash handler, regwid pointed at the server
''' (the stand-in in stubs/server on 127.0.0.1), the product's editions, setup, the wizard when the
''' program is not registered, and the outcome.
''' </summary>
Module Program

    Private rw As ixnono.sy.regwid

    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        AddHandler Application.ThreadException, AddressOf OnThreadException

        rw = New ixnono.sy.regwid
        rw.url = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("IXNONO_SERVER_PORT"), "18931") & "/"
        ' Indexed by edition number; 0 is no edition.
        rw.EditonName1 = {"未登録", "スタンダード", "プロフェッショナル", "エンタープライズ"}
        rw.Dsoftname1 = "ixnono デモ"
        rw.Dmaker1 = "ixnono デモ商会"
        rw.Allowbuy1 = {True, True, False}
        rw.setup("ixnonoDemo", "DemoApp", {"A2B3C", "D4E5F", "G6H7J"}, {"K8L9M", "N1P2Q", "R3S4T"}, False, "123456",
                 "ixnono デモの使用許諾契約書です。" & vbCrLf & "本ソフトウェアはデモ用です。",
                 "ixnono デモのプライバシーポリシーです。" & vbCrLf & "入力された情報は認証にのみ使います。")

        If Not rw.regok Then
            rw.ShowDialog()
        End If

        If rw.regok Then
            ixnono.mb.sharedclass.msgboxex("登録済みです", "エディション: " & rw.EditonName(rw.Rank) & vbCrLf & "コード: " & rw.codex, "ixnono デモ", MessageBoxIcon.Information)
        Else
            ixnono.mb.sharedclass.msgboxex("登録されていません", "ライセンスが登録されていないため、ixnono デモは使えません。" & vbCrLf & "コード: " & rw.codex, "ixnono デモ", MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub OnThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        If rw.HandleUnhandledException(New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, e.Exception)) Then
            Application.Exit()
        End If
    End Sub

End Module
