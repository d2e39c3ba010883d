''' <summary>
''' textres が返す文字列の ID (Res.resx の名前と同じ)
''' </summary>
Public Enum langtext
    ''' <summary>入力できない文字の後に続くバルーンの本文</summary>
    isnotallowed
    ''' <summary>入力できない文字のバルーンのタイトル</summary>
    charnotallow
    ''' <summary>解除に失敗したときの「解除せずに続行」ボタン</summary>
    ContinueUnauth
End Enum

''' <summary>
''' このパートの文字列テーブル (Res) から表示用の文字列を読みます。
''' </summary>
Public Class textres
    Public Function gettext(ByVal id As langtext) As String
        Return gettexts(id)
    End Function

    Public Shared Function gettexts(ByVal id As langtext) As String
        Return Res.GetText(id.ToString())
    End Function
End Class
