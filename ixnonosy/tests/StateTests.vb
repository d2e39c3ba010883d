''' <summary>
''' regwid's stored state: integer settings, periods, the evaluation days, and the registration that
''' wridat writes and LicCheck reads back. No test makes an ID that the checks accept; the
''' registration values are set on the fields directly.
''' </summary>
Public Class StateTests

    Private Shared Sub SetField(ByVal rw As regwid, ByVal name As String, ByVal value As Object)
        GetType(regwid).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(rw, value)
    End Sub

    Private Shared Function GetField(ByVal rw As regwid, ByVal name As String) As Object
        Return GetType(regwid).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(rw)
    End Function

    <Xunit.Fact>
    Public Sub KaisetKs_RoundTripPlainAndMachineForm()
        Using h As New TestHost(withSuite:=True)
            Dim rw As regwid = h.Rw
            Xunit.Assert.Equal(-7, rw.kaiset("st_n", -7, False, False))
            Xunit.Assert.Equal(-7, rw.kaiset(True, "st_n", -7, False, False))
            ' With the suite product current, the plain form follows it and the machine form stays on the primary.
            rw.sndid = True
            rw.ks("st_n", 11, False, False)
            rw.ks(True, "st_n", 22, False, False)
            Xunit.Assert.Equal(11, rw.kaiset("st_n", 0, False, False))
            Xunit.Assert.Equal(22, rw.kaiset(True, "st_n", 0, False, False))
            rw.sndid = False
            Xunit.Assert.Equal(22, rw.kaiset("st_n", 0, False, False))
            ' kaiseM goes to the machine hive, where LicCheck reads rndk, and not to the user's.
            rw.ks("st_m", 33, False, True)
            Xunit.Assert.Equal(33, rw.kaiset("st_m", 0, False, True))
            Xunit.Assert.Equal(0, rw.kaiset("st_m", 0, False, False))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Nisus_RoundTripAndRunOut()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Xunit.Assert.Equal(99, rw.nisus("st_d", 99, False))
            rw.nisua("st_d", 10)
            Xunit.Assert.Equal(10, rw.nisus("st_d", -1, True))
            rw.nisua("st_d", -2)
            Xunit.Assert.Equal(-2, rw.nisus("st_d", 0, True))
            Xunit.Assert.Equal(0, rw.nisus("st_d", 5, False))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub EvalDateSeter_FollowsStoredDays()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            ' No evaluation period in use and none stored.
            Xunit.Assert.False(rw.EvalDateSeter())
            rw.nisua("EValDay", 5)
            Xunit.Assert.True(rw.EvalDateSeter())
            Xunit.Assert.True(rw.EvalDateSeter())
            rw.nisua("EValDay", 0)
            Xunit.Assert.False(rw.EvalDateSeter())
            ' An evaluation ID whose days have run out makes the program expired and unregistered.
            SetField(rw, "m_UseEvalKey", True)
            SetField(rw, "m_UseingEvalDate", 30)
            SetField(rw, "reged", True)
            Xunit.Assert.True(rw.Exped)
            Xunit.Assert.False(rw.regok)
            ' An unlimited evaluation never runs out.
            SetField(rw, "m_UseingEvalDate", 999999)
            Xunit.Assert.True(rw.EvalDateSeter())
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Wridat_IsReadBackByLicCheck()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Dim earlier As regwid = h.Another()
            SetField(rw, "editon", 2)
            SetField(rw, "lcode", "12345")
            SetField(rw, "proc", "AB-CD-EF-GH")
            SetField(rw, "_randomKey", "4321")
            rw.wridat()

            Dim later As regwid = h.Another()
            Xunit.Assert.Equal(2, later.Rank)
            Xunit.Assert.Equal("12345", later.lcodex)
            Xunit.Assert.Equal("AB-CD-EF-GH", later.codex)
            Xunit.Assert.False(later.regok)
            Xunit.Assert.Equal(4321, later.kaiset("rndk", -1, False, True))

            ' A program that started before the write reloads through RevCheck.
            Xunit.Assert.Equal(0, earlier.Rank)
            earlier.RevCheck()
            Xunit.Assert.Equal(2, earlier.Rank)
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Iddel_ClearsTheStoredRegistration()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            SetField(rw, "editon", 3)
            SetField(rw, "proid", "stored-id")
            rw.wridat()
            rw.iddel()

            Dim later As regwid = h.Another()
            Xunit.Assert.Equal(0, later.Rank)
            Xunit.Assert.False(later.regok)
            Xunit.Assert.Equal("", CStr(GetField(later, "proid")))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Wriid_RefusedIdWritesNothing()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Xunit.Assert.False(rw.wriid("XXXXX-XXXXX-XXXXX-XXXXX-XXXXX"))
            Xunit.Assert.False(rw.regok)
            Xunit.Assert.Equal("none", rw.ReadRegistryString(rw.regpathx, "proid", "none"))
        End Using
    End Sub

    ''' <summary>
    ''' Answers the licence window with its agree button (True) or by closing it.
    ''' </summary>
    Private Shared Function AnswerLicence(ByVal rw As regwid, ByVal agree As Boolean) As Boolean
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                                   Dim tv As TextViewerForm = TryCast(f, TextViewerForm)
                                   If tv IsNot Nothing AndAlso tv.Visible Then
                                       t.Stop()
                                       If agree Then tv.button2.PerformClick() Else tv.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            Return rw.lidou(False)
        Finally
            t.Dispose()
        End Try
    End Function

    <Xunit.Fact>
    Public Sub Lidou_AcceptanceIsRemembered()
        Using h As New TestHost()
            Dim rw As regwid = h.Rw
            Xunit.Assert.False(rw.lidou_ch(False))
            Xunit.Assert.False(AnswerLicence(rw, False))
            Xunit.Assert.False(rw.lidou_ch(False))
            Xunit.Assert.True(AnswerLicence(rw, True))
            Xunit.Assert.True(rw.lidou_ch(False))
            ' Without a suite licence of its own, both are one text, accepted once.
            Xunit.Assert.True(rw.lidou_ch(True))
            Xunit.Assert.True(h.Another().lidou_ch(False))
        End Using
    End Sub

End Class
