Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Public Class regtool

    Public Shared Function strregread(ByVal path As String, ByVal name As String, Optional ByVal noval As String = Nothing) As String
        Dim ky As Microsoft.Win32.RegistryKey
        Dim res As String

        ' Opens the key read-only under the current user, so a missing path yields Nothing and the
        ' caller gets noval rather than an exception.
        ky = My.Computer.Registry.CurrentUser.OpenSubKey(path, False)
        If ky Is Nothing Then
            Return noval
        End If
        ' GetValue returns Nothing for an absent value, and the late-bound conversion turns a
        ' non-string value into its string form.
        res = ky.GetValue(name)
        ky.Close()
        ' In VB, comparing a String to Nothing with = is also true for "", so a stored empty
        ' string also returns noval.
        If res = Nothing Then
            Return noval
        End If
        Return res
    End Function
    Public Shared Sub strregset(ByVal path As String, ByVal name As String, ByVal vl As String)
        Dim ky As Microsoft.Win32.RegistryKey

        ' CreateSubKey opens the key for writing and creates any missing part of the path first.
        ky = My.Computer.Registry.CurrentUser.CreateSubKey(path)
        ky.SetValue(name, vl)
        ky.Close()
    End Sub
    Public Shared Sub strregdel(ByVal path As String, ByVal name As String)
        Dim ky As Microsoft.Win32.RegistryKey
        ky = My.Computer.Registry.CurrentUser.CreateSubKey(path)
        ' The single-argument DeleteValue throws ArgumentException when the value does not exist,
        ' so callers must know the name is present.
        ky.DeleteValue(name)
        ky.Close()
    End Sub
    Public Shared Function reglist(ByVal path As String) As String()
        Dim ky As Microsoft.Win32.RegistryKey
        Dim list As String()
        ky = My.Computer.Registry.CurrentUser.OpenSubKey(path, False)
        If ky Is Nothing Then
            ' Nothing here means the key is missing; an existing key with no values returns an
            ' empty array instead.
            Return Nothing
        End If
        ' Only value names are listed, not subkeys.
        list = ky.GetValueNames
        ky.Close()
        Return list
    End Function

    Public Shared Function strregreadm(ByVal path As String, ByVal name As String, Optional ByVal noval As String = Nothing) As String
        Dim ky As Microsoft.Win32.RegistryKey
        Dim res As String

        ' Same lookup as strregread, but under the local machine hive.
        ky = My.Computer.Registry.LocalMachine.OpenSubKey(path, False)
        If ky Is Nothing Then
            Return noval
        End If
        res = ky.GetValue(name)
        ky.Close()
        If res = Nothing Then
            Return noval
        End If
        Return res
    End Function
    Public Shared Sub strregsetm(ByVal path As String, ByVal name As String, ByVal vl As String)
        Dim ky As Microsoft.Win32.RegistryKey

        ky = My.Computer.Registry.LocalMachine.CreateSubKey(path)
        ky.SetValue(name, vl)
        ky.Close()
    End Sub
    Public Shared Sub strregdelm(ByVal path As String, ByVal name As String)
        Dim ky As Microsoft.Win32.RegistryKey
        ' Same as strregdel under the local machine hive, including creating the key path if it is
        ' absent.
        ky = My.Computer.Registry.LocalMachine.CreateSubKey(path)
        ky.DeleteValue(name)
        ky.Close()
    End Sub
    Public Shared Function reglistm(ByVal path As String) As String()
        Dim ky As Microsoft.Win32.RegistryKey
        Dim list As String()
        ky = My.Computer.Registry.LocalMachine.OpenSubKey(path, False)
        If ky Is Nothing Then
            Return Nothing
        End If
        list = ky.GetValueNames
        ky.Close()
        Return list
    End Function
End Class
