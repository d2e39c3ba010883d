''' <summary>
''' xUnit tests for the enc crypto helpers, the RSA.exec and hou322 number helpers, the
''' registry-backed stores (regtool, pwkikoku, pwkikoku2, pwkikoku3, wtool), ToolStrip theme
''' settings, uninstall listings and process start helpers. EncTests shares one key pair made once
''' per type and writes temporary files under a random name, deleting every file with that prefix
''' afterwards. xUnit makes a new RegistryTests instance per test, so each test gets its own random
''' company name under HKCU\Software, and it removes that tree in Finally. The start and admin
''' checks expect a Unix-like host with /bin/true, /bin/sh and root as administrator.
''' </summary>
Public Class EncTests
    ''' <summary>
    ''' Filled once by the shared constructor and read by every test, so the key pair is generated
    ''' only once.
    ''' </summary>
    Private Shared pubk As String, prik As String

    Shared Sub New()
        enc.CreateKeys(pubk, prik, 1024)
    End Sub

    Private Shared Function TempFile(ByVal data As Byte()) As String
        ' The "N" format gives 32 hex characters with no dashes, so the name is unique per call.
        ' Derived files add suffixes such as ".des" to it.
        Dim f As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "ixnonotest" & Guid.NewGuid().ToString("N"))
        System.IO.File.WriteAllBytes(f, data)
        Return f
    End Function

    Private Shared Sub DeleteFiles(ByVal f As String)
        ' The pattern name & "*" matches the source file and every file made from it, e.g. src &
        ' ".1".
        For Each x As String In System.IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(f), System.IO.Path.GetFileName(f) & "*")
            System.IO.File.Delete(x)
        Next
    End Sub

    <Fact>
    Public Sub TextSignaturesVerifyAndFailAfterChange()
        Dim m As String = "署名する文"
        ' Each pair signs m, then verifies once against m and once against m with one character
        ' added. The second verify must fail.
        Assert.True(enc.VerifyDigitalSignature(m, enc.CreateDigitalSignature(m, prik), pubk))
        Assert.False(enc.VerifyDigitalSignature(m & "x", enc.CreateDigitalSignature(m, prik), pubk))
        Assert.True(enc.VerifyDigitalSignature5(m, enc.CreateDigitalSignature5(m, prik), pubk))
        Assert.False(enc.VerifyDigitalSignature5(m & "x", enc.CreateDigitalSignature5(m, prik), pubk))
        Assert.True(enc.VerifyDigitalSignature256(m, enc.CreateDigitalSignature256(m, prik), pubk))
        Assert.False(enc.VerifyDigitalSignature256(m & "x", enc.CreateDigitalSignature256(m, prik), pubk))
        Assert.True(enc.VerifyDigitalSignature512(m, enc.CreateDigitalSignature512(m, prik), pubk))
        Assert.False(enc.VerifyDigitalSignature512(m & "x", enc.CreateDigitalSignature512(m, prik), pubk))
        ' 秘密鍵のない XML では署名できない
        Assert.Throws(Of ArgumentException)(Function() enc.CreateDigitalSignature(m, pubk))
    End Sub

    <Fact>
    Public Sub HashSignaturesVerifyAndFailAfterChange()
        Dim h As Byte() = System.Security.Cryptography.SHA256.Create().ComputeHash(New Byte() {1, 2, 3})
        ' Signs a precomputed digest, so the same hash name must be given when signing and when
        ' verifying.
        Dim s As String = enc.CreateDigitalSignatureb(h, prik, "SHA256")
        Assert.True(enc.VerifyDigitalSignatureb(h, s, pubk, "SHA256"))
        ' Flipping the lowest bit of the first byte must be enough to break verification.
        h(0) = h(0) Xor CByte(1)
        Assert.False(enc.VerifyDigitalSignatureb(h, s, pubk, "SHA256"))
        ' ハッシュ名を省いた形は SHA1、数値の形はその数値のハッシュに署名する
        Dim h1 As Byte() = System.Security.Cryptography.SHA1.Create().ComputeHash(New Byte() {1, 2, 3})
        Assert.True(enc.VerifyDigitalSignatureb(h1, enc.CreateDigitalSignatureb(h1, prik), pubk))
        Assert.True(enc.VerifyDigitalSignaturei(12345, enc.CreateDigitalSignaturei(12345, prik), pubk))
        ' The signature of 12345 must not verify for 12346.
        Assert.False(enc.VerifyDigitalSignaturei(12346, enc.CreateDigitalSignaturei(12345, prik), pubk))
    End Sub

    <Fact>
    Public Sub RsaEncryptDecryptNeedsPrivateKey()
        Dim pub2 As String = Nothing, pri2 As String = Nothing
        ' 鍵はどの鍵ストアにも残さない (Mono: machine と user の keypairs)
        Dim stores As String() = {System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), ".mono", "keypairs"),
                                  System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "keypairs")}
        ' Sums the files in both store directories, counting a missing directory as 0, so the
        ' check also works where neither exists.
        Dim count = Function() stores.Sum(Function(d) If(System.IO.Directory.Exists(d), System.IO.Directory.GetFiles(d).Length, 0))
        Dim before As Integer = count()
        ' Calls both overloads, with and without a key size, and neither may leave a key file
        ' behind.
        enc.CreateKeys(pub2, pri2)
        enc.CreateKeys(pub2, pri2, 1024)
        Assert.Equal(before, count())
        Assert.Contains("<Modulus>", pub2)
        ' <D> is the private exponent element of the RSA key XML. The public XML must not carry
        ' it, which is why decrypting with pub2 throws.
        Assert.Contains("<D>", pri2)
        Assert.DoesNotContain("<D>", pub2)
        Dim c As String = enc.Encrypt("暗号文です", pub2)
        Assert.Equal("暗号文です", enc.Decrypt(c, pri2))
        Assert.Throws(Of ArgumentException)(Function() enc.Decrypt(c, pub2))
    End Sub

    <Fact>
    Public Sub StringEncryptionDesAndAesRoundTripAndDiffer()
        Dim des As String = enc.EncryptString("平文 text", "pass")
        Dim aes As String = enc.EncryptString("平文 text", "pass", True)
        ' Same text and password must give different output under DES and AES.
        Assert.NotEqual(des, aes)
        ' des decodes as Base64 but must not be the UTF-8 bytes of the plain text.
        Assert.NotEqual("平文 text", System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(des)))
        Assert.Equal("平文 text", enc.DecryptString(des, "pass"))
        Assert.Equal("平文 text", enc.DecryptString(aes, "pass", True))
        ' Passing False explicitly equals the two-argument call, so the default is DES and its
        ' output is the same on every call for the same input.
        Assert.Equal(des, enc.EncryptString("平文 text", "pass", False))
    End Sub

    <Fact>
    Public Sub FileEncryptionRoundTripsDesAesAndSjis()
        ' Code page 932 is Shift_JIS. The text adds a CRLF and multibyte characters, so a
        ' decryptor that changed line endings or characters would fail the byte comparisons.
        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim data As Byte() = sjis.GetBytes("シフトJISの文" & vbCrLf & "二行目")
        Dim src As String = TempFile(data)
        Try
            enc.EncryptFile(src, src & ".des", "key")
            enc.EncryptFile(src, src & ".aes", "key", True)
            ' The two ciphers must produce different files from the same source and key.
            Assert.NotEqual(System.IO.File.ReadAllBytes(src & ".des"), System.IO.File.ReadAllBytes(src & ".aes"))
            enc.DecryptFile(src & ".des", src & ".1", "key")
            enc.DecryptFile(src & ".aes", src & ".2", "key", True)
            ' DecryptsjisFile run on the DES output must give back exactly the original Shift_JIS
            ' bytes.
            enc.DecryptsjisFile(src & ".des", src & ".3", "key")
            Assert.Equal(data, System.IO.File.ReadAllBytes(src & ".1"))
            Assert.Equal(data, System.IO.File.ReadAllBytes(src & ".2"))
            Assert.Equal(data, System.IO.File.ReadAllBytes(src & ".3"))
        Finally
            DeleteFiles(src)
        End Try
    End Sub

    <Fact>
    Public Sub HexDigestsOfTextAndFiles()
        Dim f As String = TempFile(System.Text.Encoding.ASCII.GetBytes("abc"))
        Try
            ' Lowercase hex digests of the three ASCII bytes "abc". The file holds exactly those
            ' bytes, so string and file variants must agree.
            Dim md5 As String = "900150983cd24fb0d6963f7d28e17f72"
            Dim sha1 As String = "a9993e364706816aba3e25717850c26c9cd0d89d"
            Dim sha256 As String = "ba7816bf8f01cfea414140de5dae2223b00361a396177a9cb410ff61f20015ad"
            Dim sha384 As String = "cb00753f45a35e8bb5a03d699ac65007272c32ab0eded1631a8b605a43ff5bed8086072ba1e7cc2358baeca134c825a7"
            Dim sha512 As String = "ddaf35a193617abacc417349ae20413112e6fa4e89a97ea20a9eeee64b55d39a2192992a274fc1a836ba3c23a3feebbd454d4423643ce80e2a9ac94fa54ca49f"
            Assert.Equal(md5, enc.GetMD5Hash("abc"))
            Assert.Equal(sha1, enc.GetSHA1Hash("abc"))
            Assert.Equal(sha256, enc.GetSHA256Hash("abc"))
            Assert.Equal(sha384, enc.GetSHA384Hash("abc"))
            Assert.Equal(sha512, enc.GetSHA512Hash("abc"))
            Assert.Equal(md5, enc.GetMD5Hashf(f))
            Assert.Equal(sha1, enc.GetSHA1Hashf(f))
            Assert.Equal(sha256, enc.GetSHA256Hashf(f))
            Assert.Equal(sha384, enc.GetSHA384Hashf(f))
            Assert.Equal(sha512, enc.GetSHA512Hashf(f))
            ' The byte form is turned into text with BitConverter, which gives uppercase pairs
            ' joined by dashes, so dashes are removed and the case lowered.
            Assert.Equal(sha512, BitConverter.ToString(enc.GetSHA512Hashfb(f)).Replace("-", "").ToLower())
        Finally
            DeleteFiles(f)
        End Try
    End Sub

    <Fact>
    Public Sub TamperSealFailsAfterFileChangesOrWithoutSeal()
        Dim f As String = TempFile(New Byte() {1, 2, 3, 4})
        Try
            ' With no seal written yet, both checks must fail.
            Assert.False(enc.kaizanC(f, pubk))
            Assert.False(enc.kaizanC512(f, pubk))
            ' Seals with the private key; kaizanC and kaizanC512 check with the public key.
            enc.kaizanW(f, prik)
            enc.kaizanW512(f, prik)
            Assert.True(enc.kaizanC(f, pubk))
            Assert.True(enc.kaizanC512(f, pubk))
            ' Changing only the last byte from 4 to 5 must fail both checks.
            System.IO.File.WriteAllBytes(f, New Byte() {1, 2, 3, 5})
            Assert.False(enc.kaizanC(f, pubk))
            Assert.False(enc.kaizanC512(f, pubk))
        Finally
            DeleteFiles(f)
        End Try
    End Sub
End Class

Public Class NumberTests
    <Fact>
    Public Sub ExecComputesModularPower()
        ' The asserts fit the argument order modulus, exponent, base: 4^13 = 67108864, and
        ' 67108864 − 497·135027 = 445. With exponent 0 the result is 1.
        Assert.Equal(CLng(445), RSA.exec(497, 13, 4))
        Assert.Equal(CLng(1), RSA.exec(7, 0, 3))
        ' 法が 2^32 を超えても二乗があふれない
        Assert.Equal(CLng(1), RSA.exec(4294967311, 2, 4294967310))
    End Sub

    <Fact>
    Public Sub Hou322ReadsWritesAndRejectsBadDigits()
        ' Same alphabet as HouStringHelper: 32 digits with no B, I, O or Z, which is why "1B" is
        ' rejected.
        Dim h As New Global.ixnono.c.hou322("0123456789QWERTYUPASDFGHJKLXCVNM")
        ' M=31, H=23, 3=3, V=29: 31·32⁴+31·32³+23·32²+3·32+29 = 33545341.
        Assert.Equal(33545341, h.ToInt32("MMH3V"))
        Assert.Equal(17, h.ToInt32("P"))
        ' Leading "0" digits add nothing, so "00P" is still 17.
        Assert.Equal(17L, h.ToInt64("00P"))
        Assert.Equal("MMH3V", h.ToStr64(33545341))
        Assert.Equal("0", h.ToStr64(0))
        ' 2^40 is outside the Integer range, so the round trip uses the Long methods.
        Assert.Equal(CLng(2 ^ 40), h.ToInt64(h.ToStr64(CLng(2 ^ 40))))
        Assert.Throws(Of FormatException)(Function() h.ToInt32("p"))
        Assert.Throws(Of FormatException)(Function() h.ToInt64("1B"))
        Assert.Equal("P", Global.ixnono.c.HouStringHelper.ToStr(17))
        Assert.Equal("0", Global.ixnono.c.HouStringHelper.ToStr(0))
        ' 32 = 1·32 + 0, so it takes two digits.
        Assert.Equal("10", Global.ixnono.c.HouStringHelper.ToStr(32))
    End Sub
End Class

Public Class RegistryTests
    ''' <summary>
    ''' A fresh GUID per test instance keeps each test's registry keys apart.
    ''' </summary>
    Private ReadOnly cop As String = "ixnonotest" & Guid.NewGuid().ToString("N")

    Private Sub Cleanup()
        ' False makes the delete quiet when the tree was never created.
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\" & cop, False)
    End Sub

    <Fact>
    Public Sub RegtoolStringsOfUserAndMachine()
        Dim p As String = "Software\" & cop
        Try
            Assert.Equal("none", regtool.strregread(p, "a", "none"))
            ' reglist returns Nothing for a key that does not exist yet.
            Assert.Null(regtool.reglist(p))
            regtool.strregset(p, "a", "値")
            Assert.Equal("値", regtool.strregread(p, "a"))
            Assert.Equal(New String() {"a"}, regtool.reglist(p))
            regtool.strregdel(p, "a")
            Assert.Null(regtool.strregread(p, "a"))

            ' The "m" variants use LocalMachine, which is why Finally also deletes the same path
            ' there.
            Assert.Equal("none", regtool.strregreadm(p, "m", "none"))
            regtool.strregsetm(p, "m", "機械")
            Assert.Equal("機械", regtool.strregreadm(p, "m"))
            Assert.Equal(New String() {"m"}, regtool.reglistm(p))
            regtool.strregdelm(p, "m")
            Assert.Null(regtool.strregreadm(p, "m"))
        Finally
            Cleanup()
            My.Computer.Registry.LocalMachine.DeleteSubKeyTree(p, False)
        End Try
    End Sub

    <Fact>
    Public Sub PwkikokuSharedStoreLoginChangeLogout()
        Try
            ' A new store accepts the first password given and logs in with it.
            Assert.True(pwkikoku.mpassauth("first", cop, "s"))
            pwkikoku.pwkioku("a", "秘密", cop, "s")
            ' Stored with the hash flag set, so the default read returns Nothing and only the hash
            ' read returns the value.
            pwkikoku.pwkioku("b", enc.GetMD5Hash("x"), cop, "s", True)
            Assert.Equal("秘密", pwkikoku.pwkiokure("a", cop, "s"))
            Assert.Null(pwkikoku.pwkiokure("b", cop, "s"))
            Assert.Equal(enc.GetMD5Hash("x"), pwkikoku.pwkiokure("b", cop, "s", True))
            Assert.True(pwkikoku.pwkiokuch("b", cop, "s"))
            Assert.False(pwkikoku.pwkiokuch("b", cop, "s", True))
            ' True leaves hashed entries out of the list, so only "a" remains.
            Assert.Equal(New String() {"a"}, pwkikoku.pwkiokuls(cop, "s", True))

            Assert.True(pwkikoku.mpassset("secret", cop, "s"))
            ' Logs out after changing the master password, so reads without a login must fail.
            pwkikoku.mpoff()
            ' ログアウト中、誤ったパスワードでは何も読めない
            Assert.Null(pwkikoku.pwkiokure("a", cop, "s"))
            Assert.False(pwkikoku.mpassauth("wrong", cop, "s"))
            Assert.Null(pwkikoku.pwkiokure("a", cop, "s"))
            ' Deleting while logged out is refused, so the entry is still there afterwards.
            pwkikoku.pwkiokudel("a", cop, "s")
            Assert.True(pwkikoku.pwkiokuch("a", cop, "s"))
            ' mpassset is refused without a login.
            Assert.False(pwkikoku.mpassset("x", cop, "s"))
            Assert.True(pwkikoku.mpassauth("secret", cop, "s"))
            Assert.Equal("秘密", pwkikoku.pwkiokure("a", cop, "s"))
            ' The hashed entry survived the password change with its value unchanged.
            Assert.Equal(enc.GetMD5Hash("x"), pwkikoku.pwkiokure("b", cop, "s", True))
            pwkikoku.pwkiokudel("a", cop, "s")
            Assert.False(pwkikoku.pwkiokuch("a", cop, "s"))
        Finally
            ' The pwkikoku methods are shared, so logging out in Finally keeps login state from
            ' reaching other tests.
            pwkikoku.mpoff()
            Cleanup()
        End Try
    End Sub

    <Fact>
    Public Sub PwkikokuMigratesOldMd5Store()
        Try
            ' 旧形式: 検証値は MD5、値は DES で暗号化
            regtool.strregset("Software\" & cop & "\s\memo\set", "mpass", enc.GetMD5Hash("old"))
            regtool.strregset("Software\" & cop & "\s\memo", "akey", enc.EncryptString("古い値", enc.GetMD5Hash("old")))
            Assert.False(pwkikoku.mpassauth("wrong", cop, "s"))
            Assert.True(pwkikoku.mpassauth("old", cop, "s"))
            Assert.Equal("古い値", pwkikoku.pwkiokure("a", cop, "s"))
            pwkikoku.mpoff()
            ' A second login after mpoff must still work, so the first login left the store
            ' readable with the same password.
            Assert.True(pwkikoku.mpassauth("old", cop, "s"))
            Assert.Equal("古い値", pwkikoku.pwkiokure("a", cop, "s"))
        Finally
            pwkikoku.mpoff()
            Cleanup()
        End Try
    End Sub

    <Fact>
    Public Sub Pwkikoku2StoreChangeAndPlainMode()
        Try
            ' On a new store the constructor creates the set subkey with AESOK True and no
            ' verifier, so mpassauth below accepts "first".
            Dim st As New pwkikoku2(cop, "s")
            Assert.True(st.mpassauth("first"))
            st.pwkioku("a", "秘密")
            Assert.Equal("秘密", st.pwkiokure("a"))
            ' The raw registry value is AES output, not the plain text.
            Assert.NotEqual("秘密", regtool.strregread("Software\" & cop & "\s\memo", "akey"))
            Assert.True(st.mpassset("secret"))
            st.mpoff()
            Assert.Null(st.pwkiokure("a"))
            ' After mpassset the verifier is the double MD5 of "secret", so "first" no longer
            ' matches.
            Assert.False(st.mpassauth("first"))
            Assert.True(st.mpassauth("secret"))
            Assert.Equal(New String() {"a"}, st.pwkiokuls())
            ' 暗号化をやめると平文で保存され、ログインなしで読める
            st.Encx = False
            Assert.Equal("秘密", regtool.strregread("Software\" & cop & "\s\memo", "akey"))
            ' The new instance reads EncDat False, counts itself as logged in and reads without
            ' mpassauth.
            Dim st2 As New pwkikoku2(cop, "s")
            Assert.False(st2.Encx)
            Assert.Equal("秘密", st2.pwkiokure("a"))
            st2.pwkiokudel("a")
            Assert.False(st2.pwkiokuch("a"))
        Finally
            Cleanup()
        End Try
    End Sub

    <Fact>
    Public Sub Pwkikoku3StoreChangeMigrateAndLogout()
        Try
            ' Third argument is the subkey name, so this store lives under "s\sub".
            Dim st As New pwkikoku3(cop, "s", "sub")
            Assert.True(st.mpassauth("first"))
            st.pwkioku("a", "秘密")
            st.pwkioku("b", "hash", True)
            Assert.Equal("秘密", st.pwkiokure("a"))
            Assert.Null(st.pwkiokure("b"))
            Assert.Equal("hash", st.pwkiokure("b", True))
            Assert.Equal(New String() {"a"}, st.pwkiokuls(True))
            Assert.True(st.mpassset("secret"))
            st.mpoff()
            Assert.Null(st.pwkiokure("a"))
            ' mpassset is refused after logout.
            Assert.False(st.mpassset("x"))
            Assert.True(st.mpassauth("secret"))
            Assert.Equal("秘密", st.pwkiokure("a"))
            st.pwkiokudel("a")
            Assert.False(st.pwkiokuch("a"))
            ' Deleting "a" leaves the hashed entry "b" in place.
            Assert.True(st.pwkiokuch("b"))

            ' 旧形式 (MD5 の検証値, DES の値) からの移行
            regtool.strregset("Software\" & cop & "\s\old\set", "mpass", enc.GetMD5Hash("old"))
            ' AESOK is written as the string "False" to mark the store as not yet converted.
            regtool.strregset("Software\" & cop & "\s\old\set", "AESOK", "False")
            regtool.strregset("Software\" & cop & "\s\old", "ckey", enc.EncryptString("古い値", enc.GetMD5Hash("old")))
            Dim old As New pwkikoku3(cop, "s", "old")
            ' Logging in with the old password must convert the store, after which the old value
            ' reads back.
            Assert.True(old.mpassauth("old"))
            Assert.Equal("古い値", old.pwkiokure("c"))
        Finally
            Cleanup()
        End Try
    End Sub

    <Fact>
    Public Sub Pwkikoku3WrongPasswordRefusedAfterMpasssetOnOwnCompany()
        Try
            ' Only the company is given; the other path parts take the constructor defaults.
            Dim st As New pwkikoku3(cop)
            Assert.True(st.mpassauth("first"))
            st.pwkioku("a", "秘密")
            Assert.True(st.mpassset("secret"))
            st.mpoff()
            Assert.False(st.mpassauth("wrong"))
            Assert.Null(st.pwkiokure("a"))
            Assert.True(st.mpassauth("secret"))
            Assert.Equal("秘密", st.pwkiokure("a"))
        Finally
            Cleanup()
        End Try
    End Sub

    <Fact>
    Public Sub WtoolFixedKeyStore()
        Try
            ' wtool stores entries without any login; the raw registry value under "memory" must
            ' still differ from the plain text.
            wtool.pwkioku("a", "値", cop, "s")
            wtool.pwkioku("b", "hash", cop, "s", True)
            Assert.NotEqual("値", regtool.strregread("Software\" & cop & "\s\memory", "akey"))
            Assert.Equal("値", wtool.pwkiokure("a", cop, "s"))
            ' Asking for the hash of a plain entry returns the MD5 of its value.
            Assert.Equal(enc.GetMD5Hash("値"), wtool.pwkiokure("a", cop, "s", True))
            Assert.Null(wtool.pwkiokure("b", cop, "s"))
            Assert.Equal("hash", wtool.pwkiokure("b", cop, "s", True))
            Assert.True(wtool.pwkiokuch("b", cop, "s"))
            ' With notmd5 set, the hashed entry "b" is reported as missing.
            Assert.False(wtool.pwkiokuch("b", cop, "s", True))
            Assert.Equal(New String() {"a"}, wtool.pwkiokuls(cop, "s", True))
            wtool.pwkiokudel("a", cop, "s")
            Assert.False(wtool.pwkiokuch("a", cop, "s"))
            Assert.Null(wtool.pwkiokure("a", cop, "s"))
        Finally
            Cleanup()
        End Try
    End Sub

    <Fact>
    Public Sub ToolStripThemeIsSavedAndApplied()
        Try
            ' 一度読んだ後に保存したテーマも、同じプロセスの次の themel が読む
            wtool.themel(cop, "s")
            ' Saved theme 3 must load as System rendering with visual styles off.
            wtool.sevetheme(3, cop, "s")
            wtool.themel(cop, "s")
            Assert.Equal(ToolStripManagerRenderMode.System, ToolStripManager.RenderMode)
            Assert.False(ToolStripManager.VisualStylesEnabled)
            ' Theme 1 loads as Professional rendering with visual styles still off.
            wtool.sevetheme(1, cop, "s")
            wtool.themel(cop, "s")
            Assert.Equal(ToolStripManagerRenderMode.Professional, ToolStripManager.RenderMode)
            Assert.False(ToolStripManager.VisualStylesEnabled)
            ' settheme applies theme 2 directly, without saving, as System rendering with visual
            ' styles on.
            wtool.settheme(2)
            Assert.Equal(ToolStripManagerRenderMode.System, ToolStripManager.RenderMode)
            Assert.True(ToolStripManager.VisualStylesEnabled)
            ' vstx changes only the visual styles switch.
            wtool.vstx(False)
            Assert.False(ToolStripManager.VisualStylesEnabled)
        Finally
            ' 既定 (Th なし = 0): Professional, VisualStyles 有効
            wtool.themel(cop, "t")
            Assert.Equal(ToolStripManagerRenderMode.Professional, ToolStripManager.RenderMode)
            Assert.True(ToolStripManager.VisualStylesEnabled)
            Cleanup()
        End Try
    End Sub

    <Fact>
    Public Sub UninstallEntriesOfUserAndMachine()
        Const u As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall\"
        ' A user entry with a display name, a modify path, an uninstall string and a publisher.
        Dim cu As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey(u & cop)
        cu.SetValue("DisplayName", "ユーザーのソフト")
        cu.SetValue("ModifyPath", "modify.exe")
        cu.SetValue("UninstallString", "uninst.exe /u")
        cu.SetValue("Publisher", "会社")
        cu.Close()
        ' A machine entry with no display name, NoModify=1 and WindowsInstaller=1.
        Dim lm As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey(u & cop & "m")
        lm.SetValue("NoModify", 1)
        lm.SetValue("ModifyPath", "modify.exe")
        lm.SetValue("WindowsInstaller", 1)
        lm.SetValue("UninstallString", "msi")
        lm.Close()
        Try
            Dim l As String() = uninstalltools.uninstalllist()
            ' User entries must be listed before machine entries.
            Assert.True(Array.IndexOf(l, cop) < Array.IndexOf(l, cop & "m"))
            Assert.Contains(cop, l)
            Assert.Equal("ユーザーのソフト", uninstalltools.softname(cop))
            ' With no DisplayName, softname falls back to the key name; an unknown key gives
            ' Nothing.
            Assert.Equal(cop & "m", uninstalltools.softname(cop & "m"))
            Assert.Null(uninstalltools.softname(cop & "none"))
            Assert.Equal("modify.exe", uninstalltools.ModifyPath(cop))
            ' NoModify=1 hides the ModifyPath even though a value is stored.
            Assert.Null(uninstalltools.ModifyPath(cop & "m"))
            Assert.Equal("uninst.exe /u", uninstalltools.UninstallString(cop))
            ' WindowsInstaller=1 makes the command "MsiExec.exe /X" plus the key name, ignoring
            ' the stored "msi".
            Assert.Equal("MsiExec.exe /X" & cop & "m", uninstalltools.UninstallString(cop & "m"))
            Assert.Equal("会社", uninstalltools.sonota(cop, "Publisher"))
            Assert.Null(uninstalltools.sonota(cop & "m", "Publisher"))
        Finally
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree(u & cop, False)
            My.Computer.Registry.LocalMachine.DeleteSubKeyTree(u & cop & "m", False)
        End Try
    End Sub
End Class

Public Class SystemTests
    <Fact>
    Public Sub AdminRightsAndElevatedStart()
        ' IsAdmin must be True exactly when the current user is root.
        Assert.Equal(Environment.UserName = "root", wtool.IsAdmin())
        Dim dir As String = System.IO.Path.GetTempPath()
        Assert.True(wtool.StartAdmin("/bin/true", dir, ""))
        Assert.True(wtool.StartAdmin("/bin/true"))
        ' StartAdmin2 returns the Process, so the exit code 3 set by sh can be read after
        ' WaitForExit.
        Dim p As Process = wtool.StartAdmin2("/bin/sh", dir, "-c ""exit 3""")
        Assert.NotNull(p)
        p.WaitForExit()
        Assert.Equal(3, p.ExitCode)
        p = wtool.StartAdmin2("/bin/true", dir)
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
    End Sub

    <Fact>
    Public Sub BitnessFollowsPointerSize()
        Assert.Equal(Environment.Is64BitProcess, wtool.Check64bit())
        ' Checkbit must equal the pointer size in bits, e.g. 8 bytes gives 64.
        Assert.Equal(IntPtr.Size * 8, wtool.Checkbit())
    End Sub
End Class
