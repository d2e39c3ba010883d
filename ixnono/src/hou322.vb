Namespace c

	'与えられた文字の並びを桁とするN進数 (N = 文字数)
	Public Class hou322

		''' <summary>
		''' Digit alphabet: each character's position in this string is its digit value, and its
		''' length is the base.
		''' </summary>
		Public ReadOnly list As String

		Public Sub New(ByVal digits As String)
			list = digits
		End Sub

		Public Function ToInt32(ByVal s As String) As Integer
			' CInt throws when the Long result does not fit in an Integer.
			Return CInt(ToInt64(s))
		End Function

		Public Function ToInt64(ByVal s As String) As Long
			Dim res As Long = 0
			For Each ch As Char In s
				' The match is case-sensitive, so "p" is not read as "P". An empty s leaves res at
				' 0.
				Dim d As Integer = list.IndexOf(ch)
				If d < 0 Then Throw New FormatException("'" & ch & "' is not a digit of " & list)
				' Horner step, so "MMH3V" gives (((31·32+31)·32+23)·32+3)·32+29 = 33545341.
				res = res * list.Length + d
			Next
			Return res
		End Function

		Public Function ToStr64(ByVal n As Long) As String
			Dim res As String = ""
			Do
				' Takes the lowest digit first and prepends it. The body runs before the test, so
				' 0 gives list's first character.
				res = list.Substring(CInt(n Mod list.Length), 1) & res
				n \= list.Length
			Loop While n > 0
			Return res
		End Function

	End Class

	Public NotInheritable Class HouStringHelper

		Private Shared ReadOnly ho32 As New hou322("0123456789QWERTYUPASDFGHJKLXCVNM")

		Public Shared Function ToStr(ByVal n As Integer) As String
			Return ho32.ToStr64(n)
		End Function

	End Class

End Namespace
