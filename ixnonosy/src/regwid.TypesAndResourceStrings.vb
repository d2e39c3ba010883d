' Declares the result kinds, the result record and a status callback signature for the regwid
' form, plus a resource text helper. InternetResualtSet pairs one InternetResualt with a message
' and an error code string. ResourceStrings builds a new ResourceManager on every lookup, so each
' property read repeats it.
Partial Public Class regwid
    Inherits System.Windows.Forms.Form
#Region "enum"
    ''' <summary>
    ''' Members number from zero in declaration order, so NoError is 0 and WrongKey is 4, and
    ''' reordering renumbers them.
    ''' </summary>
    Friend Enum InternetResualt
        NoError
        NoErrorUnAuth
        ErrorMsg
        ErrorUnknown
        WrongKey
    End Enum
#End Region
#Region "Structure"
    ''' <summary>
    ''' A default instance holds NoError and Nothing for both strings.
    ''' </summary>
    Friend Structure InternetResualtSet
        Dim Resualt As InternetResualt
        Dim Str As String
        Dim errCode As String

    End Structure
#End Region
#Region "Delegate"
    Public Delegate Sub StartingJChegeEventHandler(ByVal Sta As Integer)
#End Region
End Class
Public Class ResourceStrings
    Public Shared Function GetText(ByVal id As String) As String

        Dim manager As New Resources.ResourceManager(GetType(ResourceStrings))
        ' GetString returns Nothing for an absent key.
        GetText = manager.GetString(id)

    End Function
    Public Shared ReadOnly Property BkStop() As String
        Get
            Return GetText("BkStop")
        End Get
    End Property
    Public Shared ReadOnly Property BkReg() As String
        Get
            Return GetText("BkReg")
        End Get
    End Property
    Public Shared ReadOnly Property BkStop2() As String
        Get
            Return GetText("BkStop2")
        End Get
    End Property
    Public Shared ReadOnly Property BkReg2() As String
        Get
            Return GetText("BkReg2")
        End Get
    End Property
    Public Shared ReadOnly Property BkStop3() As String
        Get
            ' BkStop3, BkReg3 and BlockNotice3 all read the "Bk3" entry, so they return identical
            ' text.
            Return GetText("Bk3")
        End Get
    End Property
    Public Shared ReadOnly Property BkReg3() As String
        Get
            Return GetText("Bk3")
        End Get
    End Property
    Public Shared ReadOnly Property BlockNotice3() As String
        Get
            Return GetText("Bk3")
        End Get
    End Property
    Public Shared ReadOnly Property nogenuine() As String
        Get
            Return GetText("nogenuine")
        End Get
    End Property
    Public Shared ReadOnly Property stopr() As String()
        Get
            ' CR and LF are split on separately, so "a" CRLF "b" gives {"a", "", "b"}, and a
            ' missing key makes Split throw NullReferenceException.
            Return GetText("stopr").Split(vbNewLine.ToCharArray)
        End Get
    End Property
    Public Shared ReadOnly Property stopid() As String
        Get
            Return GetText("stopid")
        End Get
    End Property
    Public Shared ReadOnly Property Failed() As String
        Get
            Return GetText("Failed")
        End Get
    End Property
    Public Shared ReadOnly Property hokaBlock() As String
        Get
            Return GetText("hokaBlock")
        End Get
    End Property
    Public Shared ReadOnly Property UACBlock() As String
        Get
            Return GetText("UACBlock")
        End Get
    End Property
    Public Shared ReadOnly Property licBlokenID() As String
        Get
            Return GetText("licBlokenID")
        End Get
    End Property
    Public Shared ReadOnly Property licBlokenKey() As String
        Get
            Return GetText("licBlokenKey")
        End Get
    End Property
    Public Shared ReadOnly Property licCantUse() As String
        Get
            Return GetText("licCantUse")
        End Get
    End Property

End Class
