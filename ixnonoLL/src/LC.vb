' Validates license keys typed as hyphen-separated groups over a 32-character alphabet, and
' converts between dates and day counts for their expiry field. The abstract LC holds the shared
' pieces: the ho32 codec, the grid transposition idnarabikae, the character shift idenc/iddec, the
' date helpers, and the convenience overloads of checkkyoutukeysys, which all lead into the
' ten-parameter form. LCS (five groups of five) and LCS2 (six groups of six) implement that form.
' Each one maps look-alike letters to digits, transposes and unshifts the key, rejects bad groups,
' and hands the key to a native LicKeyDec. It then checks expiry and matches the returned IDs
' against what the caller allows. Today can be pinned, taken from a TrustedTime, or fall back to
' the system clock.
Imports System.Text

''' <summary>
''' Subclasses supply the layout properties and the full checkkyoutukeysys, and override the grid
''' helpers when the grid size differs.
''' </summary>
Public MustInherit Class LC
	''' <summary>
	''' Set from ho32-decoded strings by pnew or the string constructor, or given directly by the
	''' integer constructor.
	''' </summary>
	Friend RSAn As Integer
	Friend RSAe As Integer
	Protected m_tt As TrustedTime
	''' <summary>
	''' Date.MinValue means not pinned, so Today falls back to m_tt or the system clock.
	''' </summary>
	Protected m_today As Date = Date.MinValue

	''' <summary>
	''' The alphabet has 32 characters and lacks B, I, O and Z, which is why the checks rewrite
	''' those letters as 8, 1, 0 and 2 before decoding.
	''' </summary>
	Public ho32 As New c.hou322("0123456789QWERTYUPASDFGHJKLXCVNM")
	''' <summary>
	''' Layout of the typed key: group mask, separator, hyphen offsets, character count without
	''' hyphens, how many leading characters stay visible, and the text shown in place of the rest.
	''' </summary>
	Public MustOverride ReadOnly Property Mask() As String
	Public MustOverride ReadOnly Property SplitChar() As String
	Public MustOverride ReadOnly Property HaifunB() As Integer()
	Public MustOverride ReadOnly Property Ketasu() As Integer
	Public MustOverride ReadOnly Property HyojiKeta() As Integer
	Public MustOverride ReadOnly Property hiddenstring() As String

	Public MustOverride Function checkkyoutukeysys(ByVal a() As String, _
	ByVal x() As Integer, ByVal y() As Boolean, ByVal z() As Integer, _
	ByRef TasuID As Integer, ByRef KakeID As Integer, ByRef expdate As Date, _
	Optional ByVal chkd As Boolean = False, Optional ByVal deconly As Boolean = False, Optional ByVal expchk As Boolean = False) As Integer


	' 使わないでください。互換性のためにとりあえず。
	Public Overridable Function checkkyoutukeysys(ByVal a() As String, ByVal x2 As Integer, Optional ByVal z2 As Integer = 12345, _
	Optional ByVal deconly As Boolean = False) As Integer
		' Exact match with y False: XID must equal x2 and ZID must equal z2. The call goes through
		' the eight-argument overload, so expiry is checked against Today; Z and X receive the IDs
		' and are then dropped.
		Dim X As Integer, Z As Integer
		Return checkkyoutukeysys(a, New Integer() {x2}, New Boolean() {False}, New Integer() {z2}, Z, X, False, deconly)
	End Function

	Public Overridable Function checkkyoutukeysys(ByVal a() As String, ByRef X As Integer, ByRef Z As Integer, _
		ByRef exp As Date, ByVal expchk As Boolean) As Integer
		' Integer.MaxValue in x(0) makes the full check skip ID matching and return the license
		' ID. X receives XID through KakeID, Z receives ZID through TasuID, and exp receives the
		' expiry.
		Return checkkyoutukeysys(a, New Integer() {Integer.MaxValue}, New Boolean() {True}, New Integer() {Integer.MaxValue}, Z, X, exp, False, False, expchk)
	End Function

	' tasuid kakeid を気にしない場合に使ってください。
	Public Overridable Function checkkyoutukeysys(ByVal a() As String) As Integer
		' Passes deconly True, so the result is 1 when the native decode succeeds and -1
		' otherwise; expiry and IDs are not checked.
		Return checkkyoutukeysys(a, 0, 12345, True)
	End Function


	' tasuid kakeid を指定するときに使ってください。
	Public Overridable Function checkkyoutukeysys(ByVal a() As String, ByVal x() As Integer, ByVal y() As Boolean, _
		ByVal z() As Integer, ByRef TasuID As Integer, ByRef KakeID As Integer, _
		Optional ByVal chkd As Boolean = False, Optional ByVal deconly As Boolean = False) As Integer
		Dim exp As Date
		' exp only absorbs the expiry; expchk is forced True, so an expired key returns -1 through
		' this overload.
		Return checkkyoutukeysys(a, x, y, z, TasuID, KakeID, exp, chkd, deconly, True)
	End Function


	Public Overridable ReadOnly Property AllowChars() As String
		Get
			Return ho32.list
		End Get
	End Property


	Public Overridable ReadOnly Property AllowNewinputTool() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Property Tt() As TrustedTime
		Get
			Return m_tt
		End Get
		Set(ByVal Value As TrustedTime)
			m_tt = Value
		End Set
	End Property

	Public Property Today() As Date
		Get
			' A pinned m_today wins over both clocks; setting Today back to Date.MinValue unpins
			' it.
			If Not m_tt Is Nothing Then
				If m_today = Date.MinValue Then
					Return m_tt.Today
				End If
			Else
				If m_today = Date.MinValue Then
					Return Date.Today()
				End If
			End If
			Return m_today

		End Get
		Set(ByVal Value As Date)
			m_today = Value
		End Set
	End Property

	''' <summary>
	''' Called only by the parameterless constructor; a subclass can override it to install other
	''' RSAn/RSAe defaults.
	''' </summary>
	Public Overridable Sub pnew()
		RSAn = ho32.ToInt32("MMH3V")
		RSAe = ho32.ToInt32("P")
	End Sub

	Public Sub New()
		pnew()
	End Sub

	Public Sub New(ByVal n As String, ByVal e As String)
		RSAn = ho32.ToInt32(n)
		RSAe = ho32.ToInt32(e)
	End Sub

	Public Sub New(ByVal n As Integer, ByVal e As Integer)
		RSAn = n
		RSAe = e
	End Sub

	''' <summary>
	''' Transposes the key as a 5×5 grid, so output group i is built from character i of each input
	''' group. For example, "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY" becomes "AFKPU-BGLQV-CHMRW-DINSX-EJOTY",
	''' and applying it twice gives the input back. Groups shorter than five characters make
	''' Substring throw ArgumentOutOfRangeException, which the checks catch.
	''' </summary>
	Public Overridable Function idnarabikae(ByVal id As String) As String

		Dim s() As String = CType(id, String).Split(New [Char]() {"-"c})
		Dim abc(4) As String
		For i As Integer = 0 To 4
			For j As Integer = 0 To 4
				abc(i) &= s(j).Substring(i, 1)
			Next
		Next
		idnarabikae = ""
		For i As Integer = 0 To 4
			idnarabikae &= abc(i) & "-"
		Next
		' Five groups plus five hyphens give 30 characters; removing index 29 drops the trailing
		' hyphen.
		idnarabikae = idnarabikae.Remove(29, 1)
		Return idnarabikae
	End Function

	''' <summary>
	''' Shifts each character forward in ho32.list by the index of the key character, wrapping
	''' around the alphabet. The key character is position 1 of group 1, and it is copied unchanged
	''' so iddec can read the same shift back. With key '5' (index 5), '0' becomes '5' and 'M'
	''' (index 31) becomes 36-32=4, which is '4'.
	''' </summary>
	Public Overridable Function idenc(ByVal id As String) As String
		Dim keisuu As Integer
		idenc = ""
		Dim s() As String = CType(id, String).Split(New [Char]() {"-"c})
		' Substring(1) is the tail of group 1 from index 1, and CChar takes its first character.
		keisuu = ho32.list.IndexOf(CChar(s(1).Substring(1)))
		For i As Integer = 0 To 4
			For j As Integer = 0 To 4
				If (i = 1 And j = 1) Then
					idenc &= s(i).Substring(j, 1)
				Else
					Dim nm As Integer = CType(ho32.list.IndexOf(CChar(s(i).Substring(j, 1))) + keisuu, Integer)
					' Brings nm back into 0..31 by adding or subtracting the alphabet length until
					' it fits.
					While (0 <= nm And nm <= ho32.list.Length - 1) = False
						If 0 > nm Then
							nm = nm + ho32.list.Length
						End If
						If nm > ho32.list.Length - 1 Then
							nm = nm - ho32.list.Length
						End If
					End While
					idenc &= ho32.list.Substring(nm, 1)
				End If
			Next
			idenc &= "-"
		Next
		idenc = idenc.Remove(29, 1)
		Return idenc
	End Function

	''' <summary>
	''' Inverse of idenc: it subtracts the same shift, read from the unchanged key character, so
	''' iddec(idenc(k)) gives k for keys over ho32.list. With key '5', the character '4' gives -1,
	''' which wraps to 31, giving 'M'.
	''' </summary>
	Public Overridable Function iddec(ByVal id As String) As String
		Dim keisuu As Integer
		iddec = ""
		Dim s() As String = CType(id, String).Split(New [Char]() {"-"c})
		keisuu = ho32.list.IndexOf(CChar(s(1).Substring(1)))
		For i As Integer = 0 To 4
			For j As Integer = 0 To 4
				If (i = 1 And j = 1) Then
					iddec &= s(i).Substring(j, 1)
				Else
					Dim nm As Integer = CType(ho32.list.IndexOf(CChar(s(i).Substring(j, 1))) - keisuu, Integer)
					While (0 <= nm And nm <= ho32.list.Length - 1) = False
						If 0 > nm Then
							nm = nm + ho32.list.Length
						End If
						If nm > ho32.list.Length - 1 Then
							nm = nm - ho32.list.Length
						End If
					End While
					iddec &= ho32.list.Substring(nm, 1)
				End If
			Next
			iddec &= "-"
		Next
		iddec = iddec.Remove(29, 1)
		Return iddec
	End Function


	''' <summary>
	''' Days from 0001-01-01 to January 1 of year y, counting leap days by the 4/100/400 rule;
	''' y2dx(1) is 0 and y2dx(2) is 365.
	''' </summary>
	Public Shared Function y2dx(ByVal y As Integer) As Integer
		Return (y - 1) * 365 + Int((y - 1) / 4) - Int((y - 1) / 100) + Int((y - 1) / 400)
	End Function

	Public Shared Function m2dx(ByVal m As Integer, ByVal y As Integer) As Integer


		' Days before the first of each month in a common year, indexed by month 1..12 with index
		' 0 unused. m2dx(3, 2024) is 59+1=60 because 2024 is a leap year and March comes after
		' February.
		Dim mm() As Integer = {0, 0, 31, 59, 90, 120, 151, 181, 212, 243, 273, 304, 334}
		Dim l As Integer = 0
		If Date.IsLeapYear(y) And m > 2 Then
			l = 1
		End If
		Return CType(mm(m) + l, Integer)
	End Function

	Public Shared Function yymmdd(ByVal dat As Date) As Integer
		Return yymmdd(dat.Year, dat.Month, dat.Day)
	End Function

	''' <summary>
	''' Zero-based day number, where 0001-01-01 is 0. For 2024-03-01, y2dx gives
	''' 2023*365+505-20+5=738885 and m2dx gives 60, so the result is 738885+60+1-1=738945.
	''' </summary>
	Public Shared Function yymmdd(ByVal y As Integer, ByVal m As Integer, ByVal d As Integer) As Integer
		Dim a As Integer = y2dx(y)
		Dim b As Integer = m2dx(m, y)
		Dim c As Integer = a + b + d - 1
		Return c
	End Function

	''' <summary>
	''' Inverse of yymmdd, used for the expiry field. For 738945, 738945/365≈2024.5, which CType
	''' rounds to 2024; subtracting y2dx(2024) leaves 60, the month loop stops at March with 0 left,
	''' and day 1 gives 2024-03-01. Counts that lead to an impossible date make New Date throw
	''' ArgumentOutOfRangeException.
	''' </summary>
	Public Shared Function d2yymmdd(ByVal keika As Integer) As Date

		Dim y As Integer
		Dim m As Integer
		Dim d As Integer
		Dim keikab As Integer
		keikab = keika
		y = CType(keikab / 365, Integer)
		' The rounded quotient can land on a year that starts after the day count; stepping back
		' one year corrects that case.
		If y2dx(y) > keikab Then
			y -= 1
		End If
		m = 0
		keikab -= y2dx(y)
		' Keeps the last month whose start offset is not past the remaining days.
		For i As Integer = 1 To 12
			If m2dx(i, y) <= keikab Then
				m = i
			Else
				Exit For
			End If
		Next
		keikab -= m2dx(m, y)
		d = keikab + 1
		Dim p As Date = New Date(y, m, d)
		d2yymmdd = p
	End Function

	' バージョン情報 ******************************************************************


	Public Overridable ReadOnly Property Version() As Integer
		Get
			' The base format reports version 0; the native-backed subclasses ask their DLL.
			Return 0
		End Get
	End Property
