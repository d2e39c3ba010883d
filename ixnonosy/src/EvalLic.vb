''' <summary>
''' Holds one evaluation record: an id, two integers, a show flag and an optional name, which either
''' constructor fills.
''' </summary>
Public Structure EvalLic
	Public id As String
	Public expday As Integer
	Public evallank As Integer
	Public evalshow As Boolean
	Public evalName As String

	''' <summary>
	''' Leaves evalName as Nothing, and evalshow is True unless d is passed.
	''' </summary>
	Public Sub New(ByVal a As String, ByVal b As Integer, ByVal c As Integer, Optional ByVal d As Boolean = True)
		id = a
		expday = b
		evallank = c
		evalshow = d
	End Sub
	Public Sub New(ByVal a As String, ByVal b As Integer, ByVal c As Integer, ByVal d As Boolean, ByVal e As String)
		id = a
		expday = b
		evallank = c
		evalshow = d
		evalName = e
	End Sub
End Structure
