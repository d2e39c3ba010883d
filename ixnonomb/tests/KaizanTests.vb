''' <summary>
''' Signs a temporary file with one key pair and checks how sharedclass.kaizanCwb and kaizanCwb512
''' react when the file is unchanged, altered, or signed again while the warning is open. The shared
''' constructor creates the key pair once, through ByRef into the ReadOnly fields, which is allowed
''' only there. Each test registers a hook for the kaizanW dialog and deletes its files in Finally.
''' </summary>
Public Class KaizanTests
    Private Shared ReadOnly pub As String
    Private Shared ReadOnly pri As String

    Shared Sub New()
        ixnono.enc.CreateKeys(pub, pri)
    End Sub

    Private Shared Function NewFile() As String
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "署名するデータ")
        Return file
    End Function

    Private Shared Sub DeleteFile(ByVal file As String)
        ' Also removes any .dsd and .dsd512 file beside the data file, so no signature outlives
        ' its test.
        For Each p As String In {file, file & ".dsd", file & ".dsd512"}
            If IO.File.Exists(p) Then IO.File.Delete(p)
        Next
    End Sub

    <Fact>
    Public Sub SignedFilePassesWithoutDialog()
        Dim file As String = NewFile()
        Try
            ixnono.enc.kaizanW(file, pri)
            Dim dialogShown As Boolean = False
            Using Ui.WhenShown("kaizanW", Sub(f)
                                              dialogShown = True
                                              Ui.Click(f, "button3")
                                          End Sub)
                Assert.True(sharedclass.kaizanCwb(file, pub))
            End Using
            ' The hook would have set dialogShown, so False proves the check passed without the
            ' warning being shown.
            Assert.False(dialogShown)
        Finally
            DeleteFile(file)
        End Try
    End Sub

    <Fact>
    Public Sub ChangedFileShowsWarningAndCancelGivesFalse()
        Dim file As String = NewFile()
        Try
            ixnono.enc.kaizanW(file, pri)
            IO.File.AppendAllText(file, "改ざん")
            Dim texts As String = Nothing
            Using Ui.WhenShown("kaizanW", Sub(f)
                                              texts = Ui.Find(f, "label2").Text & "|" & Ui.Find(f, "label3").Text & "|" & Ui.Find(f, "label3").Visible.ToString()
                                              Ui.Click(f, "button3")
                                          End Sub)
                Assert.False(sharedclass.kaizanCwb(file, pub, "AB12CD"))
            End Using
            ' label3 is visible because the key hash passed in is not empty.
            Assert.Equal(file & "|鍵のハッシュ: AB12CD|True", texts)
        Finally
            DeleteFile(file)
        End Try
    End Sub

    <Fact>
    Public Sub RetryPassesOnceTheFileIsSignedAgain()
        Dim file As String = NewFile()
        Try
            ixnono.enc.kaizanW512(file, pri)
            IO.File.AppendAllText(file, "変更")
            Dim openAfterFirstRetry As Boolean = False
            Using Ui.WhenShown("kaizanW", Sub(f)
                                              ' Still changed: the dialog stays open.
                                              Ui.Click(f, "button1")
                                              ' The first retry fails on the still-changed file,
                                              ' so the form must still be visible here.
                                              openAfterFirstRetry = f.Visible
                                              ' Signing again with the same key makes the next
                                              ' retry succeed, close the dialog with Ignore, and
                                              ' kaizanCwb512 reports True.
                                              ixnono.enc.kaizanW512(file, pri)
                                              Ui.Click(f, "button1")
                                          End Sub)
                Assert.True(sharedclass.kaizanCwb512(file, pub))
            End Using
            Assert.True(openAfterFirstRetry)
        Finally
            DeleteFile(file)
        End Try
    End Sub
End Class
