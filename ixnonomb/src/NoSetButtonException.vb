''' <summary>
''' Exception for a dialog whose buttons are all set to None; the parameterless constructor supplies
''' that message.
''' </summary>
Public Class NoSetButtonException
    Inherits ApplicationException
    Public Sub New()
        MyBase.New("ダイアログのボタンがすべてNoneに設定されています。これではユーザーは何もできません。")
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class
