''' <summary>
''' Reports an ID text's state after an edit: whether it reached maximum length, its character
''' count, and whether it is empty.
''' </summary>
Public Class IdChangedEventArgs
    Inherits EventArgs
''' <summary>入力できる文字数の最大かをあらわす。</summary>
Public IsMaxInputed As Boolean
''' <summary>入力された文字数</summary>
Public InputedLength As Integer
''' <summary>null 即ち 未入力なのか</summary>
Public IsNull As Boolean
Public Sub New(ByVal IsMaxInputed As Boolean, ByVal InputedLength As Integer, ByVal IsNull As Boolean)
Me.IsMaxInputed = IsMaxInputed
Me.InputedLength = InputedLength
Me.IsNull = IsNull
End Sub

End Class
