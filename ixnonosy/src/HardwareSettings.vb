''' <summary>
''' 登録が結び付けられているハードウェア情報(ボリュームシリアル、BIOS、マザーボード、MAC、各コントローラー)。
''' </summary>
Public Class HardwareSettings
    ''' <summary>
    ''' Each value starts as an empty string rather than Nothing, so an unfilled object yields empty
    ''' strings instead of null references.
    ''' </summary>
    Public Property VolumeSerial As String = ""
    Public Property BiosId As String = ""
    Public Property MotherboardProduct As String = ""
    Public Property mac As String = ""
    Public Property UsbControllerId As String = ""
    Public Property idec As String = ""
    Public Property FloppyController As String = ""
    Public Property VideoController As String = ""

    Public Sub New()
    End Sub
End Class
