Imports Xunit

Public Class RSATests
    <Fact>
    Public Sub ExecComputesModularPower()
        Assert.Equal(CLng(445), RSA.exec(497, 13, 4))
    End Sub
End Class
