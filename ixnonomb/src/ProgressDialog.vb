' Shows a progress form on its own STA background thread while the caller keeps working. Show
' starts the thread and blocks until the form is first activated. Each property setter stores its
' value in a field and, once the form exists, copies it to the form on the form's thread through
' Invoke. Run copies all stored values before ShowDialog, so values set before Show are not lost.
' A close the user starts is cancelled and only sets Canceled. Close first sets m_closing, which
' lets the form really close.
Imports System.Threading

''' <summary>
''' 進行状況を表示するダイアログ
''' </summary>
Public Class ProgressDialog
    Implements IDisposable
    ''' <summary>
    ''' Set by form_Closing when a close is attempted and refused, and reset by Show; callers poll
    ''' Canceled to find out.
    ''' </summary>
    Private _canceled As Boolean = False
    ''' <summary>
    ''' Created inside Run on the dialog thread and Nothing until then, which is why each setter and
    ''' Set method checks it.
    ''' </summary>
    Private form As progress
    ''' <summary>
    ''' Signalled by form_Activated and awaited by Show, so Show returns only once the form is up.
    ''' </summary>
    Private startEvent As ManualResetEvent
    ''' <summary>
    ''' One-shot guard; a ProgressDialog can be shown at most once, even after it is closed.
    ''' </summary>
    Private showed As Boolean = False
    ''' <summary>
    ''' Tells form_Closing that the close came from Close rather than from the user.
    ''' </summary>
    Private m_closing As Boolean = False
    Private ownerForm As System.Windows.Forms.Form
    Private thread As Thread

    Public ReadOnly Property Closing As Boolean
        Get
            Return m_closing
        End Get
    End Property
#Region "プロパティ"
#Region "表示するデータ"
    Private _title As String = "Please wait..."
    Private _minimum As Integer = 0
    Private _maximum As Integer = 100
    Private _value As Integer = 0
    Private _message As String = ""
    Public Property Title As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
            ' Invoke runs the Set method on the form's thread and blocks the caller until it
            ' finishes; the other setters follow the same pattern.
            If Not form Is Nothing Then form.Invoke(New MethodInvoker(AddressOf Me.SetTitle))
        End Set
    End Property

    Public Property Message As String
        Get
            Return _message
        End Get
        Set(ByVal value As String)
            _message = value
            If Not form Is Nothing Then form.Invoke(New MethodInvoker(AddressOf Me.SetMessage))
        End Set
    End Property

    Public Property Minimum As Integer
        Get
            Return _minimum
        End Get
        Set(ByVal value As Integer)

            _minimum = value
            If Not form Is Nothing Then form.Invoke(New MethodInvoker(AddressOf Me.SetProgressMinimum))
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return _maximum
        End Get
        Set(ByVal value As Integer)
            _maximum = value
            If Not form Is Nothing Then form.Invoke(New MethodInvoker(AddressOf Me.SetProgressMaximun))
        End Set
    End Property

    Public Property Value As Integer
        Get
            Return _value
        End Get
        Set(ByVal value As Integer)
            _value = value
            If Not form Is Nothing Then form.Invoke(New MethodInvoker(AddressOf Me.SetProgressValue))
        End Set
    End Property
#End Region

#Region "プログレスバー関係"
    ''' <summary>
    ''' Defaults to True, so the bar starts in Marquee style unless changed.
    ''' </summary>
    Private m_PbMuq As Boolean = True
    Public Property PbMuq As Boolean
        Get
            Return m_PbMuq
        End Get
        Set(ByVal value As Boolean)
            m_PbMuq = value
            If Not form Is Nothing Then form.Invoke(New MethodInvoker(AddressOf Me.SetPbMuq))

        End Set
    End Property

    ''' <summary>
    ''' プログレスバーの状態を変更します。
    '''  Style プロパティがMarqueeの場合は使えません。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' Windows Vista 以降でないと使えません。
    ''' Windows XP ではデフォルトの値(Normal)を設定し続けます。
    ''' </remarks>
    Public Property PbState As BarState
        Get
            Return m_PbState
        End Get
        Set(ByVal value As BarState)
            m_PbState = value
            If Not form Is Nothing Then form.Invoke(New MethodInvoker(AddressOf Me.SetPbState))
        End Set
    End Property
    Private m_PbState As BarState = BarState.Normal

