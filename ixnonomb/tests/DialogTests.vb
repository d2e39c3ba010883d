''' <summary>
''' Drives the boxes of sharedclass and related dialogs without a person. Ui.WhenShown registers a
''' callback for the named form. The callback records what the form shows and presses a button, and
''' the test then checks the returned result. Row and Press reduce a box to one string: the title,
''' the visible captions in screen order and the focused caption. sharedclass.Canceled is shared
''' state that changes with each inbox call, so it is checked right after the call it belongs to.
''' </summary>
Public Class DialogTests
    ''' <summary>The visible buttons of a box, left to right.</summary>
    Private Shared Function Row(ByVal f As Form) As Button()
        ' Hidden buttons are dropped and the rest are sorted by Left, so the array follows what
        ' the user sees however the designer ordered the controls.
        Return f.Controls.OfType(Of Button)().Where(Function(b) b.Visible).OrderBy(Function(b) b.Left).ToArray()
    End Function

    ''' <summary>Shows a box through show, notes its row of captions and the focused one, and presses caption.</summary>
    Private Shared Function Press(ByVal name As String, ByVal caption As String, ByVal show As Func(Of DialogResult), ByRef seen As String) As DialogResult
        ' A lambda cannot capture a ByRef parameter, so the callback fills this local and it is
        ' copied to seen after the box closes.
        Dim s As String = Nothing
        Dim r As DialogResult
        Using Ui.WhenShown(name, Sub(f)
                                     ' Example: "エディタ|はい(&Y) いいえ(&N) キャンセル|いいえ(&N)", meaning
                                     ' title, captions left to right, then the focused button.
                                     s = f.Text & "|" & String.Join(" ", Row(f).Select(Function(b) b.Text)) & "|" & If(f.ActiveControl Is Nothing, "", f.ActiveControl.Text)
                                     ' Single fails unless exactly one visible button has this
                                     ' caption, so a wrong or doubled label fails the test.
                                     Row(f).Single(Function(b) b.Text = caption).PerformClick()
                                 End Sub)
            ' show runs inside the Using so that the hook is still registered while the modal box
            ' is open.
            r = show()
        End Using
        seen = s
        Return r
    End Function

    <Fact>
    Public Sub BoxesReturnPressedButtonAndFocusDefault()
        Dim seen As String = Nothing
        ' With a heading MsgBoxex opens; the first logical button sits leftmost.
        Assert.Equal(DialogResult.Cancel, Press("MsgBoxex", "キャンセル", Function() sharedclass.msgboxex("保存", "変更を保存しますか？", "エディタ", MessageBoxIcon.Question, MessageBoxButtons.YesNoCancel, MessageBoxDefaultButton.Button2), seen))
        Assert.Equal("エディタ|はい(&Y) いいえ(&N) キャンセル|いいえ(&N)", seen)
        ' Without a heading MsgBoxntex opens.
        Assert.Equal(DialogResult.Yes, Press("MsgBoxntex", "はい(&Y)", Function() sharedclass.msgboxex("変更を保存しますか？", "エディタ", MessageBoxIcon.Question, MessageBoxButtons.YesNoCancel, MessageBoxDefaultButton.Button3), seen))
        Assert.Equal("エディタ|はい(&Y) いいえ(&N) キャンセル|キャンセル", seen)
        ' MessageBoxEx takes the buttons before the icon, the reverse of msgboxex.
        Assert.Equal(DialogResult.Retry, Press("MsgBoxex", "再試行(&R)", Function() sharedclass.MessageBoxEx("接続", "接続できませんでした。", "通信", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1), seen))
        Assert.Equal("通信|再試行(&R) キャンセル|再試行(&R)", seen)
        Assert.Equal(DialogResult.OK, Press("MsgBoxntex", "OK", Function() sharedclass.MessageBoxEx("完了しました。", "通信", MessageBoxButtons.OK, MessageBoxIcon.Information), seen))
        Assert.Equal("通信|OK|OK", seen)
    End Sub

    <Fact>
    Public Sub AbortRetryIgnoreReadsLeftToRight()
        Dim seen As String = Nothing
        ' No default button is passed here, and focus lands on the leftmost button, 中止.
        Assert.Equal(DialogResult.Abort, Press("MsgBoxex", "中止(&A)", Function() sharedclass.msgboxex("エラー", "書き込めません。", "保存", MessageBoxIcon.Error, MessageBoxButtons.AbortRetryIgnore), seen))
        Assert.Equal("保存|中止(&A) 再試行(&R) 無視(&I)|中止(&A)", seen)
        Assert.Equal(DialogResult.Ignore, Press("MsgBoxntex", "無視(&I)", Function() sharedclass.MessageBoxEx("書き込めません。", "保存", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error), seen))
        Assert.Equal("保存|中止(&A) 再試行(&R) 無視(&I)|中止(&A)", seen)
        Dim box As New msgbox
        box.Buttons = MessageBoxButtons.AbortRetryIgnore
        ' Setting Buttons alone fills all three Btn*d results, and this pins which field holds
        ' each of them.
        Assert.Equal({DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}, {box.Btn3d, box.Btn2d, box.Btn1d})
    End Sub

    <Fact>
    Public Sub BoxWithoutButtonsOrWithUnknownIconThrows()
        ' Mono catches what Load throws inside ShowDialog and disposes the form, so Load is called
        ' here as ShowDialog would call it.
        Using ex As New MsgBoxex, nt As New MsgBoxntex
            ' The array is typed Object, so the loop body is late-bound and the same member calls
            ' work on both form classes.
            For Each b In New Object() {ex, nt}
                b.Btn1d = DialogResult.None
                b.Btn2d = DialogResult.None
                b.Btn3d = DialogResult.None
                ' With every Btn*d set to None, the load handler has no button to show and throws
                ' NoSetButtonException.
                Assert.Throws(Of NoSetButtonException)(Sub() b.MsgBoxexLoad(b, EventArgs.Empty))
            Next
        End Using
        ' The icon value is not one of the named MessageBoxIcon members, and no WhenShown hook is
        ' set, so the throw comes from the call before any box is shown.
        Assert.Throws(Of ArgumentException)(Sub() sharedclass.msgboxex("見出し", "本文", "題", CType(1, MessageBoxIcon)))
        Assert.Throws(Of ArgumentException)(Sub() sharedclass.MessageBoxEx("本文", "題", CType(1, MessageBoxIcon)))
    End Sub

    <Fact>
    Public Sub MessageDialogShowsCustomCaption()
        Dim dlg As New MessageDialog
        dlg.Btn3d = DialogResult.Cancel
        dlg.Btn2d = DialogResult.Ignore
        dlg.Btn1d = DialogResult.Retry
        ' Only the middle caption is replaced; the other two keep the standard captions for Retry
        ' and Cancel.
        dlg.Buttontext2 = "解除せずに続行(&I)"
        dlg.messagetitle = "認証できませんでした"
        dlg.message = "接続を確認してください。"
        dlg.dialogtitle = "認証"
        dlg.Icons = MessageBoxIcon.Exclamation
        Dim seen As String = Nothing
        ' A messagetitle is set here, and MsgBoxex is the form that opens.
        Assert.Equal(DialogResult.Ignore, Press("MsgBoxex", "解除せずに続行(&I)", Function() dlg.showdialog(), seen))
        Assert.Equal("認証|再試行(&R) 解除せずに続行(&I) キャンセル|再試行(&R)", seen)

        Dim box As New msgbox
        box.message = "上書きしますか？"
        box.Buttons = MessageBoxButtons.YesNo
        box.Buttontext1 = "上書き(&O)"
        box.Buttontext2 = "別名で保存(&A)"
        ' No dialogtitle is set, so the expected string starts with an empty title before the
        ' first bar.
        Assert.Equal(DialogResult.No, Press("MsgBoxntex", "別名で保存(&A)", Function() box.showdialog(), seen))
        Assert.Equal("|上書き(&O) 別名で保存(&A)|上書き(&O)", seen)
    End Sub

    <Fact>
    Public Sub InboxReturnsTextOrNothingWhenCanceled()
        Dim seen As String = Nothing
        ' Ui.Find looks controls up by their designer names in the inform form.
        Using Ui.WhenShown("inform", Sub(f)
                                         Dim tb As TextBox = CType(Ui.Find(f, "textBox1"), TextBox)
                                         seen = f.Text & "|" & Ui.Find(f, "label1").Text & "|" & tb.Text
                                         tb.Text = "山田 太郎"
                                         Ui.Click(f, "button1")
                                     End Sub)
            ' The expected seen shows the third argument, 名前, already in the text box when the
            ' form appears; the typed replacement is what inbox returns.
            Assert.Equal("山田 太郎", sharedclass.inbox("登録", "お名前を入力してください。", "名前", False, "例: 山田 太郎"))
        End Using
        Assert.Equal("登録|お名前を入力してください。|名前", seen)
        Assert.False(sharedclass.Canceled)

        ' button2 cancels, and inbox then returns Nothing instead of an empty string.
        Using Ui.WhenShown("inform", Sub(f) Ui.Click(f, "button2"))
            Assert.Null(sharedclass.inbox("登録", "お名前を入力してください。", "名前", False, ""))
        End Using
        Assert.True(sharedclass.Canceled)
    End Sub

    ''' <summary>Clicks the visible inner button of a ButtonwithNote.</summary>
    Private Shared Sub Choose(ByVal f As Form, ByVal name As String)
        ' The inner buttons of a ButtonwithNote sit one container level down, so each child's
        ' buttons are searched and the first visible one is pressed.
        Ui.Find(f, name).Controls.Cast(Of Control)().SelectMany(Function(p) p.Controls.OfType(Of Button)()).First(Function(b) b.Visible).PerformClick()
    End Sub

    <Fact>
    Public Sub SelectFormsReturnChoiceOrMinusOne()
        Dim sf As New selectform
        sf.Title = "選択"
        sf.Body = "どちらにしますか？"
        sf.btn2Text = "購入する"
        Using Ui.WhenShown("selectform", Sub(f) Choose(f, "buttonwithNote2"))
            ' go returns the number of the chosen button, here 2 for buttonwithNote2.
            Assert.Equal(2, sf.go())
        End Using
        ' button11 closes without a choice, and go reports -1.
        Using Ui.WhenShown("selectform", Sub(f) Ui.Click(f, "button11"))
            Assert.Equal(-1, sf.go())
        End Using

        Dim sf2 As New selectform2
        sf2.BodyTitle = "登録方法"
        Using Ui.WhenShown("selectform2", Sub(f) Choose(f, "buttonwithNote3"))
            Assert.Equal(3, sf2.go())
        End Using
        Using Ui.WhenShown("selectform2", Sub(f) Ui.Click(f, "button11"))
            Assert.Equal(-1, sf2.go())
        End Using
    End Sub

    <Fact>
    Public Sub VerinfoShowsNameAndVersion()
        ' Uses the entry assembly and falls back to the assembly that holds verinfo when there is
        ' none, so the expected text matches what the dialog reads.
        Dim info As New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(If(Reflection.Assembly.GetEntryAssembly(), GetType(verinfo).Assembly))
        Dim seen As String = Nothing
        Using v As New verinfo, t As Timer = Ui.WhenShown("verinfo", Sub(f)
                                                                        seen = f.Text & "|" & Ui.Find(f, "label1").Text & "|" & Ui.Find(f, "label2").Text
                                                                        Ui.Click(f, "buttonex1")
                                                                    End Sub)
            ' Set after the hook is registered but before ShowDialog; label1 shows it after the
            ' product name, separated by a space.
            v.AddionalAppName = "Pro"
            Assert.Equal(DialogResult.OK, v.ShowDialog())
        End Using
        ' label2 joins the version and the company name with four spaces.
        Assert.Equal(info.ProductName & " のバージョン情報|" & info.ProductName & " Pro|バージョン " & info.Version.ToString() & "    " & info.CompanyName, seen)
    End Sub

    <Fact>
    Public Sub IdBoxFormatsAndReportsCompleteId()
        Using f As New Form, box As New idorkeyinputbox
            f.Controls.Add(box)
            f.Show()
            Dim last As IdChangedEventArgs = Nothing
            AddHandler box.IdChanged, Sub(s, e) last = e
            box.Text = "ABCDEFGH"
            ' A dash is inserted after every five characters: eight letters become ABCDE-FGH.
            Assert.Equal("ABCDE-FGH", box.Text)
            ' O, I and Z become 0, 1 and 2; characters outside AllowChars are dropped.
            box.Text = "OIZ#a5"
            ' The four characters left are under five, so no dash is added and the ID is not yet
            ' complete.
            Assert.Equal("0125", box.Text)
            Assert.False(last.IsMaxInputed)
            box.Text = "ABCDE23456FGHJK78901LMNPQ"
            Assert.Equal("ABCDE-23456-FGHJK-78901-LMNPQ", box.Text)
            Assert.True(last.IsMaxInputed)
            ' 25 characters in five groups plus four dashes make 29, which is the length at which
            ' IsMaxInputed turns True.
            Assert.Equal(29, last.InputedLength)
        End Using
    End Sub
End Class
