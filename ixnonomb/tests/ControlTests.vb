''' <summary>
''' Smoke tests for the extended controls ComboBoxEx, buttonex and ProgressBarEx, and for the split
''' button's drop-down event. The first test sets Windows-specific options before the form is shown,
''' changes a value and the combo box style after the handles exist, and pumps the message queue
''' with Application.DoEvents. It then checks that each property still reads back what was set. The
''' second test derives ArrowButton from buttonex only to reach the protected WndProc. It builds an
''' NMHDR in unmanaged memory with Marshal, sends it as the reflected notification, frees it in
''' Finally and counts how often DropdownButtonClick is raised.
''' </summary>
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
            ' Lets the queued messages from Show and the style change run before anything is read
            ' back.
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

    ''' <summary>Hands the control a message as Windows would.</summary>
    Private Class ArrowButton
        Inherits buttonex
        Public Sub Send(ByVal msg As Integer, ByVal lParam As IntPtr)
            WndProc(Message.Create(Handle, msg, IntPtr.Zero, lParam))
        End Sub
    End Class

    ''' <summary>
    ''' Pointer-sized fields give the native header layout in both 32- and 64-bit processes, so
    ''' StructureToPtr writes what the control reads.
    ''' </summary>
    Private Structure NMHDR
        Dim hwndFrom As IntPtr
        Dim idFrom As UIntPtr
        Dim code As Integer
    End Structure

    <Fact>
    Public Sub SplitButtonArrowRaisesDropdownButtonClick()
        Using f As New Form, bx As New ArrowButton
            f.Controls.Add(bx)
            f.Show()
            Dim clicks As Integer = 0
            AddHandler bx.DropdownButtonClick, Sub(s, e) clicks += 1
            ' The reflected notification of a click on the arrow (BCN_DROPDOWN).
            Dim nm As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(Runtime.InteropServices.Marshal.SizeOf(GetType(NMHDR)))
            Try
                Runtime.InteropServices.Marshal.StructureToPtr(New NMHDR With {.hwndFrom = bx.Handle, .code = -1248}, nm, False)
                bx.Send(&H204E, nm)
            Finally
                Runtime.InteropServices.Marshal.FreeHGlobal(nm)
            End Try
            Assert.Equal(1, clicks)
        End Using
    End Sub
End Class
