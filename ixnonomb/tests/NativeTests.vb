''' <summary>
''' Smoke tests that put the native helpers and custom controls on a real, shown form. Each test
''' creates its form with Using, so it is disposed at the end. Where handles, painting or drop-downs
''' must be processed before an assertion, the test pumps messages with Application.DoEvents. The
''' only state shared between tests is the Application.ThreadException hook, and that hook is
''' removed again.
''' </summary>
Public Class NativeTests
    <Fact>
    Public Sub NativeHelpersAnswerWithoutThrowing()
        Using f As New Form, tb As New TextBox, cb As New ComboBox, b As New Button, pb As New ProgressBar, lv As New ListView
            f.Controls.AddRange(New Control() {tb, cb, b, pb, lv})
            f.Show()
            ' Each buffer starts as "x", so the check below proves the Get calls overwrote it with
            ' an empty string.
            Dim text1 As String = "x", text2 As String = "x", text3 As String = "x"
            ' Mono's SendMessage answers 0 and leaves the text buffers empty.
            Dim results As Integer() = {
                sharedclass.SetCueBanner(tb, "cue", True), sharedclass.GetCueBanner(tb, text1),
                sharedclass.SetCueBanner(cb, "cue", True), sharedclass.GetCueBanner(cb, text2),
                sharedclass.SetNote(b, "note"), sharedclass.GetNote(b, text3),
                sharedclass.SetElevationRequiredState(b, True), sharedclass.SetDropDownState(b, True),
                sharedclass.SetState(pb, BarState.Paused), sharedclass.GetState(pb), sharedclass.SetValue(pb, 10),
                sharedclass.GetHeaderControl(lv)}
            ' All twelve setter and getter results are expected to be 0.
            Assert.All(results, Sub(r) Assert.Equal(0, r))
            Assert.Equal("||", text1 & "|" & text2 & "|" & text3)
        End Using
    End Sub

    <Fact>
    Public Sub TaskbarProgressReturnsOffWindows()
        Using f As New Form
            f.Show()
            ' There is no assertion; the test passes as long as neither call throws.
            sharedclass.SetTaskProgressStare(f, TaskBarState.Normal)
            sharedclass.SetTaskProgressValue(f, 1UL, 2UL)
        End Using
    End Sub

    <Fact>
    Public Sub ListViewExWithVistaStyleIsShown()
        ' An exception in WndProc is caught by WinForms and reported only through ThreadException.
        Dim err As Exception = Nothing
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(s, e) err = e.Exception
        ' ThreadException is a shared static event, so the handler is removed in Finally to keep
        ' it from catching errors raised by later tests.
        AddHandler Application.ThreadException, handler
        Try
            Using f As New Form, lv As New ListViewEx
                lv.UseVistaStyle = True
                lv.Items.Add("項目")
                f.Controls.Add(lv)
                f.Show()
                ' DoEvents pumps pending messages so that handle creation and painting run through
                ' WndProc before the check.
                Application.DoEvents()
                Assert.True(lv.IsHandleCreated AndAlso lv.Visible)
            End Using
        Finally
            RemoveHandler Application.ThreadException, handler
        End Try
        Assert.Null(err)
    End Sub

    <Fact>
    Public Sub ButtonwithNoteShowsTextAndNoteAndClicks()
        Using f As New Form, bn As New ButtonwithNote
            bn.Text = "次へ"
            bn.Note = "登録を続けます"
            Dim clicks As Integer = 0
            AddHandler bn.Click, Sub(s, e) clicks += 1
            f.Controls.Add(bn)
            f.Show()
            Application.DoEvents()
            ' Find searches nested controls and takes the first match, so the inner controls must
            ' stay named button2 and label2.
            Dim btn As Control = Ui.Find(bn, "button2"), note As Control = Ui.Find(bn, "label2")
            Assert.True(btn.Visible AndAlso note.Visible)
            Assert.Equal("次へ|登録を続けます", btn.Text & "|" & note.Text)
            ' Clicking the inner button must surface as exactly one Click on the ButtonwithNote
            ' itself.
            CType(btn, Button).PerformClick()
            Assert.Equal(1, clicks)
        End Using
    End Sub

    <Fact>
    Public Sub MenuStripAnimationOpensAndClosesADropDown()
        Using f As New Form, ms As New MenuStrip
            Dim item As New ToolStripMenuItem("ファイル")
            item.DropDownItems.Add("開く")
            ms.Items.Add(item)
            f.Controls.Add(ms)
            f.MainMenuStrip = ms
            Dim anim As New MenuStripAnimation(f)
            anim.Uan = True
            anim.UseN = True
            ' The drop-down must still hide while CloseMenu handles Closing, so that handler must
            ' not cancel the close.
            AddHandler item.DropDown.Closing, AddressOf anim.CloseMenu
            f.Show()
            Application.DoEvents()
            item.ShowDropDown()
            Application.DoEvents()
            Assert.True(item.DropDown.Visible)
            item.HideDropDown()
            Application.DoEvents()
            Assert.False(item.DropDown.Visible)
        End Using
    End Sub
End Class
