''' <summary>
''' ID requests to the server at url (regwid's): the purchase / upgrade request (idsx) and the ID
''' lookup (getid). The reply has the format of payok2.cgi's, in Shift-JIS lines: "OK" and the ID, or
''' "ERROR" and the server's message.
''' </summary>
Friend Class ids

    ''' <summary>
    ''' Asks for an ID of rank lan for serial sid; ke and pin are the old key and PIN of an upgrade
    ''' (empty for a new ID). True with msg = the ID on success; otherwise False and msg the server's
    ''' message, or "NS" when the server cannot be reached.
    ''' </summary>
    Public Function idsx(ByVal ke As String, ByVal lan As String, ByVal pin As String, ByVal sid As String, ByVal url As String, ByRef msg As String) As Boolean
        Return request(url & "ids.cgi?mode=buy&sid=" & Uri.EscapeDataString(If(sid, "")) & "&rank=" & Uri.EscapeDataString(If(lan, "")) & _
            "&ke=" & Uri.EscapeDataString(If(ke, "")) & "&pin=" & Uri.EscapeDataString(If(pin, "")), msg)
    End Function

    ''' <summary>
    ''' Asks the server for the ID of serial sid (sid2: the second serial, or empty). Nothing on
    ''' failure.
    ''' </summary>
    Public Function getid(ByVal sid As String, ByVal url As String, ByVal sid2 As String) As String
        Dim msg As String = ""
        If request(url & "ids.cgi?mode=getid&sid=" & Uri.EscapeDataString(If(sid, "")) & "&sid2=" & Uri.EscapeDataString(If(sid2, "")), msg) Then
            Return msg
        End If
        Return Nothing
    End Function

    Private Function request(ByVal address As String, ByRef msg As String) As Boolean
        Try
            Dim wc As New System.Net.WebClient
            Dim st As System.IO.Stream = wc.OpenRead(address)
            Dim sr As New System.IO.StreamReader(st, System.Text.Encoding.GetEncoding(932))
            Dim res As String = sr.ReadLine()
            Dim cha As String = sr.ReadLine()
            sr.Close()
            Select Case res
                Case "OK"
                    msg = cha
                    Return True
                Case "ERROR"
                    msg = cha
                    Return False
            End Select
            msg = "サーバーが不明な応答を返しました。メンテナンス中の可能性があります。"
            Return False
        Catch ex As System.Net.WebException
            msg = "NS"
            Return False
        Catch ex As System.Net.Sockets.SocketException
            msg = "NS"
            Return False
        End Try
    End Function

End Class