#End Region


    Private m_TopMost As Boolean = False
    ''' <summary>
    ''' Trueの場合プログレスダイアログが常に最前面に表示されます。
    ''' </summary>
    Public Property TopMost As Boolean
        Get
            Return m_TopMost
        End Get
        Set(ByVal value As Boolean)
            m_TopMost = value
            If Not form Is Nothing Then form.Invoke(New MethodInvoker(AddressOf Me.SetTopMost))
        End Set
    End Property




    ''' <summary>
    ''' キャンセルボタンが押されたかどうか
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Canceled As Boolean
        Get
            Return _canceled
        End Get
    End Property
#End Region

    ''' <summary>
    ''' 実行中は表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Show(ByVal owner As System.Windows.Forms.Form)
        ' A second call throws even after Close, because showed is never cleared.
        If showed Then Throw New Exception("ダイアログは一度表示されています。")
        showed = True
        _canceled = False
        startEvent = New ManualResetEvent(False)
        ownerForm = owner

        'スレッドを作成する
        thread = New Thread(AddressOf Run)
        'スレッドをバックグラウンドで実行
        'アプリケーションの終了時にスレッドも終了する
        thread.IsBackground = True
        'COM オブジェクトを利用するときは、STAで実行
        thread.SetApartmentState(ApartmentState.STA)
        'スレッドを開始
        thread.Start()

        ' Blocks the calling thread until form_Activated fires on the dialog thread.
        startEvent.WaitOne()
        ' form_Activated has set it and removed itself, so nothing waits on it again.
        startEvent.Close()
    End Sub

    ''' <summary>
    ''' 実行中は表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Sub Show()
        ' With no owner, Run skips the manual centring and the form keeps its own start position.
        Show(Nothing)
    End Sub

    Private Sub Run()
        form = New progress
        AddHandler form.Closing, AddressOf form_Closing
        AddHandler form.Activated, AddressOf form_Activated
        ' Show の前に設定された値をフォームに反映する
        SetTitle() : SetMessage() : SetPbMuq() : SetPbState() : SetTopMost()
        ' Minimum and Maximum are set before Value so Value is checked against the new range; for
        ' example, Maximum 200 with Value 150 would fail if Value were set while Maximum was still
        ' 100.
        SetProgressMinimum() : SetProgressMaximun() : SetProgressValue()
        'オーナーフォーム有り
        If Not ownerForm Is Nothing Then
            form.StartPosition = System.Windows.Forms.FormStartPosition.Manual
            ' Centres the form over the owner; an owner at Left 100, Width 800 and a form 400 wide
            ' gives Left = 100 + (800 - 400) \ 2 = 300.
            form.Left = ownerForm.Left + (ownerForm.Width - form.Width) \ 2
            form.Top = ownerForm.Top + (ownerForm.Height - form.Height) \ 2
        End If

        ' Runs the form's message loop on this thread until the form closes; the form is then
        ' disposed here on the thread that created it.
        form.ShowDialog()
        form.Dispose()
    End Sub

    ''' <summary>
    ''' ダイアログを閉じます。Closing はこの後 True を返します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Close()
        ' 表示していないダイアログや、閉じた後のダイアログでは何もしません。
        If form Is Nothing OrElse m_closing Then Exit Sub
        m_closing = True
        ' form_Closing は m_closing が True なので閉じるのを止めません。
        If Not form.IsDisposed Then form.Invoke(New MethodInvoker(AddressOf form.Close))
    End Sub

    ''' <summary>
    ''' 終了
    ''' </summary>
    ''' <remarks></remarks>
    Sub Dispose() Implements IDisposable.Dispose
        ' Before Show there is no form, and after Close, Run disposes the form itself.
        If form Is Nothing OrElse m_closing Then Exit Sub
        ' Runs on the form's thread, since the form was created there.
        form.Invoke(New MethodInvoker(AddressOf form.Dispose))
    End Sub

    Private Sub SetProgressValue()
        If Not form Is Nothing And Not form.IsDisposed Then form.progressBar1.Value = _value
    End Sub

    Private Sub SetProgressMaximun()
        If Not form Is Nothing And Not form.IsDisposed Then form.progressBar1.Maximum = _maximum
    End Sub

    Private Sub SetProgressMinimum()
        If Not form Is Nothing And Not form.IsDisposed Then form.progressBar1.Minimum = _minimum
    End Sub

    Private Sub SetPbMuq()
        If Not form Is Nothing And Not form.IsDisposed Then
            If m_PbMuq Then
                ' In Marquee style the bar animates and does not show Value.
                form.progressBar1.Style = ProgressBarStyle.Marquee
            Else
                form.progressBar1.Style = ProgressBarStyle.Continuous
            End If
        End If
    End Sub

    Private Sub SetTopMost()
        If Not form Is Nothing And Not form.IsDisposed Then form.TopMost = m_TopMost
    End Sub

    Private Sub SetPbState()
        If Not form Is Nothing And Not form.IsDisposed Then form.progressBar1.State = m_PbState
    End Sub

    Private Sub SetMessage()
        If Not form Is Nothing And Not form.IsDisposed Then form.label1.Text = _message
    End Sub

    Private Sub SetTitle()
        If Not form Is Nothing And Not form.IsDisposed Then form.Text = _title
    End Sub

    Private Sub ActForm()
        ' Switching TopMost on and off lifts the window to the front before it is activated and
        ' focused, then the user's TopMost choice is restored.
        form.TopMost = True
        form.TopMost = False
        form.Activate()
        form.Focus()
        form.TopMost = True
        form.TopMost = m_TopMost
    End Sub

    Public Sub ActivateForm()
        ' Call only after Show; before that form is Nothing.
        form.Invoke(New MethodInvoker(AddressOf Me.ActForm))
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        _canceled = True
    End Sub

    Private Sub form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Any close attempt before Close is called is cancelled and only marks the dialog as
        ' canceled.
        If Not m_closing Then
            e.Cancel = True
            _canceled = True
        End If
    End Sub

    Private Sub form_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The handler removes itself, so only the first activation sets startEvent, which Show has
        ' already closed.
        RemoveHandler form.Activated, AddressOf form_Activated
        startEvent.Set()
    End Sub
End Class
