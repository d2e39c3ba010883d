''' <summary>
''' Drives a modal dialog from a test: a WinForms timer on the test thread waits for the named
''' form to be shown, then runs the action on it once.
''' </summary>
Friend Module Ui
    Friend Function WhenShown(ByVal name As String, ByVal act As Action(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.Name = name AndAlso f.Visible Then
                                       t.Stop()
                                       act(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Friend Function Find(ByVal f As Control, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Friend Sub Click(ByVal f As Control, ByVal name As String)
        CType(Find(f, name), Button).PerformClick()
    End Sub
End Module
