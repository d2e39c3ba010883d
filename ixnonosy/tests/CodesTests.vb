''' <summary>
''' regwid's fingerprint, codes and ID checks: the NCode and release code that onoffA reads back, the
''' key id, proc, the ID form and refusal, and the block list. No test makes an ID or key that the
''' checks accept.
''' </summary>
Public Class CodesTests

    ' Well formed (five groups of five allowed characters, the first a product SenKey), but no valid ID.
    Private Const WellFormedId As String = "D4E5F-12345-QWERT-YUPAS-DFGHJ"

    Private Shared Sub SetField(ByVal rw As regwid, ByVal name As String, ByVal value As Object)
        GetType(regwid).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(rw, value)
    End Sub

    Private Shared Function GetField(ByVal rw As regwid, ByVal name As String) As Object
        Return GetType(regwid).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(rw)
    End Function

    <Xunit.Fact>
    Public Sub Genco_NCodeAndReleaseCodeGiveBackLcodeAndKeyId()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            rw._newIdFormat = True
            Dim work As String = rw.iddec(rw.idnarabikae(WellFormedId))
            ' The wizard makes the NCode from the decoded groups and the release code from the typed ID;
            ' both carry the lcode of the typed ID, which onoffA compares with the ID it is given.
            Dim ncode As String = rw.genco(work.Split("-"c), 2, "123456789", False)
            Dim release As String = rw.genco(WellFormedId.Split("-"c), 2, "123456789", True)
            rw._newIdFormat = False
            Dim lc As String = CStr(rw.ToLCode(WellFormedId, False, "not", True))
            For Each code As String In {ncode, release}
                Xunit.Assert.Matches("^[0-9]{6}(-[0-9]{6}){9}$", code)
                Xunit.Assert.Equal(0, rw.codx(code))
                Xunit.Assert.Equal(lc, rw.lconuki(code))
                Xunit.Assert.Equal("123456789", rw.kidnuki(code))
            Next
            Xunit.Assert.NotEqual(ncode, release)
            ' onoffA reads the rank from the release code's first digit and makes the code again.
            Xunit.Assert.Equal("2", release.Substring(0, 1))
            Xunit.Assert.Equal(release, rw.genco(WellFormedId.Split("-"c), 2, rw.kidnuki(release), True))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Codx_NamesTheSpoiltBlock()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Dim code As String = rw.genco(WellFormedId.Split("-"c), 1, "98765432", False)
            Dim blocks() As String = code.Split("-"c)
            Dim d As Integer = AscW(blocks(3).Chars(2)) - AscW("0"c)
            blocks(3) = blocks(3).Remove(2, 1).Insert(2, CStr((d + 1) Mod 10))
            Dim spoilt As String = String.Join("-", blocks)
            Xunit.Assert.Equal(4, rw.codx(spoilt))
            Xunit.Assert.ThrowsAny(Of Exception)(Function() rw.lconuki(spoilt))
            Xunit.Assert.ThrowsAny(Of Exception)(Function() rw.kidnuki(spoilt))
            ' While the code is typed, onoffA fills the blocks not yet complete with 000000.
            Xunit.Assert.Equal(0, rw.codx(String.Join("-", code.Split("-"c), 0, 3) & "-000000"))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Genkid_StoredAndCurrentHardwareAgree()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            SetField(rw, "_randomKey", "4321")
            Dim vsn As String = CStr(GetField(rw, "_volumeSerial"))
            Dim hw() As String = {vsn, rw.getbiosno("", False), rw.getmbp("", False), rw.getmac("", False),
                                  rw.getusbc("", False), rw.getidec("", False), rw.getfddc("", False), rw.getvc("", False)}
            ' Registration: current hardware and _randomKey. Next LicCheck: the stored values and rndk.
            Dim atRegistration As Integer = rw.genkid("", "", "", "", "", "", "", "", "", False)
            Dim atLicCheck As Integer = rw.genkid(hw(0), hw(1), hw(2), hw(3), hw(4), hw(5), hw(6), hw(7), "4321", True)
            Xunit.Assert.Equal(atRegistration, atLicCheck)
            Xunit.Assert.Equal(atRegistration, rw.genkid(hw(0), hw(1), hw(2), hw(3), hw(4), hw(5), hw(6), hw(7), "4321", False))
            Xunit.Assert.InRange(atRegistration, 10000000, Integer.MaxValue - 99999)
            Xunit.Assert.Equal(rw.genkid("v", "b", "m", "a", "u", "i", "f", "c", "7", True), rw.genkid("v", "b", "m", "a", "u", "i", "f", "c", "7", False))
            Xunit.Assert.NotEqual(rw.genkid("v", "b", "m", "a", "u", "i", "f", "c", "7", True), rw.genkid("v", "B2", "m", "a", "u", "i", "f", "c", "7", True))
            Xunit.Assert.NotEqual(atLicCheck, rw.genkid(hw(0), hw(1), hw(2), hw(3), hw(4), hw(5), hw(6), hw(7), "4322", True))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Gencode_IsDeterministicWithServerGroups()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Dim parts() As String = WellFormedId.Split("-"c)
            Dim proc As String = rw.gencode(parts, 2, "12345678")
            Xunit.Assert.Equal(proc, rw.gencode(WellFormedId.Split("-"c), 2, "12345678"))
            Xunit.Assert.True(proc.Split("-"c).Length >= 4)
            ' idchk compares with the code made with the current key id and rank.
            Xunit.Assert.NotEqual(proc, rw.gencode(parts, 2, "12345679"))
            Xunit.Assert.NotEqual(proc, rw.gencode(parts, 3, "12345678"))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Chkde_RejectsBadForms()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Xunit.Assert.True(rw.chkde(WellFormedId))
            ' O, Z and I are read as 0, 2 and 1.
            Xunit.Assert.True(rw.chkde("D4E5F-I2345-QWERT-YUPAS-DFGHJ"))
            For Each bad As String In {"", "A2B3C-12345-QWERT-YUPAS-DFGH", "D4E5F-12345-QWERT-YUPAS-DFGHJK",
                                       "A2B3C12345-QWERT-YUPAS-DFGHJ-", "A2B3C-12345-QWE!T-YUPAS-DFGHJ",
                                       "a2b3c-12345-qwert-yupas-dfghj", "A2B3C-12345-QWERT-YUPASDFGHJ-"}
                Xunit.Assert.False(rw.chkde(bad), bad)
            Next
            Xunit.Assert.False(rw.chkde(Nothing))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Chkidd_RefusesWellFormedId()
        Using h As New TestHost(withSuite:=True)
            Dim rw As regwid = h.Rw
            For Each newd As Boolean In {False, True}
                rw.Newd = newd
                Dim isSnd As Boolean = True, isNewd As Boolean, useVA As Boolean = True
                Dim idExp As Date = Date.MinValue
                Dim channel As Integer = 5
                Xunit.Assert.Equal(0, rw.chkidd(WellFormedId, isSnd, isNewd, useVA, idExp, channel))
                Xunit.Assert.False(isSnd)
                Xunit.Assert.Equal(newd, isNewd)
                Xunit.Assert.False(useVA)
                Xunit.Assert.Equal(Date.MaxValue, idExp)
                Xunit.Assert.Equal(0, channel)
            Next
            rw.Newd = False
            ' The old-format check refuses it too, though its first group is one of the SenKeys.
            Xunit.Assert.False(rw.chkid(WellFormedId.Split("-"c)))
            ' Nor does the decoder stand-in accept a key, and "not" as the expected number is no error.
            Xunit.Assert.Equal(-1, rw.ToLCode(WellFormedId, True, "not", True))
            Xunit.Assert.Equal(-1, rw.ToLCode(WellFormedId, True, "12345", True))
            ' A 36-character manual key is refused and changes nothing.
            Xunit.Assert.False(rw.wrtkey("123456-QWERTY-UPASDF-GHJKLX-CVNM12-345678"))
            Xunit.Assert.False(rw.nined_internal)
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub ChkBkList_ReadsSignedListAndRefusesTamperedOne()
        Dim pub As String = "", pri As String = ""
        ixnono.enc.CreateKeys(pub, pri)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "bk" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            Using h As New TestHost()
                Dim rw As regwid = h.Rw
                Dim lc As String = CStr(rw.ToLCode(WellFormedId, False, "not", True))
                IO.File.WriteAllText(file, "12345,2" & vbCrLf & lc & ",4" & vbCrLf)
                ixnono.enc.kaizanW(file, pri)
                rw.LoadBKList(file, pub)
                Dim reason As Integer = -1
                Xunit.Assert.True(rw.chkBkList("12345", reason))
                Xunit.Assert.Equal(2, reason)
                Xunit.Assert.False(rw.chkBkList("12346", reason))
                ' setup's BkList (by default {0}) is checked as well.
                Xunit.Assert.True(rw.chkBkList("0", reason))
                ' blkread hashes the typed ID the way the wizard does and builds LicCheck's message.
                Dim msg As String = ""
                Xunit.Assert.True(rw.blkread(WellFormedId, msg))
                Xunit.Assert.Contains(rw.bkMsgShow(4) & "(4)", msg)
                Xunit.Assert.False(rw.blkread("D4E5F-12345-QWERT-YUPAS-DFGHK", msg))
                ' A list whose signature no longer fits stops every ID with reason 31.
                IO.File.AppendAllText(file, "777,1" & vbCrLf)
                rw.LoadBKList(file, pub)
                Xunit.Assert.True(rw.chkBkList("12346", reason))
                Xunit.Assert.Equal(31, reason)
            End Using
        Finally
            IO.File.Delete(file)
            IO.File.Delete(file & ".dsd")
        End Try
    End Sub
End Class
