''' <summary>
''' Returns strings by id from the resources tied to the Res type.
''' </summary>
Public Class Res
    Private Shared resources As New System.ComponentModel.ComponentResourceManager(GetType(Res))
    Public Shared Function GetText(ByVal id As String) As String
        Return resources.GetString(id)
    End Function
End Class
