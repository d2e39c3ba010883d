''' <summary>
''' What the other test files leave out, through regwid as a
''' host uses it: the start on a fresh install, the ID dialog, the crash dialog, the privacy policy,
''' the lock, the registry and product-list helpers, the initial setup and the operator tool. No test
''' makes an ID or key that the checks accept.
''' </summary>
Public Class HostTests

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance

    Private Shared Function Find(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function AllText(ByVal c As Control) As String
        Dim s As String = c.Text
        For Each child As Control In c.Controls
            s &= vbLf & AllText(child)
        Next
        Return s
    End Function

    Private Shared Function Field(Of T)(ByVal o As Object, ByVal name As String) As T
        Return CType(o.GetType().GetField(name, Flags).GetValue(o), T)
    End Function

    ''' <summary>
    ''' Runs act (which shows a modal dialog) while a timer hands every form that opens meanwhile to
    ''' answer, until answer returns True. After 60 s the new forms are closed, so no test hangs.
    ''' </summary>
    Private Shared Sub WithDialog(ByVal act As Action, ByVal answer As Func(Of Form, Boolean))
        Dim before() As Form = Application.OpenForms.Cast(Of Form)().ToArray()
        Dim done As Boolean = False
        Dim started As Date = Date.Now
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If done Then Return
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If Array.IndexOf(before, f) >= 0 OrElse Not f.Visible Then Continue For
                                   If (Date.Now - started).TotalSeconds > 60 Then
                                       f.Close()
                                   ElseIf answer(f) Then
                                       done = True
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A program of a product that nothing has touched yet (Product &amp; "S", which TestHost removes
    ''' again), set up as a host does it: events attached before setup.
    ''' </summary>
    Private Shared Function FreshProgram(ByVal h As TestHost, ByVal mah As Boolean, Optional ByVal stages As List(Of Integer) = Nothing) As regwid
        Dim rw As New regwid
        If stages IsNot Nothing Then AddHandler rw.StartingJChege, Sub(s) stages.Add(s)
        rw.url = StubServer.Url
        rw.Dsoftname1 = "テスト製品"
        rw.setup(TestHost.Corp, h.Product & "S", TestHost.SenKeys, TestHost.Codes, mah, TestHost.SystemId, TestHost.Licence, TestHost.Policy, noMsgBox:=True)
        Return rw
    End Function

    ''' <summary>The first start on a machine finds no registration.</summary>
    <Xunit.Fact>
    Public Sub Setup_FreshInstallIsNotRegistered()
        Using h As New TestHost()
            Dim stages As New List(Of Integer)
            Using rw As regwid = FreshProgram(h, False, stages)
                Xunit.Assert.Equal(New Integer() {1, 1, 2, 3, 4, 0}, stages.ToArray())
                Xunit.Assert.False(rw.regok)
                Xunit.Assert.False(rw.nined)
                Xunit.Assert.False(rw.Exped)
                Xunit.Assert.Equal(0, rw.Rank)
                Xunit.Assert.Equal("", rw.codex)
                Xunit.Assert.Equal("", rw.lcodex)
                ' Nothing stored: the key id is made from this machine's hardware.
                Xunit.Assert.Equal(CStr(rw.genkid("", "", "", "", "", "", "", "", "", False)), rw.KeyId)
                Xunit.Assert.Equal(rw.KeyId, h.Rw.KeyId)
                rw.unlock()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' IdInputUI as the host's BackgroundAuthUI(..., showIDUI) shows it. OK comes on for a
    ''' complete ID; the ID is refused, OK goes off again, and nothing is registered.
    ''' </summary>
    <Xunit.Fact>
    Public Sub IdInputUI_CompleteIdEnablesOkAndIsRefused()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Dim stage As Integer = 0
            Dim okBeforeTyping As Boolean = True, okForCompleteId As Boolean = False
            Dim shown As String = Nothing, expected As String = Nothing, okAfter As Boolean = True
            Dim result As regwid.BackgroundAuthResualt
            WithDialog(Sub() result = rw.BackgroundAuthUI(New regwid.BackgroundAuthResualt, True),
                       Function(f)
                           Dim ui As IdInputUI = TryCast(f, IdInputUI)
                           If ui Is Nothing Then Return False
                           Dim ok As Button = Find(Of Button)(ui, "okbtn")
                           Select Case stage
                               Case 0
                                   okBeforeTyping = ok.Enabled
                                   ui.idbox.Text = "D4E5F-12345-QWERT-YUPAS-DFGHJ"
                                   stage = 1
                               Case 1
                                   If Not ok.Enabled Then Return False
                                   okForCompleteId = True
                                   stage = 2
                                   ui.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
                               Case Else
                                   If ui.idbox.infoText = "" OrElse Not Find(Of Button)(ui, "button2").Enabled Then Return False
                                   shown = ui.idbox.infoText
                                   expected = Find(Of Label)(ui, "cantUse").Text
                                   okAfter = ok.Enabled
                                   ui.Close()
                                   Return True
                           End Select
                           Return False
                       End Function)
            Xunit.Assert.False(okBeforeTyping)
            Xunit.Assert.True(okForCompleteId)
            Xunit.Assert.NotNull(shown)
            Xunit.Assert.Equal(expected, shown)
            Xunit.Assert.False(okAfter)
            Xunit.Assert.False(result.Success)
            Xunit.Assert.Equal("l_Cancel", result.errCode)
            Xunit.Assert.False(rw.regok)
            Xunit.Assert.False(rw.Locked)
            Xunit.Assert.Equal("none", rw.ReadRegistryString(rw.regpathx, "proid", "none"))
        End Using
    End Sub

    ''' <summary>
    ''' The crash dialog. Continue is only open to one who typed "debug" in the hidden
    ''' debug box; Close ends the program without a restart.
    ''' </summary>
    <Xunit.Fact>
    Public Sub Expron_ContinueNeedsDebugPassword_CloseExits()
        Using h As New TestHost()
            Dim ex As Exception
            Try
                Throw New InvalidOperationException("HostTests のテスト例外")
            Catch e As InvalidOperationException
                ex = e
            End Try
            Dim args As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, ex)
            Dim enabledBy As New List(Of String)
            Dim result As exret
            WithDialog(Sub() result = h.Rw.HandleUnhandledException(args, False, False),
                       Function(f)
                           Dim d As expron = TryCast(f, expron)
                           If d Is Nothing Then Return False
                           Dim con As Button = Find(Of Button)(d, "con")
                           Dim debug As TextBox = Find(Of TextBox)(d, "debug")
                           ' The details, then Ctrl+F12 shows the debug box.
                           d.SheLinkClicked(d, Nothing)
                           d.ExpronKeyDown(d, New KeyEventArgs(Keys.Control Or Keys.F12))
                           For Each typed As String In {"", "Debug", "debug"}
                               debug.Text = typed
                               If con.Enabled Then enabledBy.Add(typed)
                           Next
                           d.BeginInvoke(New MethodInvoker(AddressOf con.PerformClick))
                           Return True
                       End Function)
            Xunit.Assert.Equal(New String() {"debug"}, enabledBy.ToArray())
            Xunit.Assert.Equal(exret.EX_CONTINUE, result)

            WithDialog(Sub() result = h.Rw.HandleUnhandledException(args, False, False),
                       Function(f)
                           If TypeOf f IsNot expron Then Return False
                           Dim close As Button = Find(Of Button)(f, "button2")
                           f.BeginInvoke(New MethodInvoker(AddressOf close.PerformClick))
                           Return True
                       End Function)
            Xunit.Assert.Equal(exret.EX_EXIT_NORESTART, result)
        End Using
    End Sub

    ''' <summary>The wizard's privacy button shows the policy given to setup, with no agree button.</summary>
    <Xunit.Fact>
    Public Sub Polshow_ShowsThePolicy()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            rw.Show()
            Application.DoEvents()
            Field(Of Button)(rw, "nextb").PerformClick()
            Application.DoEvents()
            Dim text As String = Nothing, agreeShown As Boolean = True
            WithDialog(Sub() Field(Of Button)(rw, "_privacyButton").PerformClick(),
                       Function(f)
                           Dim tv As TextViewerForm = TryCast(f, TextViewerForm)
                           If tv Is Nothing Then Return False
                           text = tv.ContentBox.Text
                           agreeShown = tv.button2.Visible
                           tv.Close()
                           Return True
                       End Function)
            rw.Close()
            Xunit.Assert.Equal(TestHost.Policy, text)
            Xunit.Assert.False(agreeShown)
        End Using
    End Sub

    ''' <summary>
    ''' One program of a product holds the lock; another gets False, and lockgui warns. A lock
    ''' taken for background work does not serve the foreground.
    ''' </summary>
    <Xunit.Fact>
    Public Sub TryLock_OneHolderAtATime()
        Using h As New TestHost()
            Dim a As regwid = h.Rw, b As regwid = h.Another()
            Xunit.Assert.True(a.TryLock())
            Xunit.Assert.True(a.TryLock())
            Xunit.Assert.True(a.Locked)
            Xunit.Assert.False(b.TryLock())
            Dim warned As String = Nothing
            Dim got As Boolean = True
            WithDialog(Sub() got = b.lockgui(),
                       Function(f)
                           warned = AllText(f)
                           f.Close()
                           Return True
                       End Function)
            Xunit.Assert.False(got)
            Xunit.Assert.Contains(ResourceStrings.GetText("Locking_Body"), warned)
            a.unlock()
            Xunit.Assert.False(a.Locked)
            Xunit.Assert.True(b.lockgui())
            Xunit.Assert.False(a.TryLock())
            b.unlock()
            Xunit.Assert.True(a.TryLock(False, True))
            Xunit.Assert.False(a.TryLock())
            Xunit.Assert.True(a.TryLock(False, True))
            a.unlock()
        End Using
    End Sub

    ''' <summary>
    ''' Across programs: while another process (tests/LockHolder) holds the lock, this one's
    ''' TryLock is False and lockgui warns; once it unlocks, this one gets the lock.
    ''' </summary>
    <Xunit.Fact>
    Public Sub TryLock_HeldByAnotherProcess()
        Using h As New TestHost()
            Dim args As String = String.Join(" ", TestHost.Corp, h.Product, String.Join(",", TestHost.SenKeys), String.Join(",", TestHost.Codes), TestHost.SystemId)
            Dim psi As New ProcessStartInfo("mono", "LockHolder.exe " & args) With {
                .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True,
                .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
            Using other As Process = Process.Start(psi)
                Xunit.Assert.Equal("locked", other.StandardOutput.ReadLine())
                Xunit.Assert.False(h.Rw.TryLock())
                Dim warned As String = Nothing
                WithDialog(Sub() Xunit.Assert.False(h.Rw.lockgui()),
                           Function(f)
                               warned = AllText(f)
                               f.Close()
                               Return True
                           End Function)
                Xunit.Assert.Contains(ResourceStrings.GetText("Locking_Body"), warned)
                other.StandardInput.WriteLine()
                Xunit.Assert.Equal("unlocked", other.StandardOutput.ReadLine())
                other.WaitForExit()
                Xunit.Assert.True(h.Rw.TryLock())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Values under the product's key (userD: the machine's, else the default user's), and
    ''' the product list under regpath\softList that a suite's programs share. The list lives under
    ''' HKLM, so the host sets mah. The key is given the ACLSeted marker that checkACLReg writes on
    ''' Windows (not on Unix).
    ''' </summary>
    <Xunit.Fact>
    Public Sub RegistryAndProductListHelpers()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Dim path As String = rw.regpathx & "\hosttest"
            rw.WriteRegistryString(path, "a", "1")
            rw.WriteRegistryString(path, "b", "2")
            rw.WriteRegistryString(path, "m", "3", True)
            Xunit.Assert.Equal("1", rw.ReadRegistryString(path, "a", "none"))
            Xunit.Assert.Equal("none", rw.ReadRegistryString(path, "m", "none"))
            Xunit.Assert.Equal("3", rw.ReadRegistryString(path, "m", "none", True, True))
            Xunit.Assert.Equal(New String() {"a", "b"}, rw.ListRegistryValues(path).OrderBy(Function(s) s).ToArray())
            rw.DeleteRegistryValue(path, "a")
            rw.DeleteRegistryValue(path, "m", True)
            Xunit.Assert.Equal(New String() {"b"}, rw.ListRegistryValues(path))
            Xunit.Assert.Equal("none", rw.ReadRegistryString(path, "m", "none", True, True))
            ' With no machine value (or no machine key), userD falls back to the default user's.
            For Each p As String In {path, path & "\none"}
                regwid.strregsetu(".DEFAULT\" & p, "m", "4")
                Xunit.Assert.Equal("4", rw.ReadRegistryString(p, "m", "none", True, True))
            Next
            Microsoft.Win32.Registry.Users.DeleteSubKeyTree(".DEFAULT\" & path, False)

            Using s As regwid = FreshProgram(h, True)
                Dim list As String = s.regpathNow & "\softList"
                s.WriteRegistryString(list, "ACLSeted", "True", True)
                Xunit.Assert.Equal(0, s.productNumber)
                Xunit.Assert.Null(s.getProductsName())
                s.addProductName()
                s.WriteRegistryString(list, TestHost.Corp & ",Other", "他の製品", True)
                Xunit.Assert.Equal(2, s.productNumber)
                Xunit.Assert.Equal(New String() {"テスト製品", "他の製品"}, s.getProductsName().Split(","c).OrderBy(Function(n) n).ToArray())
                s.removeMyProductName()
                s.removeMyProductName()
                Xunit.Assert.Equal("他の製品", s.getProductsName())
                s.removeProductNames()
                Xunit.Assert.Equal(0, s.productNumber)
                Xunit.Assert.Equal(New String() {"ACLSeted"}, s.ListRegistryValues(list))
                s.unlock()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' On this machine the product's settings are writable, so CheckUAC passes without the
    ''' elevated helper. The helper's side, syokisetei, with the hand-over CheckUAC leaves for it
    ''' (temp\num) and with the product given directly, writes the probe and marks the setup done.
    ''' </summary>
    <Xunit.Fact>
    Public Sub CheckUAC_PassesHere_SyokiseteiPreparesTheProduct()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Xunit.Assert.True(rw.CheckUAC(True))
            Xunit.Assert.NotEqual("On", ixnono.regtool.strregread("software\ixnono\temp", "lock", "not"))

            Dim num As String = CStr(New Random().Next(100000, 999999))
            ixnono.regtool.strregset("software\ixnono\temp\", "NMB", "True")
            ixnono.regtool.strregset("software\ixnono\temp\", "num", num)
            ixnono.regtool.strregset("software\ixnono\temp\" & num, "sname", h.Product)
            ixnono.regtool.strregset("software\ixnono\temp\" & num, "corp", TestHost.Corp)
            ixnono.regtool.strregset("software\ixnono\temp\" & num, "regpath", rw.regpathx)
            Try
                Using helper As New regwid
                    Xunit.Assert.True(helper.syokisetei(0, True))
                End Using
                Xunit.Assert.Equal(999999, rw.kaiset(True, "checkEnaA", 0, False, False))
                Xunit.Assert.Equal("not", ixnono.regtool.strregread("software\ixnono\temp", "num", "not"))
                Xunit.Assert.Equal("done", ixnono.regtool.strregread("software\ixnono\temp", "ok", "not"))

                Using helper As New regwid
                    Xunit.Assert.True(helper.syokisetei(-1, True, TestHost.Corp, h.Product & "S"))
                End Using
                Xunit.Assert.Equal("999999", rw.ReadRegistryString("Software\" & TestHost.Corp & "\" & h.Product & "S", "checkEnaA"))
            Finally
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("software\ixnono\temp\" & num, False)
            End Try
        End Using
    End Sub

    ''' <summary>The operator tool opens for its test key only.</summary>
    <Xunit.Fact>
    Public Sub ShowOnOffA_OpensOnlyWithItsTestKey()
        Using h As New TestHost()
            For Each key As String In {"", "ActKey", "TestKey", "TestKey ActKey"}
                Dim opened As Boolean = False
                WithDialog(Sub() onoffA.ShowOnOffA(h.Rw, key),
                           Function(f)
                               opened = TypeOf f Is onoffA
                               f.Close()
                               Return True
                           End Function)
                Xunit.Assert.Equal(key = "TestKey ActKey", opened)
            Next
        End Using
    End Sub

End Class
