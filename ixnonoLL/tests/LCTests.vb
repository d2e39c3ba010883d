''' <summary>
''' Tests LCS and LCS2 against keys that are well formed but that the decoder refuses, and against
''' malformed keys. They also check the key scrambling round trips, the day-serial helpers of LC,
''' the order in which Today picks its date, and LKConvert's digit form with its group check. Each
''' test builds its own objects, so no state is shared between tests.
''' </summary>
Public Class LCTests
    ' 書式の検査を通り、ネイティブのデコーダまで届く鍵。デコーダの代役はどの鍵も拒否します。
    Const Key5 As String = "12345-QWERT-YUPAS-DFGHJ-KLXCV"
    Const Key6 As String = "123456-QWERTY-UPASDF-GHJKLX-CVNM01-234567"

    <Fact>
    Public Sub DecoderRefusesEveryKey()
        Dim lc As New LCS
        Dim x, z As Integer
        Dim exp As Date = #1/2/2003#
        ' On a refused key both ByRef integers come back as -1, while the ByRef date keeps the
        ' value passed in.
        Assert.Equal(-1, lc.checkkyoutukeysys(Key5.Split("-"c), New Integer() {Integer.MaxValue}, New Boolean() {True}, New Integer() {Integer.MaxValue}, z, x, exp, True, False, False))
        Assert.Equal(-1, x)
        Assert.Equal(-1, z)
        Assert.Equal(#1/2/2003#, exp)
        Assert.Equal(-1, lc.checkkyoutukeysys(Key5.Split("-"c)))
        Assert.Equal(-1, lc.checkkyoutukeysys(Key5.Split("-"c), x, z, exp, False))
        ' Refused keys leave Version at 0.
        Assert.Equal(0, lc.Version)

        Dim lc2 As New LCS2
        Assert.Equal(-1, lc2.checkkyoutukeysys(Key6.Split("-"c)))
        Assert.Equal(-1, lc2.checkkyoutukeysys(Key6.Split("-"c), x, z, exp, False))
        Assert.Equal(0, lc2.Version)
    End Sub

    <Fact>
    Public Sub MalformedKeysAreRefusedBeforeDecoding()
        Dim lc As New LCS
        Dim x, z As Integer
        Dim exp As Date
        ' The first key has too few groups and the second has a last group one character short.
        ' Both are refused and set the output to -1.
        For Each k As String In New String() {"12345-QWERT-YUPAS-DFGHJ", "12345-QWERT-YUPAS-DFGHJ-KLXC"}
            Assert.Equal(-1, lc.checkkyoutukeysys(k.Split("-"c), x, z, exp, False))
            Assert.Equal(-1, x)
        Next
        Assert.Equal(-1, New LCS2().checkkyoutukeysys(Key5.Split("-"c)))
    End Sub

    <Fact>
    Public Sub ScramblingRoundTrips()
        Dim lc As New LCS
        Dim k As String = "M0NCV-XWERT-YUPAS-DFGHJ-KL789"
        ' This transposes the 5x5 grid. Output group n is the nth character of each input group,
        ' so group one is M,X,Y,D,K. That is why applying it twice gives back the input.
        Assert.Equal("MXYDK-0WUFL-NEPG7-CRAH8-VTSJ9", lc.idnarabikae(k))
        Assert.Equal(k, lc.idnarabikae(lc.idnarabikae(k)))
        Dim e As String = lc.idenc(k)
        Assert.NotEqual(k, e)
        ' Index 7 is the W of the second group, and idenc leaves it unchanged.
        Assert.Equal("W", e.Substring(7, 1))
        Assert.Equal(k, lc.iddec(e))

        Dim lc2 As New LCS2
        Assert.Equal(Key6, lc2.idnarabikae(lc2.idnarabikae(Key6)))
        Assert.Equal(Key6, lc2.iddec(lc2.idenc(Key6)))
        Assert.NotEqual(Key6, lc2.idenc(Key6))
    End Sub

    <Fact>
    Public Sub DaySerialsRoundTripIncludingLeapDays()
        ' Serials count days from 1 Jan of year 1, as the loop below checks. 2000 years of 365
        ' days plus 485 leap days gives 730485. March starts at 60 in 2000, a leap year, but at 59
        ' in 2100, which is not. So 730485 + 59 = 730544.
        Assert.Equal(730485, LC.y2dx(2001))
        Assert.Equal(60, LC.m2dx(3, 2000))
        Assert.Equal(59, LC.m2dx(3, 2100))
        Assert.Equal(730544, LC.yymmdd(2001, 3, 1))
        Assert.Equal(#2/29/2000#, LC.d2yymmdd(LC.yymmdd(2000, 2, 29)))
        Dim d As Date = #1/1/1990#
        ' The range includes 2000, which is a leap year, and 2100, which is not.
        While d <= #12/31/2110#
            Dim n As Integer = LC.yymmdd(d)
            Assert.Equal((d - New Date(1, 1, 1)).Days, n)
            Assert.Equal(d, LC.d2yymmdd(n))
            d = d.AddDays(1)
        End While
    End Sub

    <Fact>
    Public Sub TodayTakesOverrideThenTrustedTimeThenLocalDate()
        Dim lc As New LCS
        Assert.Equal(Date.Today, lc.Today)
        lc.Tt = New TrustedTime
        Assert.Equal(Date.Today, lc.Today)
        ' An assigned date wins over both the TrustedTime and the local date.
        lc.Today = #2/29/2032#
        Assert.Equal(#2/29/2032#, lc.Today)
    End Sub

    <Fact>
    Public Sub LKConvertRoundTripsAndFindsSpoiltGroup()
        Dim k As String = "M0NCV-XWERT-YUPAS-DFGHJ-KL789"
        Dim c As String = LKConvert.HenkanDec(k)
        ' HenkanDec gives eight groups of six digits, and HenkanStr turns them back into the key.
        Assert.Matches("^([0-9]{6}-){7}[0-9]{6}$", c)
        Assert.Equal(0, LKConvert.ChkDetChk(c))
        Assert.Equal(k, LKConvert.HenkanStr(c))

        Dim g() As String = c.Split("-"c)
        ' Adding one modulo 10 always changes the last digit of the third group, including a 9,
        ' which becomes 0. ChkDetChk then reports that group by its 1-based number, 3.
        g(2) = g(2).Substring(0, 5) & CStr((CInt(g(2).Substring(5)) + 1) Mod 10)
        Assert.Equal(3, LKConvert.ChkDetChk(String.Join("-", g)))
    End Sub
End Class
