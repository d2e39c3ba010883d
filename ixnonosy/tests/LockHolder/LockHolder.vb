''' <summary>
''' Test helper for HostTests.TryLock_HeldByAnotherProcess: another program of a product, as a host
''' sets it up, that takes regwid's activation lock and says "locked" or "refused"; on a line of input
''' it unlocks, says "unlocked" and ends. Arguments: company, product, SenKeys and code keys (each
''' comma-separated), system ID.
''' </summary>
Module LockHolder
    <STAThread>
    Sub Main(ByVal args() As String)
        Dim rw As New regwid
        rw.setup(args(0), args(1), args(2).Split(","c), args(3).Split(","c), False, args(4), "", "", noMsgBox:=True)
        Console.WriteLine(If(rw.TryLock(), "locked", "refused"))
        Console.ReadLine()
        rw.unlock()
        Console.WriteLine("unlocked")
    End Sub
End Module
