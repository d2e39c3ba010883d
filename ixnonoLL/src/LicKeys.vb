Imports ixnono.c

Public Structure licdat
    Dim licid As Integer
    Dim x As Integer
    Dim z As Integer
    Dim lickey As String
    Dim exp As Date
    Dim extlick As String
    Dim licmsg As String
    Dim lichash As String
End Structure

Public MustInherit Class licsave
    Public MustOverride Function list() As String()
    Public MustOverride Sub reg(ByVal key As String)
    Public MustOverride Sub del(ByVal key As String)
End Class

Public NotInheritable Class LKConvert
    ''' <summary>
    ''' Shared converter built from a 32-character alphabet; every key conversion below goes through
    ''' it, so all methods depend on the same character order.
    ''' </summary>
    Private Shared ho32 As New hou322("0123456789QWERTYUPASDFGHJKLXCVNM")
    ''' <summary>
    ''' Splits the key on hyphens, turns each group into a number with ho32.ToInt32 and writes it as
    ''' exactly 8 zero-padded digits, then rejoins with hyphens.
    ''' </summary>
    Public Shared Function Todec(ByVal moto As String) As String
        Dim mt() As String = moto.Split("-")
        Dim ouk As String = ""
        Dim astr As String
        For Each astr In mt
            ouk += ho32.ToInt32(astr).ToString("D8") & "-"
        Next
        ' Drops the trailing hyphen the loop appended; Split always yields at least one group, so
        ' ouk is never empty here.
        ouk = ouk.Remove(ouk.Length - 1, 1)
        Return ouk
    End Function

    ''' <summary>
    ''' Each hyphen group must parse as Int64, or Convert throws; the ToStr64 result is left-padded
    ''' with "0" to at least 5 characters, and longer results are kept whole.
    ''' </summary>
    Public Shared Function Tostr(ByVal moto As String) As String
        Dim mt() As String = moto.Split("-")
        Dim ouk As String = ""
        Dim astr As String
        Dim whileStr As String = "" '32進数
        For Each astr In mt
            whileStr = ho32.ToStr64(System.Convert.ToInt64(astr))
            ouk += whileStr.PadLeft(5, "0") & "-"
        Next
        ouk = ouk.Remove(ouk.Length - 1, 1)
        Return ouk
    End Function

    Public Shared Function delhaifun(ByVal moto As String) As String
        Return moto.Replace("-", "")
    End Function

    ''' <summary>
    ''' Cuts the string into chunks of len characters, e.g. "1234567890" with 5 gives "12345-67890";
    ''' a length that is not a multiple of len makes Substring throw, and an empty string makes the
    ''' final Remove throw.
    ''' </summary>
    Public Shared Function addhaifun(ByVal moto As String, ByVal len As Integer) As String
        Dim ouk As String = ""
        For A As Integer = 0 To moto.Length - 1 Step len
            ouk += moto.Substring(A, len) & "-"
        Next
        ouk = ouk.Remove(ouk.Length - 1, 1)
        Return ouk
    End Function

    ''' <summary>
    ''' Removes the last character of each group, which is where AddChkDct puts its check digit; an
    ''' empty group throws.
    ''' </summary>
    Public Shared Function deleteLastCher(ByVal moto As String) As String
        Dim mt() As String = moto.Split("-")
        Dim ouk As String = ""
        For Each mtb As String In mt
            ouk += mtb.Remove(mtb.Length - 1, 1) & "-"
        Next
        ouk = ouk.Remove(ouk.Length - 1, 1)
        Return ouk
    End Function

    ''' <summary>
    ''' Weights the digits 1,2,1,2,... by position and appends the sum mod 7, e.g. "12345" gives
    ''' 1+4+3+8+5=21, 21 mod 7 = 0, so "123450"; any non-digit character makes CInt throw.
    ''' </summary>
    Public Shared Function AddChkDct(ByVal moto As String) As String
        Dim mt() As String = moto.Split("-")
        Dim ouk As String = ""
        Dim chknum As Integer
        For Each mtb As String In mt
            chknum = 0
            For A As Integer = 0 To mtb.Length - 1
                chknum += CInt(mtb.Substring(A, 1)) * (A Mod 2 + 1)
            Next
            chknum = chknum Mod 7
            ouk += mtb & chknum & "-"
        Next
        ouk = ouk.Remove(ouk.Length - 1, 1)
        Return ouk
    End Function

    ''' <summary>
    ''' Recomputes the AddChkDct digit over all but the last character of each group and returns the
    ''' 1-based number of the first mismatching group, or 0 when every group matches, e.g. "123451"
    ''' returns 1.
    ''' </summary>
    Public Shared Function ChkDetChk(ByVal moto As String) As Integer 'Strだけが引数になります
        Dim mt() As String = moto.Split("-")
        Dim Bangou As Integer = 1
        Dim chknum As Integer
        For Each mtb As String In mt
            chknum = 0
            For A As Integer = 0 To mtb.Length - 2
                chknum += CInt(mtb.Substring(A, 1)) * (A Mod 2 + 1)
            Next
            chknum = chknum Mod 7
            If CStr(chknum) <> mtb.Substring(mtb.Length - 1, 1) Then
                Return Bangou
            End If
            Bangou += 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Reverses HenkanDec: strips the check digits, joins the digits, regroups them in eights and
    ''' converts each group back, so the digit count must be a multiple of 8.
    ''' </summary>
    Public Shared Function HenkanStr(ByVal moto As String) As String
        Dim str As String
        str = deleteLastCher(moto)
        str = delhaifun(str)
        str = addhaifun(str, 8)
        str = Tostr(str)
        Return str
    End Function
    ''' <summary>
    ''' Each group becomes 8 digits and is regrouped in fives, so the group count must be a multiple
    ''' of 5 for Substring to succeed, e.g. 5 groups give 40 digits, 8 groups of 5, then 6
    ''' characters each with the check digit.
    ''' </summary>
    Public Shared Function HenkanDec(ByVal moto As String) As String
        Dim str As String
        str = Todec(moto)
        str = delhaifun(str)
        str = addhaifun(str, 5)
        str = AddChkDct(str)
        Return str
    End Function
End Class
