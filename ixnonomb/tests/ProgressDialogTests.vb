''' <summary>
''' Checks that ProgressDialog shows values set both before and after Show, and that Close disposes
''' its form and does nothing when repeated or when the dialog was never shown. The form is looked
''' up by its name, and its controls are read only through Invoke.
''' </summary>
Public Class ProgressDialogTests
    <Fact>
    Public Sub ShowsMessageAndValueThenCloses()
        Dim pd As New ProgressDialog
        ' Show の前に設定した値を表示する
        pd.Title = "コピー"
        pd.Message = "準備しています"
        pd.Maximum = 200
        pd.Value = 150
        pd.PbMuq = False
        pd.Show()
        ' Last picks the newest form named progress.
        Dim f As Form = Application.OpenForms.Cast(Of Form).Last(Function(x) x.Name = "progress")
        ' Invoke reads the controls on the thread that owns the form.
        Dim shownNow = Function() CType(f.Invoke(New Func(Of String())(Function()
                                                                           Dim pb As ProgressBar = CType(Ui.Find(f, "progressBar1"), ProgressBar)
                                                                           Return New String() {f.Text, Ui.Find(f, "label1").Text, pb.Maximum.ToString(), pb.Value.ToString(), pb.Style.ToString()}
                                                                       End Function)), String())
        Assert.Equal(New String() {"コピー", "準備しています", "200", "150", "Continuous"}, shownNow())
        pd.Message = "処理しています"
        pd.Value = 40
        Assert.Equal(New String() {"コピー", "処理しています", "200", "40", "Continuous"}, shownNow())
        Assert.False(pd.Closing)

        pd.Close()
        Assert.True(pd.Closing)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' Disposal can lag behind Close, so this polls every 50 ms for up to 10 seconds.
        While Not f.IsDisposed AndAlso sw.ElapsedMilliseconds < 10000
            Threading.Thread.Sleep(50)
        End While
        Assert.True(f.IsDisposed)
        ' A second Close does nothing, nor does Dispose after Close.
        pd.Close()
        pd.Dispose()
        Assert.False(pd.Canceled)
    End Sub

    <Fact>
    Public Sub CloseOnANeverShownDialogDoesNothing()
        Dim pd As New ProgressDialog
        ' With no form shown, Close must leave Closing False.
        pd.Close()
        Assert.False(pd.Closing)
    End Sub
End Class
