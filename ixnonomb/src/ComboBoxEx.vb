' Gives a combo box cue-banner text and a draw-when-focused flag, both handed to
' sharedclass.SetCueBanner whenever either changes and again on every new window handle.
Imports System.ComponentModel

Public Class ComboBoxEx
    Inherits ComboBox

    Dim CueBannermsg As String = ""

    <Category("Appearance"), Browsable(True), Localizable(True), Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> Public Property CueBanner() As String
        Get
            Dim out As String = ""
            Call sharedclass.GetCueBanner(Me, out)
            ' An empty read-back falls back to the text the setter stored in CueBannermsg.
            If out = "" Then out = CueBannermsg
            Return out
        End Get
        Set(ByVal value As String)
            CueBannermsg = value
            Call sharedclass.SetCueBanner(Me, value, m_DrawWhenFocused)
        End Set
    End Property

    Dim m_DrawWhenFocused As Boolean = True

    <Category("Appearance"), DefaultValue(True)> Public Property DrawWhenFocused() As Boolean
        Get
            Return m_DrawWhenFocused
        End Get
        Set(ByVal value As Boolean)
            ' The new value goes in as an argument, so storing it in the field afterwards does not
            ' change what is applied.
            Call sharedclass.SetCueBanner(Me, CueBannermsg, value)
            m_DrawWhenFocused = value
        End Set
    End Property

    Protected Overrides Sub CreateHandle()
        MyBase.CreateHandle()
        Call sharedclass.SetCueBanner(Me, CueBannermsg, m_DrawWhenFocused)
    End Sub


End Class
