' Extends the WinForms ProgressBar with a paused or coloured bar state and the smooth-reverse
' window style. Both apply only on Windows major version 6 and later. State is kept in m_State and
' pushed to the native control through sharedclass whenever it is set and whenever a handle is
' created. UseSmoothReverse changes the window style, so it forces a handle rebuild. That rebuild
' runs CreateHandle, which sets the stored state again. DefWndProc uses UseHen to pause the bar
' briefly around one message.
Imports System.ComponentModel

Public Class ProgressBarEx
    Inherits ProgressBar

    Private m_SplitButton As Boolean
    Private notemsg As String = ""
    Private Const PBS_SMOOTHREVERSE As Integer = &H10

#Region "Aero機能"


    ''' <summary>
    ''' エアロの色変化の機能を付加します。
    ''' </summary>
    <DefaultValue(False), Category("Behavior")> _
    Public Property UseSmoothReverse() As Boolean
        Get
            Return m_UseSmoothReverse
        End Get
        Set(ByVal Value As Boolean)
            ' Outside the designer, turning the option on before major version 6 is ignored and
            ' the field keeps its old value; turning it off always goes through.
            If System.Environment.OSVersion.Version.Major < 6 And Value And Not Me.DesignMode Then Exit Property

            m_UseSmoothReverse = Value
            ' The style bit is read only in CreateParams, so it takes effect only when a new
            ' native handle is built.
            Me.RecreateHandle() 'ハンドルの再構築を要求する
        End Set
    End Property

    Private m_UseSmoothReverse As Boolean = False


    'プロパティ
    ''' <summary>
    ''' フォームのクラスのスタイル情報を取得します。
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            'ベースのスタイルの設定を取得する
            Dim cp As CreateParams = MyBase.CreateParams
            ' Sets PBS_SMOOTHREVERSE only when the option is on and the OS is major version 6 or
            ' later, so the same stored flag is harmless on older systems.
            If (m_UseSmoothReverse And System.Environment.OSVersion.Version.Major >= 6) Then
                cp.Style = cp.Style Or PBS_SMOOTHREVERSE
            End If
            Return cp
        End Get
    End Property

    Protected Overrides Sub CreateHandle()
        MyBase.CreateHandle()
        ' A new handle, including one rebuilt by RecreateHandle, does not carry the earlier state,
        ' so the stored m_State is applied after the base creates it.
        sharedclass.SetState(Me, m_State)
    End Sub


#End Region

#Region "プログレスの状態"
    <Browsable(True), _
     Category("Appearance"), _
     DefaultValue(BarState.Normal)> _
    Public Property State() As BarState
        Get
            ' On major version 6 and later the state is read back from the control through
            ' sharedclass; elsewhere the cached m_State is returned.
            If System.Environment.OSVersion.Version.Major >= 6 And System.Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Return sharedclass.GetState(Me)
            Else
                Return m_State
            End If
        End Get
        Set(ByVal Value As BarState)
            ' The value is cached before the OS check, so older systems still report what was set
            ' through the getter.
            m_State = Value
            If System.Environment.OSVersion.Version.Major >= 6 Then
                sharedclass.SetState(Me, Value)
            End If
            ' The current Value is passed through sharedclass.SetValue after every state change,
            ' on every OS version.
            sharedclass.SetValue(Me, Me.Value)
        End Set
    End Property

    Private m_State As BarState
    <EditorBrowsable()> _
    Protected Overrides Sub DefWndProc(ByRef m As Message)
        Dim pausedHere As Boolean = False
        ' With UseHen on and the state Normal, the bar is put in Paused while the base handler
        ' processes this message. pausedHere marks that this call did it, so Normal is restored
        ' only then.
        If m.Msg = &H400 + 2 And m_UseHen AndAlso State = BarState.Normal And System.Environment.OSVersion.Version.Major >= 6 Then
            sharedclass.SetState(Me, BarState.Paused)
            pausedHere = True
        End If
        MyBase.DefWndProc(m)
        If m.Msg = &H400 + 2 AndAlso State <> BarState.Normal And System.Environment.OSVersion.Version.Major >= 6 Then
            MyBase.DefWndProc(m)
        End If
        If m.Msg = &H400 + 2 And m_UseHen And pausedHere And System.Environment.OSVersion.Version.Major >= 6 Then
            sharedclass.SetState(Me, BarState.Normal)
        End If
    End Sub

    ''' <summary>
    ''' Read only by DefWndProc; changing it does not touch the handle.
    ''' </summary>
    Private m_UseHen As Boolean
    ''' <summary>
    ''' グリーンの根性バーを黄色に赤色状態のばーをだんだん黄色に変える動作を有効にします。
    ''' </summary>
    ''' <remarks>        
    ''' この機能を使うとVistaのバグが出てしまいます。
    ''' </remarks>
    Public Property UseHen() As Boolean
        Get
            Return m_UseHen
        End Get
        Set(ByVal value As Boolean)
            m_UseHen = value
        End Set
    End Property

#End Region

End Class
