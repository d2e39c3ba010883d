''' <summary>
''' Checks that TrustedTime follows the local clock to within five seconds. It also exercises
''' pwkikoku2's whole cycle: storing plain and hash-only entries, changing the password, deleting
''' entries and logging in again. Finally it covers migrating an old-format store on login. Each
''' registry test works under its own GUID-named key and deletes it in Finally.
''' </summary>
Public Class UtilTests
    <Fact>
    Public Sub TrustedTimeFollowsLocalClock()
        Dim tt As New TrustedTime
        Assert.False(tt.TrustedProblem)
        Assert.Equal(DateTime.Today, tt.Today)
        Assert.InRange(tt.Now, DateTime.Now.AddSeconds(-5), DateTime.Now.AddSeconds(5))
        Assert.InRange(tt.UTCNow, DateTime.UtcNow.AddSeconds(-5), DateTime.UtcNow.AddSeconds(5))
        Assert.InRange(util.TrustedTime_tmpFile(), DateTime.Now.AddSeconds(-5), DateTime.Now.AddSeconds(5))
        Assert.True(New TrustedTime(True).TrustedProblem)
    End Sub

    <Fact>
    Public Sub Pwkikoku2StoresReadsListsAndChangesPassword()
        Dim cop As String = "ixnonoLLtest" & Guid.NewGuid().ToString("N")
        Try
            Dim st As New Global.ixnono.LL.pwkikoku2(cop, "soft", "memo")
            ' A new store has no "set" subkey, so any password is accepted.
            Assert.True(st.mpassauth("pw"))
            st.pwkioku("a", "秘密")
            st.pwkioku("b", "hash", True)
            Assert.Equal("秘密", st.pwkiokure("a"))
            ' "b" was stored as hash-only, so only a read with retmd5 returns it. It is also left
            ' out of pwkiokuls(True) and fails pwkiokuch with notmd5.
            Assert.Null(st.pwkiokure("b"))
            Assert.Equal("hash", st.pwkiokure("b", True))
            Assert.Equal(New String() {"a"}, st.pwkiokuls(True))
            Assert.True(st.pwkiokuch("b"))
            Assert.False(st.pwkiokuch("b", True))

            st.pwkioku("c", "別", False, "other")
            Assert.True(st.mpassset("new"))
            ' 今のパスワードで読めない値は、変更で消えずにそのまま残る
            Assert.Equal("別", st.pwkiokure("c", False, "other"))
            st.pwkiokudel("c")
            st.mpoff()
            Assert.Null(st.pwkiokure("a"))
            ' After mpassset the old password no longer matches the stored hash.
            Assert.False(st.mpassauth("pw"))
            Assert.True(st.mpassauth("new"))
            Assert.Equal("秘密", st.pwkiokure("a"))
            st.pwkiokudel("a")
            Assert.False(st.pwkiokuch("a"))
            Assert.Equal(New String() {"b"}, st.pwkiokuls())
        Finally
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\" & cop, False)
        End Try
    End Sub

    <Fact>
    Public Sub Pwkikoku2MigratesOldDesStoreOnLogin()
        Dim cop As String = "ixnonoLLtest" & Guid.NewGuid().ToString("N")
        Try
            Using k As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\" & cop & "\soft\memo")
                ' This builds the old format: the value is written with the aes flag False, mpass
                ' is a single MD5 and AESOK is absent. mpassauth therefore hands the login to
                ' henkan.
                k.SetValue("akey", enc.EncryptString("古い値", enc.GetMD5Hash("pw"), False))
                k.SetValue("aenc", False)
                k.CreateSubKey("set").SetValue("mpass", enc.GetMD5Hash("pw"))
            End Using
            Dim st As New Global.ixnono.LL.pwkikoku2(cop, "soft", "memo")
            Assert.False(st.mpassauth("wrong"))
            Assert.True(st.mpassauth("pw"))
            Assert.Equal("古い値", st.pwkiokure("a"))
            ' A retmd5 read of a plain entry returns the MD5 of its text.
            Assert.Equal(enc.GetMD5Hash("古い値"), st.pwkiokure("a", True))
        Finally
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\" & cop, False)
        End Try
    End Sub
End Class