End Class


''' <summary>
''' Five-group format whose key is decoded by strtest5.dll, or by strtest5a.dll in a 64-bit process.
''' </summary>
Public Class LCS
	Inherits LC

	''' <summary>
	''' Writes XID, ZID, LicID and the expiry day count into the ByRef IntPtr values; the check
	''' treats any return other than 1 as failure.
	''' </summary>
	Public Declare Function LicKeyDec Lib "strtest5.dll" (ByVal lickey As StringBuilder, _
	ByRef XID As IntPtr, ByRef ZID As IntPtr, ByRef LicID As IntPtr, ByRef Exp As IntPtr) As Integer
	Public Declare Function LicKeyDec_x64 Lib "strtest5a.dll" Alias "LicKeyDec" (ByVal lickey As StringBuilder, _
	ByRef XID As IntPtr, ByRef ZID As IntPtr, ByRef LicID As IntPtr, ByRef Exp As IntPtr) As Integer
	Public Declare Function getVersion Lib "strtest5.dll" () As Integer
	Public Declare Function getVersion_x64 Lib "strtest5a.dll" Alias "getVersion" () As Integer


	Public Overrides ReadOnly Property Mask() As String
		Get
			Return ">aaaaa-AAAAA-AAAAA-AAAAA-AAAAA"
		End Get


	End Property

	Public Overrides ReadOnly Property SplitChar() As String
		Get
			Return "-"
		End Get
	End Property
	''' <summary>
	''' Hyphen offsets in the 29-character typed key, whose groups occupy 0-4, 6-10, 12-16, 18-22
	''' and 24-28.
	''' </summary>
	Public Overrides ReadOnly Property HaifunB() As Integer()
		Get
			Return New Integer() {5, 11, 17, 23}
		End Get
	End Property

	Public Overrides ReadOnly Property Ketasu() As Integer
		Get
			Return 25
		End Get
	End Property
	Public Overrides ReadOnly Property HyojiKeta() As Integer
		Get
			Return 5
		End Get
	End Property

	''' <summary>
	''' Five visible characters plus these 24 make 29, the full typed length.
	''' </summary>
	Public Overrides ReadOnly Property hiddenstring() As String
		Get
			Return "-*****-*****-*****-*****"
		End Get
	End Property


	''' <summary>
	''' Returns the license ID on success, -1 on any failure, or 1 when deconly is set and the key
	''' decoded. TasuID and KakeID stay -1 unless an ID match succeeds, and expdate is written only
	''' after the expiry step passes.
	''' </summary>
	Public Overrides Function checkkyoutukeysys(ByVal a() As String, _
	ByVal x() As Integer, ByVal y() As Boolean, ByVal z() As Integer, _
	ByRef TasuID As Integer, ByRef KakeID As Integer, ByRef expdate As Date, _
	Optional ByVal chkd As Boolean = False, Optional ByVal deconly As Boolean = False, Optional ByVal expchk As Boolean = False) As Integer

		TasuID = -1
		KakeID = -1
		' The key arrives as an array of groups, and any count other than five is rejected before
		' indexing.
		If a.Length <> 5 Then
			Return -1
		End If

		Dim key1 As String = ""

		Dim s() As String = a
		Dim t As String = ""
		Dim st As String = ""

		If chkd Then
			t = s(4).ToLower()
		End If
		ReDim Preserve s(3)

		Try
			' Undoes the key layout: look-alike letters become digits, the grid is transposed
			' back, then the shift is removed. Groups that are too short end the check with -1.
			Dim xx As String = idnarabikae(String.Join("-", a)).Replace("O"c, "0"c).Replace("Z"c, "2"c).Replace("I"c, "1"c)
			s = xx.Split(New [Char]() {"-"c})
			xx = iddec(String.Join("-", s))
			s = xx.Split(New [Char]() {"-"c})
		Catch ex1 As System.ArgumentOutOfRangeException
			Return -1
		End Try
		' A decoded second group of "00000" or "00001" is refused.
		If s(1) = "00000" Or s(1) = "00001" Then
			'0?が0だったらNG
			Return -1
		End If
		Dim nz As Long, nx As Long, ne As Long, t1 As Long, tn As Long
		' Each decoded group must also parse with ho32.ToInt64, and only a FormatException matters
		' here.
		For i As Integer = 0 To 4
			s(i) = s(i).Replace("O"c, "0"c)
			s(i) = s(i).Replace("Z"c, "2"c)
			s(i) = s(i).Replace("I"c, "1"c)
			s(i) = s(i).Replace("B"c, "8"c)
			Try
				tn = ho32.ToInt64(s(i))
			Catch ex1 As System.FormatException
				Return -1
			End Try
		Next
		' The native decoder gets the key as typed, joined with hyphens and with look-alike
		' letters mapped, not the transposed form.
		st = String.Join("-", a)
		st = st.Replace("O"c, "0"c)
		st = st.Replace("Z"c, "2"c)
		st = st.Replace("I"c, "1"c)
		st = st.Replace("B"c, "8"c)

		Dim x0 As New IntPtr(-1)

		Dim xid As New IntPtr(-1)
		Dim lickey As New IntPtr(-1)
		Dim ex As New IntPtr(-1)
		' IntPtr.Size is 4 in a 32-bit process, which selects the matching DLL.
		If IntPtr.Size = 4 Then
			If LicKeyDec(New StringBuilder(st), x0, xid, lickey, ex) <> 1 Then
				Return -1
			End If
		Else
			If LicKeyDec_x64(New StringBuilder(st), x0, xid, lickey, ex) <> 1 Then
				Return -1
			End If
		End If

		' XID goes to nx (KakeID), ZID to t1 (TasuID), LicID to nz (the return value), and the
		' expiry to ne.
		nx = x0.ToInt64
		nz = lickey.ToInt64
		ne = ex.ToInt64
		t1 = xid.ToInt64

		' Negative values are read as unsigned 32-bit numbers, so -1 becomes 4294967295.
		If wtool.Check64bit Then
			If nx < 0 Then
				nx += CType(2 ^ 32, Long)
			End If
			If nz < 0 Then
				nz += CType(2 ^ 32, Long)
			End If
			If ne < 0 Then
				ne += CType(2 ^ 32, Long)
			End If
			If t1 < 0 Then
				t1 += CType(2 ^ 32, Long)
			End If
		End If
		' deconly stops after a successful decode, before the expiry and ID checks.
		If deconly Then
			Return 1
		End If

		Dim exp0 As New Date(1, 1, 1)
		' An expiry of 0 means no end date; any other value is a yymmdd day count.
		If ne = 0 Then
			exp0 = Date.MaxValue
		Else
			Try
				exp0 = d2yymmdd(CType(ne, Integer))

			Catch ex1 As ArgumentOutOfRangeException
				Return -1
			End Try
			' A key still passes on its expiry date; only a date strictly before Today fails, and
			' only when expchk is set.
			If expchk AndAlso exp0.CompareTo(Today) < 0 Then
				Return -1
			End If
		End If
		expdate = exp0

		Dim xii As Integer, zii As Integer

		' Integer.MaxValue in x(0) accepts any IDs and returns them as decoded.
		If x(0) = Integer.MaxValue Then
			TasuID = CType(t1, Integer)
			KakeID = CType(nx, Integer)
			Return CType(nz, Integer)
		End If

		' Entry i allows XID x(i). If y(i) is True, ZID may be anything from 1 to z(i); if False,
		' the inner loop tests z(i) twice, so ZID must equal z(i). For example, x={7}, y={True},
		' z={3} accepts XID 7 with ZID 1, 2 or 3. y and z are read at the same index as x.
		For xi As Integer = 0 To x.Length - 1
			If y(xi) Then
				xii = z(xi)
			Else
				xii = 1
			End If
			If x(xi) = nx Then
				For zi As Integer = 0 To xii
					If y(xi) Then
						zii = zi
					Else
						zii = z(xi)
					End If
					' Zero and negative candidates never match, so ZID 0 is never accepted.
					If zii > 0 Then
						If zii = t1 Then
							TasuID = CType(t1, Integer)
							KakeID = CType(nx, Integer)
							Return CType(nz, Integer)
						End If
					End If
				Next
			End If
		Next

		Return -1

	End Function

	Public Overrides ReadOnly Property Version() As Integer
		Get
			Try
				If IntPtr.Size = 4 Then
					Return getVersion()
				Else
					Return getVersion_x64()
				End If
			Catch ex As EntryPointNotFoundException
				Return 0
			End Try
		End Get
	End Property

End Class

''' <summary>
''' Six-group format whose key goes to strtest6.dll, or to strtest6a.dll in a 64-bit process; the
''' native call also returns an AData value.
''' </summary>
Public Class LCS2
	Inherits LC
	Public Declare Function LicKeyDec6 Lib "strtest6.dll" Alias "LicKeyDec" (ByVal lickey As StringBuilder, _
	ByRef XID As IntPtr, ByRef ZID As IntPtr, ByRef LicID As IntPtr, ByRef Exp As IntPtr, ByRef AData As IntPtr) As Integer
	Public Declare Function LicKeyDec6_x64 Lib "strtest6a.dll" Alias "LicKeyDec" (ByVal lickey As StringBuilder, _
	ByRef XID As IntPtr, ByRef ZID As IntPtr, ByRef LicID As IntPtr, ByRef Exp As IntPtr, ByRef AData As IntPtr) As Integer

	Public Declare Function getVersion Lib "strtest6.dll" () As Integer
	Public Declare Function getVersion_x64 Lib "strtest6a.dll" Alias "getVersion" () As Integer

	Public Overrides ReadOnly Property Mask() As String
		Get
			Return ">aaaaaa-AAAAAA-AAAAAA-AAAAAA-AAAAAA-AAAAAA"
		End Get


	End Property

	Public Overrides ReadOnly Property SplitChar() As String
		Get
			Return "-"
		End Get
	End Property
	''' <summary>
	''' Hyphen offsets in the 41-character typed key.
	''' </summary>
	Public Overrides ReadOnly Property HaifunB() As Integer()
		Get
			Return New Integer() {6, 13, 20, 27, 34}
		End Get
	End Property

	Public Overrides ReadOnly Property Ketasu() As Integer
		Get
			Return 36
		End Get
	End Property
	Public Overrides ReadOnly Property HyojiKeta() As Integer
		Get
			Return 6
		End Get
	End Property

	Public Overrides ReadOnly Property hiddenstring() As String
		Get
			Return "-******-******-******-******-******"
		End Get
	End Property


	''' <summary>
	''' Same flow and results as LCS.checkkyoutukeysys, sized for six groups of six.
	''' </summary>
	Public Overrides Function checkkyoutukeysys(ByVal a() As String, _
	ByVal x() As Integer, ByVal y() As Boolean, ByVal z() As Integer, _
	ByRef TasuID As Integer, ByRef KakeID As Integer, ByRef expdate As Date, _
	Optional ByVal chkd As Boolean = False, Optional ByVal deconly As Boolean = False, Optional ByVal expchk As Boolean = False) As Integer

		TasuID = -1
		KakeID = -1
		If a.Length <> 6 Then
			Return -1
		End If

		Dim key1 As String = ""

		Dim s() As String = a
		Dim t As String = ""
		Dim st As String = ""

		If chkd Then
			t = s(4).ToLower()
		End If
		ReDim Preserve s(3)


		Try
			Dim xx As String = idnarabikae(String.Join("-", a)).Replace("O"c, "0"c).Replace("Z"c, "2"c).Replace("I"c, "1"c)
			s = xx.Split(New [Char]() {"-"c})
			xx = iddec(String.Join("-", s))
			s = xx.Split(New [Char]() {"-"c})

		Catch ex1 As System.ArgumentOutOfRangeException
			Return -1
		End Try
		' A decoded second group of "000000" or "000001" is refused.
		If s(1) = "000000" Or s(1) = "000001" Then
			'00000-0を含む場合はNG
			Return -1
		End If

		Dim adat0 As New IntPtr(-1)

		Dim xid As New IntPtr(-1)
		Dim zid As New IntPtr(-1)
		Dim lickey As New IntPtr(-1)
		Dim ex As New IntPtr(-1)
		Dim nx, nz, ne, t1, tn As Long
		For i As Integer = 0 To 5
			s(i) = s(i).Replace("O"c, "0"c)
			s(i) = s(i).Replace("Z"c, "2"c)
			s(i) = s(i).Replace("I"c, "1"c)
			s(i) = s(i).Replace("B"c, "8"c)
			Try
				tn = ho32.ToInt64(s(i))
			Catch ex1 As System.FormatException
				Return -1
			End Try
		Next
		st = String.Join("-", a)
		st = st.Replace("O"c, "0"c)
		st = st.Replace("Z"c, "2"c)
		st = st.Replace("I"c, "1"c)
		st = st.Replace("B"c, "8"c)

		' Any exception from the native call, such as a missing DLL, turns into -1.
		Try
			If IntPtr.Size = 4 Then
				If LicKeyDec6(New StringBuilder(st), xid, zid, lickey, ex, adat0) <> 1 Then
					Return -1
				End If
			Else
				If LicKeyDec6_x64(New StringBuilder(st), xid, zid, lickey, ex, adat0) <> 1 Then
					Return -1
				End If
			End If
		Catch ex1 As Exception
			Return -1
		End Try


		' Here XID comes from xid and ZID from zid; the meaning of each value matches LCS.
		nx = xid.ToInt64
		nz = lickey.ToInt64
		ne = ex.ToInt64
		t1 = zid.ToInt64

		Dim adat As Long = adat0.ToInt64

		' Applies the same unsigned reading as LCS, and also to adat.
		If wtool.Check64bit Then
			If nx < 0 Then
				nx += CType(2 ^ 32, Long)
			End If
			If nz < 0 Then
				nz += CType(2 ^ 32, Long)
			End If
			If ne < 0 Then
				ne += CType(2 ^ 32, Long)
			End If
			If t1 < 0 Then
				t1 += CType(2 ^ 32, Long)
			End If
			If adat < 0 Then
				adat += CType(2 ^ 32, Long)
			End If
		End If

		If deconly Then
			Return 1
		End If


		Dim exp0 As New Date(1, 1, 1)
		If ne = 0 Then
			exp0 = Date.MaxValue
		Else
			Try
				exp0 = d2yymmdd(CType(ne, Integer))

			Catch ex1 As ArgumentOutOfRangeException
				Return -1
			End Try
			If expchk AndAlso exp0.CompareTo(Today) < 0 Then
				Return -1
			End If
		End If
		expdate = exp0


		Dim xii As Integer, zii As Integer


		If x(0) = Integer.MaxValue Then
			TasuID = CType(t1, Integer)
			KakeID = CType(nx, Integer)
			Return CType(nz, Integer)
		End If

		For xi As Integer = 0 To x.Length - 1
			If y(xi) Then
				xii = z(xi)
			Else
				xii = 1
			End If
			If x(xi) = nx Then
				For zi As Integer = 0 To xii
					If y(xi) Then
						zii = zi
					Else
						zii = z(xi)
					End If
					If zii > 0 Then
						If zii = t1 Then
							TasuID = CType(t1, Integer)
							KakeID = CType(nx, Integer)
							Return CType(nz, Integer)
						End If
					End If
				Next
			End If
		Next

		Return -1

	End Function

	''' <summary>
	''' 6×6 transposition; six groups plus six hyphens make 42 characters, so index 41 is the
	''' trailing hyphen.
	''' </summary>
	Public Overrides Function idnarabikae(ByVal id As String) As String

		Dim s() As String = CType(id, String).Split(New [Char]() {"-"c})
		Dim abc(5) As String
		For i As Integer = 0 To 5
			For j As Integer = 0 To 5
				abc(i) &= s(j).Substring(i, 1)
			Next
		Next
		idnarabikae = ""
		For i As Integer = 0 To 5
			idnarabikae &= abc(i) & "-"
		Next
		idnarabikae = idnarabikae.Remove(41, 1)
		Return idnarabikae
	End Function

	''' <summary>
	''' Six-group shift, where the shift character is still position 1 of group 1 and is copied
	''' unchanged.
	''' </summary>
	Public Overrides Function idenc(ByVal id As String) As String
		Dim keisuu As Integer
		idenc = ""
		Dim s() As String = CType(id, String).Split(New [Char]() {"-"c})
		keisuu = ho32.list.IndexOf(CChar(s(1).Substring(1)))
		For i As Integer = 0 To 5
			For j As Integer = 0 To 5
				If (i = 1 And j = 1) Then
					idenc &= s(i).Substring(j, 1)
				Else
					Dim nm As Integer = CType(ho32.list.IndexOf(CChar(s(i).Substring(j, 1))) + keisuu, Integer)
					While (0 <= nm And nm <= ho32.list.Length - 1) = False
						If 0 > nm Then
							nm = nm + ho32.list.Length
						End If
						If nm > ho32.list.Length - 1 Then
							nm = nm - ho32.list.Length
						End If
					End While
					idenc &= ho32.list.Substring(nm, 1)
				End If
			Next
			idenc &= "-"
		Next
		idenc = idenc.Remove(41, 1)
		Return idenc
	End Function

	''' <summary>
	''' Inverse of this class's idenc, wrapping the same way.
	''' </summary>
	Public Overrides Function iddec(ByVal id As String) As String
		Dim keisuu As Integer
		iddec = ""
		Dim s() As String = CType(id, String).Split(New [Char]() {"-"c})
		keisuu = ho32.list.IndexOf(CChar(s(1).Substring(1)))
		For i As Integer = 0 To 5
			For j As Integer = 0 To 5
				If (i = 1 And j = 1) Then
					iddec &= s(i).Substring(j, 1)
				Else
					Dim nm As Integer = CType(ho32.list.IndexOf(CChar(s(i).Substring(j, 1))) - keisuu, Integer)
					While (0 <= nm And nm <= ho32.list.Length - 1) = False
						If 0 > nm Then
							nm = nm + ho32.list.Length
						End If
						If nm > ho32.list.Length - 1 Then
							nm = nm - ho32.list.Length
						End If
					End While
					iddec &= ho32.list.Substring(nm, 1)
				End If
			Next
			iddec &= "-"
		Next
		iddec = iddec.Remove(41, 1)
		Return iddec
	End Function

	Public Overrides ReadOnly Property Version() As Integer
		Get
			Try
				If IntPtr.Size = 4 Then
					Return getVersion()
				Else
					Return getVersion_x64()
				End If

			Catch ex As EntryPointNotFoundException
				Return 0
			End Try
		End Get
	End Property


End Class
