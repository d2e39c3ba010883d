''' <summary>
''' Shared by these tests: makes regwid as a host program does, for a product of its own (a unique
''' name under Software\ixnonoTest), and removes that product's registry keys again on Dispose.
''' test.sh gives the run a fresh HOME and MONO_REGISTRY_PATH; url points at the local server
''' stand-in (stubs/server), which StubServer starts once per run.
''' </summary>
Public NotInheritable Class TestHost
    Implements IDisposable

    Public Const Corp As String = "ixnonoTest"
    Public Shared ReadOnly SenKeys() As String = {"A2B3C", "D4E5F", "G6H7J"}
    Public Shared ReadOnly Codes() As String = {"K8L9M", "N1P2Q", "R3S4T"}
    Public Const SystemId As String = "123456"
    Public Const SuiteSystemId As String = "654321"
    Public Const Licence As String = "テスト用の使用許諾契約書です。"
    Public Const SuiteLicence As String = "テスト用のスイート製品の使用許諾契約書です。"
    Public Const Policy As String = "テスト用のプライバシーポリシーです。"

    Public ReadOnly Product As String
    Public ReadOnly WithSuite As Boolean
    ''' <summary>The first regwid, made and set up by New.</summary>
    Public ReadOnly Rw As regwid
    Private ReadOnly made As New List(Of regwid)

    ''' <summary>
    ''' withSuite adds a suite (secondary) product, Product &amp; "S", with its own licence text.
    ''' </summary>
    Public Sub New(Optional ByVal withSuite As Boolean = False)
        Product = "P" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Me.WithSuite = withSuite
        Rw = Another()
    End Sub

    ''' <summary>
    ''' Another regwid on the same product, as a second program (or a later start) makes it:
    ''' New, url, setup (which runs LicCheck). noMsgBox keeps setup's error boxes away.
    ''' </summary>
    Public Function Another() As regwid
        Dim r As New regwid
        made.Add(r)
        r.url = StubServer.Url
        If WithSuite Then
            r.setup(Corp, Product, SenKeys, Codes, False, SystemId, Licence, Policy, noMsgBox:=True,
                    corp2:=Corp, prod2:=Product & "S", iden2:=SenKeys, codn2:=Codes, sidx2:=SuiteSystemId, lic2x:=SuiteLicence)
        Else
            r.setup(Corp, Product, SenKeys, Codes, False, SystemId, Licence, Policy, noMsgBox:=True)
        End If
        Return r
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each r As regwid In made
            r.unlock()
            r.Dispose()
        Next
        For Each p As String In {Product, Product & "S"}
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & Corp & "\" & p, False)
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\" & Corp & "\" & p, False)
        Next
    End Sub
End Class
