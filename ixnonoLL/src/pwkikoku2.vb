Imports System.Security.Cryptography

''' <summary>
''' Each instance works on one registry key, HKCU\Software\comp\sname\subkeyname. Every stored name
''' has two values there: "&lt;no&gt;key" holds the encrypted text and "&lt;no&gt;enc" marks a
''' hash-only entry. The "set" subkey holds mpass, the check hash of the master password, and the
''' AESOK flag.
''' </summary>
Public Class pwkikoku2
    ''' <summary>
    ''' mpassauth and henkan set auth and opw on login. Methods whose pw argument is left at
    ''' "useauth" then use opw instead.
    ''' </summary>
    Private auth As Boolean
    Private opw As String
    Private comp As String
    Private sname As String
    ''' <summary>
    ''' Every constructor overwrites this value, so the initializer only matters before one runs.
    ''' </summary>
    Private subkeyname As String = "memo"
    ''' <summary>
    ''' With no arguments the path is Software\commons\common\memo.
    ''' </summary>
    Public Sub New()
        comp = "commons"
        sname = "common"
        subkeyname = "memo"
    End Sub
    Public Sub New(ByVal compx As String)
        comp = compx
        sname = "common"
        subkeyname = "memo"
    End Sub
    Public Sub New(ByVal compx As String, ByVal snamex As String)
        comp = compx
        sname = snamex
        subkeyname = "memo"
    End Sub
    Public Sub New(ByVal compx As String, ByVal snamex As String, ByVal subkeynamex As String)
        comp = compx
        sname = snamex
        subkeyname = subkeynamex
    End Sub
    ''' <summary>
    ''' Checks only that an entry exists, without decrypting it. With notmd5 it also requires that
    ''' the entry is not hash-only.
    ''' </summary>
    Public Function pwkiokuch(ByVal no As String, Optional ByVal notmd5 As Boolean = False) As Boolean
        Dim Regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim usekey As Microsoft.Win32.RegistryKey
        usekey = Regkey.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "", False)
        If usekey Is Nothing Then
            Return False
        Else
            Dim keybta As String = usekey.GetValue(no & "key")
            ' A missing flag reads as Nothing and converts to False.
            Dim enc As Boolean = usekey.GetValue(no & "enc")
            usekey.Close()
            ' In VB an empty string equals Nothing, so an empty stored value counts as absent.
            If keybta = Nothing Then
                Return False
            ElseIf notmd5 Then
                Return Not enc
            Else
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Decrypts one entry. The key is enc.GetMD5Hash(pw), and the aes flag selects the format
    ''' passed to DecryptString.
    ''' </summary>
    Public Function pwkiokure(ByVal no As String, _
                              Optional ByVal retmd5 As Boolean = False, _
                              Optional ByVal pw As String = "useauth", _
                              Optional ByVal aes As Boolean = True) As String
        Dim Regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim usekey As Microsoft.Win32.RegistryKey
        usekey = Regkey.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "", False)
        If usekey Is Nothing Then
            Return Nothing
        Else
            ' "useauth" is a marker, so a real password with that text can never be passed.
            ' Without a login the marker makes the read fail.
            If pw = "useauth" Then
                If auth Then
                    pw = opw
                Else
                    usekey.Close()
                    Return Nothing
                End If
            End If
            Dim bta As String
            Dim keybta As String = usekey.GetValue(no & "key")
            Dim isenc As Boolean = usekey.GetValue(no & "enc")
            usekey.Close()

            If keybta = Nothing Then
                Return Nothing
            End If

            Try
                bta = enc.DecryptString(keybta, enc.GetMD5Hash(pw), aes)
            Catch
                ' A wrong password or a failing decrypt ends here as Nothing.
                Return Nothing
            End Try


            ' Hash-only entries are returned only when retmd5 is set. Plain entries come back as
            ' text, or as the MD5 of the text when retmd5 is set.
            If isenc And Not retmd5 Then
                Return Nothing
            ElseIf isenc And retmd5 Or Not isenc And Not retmd5 Then
                Return bta
            ElseIf Not isenc And retmd5 Then
                Return enc.GetMD5Hash(bta)
            Else
                Return Nothing
            End If
        End If
    End Function
    ''' <summary>
    ''' Lists stored names by taking every value ending in "key" and dropping the suffix. For
    ''' example "akey" and "bkey" give {"a","b"}.
    ''' </summary>
    Public Function pwkiokuls(Optional ByVal noretmd5 As Boolean = False) As String()
        Dim Regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim usekey As Microsoft.Win32.RegistryKey
        Dim ReName As String()
        Dim i As Integer
        usekey = Regkey.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname, False)
        If usekey Is Nothing Then
            Return Nothing
        Else
            ' Only values are listed here, not the "set" subkey.
            ReName = usekey.GetValueNames
            Dim AllNames() As String = Nothing
            If usekey.ValueCount = 0 Then
                usekey.Close()
                Return Nothing
            Else
                For A As Integer = 0 To usekey.ValueCount - 1
                    If ReName(A).Length < 3 Then
                        Continue For
                    End If
                    ' With noretmd5, names whose enc flag is true are skipped. A missing flag
                    ' converts to False, so those names are kept.
                    If ReName(A).Substring(ReName(A).Length - 3) = "key" AndAlso (Not noretmd5 Or noretmd5 And Not CBool(usekey.GetValue(ReName(A).Substring(0, ReName(A).Length - 3) & "enc"))) Then
                        ' The array grows by one per match. If nothing matches it stays Nothing,
                        ' and that is what is returned.
                        ReDim Preserve AllNames(i)
                        AllNames(i) = ReName(A).Substring(0, ReName(A).Length - 3)
                        i = i + 1
                    End If
                Next A
                usekey.Close()
                Return AllNames
            End If
        End If
    End Function
    ''' <summary>
    ''' Writes or overwrites one entry, always with the aes flag True. MD5Key becomes the enc flag,
    ''' which makes pwkiokure return the entry only when retmd5 is set.
    ''' </summary>
    Public Sub pwkioku(ByVal no As String, _
                       ByVal key As String, _
                       Optional ByVal MD5Key As Boolean = False, _
                       Optional ByVal pw As String = "useauth")
        Dim Regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim usekey As Microsoft.Win32.RegistryKey
        ' The key path is created even when the missing login below ends the call without writing.
        usekey = Regkey.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname)

        If pw = "useauth" Then
            If auth Then
                pw = opw
            Else
                usekey.Close()
                Exit Sub
            End If
        End If


        Dim keybta As String = enc.EncryptString(key, enc.GetMD5Hash(pw), True)
        usekey.SetValue(no & "key", keybta)
        usekey.SetValue(no & "enc", MD5Key)
        usekey.Close()
    End Sub
    ''' <summary>
    ''' noauth lets an entry be deleted without a login. DeleteValue with False does not throw when
    ''' a value is missing.
    ''' </summary>
    Public Sub pwkiokudel(ByVal no As String, _
                          Optional ByVal noauth As Boolean = False)
        If auth Or noauth Then
            Dim Regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
            Dim usekey As Microsoft.Win32.RegistryKey
            usekey = Regkey.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname)

            usekey.DeleteValue(no & "key", False)
            usekey.DeleteValue(no & "enc", False)
            usekey.Close()
        End If

    End Sub
    ''' <summary>
    ''' Changes the master password. It needs a login, because entries are read with the old opw and
    ''' written again with the new pw.
    ''' </summary>
    Public Function mpassset(ByVal pw As String) As Boolean
        If auth Then
            Dim Regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
            Dim usekey As Microsoft.Win32.RegistryKey
            usekey = Regkey.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\" & "set")
            ' The check value is a double MD5 of the password.
            usekey.SetValue("mpass", enc.GetMD5Hash(enc.GetMD5Hash(pw)))
            usekey.SetValue("AESOK", True)
            usekey.Close()
            Dim henlst As String() = pwkiokuls(False)
            Dim keyk As String
            If henlst IsNot Nothing Then
                For Each pwb As String In henlst
                    ' A plain read is tried first. If it fails, a retmd5 read recovers hash-only
                    ' entries, which are written back as hash-only. Entries the old password
                    ' cannot decrypt stay unchanged.
                    keyk = pwkiokure(pwb, False, opw)
                    If keyk = Nothing Then
                        keyk = pwkiokure(pwb, True, opw)
                        If keyk IsNot Nothing Then pwkioku(pwb, keyk, True, pw)
                    Else
                        pwkioku(pwb, keyk, False, pw)
                    End If
                Next
            End If
            ' opw changes only after the loop, because the reads inside it still need the old
            ' password.
            opw = pw

            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Logs in. With no "set" subkey this is treated as first use and any password is accepted.
    ''' When AESOK is false or missing, the old format is converted through henkan.
    ''' </summary>
    Public Function mpassauth(ByVal pw As String) As Boolean
        Dim Regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim usekey As Microsoft.Win32.RegistryKey
        usekey = Regkey.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\" & "set", False)
        If usekey Is Nothing Then
            usekey = Regkey.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\" & "set")
            usekey.SetValue("AESOK", True)
            usekey.Close()

            auth = True
            opw = pw
            Return True
        Else
            Dim ToAES As Boolean = usekey.GetValue("AESOK", False)
            Dim keybta As String = usekey.GetValue("mpass")
            usekey.Close()
            If Not ToAES Then
                Return henkan(pw, True)
            ElseIf (keybta = Nothing) Or (keybta = enc.GetMD5Hash(enc.GetMD5Hash(pw))) Then
                auth = True
                opw = pw
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Converts the old format, in which mpass held a single MD5. On a match the store gets the
    ''' double-MD5 check and AESOK, and every entry is read with the aes flag False and written
    ''' again through pwkioku. Only when login is True does it also log in.
    ''' </summary>
    Public Function henkan(ByVal pw As String, ByVal login As Boolean) As Boolean
        Dim Regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim usekey As Microsoft.Win32.RegistryKey
        usekey = Regkey.OpenSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\" & "set", False)

        ' With no "set" subkey it returns True. It creates the subkey and logs in only when login
        ' is True.
        If usekey Is Nothing Then
            If login Then
                usekey = Regkey.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\" & "set")
                usekey.SetValue("AESOK", True)
                usekey.Close()
                auth = True
                opw = pw
            End If
            Return True
        Else

            Dim keybta As String = usekey.GetValue("mpass")
            usekey.Close()
            If (keybta = Nothing) Or (keybta = enc.GetMD5Hash(pw)) Then
                usekey = Regkey.CreateSubKey("Software\" & comp & "\" & sname & "\" & subkeyname & "\" & "set")
                usekey.SetValue("mpass", enc.GetMD5Hash(enc.GetMD5Hash(pw)))
                usekey.SetValue("AESOK", True)
                usekey.Close()

                Dim henlst As String() = pwkiokuls(False)
                Dim keyk As String
                If henlst IsNot Nothing Then
                    For Each pwb As String In henlst
                        keyk = pwkiokure(pwb, False, pw, False)
                        If keyk = Nothing Then
                            keyk = pwkiokure(pwb, True, pw, False)
                            If keyk IsNot Nothing Then pwkioku(pwb, keyk, True, pw)
                        Else
                            pwkioku(pwb, keyk, False, pw)
                        End If
                    Next
                End If
                If login Then
                    opw = pw
                    auth = True
                End If
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Logs out. Default "useauth" reads and writes then fail until mpassauth succeeds again.
    ''' </summary>
    Public Sub mpoff()
        auth = False
        opw = enc.GetMD5Hash("")
    End Sub
End Class
