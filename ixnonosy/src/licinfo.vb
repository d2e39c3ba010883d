''' <summary>
''' ixnono.sy ライブラリ自身の情報。
''' </summary>
Friend Class licinfo
    ''' <summary>
    ''' ixnono.sy のアセンブリバージョン(エラー報告に載せる)。
    ''' </summary>
    Public Shared Function GetVerInfo() As String
        Return GetType(licinfo).Assembly.GetName().Version.ToString()
    End Function
End Class
