Public Class RSA

	'累乗を求める関数

	'compute h ^ e % n
	'The algorithm is ordinary binary method
	Public Shared Function exec(ByVal n As Long,ByVal e As Long,ByVal h As Long) As Long
		Dim res As Long, p As Long
		
		res = 1
		p = e
		
		While p
		h = h Mod n
		If p Mod 2 = 1 Then res = CLng(New Numerics.BigInteger(res) * h Mod n)
		p \= 2
		h = CLng(New Numerics.BigInteger(h) * h Mod n)
    End While
		
		Return res
		
	End Function

	
End Class
