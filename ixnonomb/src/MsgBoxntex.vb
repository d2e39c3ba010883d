' A Windows Forms dialog that imitates the standard message box: callers set the title, message,
' icon, button set and default button before showing it. Button roles are stored as Btn1d to Btn3d
' and pushed onto the three physical buttons through btnset, which also keeps a count of enabled
' buttons and Cancel buttons. Those counts decide whether allowclose adds a class style in
' CreateParams, whether Load throws, and how Shown maps custom texts and shield flags. The
' constructor scales for DPI and measures the height outside panel1, Load sizes and recenters the
' form around panel1, and Shown applies texts, shields and default focus.
Imports System.Drawing.Drawing2D

Partial Public Class MsgBoxntex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Win32 SendMessage with handles passed as Integer; here it is used only to send BCM_SETSHIELD
    ''' to the three buttons in Shown.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32.dll" Alias _
        "SendMessageA" (ByVal hWnd As Integer, _
            ByVal MSG As Integer, _
            ByVal wParam As Integer, _
            ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' Shield flag for whichever button receives default focus in Shown; it is sent after the
    ''' per-button BtnUs flags, so it overrides that button's own flag.
    ''' </summary>
    Dim m_defBtnUs As Boolean
    Public Property DefBtnUs() As Boolean
        Get
            Return m_defBtnUs
        End Get
        Set(ByVal value As Boolean)
            m_defBtnUs = value
        End Set
    End Property

    ''' <summary>
    ''' Scales the form for the screen DPI, records outerHeight for Load, caps the label size and
    ''' keeps the form centred where it was before scaling.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        Dim sc_w As Integer
        Dim sc_h As Integer
        Dim buttonsHeight As Integer
        Dim fo As Font
        Dim scaled As Graphics

        ' Size before scaling, used at the end of the constructor to keep the form's centre in
        ' place.
        sc_w = Me.Size.Width
        sc_h = Me.Size.Height

        Me.Font = SystemFonts.MessageBoxFont
        ' Graphics is taken only to read DpiX and DpiY; it is disposed at the end of the
        ' constructor.
        scaled = panel1.CreateGraphics
        ' Scale factors are DPI over 96. At 144 DPI both are 1.5, so the form and every child grow
        ' by half.
        Me.Scale(New SizeF(scaled.DpiX / 96, scaled.DpiY / 96))

        fo = New Font(Font.FontFamily, 15.75, GraphicsUnit.Point)

        ' Running auto-scaling before the measurements below makes outerHeight match the final
        ' layout.
        Me.PerformAutoScale()
        ' outerHeight is the height outside panel1. buttonsHeight is the height from the top of
        ' btn1 to the bottom of the form plus the margins. Taking the larger one keeps the buttons
        ' inside the form after Load resizes it.
        outerHeight = Me.Size.Height - panel1.Size.Height
        ' Example: form height 200, btn1 at Y 150, btn1 top margin 3 and panel1 bottom margin 3
        ' give 50 + 6 = 56.
        buttonsHeight = (Me.Size.Height - btn1.Location.Y) + (btn1.Margin.Top + panel1.Margin.Bottom)
        If buttonsHeight > outerHeight Then
            outerHeight = buttonsHeight
        End If

        ' panel1 may grow to the full screen size as the label text gets longer.
        panel1.MaximumSize = My.Computer.Screen.Bounds.Size
        ' Label width is capped at 580 scaled by AutoScaleFactor and DPI, and its height at the
        ' screen height less 100 scaled the same way. With factor 1 at 120 DPI the width cap is
        ' 725.
        label2.MaximumSize = New Size(CInt(580 * Me.AutoScaleFactor.Width * (scaled.DpiX / 96)), My.Computer.Screen.Bounds.Size.Height _
                                                  - CInt(100 * Me.AutoScaleFactor.Height * (scaled.DpiY / 96)))
        ' Moves the form left and up by half its growth. If the width went from 300 to 450, X
        ' moves left by 75.
        SetDesktopLocation(Me.Location.X - ((Me.Size.Width - sc_w) / 2), Me.Location.Y - ((Me.Size.Height - sc_h) / 2))
        scaled.Dispose()
    End Sub

    ''' <summary>
    ''' Height of the form outside panel1, taken as the larger of the two measurements in the
    ''' constructor; Load adds it to panel1's height.
    ''' </summary>
    Dim outerHeight As Integer

    ''' <summary>
    ''' m_icons is the last icon kind set; iconx holds the unscaled system icon bitmap chosen for
    ''' it.
    ''' </summary>
    Dim m_icons As MessageBoxIcon
    Dim iconx As Image
    ''' <summary>
    ''' Button message sent in Shown; the lParam is CInt of a Boolean, so True gives -1 and False
    ''' gives 0.
    ''' </summary>
    Const BCM_SETSHIELD As Integer = &H160C
    ''' <summary>
    ''' Starts True, so Load hides the picture box unless Icons is set to a real icon.
    ''' </summary>
    Friend noicon As Boolean = True
    Public Sub Panel1Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Public Property Icons() As MessageBoxIcon
        Get
            Return m_icons
        End Get
        Set(ByVal value As MessageBoxIcon)
            ' Img ends up as the bitmap given to pictureBox1, rescaled for DPI when an icon is
            ' shown.
            Dim Img As Bitmap
            m_icons = value
            ' Reset on each set; only the None case puts it back to True.
            noicon = False
            ' Each icon also picks a system sound, replacing any Sound set earlier, so a Sound set
            ' after Icons wins.
            Select Case m_icons
                Case MessageBoxIcon.Information 'MessageBoxIcon.Information MessageBoxIcon.Asterisk
                    iconx = SystemIcons.Asterisk.ToBitmap
                    m_sound = Media.SystemSounds.Asterisk
                Case MessageBoxIcon.Error 'MessageBoxIcon.Stop MessageBoxIcon.Hand MessageBoxIcon.Error
                    iconx = SystemIcons.Error.ToBitmap
                    m_sound = Media.SystemSounds.Hand
                Case MessageBoxIcon.Exclamation 'MessageBoxIcon.Warning
                    iconx = SystemIcons.Exclamation.ToBitmap
                    m_sound = Media.SystemSounds.Exclamation
                Case MessageBoxIcon.Question
                    iconx = SystemIcons.Question.ToBitmap
                    m_sound = Media.SystemSounds.Question
                Case MessageBoxIcon.None
                    ' None still loads a bitmap, but noicon makes Load hide the picture box, and
                    ' the DPI rescaling below is skipped.
                    iconx = SystemIcons.WinLogo.ToBitmap
                    m_sound = Media.SystemSounds.Beep
                    noicon = True
                Case Else
                    ' A value matching no case throws ArgumentException wrapping
                    ' NotSupportedException; by then m_icons already holds the value and noicon is
                    ' False.
                    Dim ex As New NotSupportedException()
                    Throw New ArgumentException("その項目はサポートされていません", ex)
            End Select
            If noicon = False Then

                Dim img2x As Double
                Dim img2y As Double
                Dim g As Graphics = panel1.CreateGraphics
                ' Redraws the 32 by 32 icon at the DPI ratio, for example 40 by 40 at 120 DPI,
                ' with bicubic smoothing.
                If g.DpiX / 96 <> 1 Then
                    img2x = g.DpiX / 96
                    img2y = g.DpiY / 96
                    Img = New Bitmap(CInt(32 * img2x), CInt(32 * img2y))
                    g.Dispose()
                    g = Graphics.FromImage(Img)
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g.DrawImage(iconx, 0, 0, Img.Width, Img.Height)

                Else
                    ' At 96 DPI the system bitmap is shown unchanged.
                    Img = CType(iconx, Bitmap)
                End If
                g.Dispose()
            Else
                Img = CType(iconx, Bitmap)
            End If
            pictureBox1.Image = Img
        End Set
    End Property
    ''' <summary>
    ''' m_btn1d to m_btn3d hold roles by position in the button set; m_leftaccprt decides whether
    ''' positions 1 and 3 land on btn1 and btn3 or the other way round.
    ''' </summary>
    Dim m_buttons As MessageBoxButtons
    Dim m_leftaccprt As Boolean
    Dim m_buttonssetonlyleftacc As Boolean
    Dim m_btn1d As DialogResult
    Dim m_btn2d As DialogResult
    Dim m_btn3d As DialogResult
    Public Property Buttons() As MessageBoxButtons
        Get
            Return m_buttons
        End Get
        Set(ByVal value As MessageBoxButtons)
            m_buttons = value
            ' With Buttonssetonlyleftacc True the roles go in reverse, so OKCancel gives Btn2d OK
            ' and Btn1d Cancel. The flag is read only here and in Shown, so it must be set before
            ' Buttons.
            If m_buttonssetonlyleftacc Then
                Select Case m_buttons
                    Case MessageBoxButtons.AbortRetryIgnore
                        Btn3d = DialogResult.Abort
                        Btn2d = DialogResult.Retry
                        Btn1d = DialogResult.Ignore
                    Case MessageBoxButtons.OK
                        Btn1d = DialogResult.OK
                        Btn2d = DialogResult.None
                        Btn3d = DialogResult.None
                    Case MessageBoxButtons.OKCancel
                        Btn2d = DialogResult.OK
                        Btn1d = DialogResult.Cancel
                        Btn3d = DialogResult.None
                    Case MessageBoxButtons.RetryCancel
                        Btn2d = DialogResult.Retry
                        Btn1d = DialogResult.Cancel
                        Btn3d = DialogResult.None
                    Case MessageBoxButtons.YesNo
                        Btn2d = DialogResult.Yes
                        Btn1d = DialogResult.No
                        Btn3d = DialogResult.None
                    Case MessageBoxButtons.YesNoCancel
                        Btn3d = DialogResult.Yes
                        Btn2d = DialogResult.No
                        Btn1d = DialogResult.Cancel
                End Select
            Else
                ' Normal order puts the first role in Btn1d. Unused slots get None, which makes
                ' btnset hide and disable those buttons. A value matching no case leaves the three
                ' roles unchanged.
                Select Case m_buttons
                    Case MessageBoxButtons.AbortRetryIgnore
                        Btn1d = DialogResult.Abort
                        Btn2d = DialogResult.Retry
                        Btn3d = DialogResult.Ignore
                    Case MessageBoxButtons.OK
                        Btn1d = DialogResult.OK
                        Btn2d = DialogResult.None
                        Btn3d = DialogResult.None
                    Case MessageBoxButtons.OKCancel
                        Btn1d = DialogResult.OK
                        Btn2d = DialogResult.Cancel
                        Btn3d = DialogResult.None
                    Case MessageBoxButtons.RetryCancel
                        Btn1d = DialogResult.Retry
                        Btn2d = DialogResult.Cancel
                        Btn3d = DialogResult.None
                    Case MessageBoxButtons.YesNo
                        Btn1d = DialogResult.Yes
                        Btn2d = DialogResult.No
                        Btn3d = DialogResult.None
                    Case MessageBoxButtons.YesNoCancel
                        Btn1d = DialogResult.Yes
                        Btn2d = DialogResult.No
                        Btn3d = DialogResult.Cancel
                End Select

            End If
        End Set
    End Property

    ''' <summary>
    ''' Swaps which physical button shows roles 1 and 3; btn2 is unaffected. Both sides are
    ''' reapplied, so this may be set before or after Buttons.
    ''' </summary>
    Public Property Leftaccprt() As Boolean
        Get
            Return m_leftaccprt
        End Get
        Set(ByVal value As Boolean)
            m_leftaccprt = value
            If m_leftaccprt Then
                ' Example with OK: btn3 gets OK and btncnt rises to 2; btn1 then gets None, and
                ' btnset first removes its old OK, leaving btncnt at 1.
                btnset(btn3, m_btn1d)
                btnset(btn1, m_btn3d)
            Else
                btnset(btn1, m_btn1d)
                btnset(btn3, m_btn3d)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Selects the reversed role order used by Buttons and the btncnt-based mapping in Shown.
    ''' </summary>
    Public Property Buttonssetonlyleftacc() As Boolean
        Get
            Return m_buttonssetonlyleftacc
        End Get
        Set(ByVal value As Boolean)
            m_buttonssetonlyleftacc = value
        End Set
    End Property
    ''' <summary>
    ''' Role at position 1 goes to btn3 when m_leftaccprt is True, otherwise to btn1.
    ''' </summary>
    Public Property Btn1d() As DialogResult
        Get
            Return Me.m_btn1d
        End Get
        Set(ByVal value As DialogResult)
            m_btn1d = value
            If m_leftaccprt Then
                btnset(btn3, m_btn1d)
            Else
                btnset(btn1, m_btn1d)
            End If
        End Set
    End Property
    Public Property Btn2d() As DialogResult
        Get
            Return m_btn2d
        End Get
        Set(ByVal value As DialogResult)
            m_btn2d = value
            ' Position 2 always maps to btn2.
            btnset(btn2, m_btn2d)
        End Set
    End Property
    Public Property Btn3d() As DialogResult
        Get
            Return m_btn3d
        End Get
        Set(ByVal value As DialogResult)
            ' Position 3 goes to the physical button opposite the one used for position 1.
            m_btn3d = value
            If m_leftaccprt Then
                btnset(btn1, m_btn3d)
            Else
                btnset(btn3, m_btn3d)
            End If
        End Set
    End Property
    ''' <summary>
    ''' cancelcnt counts buttons holding Cancel and btncnt counts enabled buttons with a role.
    ''' btnset is the only code shown that changes them; allowclose, Load and Shown read them.
    ''' </summary>
    Dim cancelcnt As Integer = 0
    Dim btncnt As Integer = 0
    ''' <summary>
    ''' Applies a role to one button: removes the button's previous contribution to the counts, sets
    ''' caption, visibility and CancelButton, then counts it again if enabled.
    ''' </summary>
    Public Sub btnset(ByVal btnt As Button, ByVal dd As DialogResult)

        ' Undoing the old role first keeps repeated assignments from double counting. Changing
        ' btn2 from Cancel to OK moves cancelcnt from 1 to 0, and btncnt ends where it began.
        If ((btnt.DialogResult) <> DialogResult.None) Then
            btncnt = btncnt - 1
            If btnt.DialogResult = DialogResult.Cancel Then cancelcnt = cancelcnt - 1
        End If
        ' Clamps both counts at zero.
        If btncnt < 0 Then btncnt = 0
        If cancelcnt < 0 Then cancelcnt = 0

        btnt.DialogResult = dd
        ' Shown and enabled here; the None case turns both off again.
        btnt.Visible = True
        btnt.Enabled = True
        ' A button losing the Cancel role stops answering Escape. A new Cancel role claims
        ' CancelButton again below.
        If (CancelButton Is btnt) Then
            CancelButton = Nothing
        End If
        Select Case dd
            Case DialogResult.Abort
                ' Captions come from the Text of the controls Abortl, okl, Cancell, Ignorel, Nol,
                ' Retryl and Yesl.
                btnt.Text = Abortl.Text
            Case DialogResult.OK
                btnt.Text = okl.Text
            Case DialogResult.Cancel
                btnt.Text = Cancell.Text
                CancelButton = btnt
                cancelcnt = cancelcnt + 1
            Case DialogResult.Ignore
                btnt.Text = Ignorel.Text
            Case DialogResult.No
                btnt.Text = Nol.Text
            Case DialogResult.None
                ' A disabled button is not counted at the end, so None lowers btncnt.
                btnt.Visible = False
                btnt.Enabled = False
                btnt.Text = ""
            Case DialogResult.Retry
                btnt.Text = Retryl.Text
            Case DialogResult.Yes
                btnt.Text = Yesl.Text
        End Select
        If btnt.Enabled = True Then btncnt = btncnt + 1
    End Sub

    ''' <summary>
    ''' Title is the form's own Text.
    ''' </summary>
    Public Property dialogtitle() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
    Dim m_message As String
    Public Property message() As String
        Get
            Return m_message

        End Get
        Set(ByVal value As String)
            ' m_message keeps the raw text, which Ctrl+C copies; the label shows it followed by a
            ' line break and a space, adding a trailing line.
            m_message = value
            label2.Text = value & vbCrLf & " "

        End Set
    End Property
    Public Sub d(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Public Sub MsgBoxexKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub
    ''' <summary>
    ''' Ctrl+C copies the dialog as text: title, message and visible button captions, each block
    ''' between dashed lines.
    ''' </summary>
    Public Sub MsgBoxexKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.C And e.Control Then
            Dim copytext As String = ""
            ' Buttons are listed btn3, btn2, btn1, each followed by three spaces; Replace drops
            ' the first "&" only, so "&Yes" becomes "Yes".
            If btn3.Visible Then copytext = copytext + Replace(btn3.Text, "&", "", 1, 1) + "   "
            If btn2.Visible Then copytext = copytext + Replace(btn2.Text, "&", "", 1, 1) + "   "
            If btn1.Visible Then copytext = copytext + Replace(btn1.Text, "&", "", 1, 1) + "   "
            Dim cliptext As String = "---------------------------"
            cliptext = cliptext + vbCrLf + Me.Text + vbCrLf + "---------------------------"
            cliptext = cliptext + vbCrLf + m_message
            cliptext = cliptext + vbCrLf & "---------------------------"
            cliptext = cliptext + vbCrLf + copytext
            cliptext = cliptext + vbCrLf & "---------------------------"
            ' Clipboard access can fail with ExternalException; the failure is reported through
            ' sharedclass.msgboxex rather than thrown.
            Try
                My.Computer.Clipboard.SetText(cliptext)
            Catch ex As System.Runtime.InteropServices.ExternalException
                sharedclass.msgboxex("Error", "Copy error. Please try again.", "Error", MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Default Beep; Icons replaces it, and Load plays whichever sound is set.
    ''' </summary>
    Dim m_sound As System.Media.SystemSound = System.Media.SystemSounds.Beep
    Public Property Sound() As System.Media.SystemSound
        Get
            Return Me.m_sound
        End Get
        Set(ByVal value As System.Media.SystemSound)
            m_sound = value
        End Set
    End Property
    ''' <summary>
    ''' Read by both Load and Shown to choose the focused button.
    ''' </summary>
    Dim m_DefaultButton As MessageBoxDefaultButton
    Public Property DefaultButton() As MessageBoxDefaultButton
        Get
            Return m_DefaultButton
        End Get
        Set(ByVal value As MessageBoxDefaultButton)
            m_DefaultButton = value
        End Set
    End Property
    ''' <summary>
    ''' Adds class style bit 512 when allowclose returns False, using the counts held when Windows
    ''' Forms reads CreateParams.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams
            cp = MyBase.CreateParams 'https://msdn.microsoft.com/ja-jp/library/system.windows.forms.form.createparams(v=vs.71).aspx

            If allowclose() = False Then cp.ClassStyle = cp.ClassStyle Or 512
            Return cp
        End Get
    End Property

    Dim OnecloseAllow As Boolean = True
    Dim usedCancelCloseAllow As Boolean = True
    Dim allcloseAllow As Boolean = False
    ''' <summary>
    ''' True when allcloseAllow is set, when exactly one button is enabled, or when any button holds
    ''' Cancel. OK gives True (one button), YesNoCancel gives True (Cancel), YesNo gives False.
    ''' </summary>
    Public Function allowclose() As Boolean
        If allcloseAllow = True Then Return True
        If btncnt = 1 And OnecloseAllow = True Then
            Return True
        ElseIf cancelcnt <> 0 And usedCancelCloseAllow = True Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' When True, Shown skips the default-button focus and the DefBtnUs shield.
    ''' </summary>
    Dim m_NoSetKyotu As Boolean = False

    Public Sub MsgBoxexLoad(sender As System.Object, e As System.EventArgs)
        Dim sizlx As Integer
        Dim sizly As Integer
        ' Size before resizing, used to keep the centre fixed after the new size is applied.
        sizlx = Me.Size.Width
        sizly = Me.Size.Height
        Dim freedWidth As Integer
        Dim labelLeft As Integer
        Dim shift As Integer
        ' Without an icon the label moves to the picture's left edge and gains its width. Picture
        ' at 12 and label at 50 free 38 pixels.
        If noicon = True Then
            pictureBox1.Visible = False
            freedWidth = label2.Left - pictureBox1.Left
            label2.Left = pictureBox1.Left
            label2.MaximumSize = New Size(label2.MaximumSize.Width + freedWidth, label2.MaximumSize.Height)
        Else
            ' The label starts just right of the icon and its margin. Example: picture left 12,
            ' width 32, right margin 3 gives 47. If the label was at 50, shift is -3 and the width
            ' limit grows by 3.
            labelLeft = pictureBox1.Left + pictureBox1.Width + pictureBox1.Margin.Right
            shift = labelLeft - label2.Left
            label2.Left = labelLeft
            label2.MaximumSize = New Size(label2.MaximumSize.Width - shift, label2.MaximumSize.Height)
        End If
        ' Collapsing to zero first makes the final size come from panel1 plus the button strip
        ' height outerHeight. MinimumSize and MaximumSize still clamp both assignments.
        Me.Size = New Size(0, 0)
        Me.Size = New Size(panel1.Size.Width, panel1.Size.Height + outerHeight)
        ' Re-running auto-scaling after the resize keeps the new size consistent with the scale
        ' factor.
        Me.PerformAutoScale()

        ' With no enabled button the form cannot be answered, so Load throws; Buttons or a Btn*d
        ' property must be set first.
        If btncnt = 0 Then
            Throw New NoSetButtonException
        End If
        ' Same centring as the constructor, relative to the size recorded at the start of Load.
        SetDesktopLocation(Me.Location.X - ((Me.Size.Width - sizlx) / 2), Me.Location.Y - ((Me.Size.Height - sizly) / 2))

        My.Computer.Audio.PlaySystemSound(m_sound)

        ' Button1 and unknown values focus position 1, which is btn3 when m_leftaccprt is True.
        ' Shown may move focus again afterwards.
        Select Case Me.m_DefaultButton
            Case MessageBoxDefaultButton.Button1
                If m_leftaccprt Then
                    btn3.Focus()
                Else
                    btn1.Focus()
                End If
            Case MessageBoxDefaultButton.Button2
                btn2.Focus()

            Case MessageBoxDefaultButton.Button3
                If m_leftaccprt Then
                    btn1.Focus()
                Else
                    btn3.Focus()
                End If
            Case Else
                If m_leftaccprt Then
                    btn3.Focus()
                Else
                    btn1.Focus()
                End If


        End Select
    End Sub

    ''' <summary>
    ''' Custom captions applied in Shown over the role captions; an empty string keeps the role
    ''' caption.
    ''' </summary>
    Dim m_buttontext1 As String = ""
    Dim m_buttontext2 As String = ""
    Dim m_buttontext3 As String = ""
    Public Property Buttontext1() As String
        Get
            Return m_buttontext1
        End Get
        Set(value As String)
            m_buttontext1 = value
        End Set
    End Property


    Public Property Buttontext2() As String
        Get
            Return m_buttontext2
        End Get
        Set(value As String)
            m_buttontext2 = value
        End Set
    End Property


    Public Property Buttontext3() As String
        Get
            Return m_buttontext3
        End Get
        Set(value As String)
            m_buttontext3 = value
        End Set
    End Property

    ''' <summary>
    ''' Runs after Load: sends per-button shield flags and custom captions, then unless NoSetKyotu
    ''' is set, focuses the default button and sends DefBtnUs to it.
    ''' </summary>
    Public Sub MsgBoxexShown(sender As System.Object, e As System.EventArgs)

        ' Normal order: BtnUs1 and Buttontext1 go to btn1, and so on for 2 and 3.
        If m_buttonssetonlyleftacc = False Then
            SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs1))
            SendMessage(btn2.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs2))
            SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs3))
            If m_buttontext1 <> "" Then btn1.Text = m_buttontext1
            If m_buttontext2 <> "" Then btn2.Text = m_buttontext2
            If m_buttontext3 <> "" Then btn3.Text = m_buttontext3


        Else
            ' Reversed order: btncnt decides the mapping, so number 1 goes to the button holding
            ' the set's first role. With YesNo, Yes is on btn2 and receives Buttontext1 and
            ' BtnUs1. A btncnt of 0 applies nothing.
            Select Case btncnt
                Case 1
                    SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs1))
                    SendMessage(btn2.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs2))
                    SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs3))
                    If m_buttontext1 <> "" Then btn1.Text = m_buttontext1
                    If m_buttontext2 <> "" Then btn2.Text = m_buttontext2
                    If m_buttontext3 <> "" Then btn3.Text = m_buttontext3

                Case 2
                    SendMessage(btn2.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs1))
                    SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs2))
                    SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs3))
                    If m_buttontext1 <> "" Then btn2.Text = m_buttontext1
                    If m_buttontext2 <> "" Then btn1.Text = m_buttontext2
                    If m_buttontext3 <> "" Then btn3.Text = m_buttontext3

                Case 3
                    SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs1))
                    SendMessage(btn2.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs2))
                    SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_BtnUs3))
                    If m_buttontext1 <> "" Then btn3.Text = m_buttontext1
                    If m_buttontext2 <> "" Then btn2.Text = m_buttontext2
                    If m_buttontext3 <> "" Then btn1.Text = m_buttontext3

            End Select
        End If
        ' Sent after the per-button flags above, so DefBtnUs overrides the focused button's own
        ' shield flag.
        If m_NoSetKyotu = False Then
            If m_buttonssetonlyleftacc Then
                ' In reversed order position 1 sits on the btncnt-th button. With YesNoCancel,
                ' Button1 focuses btn3 (Yes), Button2 focuses btn2 (No), and Button3 focuses btn1
                ' without sending a shield flag.
                Select Case Me.m_DefaultButton
                    Case MessageBoxDefaultButton.Button1
                        Select Case btncnt
                            Case 1
                                btn1.Focus()
                                SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                            Case 2
                                btn2.Focus()
                                SendMessage(btn2.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                            Case 3
                                btn3.Focus()
                                SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        End Select
                    Case MessageBoxDefaultButton.Button2
                        Select Case btncnt
                            Case 2
                                btn1.Focus()
                                SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                            Case 3
                                btn2.Focus()
                                SendMessage(btn2.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        End Select
                    Case MessageBoxDefaultButton.Button3
                        btn1.Focus()
                    Case Else
                        Select Case btncnt
                            Case 1
                                btn1.Focus()
                                SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                            Case 2
                                btn2.Focus()
                                SendMessage(btn2.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                            Case 3
                                btn3.Focus()
                                SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        End Select

                End Select
            Else
                ' Same choice of button as Load, now also sending DefBtnUs to the focused button.
                Select Case Me.m_DefaultButton
                    Case MessageBoxDefaultButton.Button1
                        If m_leftaccprt Then
                            btn3.Focus()
                            SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        Else
                            btn1.Focus()
                            SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        End If

                    Case MessageBoxDefaultButton.Button2
                        btn2.Focus()
                        SendMessage(btn2.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                    Case MessageBoxDefaultButton.Button3
                        If m_leftaccprt Then
                            btn1.Focus()
                            SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        Else
                            btn3.Focus()
                            SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        End If

                    Case Else
                        If m_leftaccprt Then
                            btn3.Focus()
                            SendMessage(btn3.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        Else
                            btn1.Focus()
                            SendMessage(btn1.Handle, BCM_SETSHIELD, 0, CInt(m_defBtnUs))
                        End If

                End Select
            End If
        End If
    End Sub

    Public Property NoSetKyotu() As Boolean
        Get
            Return m_NoSetKyotu
        End Get
        Set(ByVal value As Boolean)
            m_NoSetKyotu = value
        End Set
    End Property
    ''' <summary>
    ''' BtnUs1 to BtnUs3 are per-position shield flags that Shown sends to the buttons as
    ''' BCM_SETSHIELD.
    ''' </summary>
    Dim m_BtnUs1 As Boolean
    Property BtnUs1() As Boolean
        Get
            Return m_BtnUs1
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs1 = value
        End Set
    End Property
    Dim m_BtnUs2 As Boolean
    Property BtnUs2() As Boolean
        Get
            Return m_BtnUs2
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs2 = value
        End Set
    End Property
    Dim m_BtnUs3 As Boolean
    Property BtnUs3() As Boolean
        Get
            Return m_BtnUs3
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs3 = value
        End Set
    End Property
End Class
