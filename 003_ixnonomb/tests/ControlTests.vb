Public Class ControlTests
    <Fact>
    Public Sub ExtendedControlsShowWithTheirWindowsOptions()
        Using f As New Form, cb As New ComboBoxEx, bx As New buttonex, pb As New ProgressBarEx
            cb.CueBanner = "検索語を入力"
            bx.Text = "実行"
            bx.Usenote = True
            bx.Note = "説明"
            bx.SplitButton = True
            bx.ShiledShow = True
            pb.UseSmoothReverse = True
            pb.UseHen = True
            pb.State = BarState.Paused
            f.Controls.AddRange(New Control() {cb, bx, pb})
            f.Show()
            pb.Value = 40
            cb.DropDownStyle = ComboBoxStyle.DropDownList
            Application.DoEvents()
            ' A new style makes a new handle; the cue banner is kept for it.
            Assert.Equal("検索語を入力", cb.CueBanner)
            Assert.Equal(40, pb.Value)
            Assert.Equal("説明", bx.Note)
            Assert.Equal(BarState.Paused, pb.State)
            pb.State = BarState.Error
            Assert.Equal(BarState.Error, pb.State)
            Assert.True(bx.Visible And pb.Visible)
        End Using
    End Sub
End Class
