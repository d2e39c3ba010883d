''' <summary>
''' Covers the password prompt, TextBoxEx's cue banner and the textres string table. The password
''' test answers the passinput form three ways: OK with text, Cancel, and closing the form. After
''' each answer it reads sharedclass.Canceled, which holds the outcome of the latest prompt.
''' </summary>
Public Class InputTests
    <Fact>
    Public Sub PwinboxReturnsTypedPasswordOrNothingWhenCanceled()
        Dim seen As String = Nothing
        Using Ui.WhenShown("passinput", Sub(f)
                                            Dim tb As TextBox = CType(Ui.Find(f, "textBox1"), TextBox)
                                            ' UseSystemPasswordChar being True shows that the
                                            ' typed password is masked.
                                            seen = f.Text & "|" & Ui.Find(f, "label1").Text & "|" & tb.UseSystemPasswordChar.ToString()
                                            tb.Text = "s3cret"
                                            Ui.Click(f, "button1")
                                        End Sub)
            Assert.Equal("s3cret", sharedclass.pwinbox("ログイン", "マスターパスワードを入力してください。"))
        End Using
        Assert.Equal("ログイン|マスターパスワードを入力してください。|True", seen)
        Assert.False(sharedclass.Canceled)

        Using Ui.WhenShown("passinput", Sub(f) Ui.Click(f, "button2"))
            Assert.Null(sharedclass.pwinbox("ログイン", "パスワード"))
        End Using
        Assert.True(sharedclass.Canceled)

        ' The close box gives Cancel too.
        Using Ui.WhenShown("passinput", Sub(f) f.Close())
            Assert.Null(sharedclass.pwinbox("ログイン", "パスワード"))
        End Using
        Assert.True(sharedclass.Canceled)
    End Sub

    <Fact>
    Public Sub TextBoxExKeepsCueBannerAcrossHandleCreation()
        Using f As New Form, tb As New TextBoxEx
            tb.CueBanner = "IDを入力"
            f.Controls.Add(tb)
            f.Show()
            ' The cue banner is read back only after the handle exists, then changed again on the
            ' live handle.
            Assert.True(tb.IsHandleCreated)
            Assert.Equal("IDを入力", tb.CueBanner)
            tb.CueBanner = "メールアドレス"
            Assert.Equal("メールアドレス", tb.CueBanner)
        End Using
    End Sub

    <Fact>
    Public Sub TextresReadsTheStringTable()
        Dim res As New textres
        ' The expected values are the strings in the Res table, so changing that resource means
        ' changing these lines.
        Assert.Equal("は入力できません。", res.gettext(langtext.isnotallowed))
        Assert.Equal("入力できない文字", res.gettext(langtext.charnotallow))
        Assert.Equal("解除せずに続行(&I)", textres.gettexts(langtext.ContinueUnauth))
    End Sub
End Class
