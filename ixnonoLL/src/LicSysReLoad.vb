Partial Public Class LicSys
    ''' <summary>
    ''' RegID が licdatr に保存したキーを読み直し、m_LicDats と m_liclist を作り直します。
    ''' 期限切れのキーも残します。デコーダが拒否したキーとブラックリストにあるキーは読み飛ばしますが、削除はしません。
    ''' </summary>
    Friend Sub ReLoadData()
        Dim dats As New List(Of licdat)
        Dim keys As New List(Of String)

        ' The reads are bracketed by mpassauth("") here and mpoff() at the end.
        licdatr.mpassauth("")
        Dim names() As String = licdatr.pwkiokuls()
        If names IsNot Nothing Then
            For Each name As String In names
                Dim key As String = licdatr.pwkiokure(name)
                ' Nothing equals "" in this comparison, so empty stored values are skipped as
                ' well.
                If key = Nothing Then
                    Continue For
                End If
                Dim x, z, res As Integer
                Dim exp As Date = Date.MaxValue
                Try
                    If chkBkList(key) Then
                        Continue For
                    End If
                    ' The key's dash-separated parts go to the decoder, and -1 marks a rejected
                    ' key.
                    res = LCs.checkkyoutukeysys(key.Split("-"c), m_kakeru, tansak, tasust, z, x, exp, True, False, False)
                    If res = -1 Then
                        Continue For
                    End If
                Catch ex As Exception
                    ' Any exception from the blacklist check or the decoder drops only that key.
                    Continue For
                End Try
                Dim dat As licdat
                dat.licid = res
                dat.x = x
                dat.z = z
                dat.lickey = key
                dat.exp = exp
                dat.extlick = ""
                dat.licmsg = ""
                ' lichash keeps the entry name the key was stored under.
                dat.lichash = name
                dats.Add(dat)
                keys.Add(key)
            Next
        End If
        licdatr.mpoff()

        ' dats and keys grow together, so m_liclist(i) is the lickey of m_LicDats(i). Both fields
        ' are replaced only after every entry has been read.
        m_LicDats = dats.ToArray()
        m_liclist = keys.ToArray()
    End Sub
End Class
