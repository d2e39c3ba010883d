Public Class ProgressDialogTests
    <Fact>
    Public Sub ShowsMessageAndValueThenCloses()
        Dim pd As New ProgressDialog
        pd.PbMuq = False
        pd.Show()
        pd.Message = "処理しています"
        pd.Value = 40
        Dim f As Form = Application.OpenForms.Cast(Of Form).Last(Function(x) x.Name = "progress")
        Dim shown As String() = CType(f.Invoke(New Func(Of String())(Function() New String() {Ui.Find(f, "label1").Text, CType(Ui.Find(f, "progressBar1"), ProgressBar).Value.ToString()})), String())
        Assert.Equal(New String() {"処理しています", "40"}, shown)
        Assert.False(pd.Closing)

        pd.Close()
        Assert.True(pd.Closing)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not f.IsDisposed AndAlso sw.ElapsedMilliseconds < 10000
            Threading.Thread.Sleep(50)
        End While
        Assert.True(f.IsDisposed)
        ' A second Close does nothing.
        pd.Close()
        Assert.False(pd.Canceled)
    End Sub

    <Fact>
    Public Sub CloseOnANeverShownDialogDoesNothing()
        Dim pd As New ProgressDialog
        pd.Close()
        Assert.False(pd.Closing)
    End Sub
End Class
