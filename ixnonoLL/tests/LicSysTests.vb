''' <summary>
''' Tests LicSys over a registry store unique to each test instance. Keys are stored directly
''' through pwkikoku2, and CountingLCS records which keys LicSys hands to the decoder. Blacklist
''' files are written beside the application and signed with a fresh RSA key, then loaded to see
''' which stored keys are decoded again. Dispose removes the registry tree and every written file.
''' </summary>
Public Class LicSysTests
    Implements IDisposable

    ' 書式は正しくてもデコーダの代役が拒否する鍵。Key1 の O は 0 と読まれます。
    Const Key1 As String = "1O345-QWERT-YUPAS-DFGHJ-KLXCV"
    Const Key2 As String = "54321-TREWQ-SAPUY-JHGFD-VCXLK"

    ''' <summary>
    ''' The GUID keeps each instance's registry tree apart, so tests cannot see each other's stored
    ''' keys.
    ''' </summary>
    Private ReadOnly cop As String = "ixnonoLLtest" & Guid.NewGuid().ToString("N")
    Private ReadOnly files As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\" & cop, False)
        For Each f As String In files
            IO.File.Delete(f)
            ' The .dsd file beside each list is removed as well.
            IO.File.Delete(f & ".dsd")
        Next
    End Sub

    ' デコードを頼まれた鍵を記録する LCS。結果は LCS のまま (拒否) です。
    Private Class CountingLCS
        Inherits LCS
        Public Decoded As New List(Of String)
        Public Overrides Function checkkyoutukeysys(ByVal a() As String, ByVal x() As Integer, ByVal y() As Boolean, ByVal z() As Integer, ByRef TasuID As Integer, ByRef KakeID As Integer, ByRef expdate As Date, Optional ByVal chkd As Boolean = False, Optional ByVal deconly As Boolean = False, Optional ByVal expchk As Boolean = False) As Integer
            Decoded.Add(String.Join("-", a))
            ' The key is recorded before the base call, so refused keys are counted too.
            Return MyBase.checkkyoutukeysys(a, x, y, z, TasuID, KakeID, expdate, chkd, deconly, expchk)
        End Function
    End Class

    Private Function StoredNames() As String()
        ' This uses the same company, product and subkey names that NewLicSys passes to LicSys.
        Dim st As New Global.ixnono.LL.pwkikoku2(cop, "soft", "lic")
        st.mpassauth("")
        Dim names() As String = st.pwkiokuls()
        st.mpoff()
        Return names
    End Function

    Private Sub StoreKeys(ParamArray keys() As String)
        Dim st As New Global.ixnono.LL.pwkikoku2(cop, "soft", "lic")
        st.mpassauth("")
        For Each k As String In keys
            ' Each key is stored under its own text as both name and value.
            st.pwkioku(k, k)
        Next
        st.mpoff()
    End Sub

    Private Function NewLicSys(ByVal lc As LC) As LicSys
        ' The LC given here replaces the decoder LicSys would otherwise use.
        Return New LicSys("soft", cop, "lic", New Integer() {1}, New Boolean() {True}, New Integer() {3}, True, lc)
    End Function

    Private Function BlackList(ByVal lines As String, ByVal prik As String) As String
        ' files.Count makes every list name in one test unique. Only the bare name is returned.
        Dim name As String = cop & files.Count & ".lst"
        Dim path As String = IO.Path.Combine(My.Application.Info.DirectoryPath, name)
        files.Add(path)
        IO.File.WriteAllText(path, lines)
        If prik <> "" Then
            ' Signing happens only when a private key is given; an empty prik leaves the list
            ' unsigned.
            enc.kaizanW(path, prik)
        End If
        Return name
    End Function

    <Fact>
    Public Sub RefusedKeyIsNeitherAllowedNorStored()
        Dim ls As New LicSys("soft", cop, "lic", New Integer() {1}, New Boolean() {True}, New Integer() {3})
        Dim x, z As Integer
        Dim exp As Date
        Assert.Equal(-1, ls.RegID(Key2))
        Assert.Equal(-1, ls.AllowKey(Key2, x, z, exp))
        Assert.False(ls.CheckDec(Key2))
        Assert.Empty(ls.LicDats)
        ' Nothing was stored, so pwkiokuls returns Nothing rather than an empty array.
        Assert.Null(StoredNames())
        Assert.False(ls.CheckX(1, True))
        Assert.Equal(0, ls.SumZ(1, True))
        Assert.Equal(-1, ls.MaxZ(1, True))
        Assert.Null(ls.LicRegChk2(1, 1, -1, Date.MaxValue))
    End Sub

    <Fact>
    Public Sub RegisterWithRefusedKeysLoadsEmptyAndKeepsThem()
        StoreKeys(Key1, Key2, "garbage")
        Dim lc As New CountingLCS
        Dim ls As LicSys = NewLicSys(lc)
        Assert.Empty(ls.LicDats)
        Assert.Empty(ls.Liclist)
        ' Building LicSys decodes every stored key once, including "garbage".
        Assert.Equal(3, lc.Decoded.Count)
        ls.deleteID("no-such-key")
        ' Refused keys stay in the registry, and deleting an unknown name removes nothing.
        Assert.Equal(3, StoredNames().Length)
    End Sub

    <Fact>
    Public Sub BlackListSignedUnsignedAndMalformed()
        StoreKeys(Key1, Key2)
        Dim pub As String, prik As String
        Using rsa As New Security.Cryptography.RSACryptoServiceProvider(1024)
            pub = rsa.ToXmlString(False)
            prik = rsa.ToXmlString(True)
        End Using
        Dim lc As New CountingLCS
        Dim ls As LicSys = NewLicSys(lc)
        ' Genlc gives the number that identifies this key in a blacklist line of the form
        ' number,reason.
        Dim listed As Integer = ls.Genlc(Key1.Replace("O"c, "0"c))
        Assert.InRange(listed, 0, Integer.MaxValue)

        ' 署名済みのリストに載った鍵はデコードされません。
        Dim good As String = BlackList(listed & ",1" & vbCrLf, prik)
        lc.Decoded.Clear()
        ls.LoadBKList(good, pub)
        ' Only Key2 reaches the decoder, because Key1 is on the signed list.
        Assert.Equal(New String() {Key2}, lc.Decoded.ToArray())

        ' 署名のないリスト、数でない行、既定の公開鍵では合わない署名: どの鍵も通しません。
        For Each bad As String In New String() {BlackList(listed & ",1", ""), BlackList("x,1", prik)}
            lc.Decoded.Clear()
            ls.LoadBKList(bad, pub)
            Assert.Empty(lc.Decoded)
        Next
        lc.Decoded.Clear()
        ' Without the matching public key the signature fails, and no key is decoded.
        ls.LoadBKList(good, "")
        Assert.Empty(lc.Decoded)
    End Sub

    <Fact>
    Public Sub GoodBlackListAfterFailedOneReloadsKeys()
        StoreKeys(Key2)
        Dim pub As String, prik As String
        Using rsa As New Security.Cryptography.RSACryptoServiceProvider(1024)
            pub = rsa.ToXmlString(False)
            prik = rsa.ToXmlString(True)
        End Using
        Dim lc As New CountingLCS
        Dim ls As LicSys = NewLicSys(lc)
        ls.LoadBKList(BlackList("1,1", ""), pub)
        lc.Decoded.Clear()
        ' A failed load does not block a later good one, which decodes the stored key again.
        ls.LoadBKList(BlackList("1,1", prik), pub)
        Assert.Equal(New String() {Key2}, lc.Decoded.ToArray())
    End Sub

    <Fact>
    Public Sub BkMsgShowReadsReasonsFromLicmsgFile()
        Dim ls As LicSys = NewLicSys(New LCS)
        Dim defaultMsg As String = ls.bkMsgShow(0)
        ' With no message file, a reason without its own text gets the default message with the
        ' number in brackets.
        Assert.Equal(defaultMsg & "(7)", ls.bkMsgShow(7))
        Assert.NotEqual(defaultMsg, ls.bkMsgShow(1))

        Dim msg As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "licmsg" & Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName & ".msg")
        files.Add(msg)
        IO.File.WriteAllLines(msg, New String() {"無効です。", "流出した鍵です。", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "署名がありません。", "理由があり無効です。"})
        ' Loading a list, even one that does not exist, picks up the message file.
        ls.LoadBKList("nolist.lst", "")
        Assert.Equal("流出した鍵です。", ls.bkMsgShow(1))
        Assert.Equal("無効です。(7)", ls.bkMsgShow(7))
        Assert.Equal("署名がありません。", ls.bkMsgShow(31))
    End Sub
End Class
