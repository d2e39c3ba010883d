''' <summary>
''' The registration wizard as a host shows it: its first pages, the refusal of an ID, the purchase
''' link and the backward keys. The wizard's controls and page number are read by name.
''' </summary>
Public Class WizardTests

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance

    Private Shared Function Field(Of T)(ByVal o As Object, ByVal name As String) As T
        Return CType(o.GetType().GetField(name, Flags).GetValue(o), T)
    End Function

    Private Shared Sub Invoke(ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object)
        o.GetType().GetMethod(name, Flags).Invoke(o, args)
    End Sub

    Private Shared Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    Private Shared Function Stepx(ByVal rw As regwid) As Integer
        Return Field(Of Integer)(rw, "stepx")
    End Function

    Private Shared Sub Click(ByVal rw As regwid, ByVal button As String)
        Field(Of Button)(rw, button).PerformClick()
        Pump()
    End Sub

    Private Shared Function AllText(ByVal c As Control) As String
        Dim s As String = c.Text
        For Each child As Control In c.Controls
            s &= vbLf & AllText(child)
        Next
        Return s
    End Function

    <Xunit.Fact>
    Public Sub Wizard_WelcomeNextGoesToIdEntry()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            rw.Show()
            Pump()
            Dim tab As TabControl = Field(Of TabControl)(rw, "_pagesTab")
            Xunit.Assert.Equal(0, tab.SelectedIndex)
            Xunit.Assert.Equal(tab.TabPages(0).Text, Field(Of Label)(rw, "_secondLabel").Text)
            Xunit.Assert.False(Field(Of Button)(rw, "back").Visible)
            Click(rw, "nextb")
            Xunit.Assert.Equal(1, Stepx(rw))
            Xunit.Assert.Equal(1, tab.SelectedIndex)
            Xunit.Assert.Equal(tab.TabPages(1).Text, Field(Of Label)(rw, "_secondLabel").Text)
            ' Nothing typed yet, so the ID cannot be sent.
            Xunit.Assert.False(Field(Of Button)(rw, "nextb").Enabled)
            Xunit.Assert.Equal("IDを入力してください。", Field(Of Label)(rw, "idininfo").Text)
            rw.Close()
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Wizard_WellFormedIdIsRefused_NothingRegistered()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            rw.Show()
            Pump()
            Click(rw, "nextb")
            ' Its first group is one of the product's SenKeys.
            Field(Of MaskedTextBox)(rw, "_idBox").Text = TestHost.SenKeys(0) & "-E9F2G-H3J4K-L5M6N-P7Q8R"
            ' The form of the ID passes, so it can be sent.
            Xunit.Assert.Equal("IDを確認しました。", Field(Of Label)(rw, "idininfo").Text)
            Xunit.Assert.True(Field(Of Button)(rw, "nextb").Enabled)
            Click(rw, "nextb")
            Xunit.Assert.Equal(2, Stepx(rw))
            Xunit.Assert.Equal(2, Field(Of TabControl)(rw, "_pagesTab").SelectedIndex)
            Xunit.Assert.Contains("使用できません", Field(Of Label)(rw, "label4").Text)
            Xunit.Assert.False(Field(Of Button)(rw, "nextb").Enabled)
            Xunit.Assert.True(Field(Of Button)(rw, "back").Enabled)
            Xunit.Assert.False(rw.regok)
            rw.Close()
            ' A later start finds no registration either.
            Xunit.Assert.False(h.Another().regok)
        End Using
    End Sub

    ''' <summary>
    ''' The purchase link opens BuyLic, whose purchase button opens the purchase page with the chosen
    ''' edition and upgrade details. There is no browser here: an xdg-open put first on the PATH
    ''' records the address that it is given.
    ''' </summary>
    <Xunit.Fact>
    Public Sub Wizard_PurchaseLinkOpensBuyLicAndItsPage()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "xdgopen" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim opened As String = IO.Path.Combine(dir, "opened")
        IO.File.WriteAllText(IO.Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > ""$0.part"" && mv ""$0.part"" """ & opened & """" & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(dir, "xdg-open")).WaitForExit()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & ":" & path)
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            rw.Allowbuy1 = New Boolean() {False, True, False}
            rw.Show()
            Pump()
            Click(rw, "nextb")
            Dim owner As regwid = Nothing
            Dim canBuy As Boolean = False
            Dim zra As Integer
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If TypeOf f Is BuyLic Then
                                           t.Stop()
                                           owner = Field(Of regwid)(f, "Registration")
                                           canBuy = Field(Of Button)(f, "button1").Enabled
                                           Field(Of CheckBox)(f, "checkBox1").Checked = True
                                           Field(Of TextBox)(f, "textBox1").Text = "UPKEY"
                                           Field(Of TextBox)(f, "textBox2").Text = "1234"
                                           zra = Field(Of ComboBox)(f, "EditonB2").SelectedIndex
                                           Field(Of Button)(f, "button1").PerformClick()
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            Try
                Invoke(rw, "LinkLabel1LinkClicked", rw, New LinkLabelLinkClickedEventArgs(Nothing))
                Dim sw As Stopwatch = Stopwatch.StartNew()
                While Not IO.File.Exists(opened) AndAlso sw.ElapsedMilliseconds < 10000
                    Threading.Thread.Sleep(50)
                End While
                Xunit.Assert.Same(rw, owner)
                Xunit.Assert.True(canBuy)
                ' The one edition on sale is edition 2.
                Xunit.Assert.Equal(StubServer.Url & "moritapi2.php?sid=" & TestHost.SystemId & "&rank=2&ke=UPKEY&zra=" & zra & "&pin=1234", IO.File.ReadAllText(opened))
            Finally
                t.Stop()
                t.Dispose()
                Environment.SetEnvironmentVariable("PATH", path)
                IO.Directory.Delete(dir, True)
                rw.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Manual activation of a registered install: method choice, the NCode page, the key page. Next
    ''' waits for a key of 36 characters, and a key the decoder refuses leaves the page with a message.
    ''' The registration is set on the fields, as the wizard's ID page leaves it.
    ''' </summary>
    <Xunit.Fact>
    Public Sub Wizard_ManualKeyIsRefused()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            rw.Newd = False
            GetType(regwid).GetField("reged", Flags).SetValue(rw, True)
            GetType(regwid).GetField("coden", Flags).SetValue(rw, "NCODE-TEST")
            rw.Show()
            Pump()
            Click(rw, "nextb")
            Xunit.Assert.Equal(4, Stepx(rw))
            Field(Of RadioButton)(rw, "syudo").Checked = True
            Click(rw, "nextb")
            Xunit.Assert.Equal(10, Stepx(rw))
            Xunit.Assert.Equal("NCODE-TEST", Field(Of TextBox)(rw, "Code").Text)
            Click(rw, "nextb")
            Xunit.Assert.Equal(11, Stepx(rw))
            Dim key As MaskedTextBox = Field(Of MaskedTextBox)(rw, "_activationKeyBox")
            key.Text = "ABCDEF-GHJKLM-NPQRST"
            Xunit.Assert.False(Field(Of Button)(rw, "nextb").Enabled)
            key.Text = "ABCDEF-GHJKLM-NPQRST-UVWXY1-234567-890ABC"
            Xunit.Assert.True(Field(Of Button)(rw, "nextb").Enabled)
            Dim shown As String = Nothing
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If f IsNot rw Then
                                           shown = AllText(f)
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            Click(rw, "nextb")
            t.Stop()
            t.Dispose()
            Xunit.Assert.Contains(ResourceStrings.GetText("ActKeyIncorrect_body").Split(ChrW(13))(0), shown)
            Xunit.Assert.Equal(11, Stepx(rw))
            Xunit.Assert.False(Field(Of Boolean)(rw, "checkd"))
            rw.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Ctrl+Shift+Tab, the browser Back key and the mouse's back button each go back one page, and
    ''' nothing of them is left queued: the focus timer's next tick must not go back again.
    ''' </summary>
    <Xunit.Fact>
    Public Sub Wizard_BackKeysAndMouseGoBackOnce()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            rw.Show()
            Pump()
            Dim goBack() As Action = {
                Sub() Invoke(rw, "RegwidKeyDown", rw, New KeyEventArgs(Keys.Tab Or Keys.Control Or Keys.Shift)),
                Sub() Invoke(rw, "RegwidKeyDown", rw, New KeyEventArgs(Keys.BrowserBack)),
                Sub() Invoke(rw, "RegwidMouseDown", rw, New MouseEventArgs(MouseButtons.XButton1, 1, 0, 0, 0))}
            For Each b As Action In goBack
                Click(rw, "nextb")
                Xunit.Assert.Equal(1, Stepx(rw))
                b()
                Pump()
                Xunit.Assert.Equal(0, Stepx(rw))
                Click(rw, "nextb")
                Invoke(rw, "T3Tick", rw, EventArgs.Empty)
                Pump()
                Xunit.Assert.Equal(1, Stepx(rw))
                Click(rw, "back")
                Xunit.Assert.Equal(0, Stepx(rw))
            Next
            rw.Close()
        End Using
    End Sub

End Class
