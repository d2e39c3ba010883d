' Shows a modal choice dialog with up to three buttons that carry notes, plus an optional cancel
' panel, and reports which button was picked. Callers set the text, notes, visibility and enabled
' state through the wrapper properties, then call go, which shows the dialog and maps the result
' to 1, 2, 3 or -1. On load, sizechange shrinks the form for the hidden cancel panel and for
' hidden trailing buttons, then recentres it. After closing, atoshimatu undoes that shrinking so
' the same instance can be shown again with its full layout, and the gom flag decides whether go
' or the FormClosed handler does the restore.
Partial Public Class selectform
    Private oldleft As Integer = 0
    ''' <summary>
    ''' Number of the button clicked last, returned by go; it starts at 0 and the click handlers set
    ''' it to 1, 2 or 3.
    ''' </summary>
    Private rg As Integer = 0
    ''' <summary>
    ''' Requested visibility is kept apart from the buttons' Visible, because a child control
    ''' reports Visible as False while its form is not yet shown, and sizechange runs at load time.
    ''' </summary>
    Private b1v As Boolean = True
    Private b2v As Boolean = True
    Private b3v As Boolean = True
    ''' <summary>
    ''' True while go is running, so that go rather than the FormClosed handler restores the layout
    ''' and it is not restored twice.
    ''' </summary>
    Private gom As Boolean = False
    ''' <summary>
    ''' These flags record what sizechange subtracted, so atoshimatu adds back exactly those
    ''' heights.
    ''' </summary>
    Private panelRemoved As Boolean = False
    Private btn3Removed As Boolean = False
    Private btn2Removed As Boolean = False
    Private btn1Removed As Boolean = False
    Private hideCancel As Boolean = False
    ''' <summary>
    ''' Size snapshot that atoshimatu restores; sizechange overwrites it with the size just before
    ''' shrinking.
    ''' </summary>
    Private oldw As Integer = Size.Width
    Private oldh As Integer = Size.Height
    Private changed As Boolean = False
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' Adds class style &H200 (CS_NOCLOSE), which disables the title-bar close box when the
            ' cancel panel is hidden. The Nothing check covers calls made before
            ' InitializeComponent has created panel1. The value is read when the window handle is
            ' created, so showcancel must be set before the dialog is shown.
            If panel1 IsNot Nothing AndAlso hideCancel Then
                cp.ClassStyle = cp.ClassStyle Or &H200
            End If
            Return cp
        End Get
    End Property


    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        oldleft = buttonwithNote1.Left

        '  create graphic of this form inropriately configured
        Dim g As Graphics
        ' These locals shadow the fields and are used only to recentre the form after the scaling
        ' below.
        Dim oldw As Integer = Size.Width
        Dim oldh As Integer = Size.Height
        Me.Font = System.Drawing.SystemFonts.MessageBoxFont
        g = panel1.CreateGraphics()
        '認識されたフォントサイズに基づいてフォームの縮尺を変更する
        '関数scaleのパラメータはそれぞれabbsolute scale in width and height directions

        Me.Scale(New SizeF(g.DpiX / 96, g.DpiY / 96))
        g.Dispose()

        ' Shifts the form left and up by half of its growth so its centre stays put; growing by
        ' 150 by 100 moves it 75 left and 50 up.
        Me.SetDesktopLocation(CInt(Me.Location.X - ((Size.Width - oldw) / 2)), CInt(Me.Location.Y - ((Size.Height - oldh) / 2)))

    End Sub


    Public Sub ButtonwithNote1Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Public Sub ButtonwithNote2Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub ButtonwithNote3Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub ButtonwithNote1Click(ByVal sender As Object, ByVal e As System.EventArgs)
        rg = 1
    End Sub

    Public Sub ButtonwithNote2Click(ByVal sender As Object, ByVal e As System.EventArgs)
        rg = 2
    End Sub

    Public Sub ButtonwithNote3Click(ByVal sender As Object, ByVal e As System.EventArgs)
        rg = 3
    End Sub
    Public Property showcancel() As Boolean
        Get
            Return panel1.Visible
        End Get
        Set(ByVal value As Boolean)
            panel1.Visible = value
            ' Stored inverted in hideCancel so that CreateParams and sizechange can read it.
            hideCancel = Not value
        End Set
    End Property
    Public Property cancelText() As String
        Get
            Return button11.Text
        End Get
        Set(ByVal value As String)
            button11.Text = value
        End Set
    End Property
    Public Property btn1Visible() As Boolean
        Get
            Return buttonwithNote1.Visible
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote1.Visible = value
            b1v = value
        End Set
    End Property
    Public Property btn2Visible() As Boolean
        Get
            Return buttonwithNote2.Visible
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote2.Visible = value
            b2v = value
        End Set
    End Property
    Public Property btn3Visible() As Boolean
        Get
            Return buttonwithNote3.Visible
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote3.Visible = value
            b3v = value
        End Set
    End Property
    Public Property btn1Enabled() As Boolean
        Get
            Return buttonwithNote1.Enabled
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote1.Enabled = value
        End Set
    End Property
    Public Property btn2Enabled() As Boolean
        Get
            Return buttonwithNote2.Enabled
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote2.Enabled = value
        End Set
    End Property
    Public Property btn3Enabled() As Boolean
        Get
            Return buttonwithNote3.Enabled
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote3.Enabled = value
        End Set
    End Property
    Public Property btn1ShiledShow() As Boolean
        Get
            Return buttonwithNote1.ShiledShow
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote1.ShiledShow = value
        End Set
    End Property
    Public Property btn2ShiledShow() As Boolean
        Get
            Return buttonwithNote2.ShiledShow
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote2.ShiledShow = value
        End Set
    End Property
    Public Property btn3ShiledShow() As Boolean
        Get
            Return buttonwithNote3.ShiledShow
        End Get
        Set(ByVal value As Boolean)
            buttonwithNote3.ShiledShow = value
        End Set
    End Property
    Public Property btn1Text() As String
        Get
            Return buttonwithNote1.Text
        End Get
        Set(ByVal value As String)
            buttonwithNote1.Text = value
        End Set
    End Property
    Public Property btn2Text() As String
        Get
            Return buttonwithNote2.Text
        End Get
        Set(ByVal value As String)
            buttonwithNote2.Text = value
        End Set
    End Property
    Public Property btn3Text() As String
        Get
            Return buttonwithNote3.Text
        End Get
        Set(ByVal value As String)
            buttonwithNote3.Text = value
        End Set
    End Property
    Public Property btn1Note() As String
        Get
            Return buttonwithNote1.Note
        End Get
        Set(ByVal value As String)
            buttonwithNote1.Note = value
        End Set
    End Property
    Public Property btn2Note() As String
        Get
            Return buttonwithNote2.Note
        End Get
        Set(ByVal value As String)
            buttonwithNote2.Note = value
        End Set
    End Property
    Public Property btn3Note() As String
        Get
            Return buttonwithNote3.Note
        End Get
        Set(ByVal value As String)
            buttonwithNote3.Note = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
    Public Property Body() As String
        Get
            Return Me.label4.Text
        End Get
        Set(ByVal value As String)
            Me.label4.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Returns -1 when the dialog ends with Cancel, otherwise the button number in rg; atoshimatu
    ''' runs in both branches before returning.
    ''' </summary>
    Public Function go() As Integer
        gom = True
        If ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            atoshimatu()
            Return -1
        Else
            atoshimatu()
            Return rg
        End If

    End Function

    ''' <summary>
    ''' Undoes sizechange: adds back each height it removed, clears the flags, and then sets Size to
    ''' the snapshot taken in sizechange.
    ''' </summary>
    Private Sub atoshimatu()
        gom = False
        If panelRemoved Then
            Me.Height = Me.Height + panel1.Height
            panelRemoved = False
        End If
        If btn3Removed Then
            btn3Removed = False
            Me.Height = Me.Height + (buttonwithNote3.Height + buttonwithNote3.Margin.Bottom)

        End If
        If btn2Removed Then
            btn2Removed = False
            Me.Height = Me.Height + (buttonwithNote2.Height + buttonwithNote2.Margin.Bottom)
        End If
        If btn1Removed Then
            btn1Removed = False
            Me.Height = Me.Height + (buttonwithNote1.Height + buttonwithNote1.Margin.Bottom)
        End If
        Me.Size = New Size(oldw, oldh)
    End Sub

    ''' <summary>
    ''' Same as go() but with an owner window for the modal dialog.
    ''' </summary>
    Public Function go(ByVal owner As IWin32Window) As Integer
        gom = True
        If ShowDialog(owner) = System.Windows.Forms.DialogResult.Cancel Then
            atoshimatu()
            Return -1

        Else
            atoshimatu()
            Return rg
        End If
    End Function
    ''' <summary>
    ''' Called from the Load handler. Takes the current size as the snapshot, subtracts the cancel
    ''' panel's height when it is hidden and the heights of hidden buttons, then recentres.
    ''' </summary>
    Public Sub sizechange()
        changed = True
        oldw = Size.Width
        oldh = Size.Height
        ' determine the length:buttons areaは panel1あるいはbutton11
        If hideCancel Then
            Me.Height = Me.Height - (panel1.Height)
            panelRemoved = True
        End If


        ' Buttons are removed only from the bottom up: button 3 first, then 2 only if 3 is also
        ' hidden, then 1 only if both are. With button 2 hidden but 3 visible, nothing is
        ' subtracted for button 2 and its space remains. With 3 and 2 hidden, the height drops by
        ' both heights plus their bottom margins.
        If Not b3v Then

            Me.Height = Me.Height - (buttonwithNote3.Height + buttonwithNote3.Margin.Bottom)
            btn3Removed = True
            If Not b2v Then

                Me.Height = Me.Height - (buttonwithNote2.Height + buttonwithNote2.Margin.Bottom)
                btn2Removed = True
                If Not b1v Then
                    btn1Removed = True
                    Me.Height = Me.Height - (buttonwithNote1.Height + buttonwithNote1.Margin.Bottom)
                End If
            End If
        End If
        ' Recentres after shrinking; a form 80 pixels shorter moves 40 down so it keeps its
        ' centre.
        Me.SetDesktopLocation(CInt(Me.Location.X - ((Size.Width - oldw) / 2)), CInt(Me.Location.Y - ((Size.Height - oldh) / 2)))

    End Sub
    Public Sub SelectformShown(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Visible = True
        ' Stretches each button to the form's preferred width minus its left offset on both sides,
        ' giving equal margins; with a preferred width of 400 and Left 12, a button becomes 376
        ' wide.
        buttonwithNote1.Width = Me.PreferredSize.Width - (buttonwithNote1.Left * 2)

        buttonwithNote2.Width = Me.PreferredSize.Width - (buttonwithNote2.Left * 2)
        buttonwithNote3.Width = Me.PreferredSize.Width - (buttonwithNote3.Left * 2)

        ' Gives initial focus to the first button.
        buttonwithNote1.Focus()
    End Sub
    Public Sub SelectformLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        sizechange()
    End Sub
    Public Sub SelectformFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ' Restores the layout only when the form was closed without going through go, because go
        ' restores it itself.
        If Not gom Then atoshimatu()
    End Sub
    Public Sub SelectformKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            ' Arrow keys move focus like Tab, with Left and Up going backwards and Right and Down
            ' going forwards; marking them handled stops further processing of the key.
            Case Keys.Left, Keys.Up
                Me.ProcessTabKey(False)
                e.Handled = True
            Case Keys.Right, Keys.Down
                Me.ProcessTabKey(True)
                e.Handled = True
            Case Else
        End Select
    End Sub
    Public Sub SelectformKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Public Sub SelectformPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)


    End Sub

    Public Sub SelectformKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub
End Class
