''' <summary>
''' msgbox と同じ使い方のメッセージダイアログ
''' </summary>
Public Class MessageDialog
    Inherits msgbox
End Class
