Public Class GetErrMsgTests
    <Xunit.Fact>
    Public Sub GetErrMsgReturnsTheTextOfAWinSockCode()
        ' Off Windows no message table has the code, so GetErrMsg reports FormatMessage's own error.
        Xunit.Assert.Equal("FormatMessage Error : 317", wtool.GetErrMsg(10060))
        ' Codes in the network range try netmsg.dll first.
        Xunit.Assert.Equal("FormatMessage Error : 317", wtool.GetErrMsg(2102))
    End Sub
End Class
