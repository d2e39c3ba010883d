' Implements a custom message box form. Callers set the icon, button set, per-button results,
' custom captions, shield flags and default button before showing it. btnset is the single place
' that maps a DialogResult onto a physical button, and it keeps the enabled-button and Cancel
' counts. allowclose and CreateParams use those counts to decide whether the title-bar close box
' works. Load sizes the form around the labels, centres it, keeps it inside the screen, plays the
' sound and focuses the default button. Shown then applies custom captions, UAC shield icons and
' the final focus.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.ComponentModel
Public Class MsgBoxex
    ''' <summary>
    ''' Upper bound for the message label; the l2max property writes every change through to
    ''' label2.MaximumSize, so width limits take effect on the next autosize.
    ''' </summary>
    Private m_l2max As System.Drawing.Size
    Private m_defBtnUs As Boolean
    Private iconx As Image
    Private outerHeight As Integer
    Private m_icons As System.Windows.Forms.MessageBoxIcon
    ''' <summary>
    ''' Stays True until Icons is set to anything but None; Load hides pictureBox1 and moves the
    ''' labels left while it is True.
    ''' </summary>
    Friend noicon As Boolean = True
    ''' <summary>
    ''' ANSI SendMessage import, used here only with BCM_SETSHIELD; the Boolean flags passed as
    ''' lParam become Integers, where a nonzero value shows the shield and zero removes it.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageA", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal MSG As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
    Private m_buttons As MessageBoxButtons
    ''' <summary>
    ''' True only directly after the Buttons setter finishes, because every btnset call clears it;
    ''' Shown reads it to decide whether the reversed layout applies.
    ''' </summary>
    Private buttonO As Boolean = False
    Private m_leftaccprt As Boolean
    Private m_buttonssetonlyleftacc As Boolean
    Private m_btn1d As DialogResult
    Private m_btn2d As DialogResult
    Private m_btn3d As DialogResult
    ''' <summary>
    ''' Number of buttons currently holding Cancel, kept by btnset and read by allowclose.
    ''' </summary>
    Private cancelcnt As Integer = 0
    ''' <summary>
    ''' Number of enabled buttons, kept by btnset; Load throws when it is still zero.
    ''' </summary>
    Private btncnt As Integer = 0
    ''' <summary>
    ''' These three flags feed allowclose and are never changed inside this class, so closing
    ''' depends only on the two counts.
    ''' </summary>
    Private OnecloseAllow As Boolean = True
    Private usedCancelCloseAllow As Boolean = True
    Private allcloseAllow As Boolean = False
    Private m_message As String
    Private m_sound As System.Media.SystemSound = Media.SystemSounds.Beep
    Private m_DefaultButton As MessageBoxDefaultButton
    ''' <summary>
    ''' Button control message that toggles the UAC shield icon on a button (BCM_FIRST plus 0x000C).
    ''' </summary>
    Private Const BCM_SETSHIELD As Integer = &H1600 + &HC
    Private m_NoSetKyotu As Boolean = False
    Private m_buttontext1 As String = ""
    Private m_buttontext2 As String = ""
    Private m_buttontext3 As String = ""
    Private m_BtnUs1 As Boolean
    Private m_BtnUs2 As Boolean
    Private m_BtnUs3 As Boolean
    ''' <summary>
    ''' When True, Shown uses the reversed button numbering even if a later result change has
    ''' cleared buttonO.
    ''' </summary>
    Private m_kyouseireghtaccpt As Boolean = False
    ''' <summary>
    ''' Scales the designer layout to the screen DPI, enlarges the heading font, and computes the
    ''' size limits that Load relies on.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Dim fo As Font
        Dim buttonsHeight As Integer
        Dim g As Drawing.Graphics
        Dim sc_w As Integer
        Dim sc_h As Integer
        sc_w = Me.Size.Width
        sc_h = Me.Size.Height
        Me.Font = SystemFonts.MessageBoxFont
        g = panel1.CreateGraphics
        ' DPI factor relative to 96; at 144 DPI both axes scale by 1.5.
        Me.Scale(New SizeF(g.DpiX / 96, g.DpiY / 96))
        ' The heading label gets a font 2.4 times the system message-box font size.
        fo = New Font(Me.Font.FontFamily, CType(Me.Font.Size * 2.4, Single), GraphicsUnit.Point) ' 大きいフォントを作成
        label1.Font = fo
        Me.PerformAutoScale()
        ' outerHeight is the form height outside panel1, meaning the title bar and the button
        ' strip. The larger of two measures is kept so the buttons never overlap the panel when
        ' Load resizes the form.
        outerHeight = Me.Size.Height - panel1.Size.Height
        ' Second estimate of the outer height, measured from the top of the first button down to
        ' the form's bottom edge.
        buttonsHeight = Me.Size.Height - btn1.Location.Y + btn1.Margin.Top + panel1.Margin.Bottom
        If buttonsHeight > outerHeight Then
            outerHeight = buttonsHeight
        End If
        panel1.MaximumSize = My.Computer.Screen.Bounds.Size
        ' Message width is capped at 580 logical pixels and height at the screen height minus 100;
        ' with AutoScaleFactor 1 at 144 DPI that is 870 wide and screen height minus 150.
        Me.l2max = New System.Drawing.Size((580 * (Me.AutoScaleFactor.Width) * (g.DpiX / 96)), My.Computer.Screen.Bounds.Size.Height() - CInt(100 * (Me.AutoScaleFactor.Height) * (g.DpiX / 96)))
        ' Moves the form back by half of whatever it grew during scaling, so its centre stays put;
        ' growing from 300 to 400 wide moves X left by 50.
        Me.SetDesktopLocation(Me.Location.X - ((Me.Size.Width - sc_w) / 2), Me.Location.Y - ((Me.Size.Height - sc_h) / 2))
        g.Dispose()

    End Sub
    Private Property l2max() As Size
        Get
            Return Me.m_l2max
        End Get
        Set(ByVal value As Size)
            Me.m_l2max = value
            Me.label2.MaximumSize = value
        End Set
    End Property
    ''' <summary>
    ''' Shield flag given to the focused default button in Shown; it is sent after the BtnUs flags,
    ''' so it wins for that button.
    ''' </summary>
    Public Property DefBtnUs() As Boolean
        Get
            Return Me.m_defBtnUs
        End Get
        Set(ByVal value As Boolean)
            Me.m_defBtnUs = value
        End Set
    End Property
    Public Sub Panel1Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Public Property Icons() As MessageBoxIcon
        Get
            Return Me.m_icons
        End Get
        Set(ByVal value As MessageBoxIcon)
            ' Cleared first and set back only in the None case, so any real icon makes Load show
            ' the picture box.
            noicon = False
            Me.m_icons = value
            Select Case Me.m_icons
                Case MessageBoxIcon.Asterisk
                    Me.iconx = SystemIcons.Asterisk.ToBitmap
                    m_sound = System.Media.SystemSounds.Asterisk

                Case MessageBoxIcon.Hand
                    Me.iconx = SystemIcons.Error.ToBitmap
                    m_sound = System.Media.SystemSounds.Hand

                Case MessageBoxIcon.Exclamation
                    Me.iconx = SystemIcons.Exclamation.ToBitmap
                    m_sound = System.Media.SystemSounds.Exclamation

                Case MessageBoxIcon.Question
                    Me.iconx = SystemIcons.Question.ToBitmap
                    m_sound = System.Media.SystemSounds.Question

                Case MessageBoxIcon.None
                    Me.iconx = SystemIcons.WinLogo.ToBitmap
                    m_sound = System.Media.SystemSounds.Beep
                    noicon = True
                ' Values outside the five handled icons throw before any image or sound is
                ' changed.
                Case Else
                    Dim ex As New System.NotSupportedException()
                    Throw New ArgumentException("その項目はサポートされていません", ex)
            End Select
            Dim img As Image
            ' None keeps the unscaled WinLogo bitmap, which Load hides anyway.
            If noicon = False Then
                Dim g As Drawing.Graphics
                g = Me.panel1.CreateGraphics
                ' Off 96 DPI, the 32x32 system icon is redrawn bicubically into a DPI-sized
                ' bitmap; at 120 DPI that is 40x40. The panel Graphics is disposed and replaced by
                ' the bitmap's, and the Dispose after the If releases whichever one is current.
                If (g.DpiX / 96) <> 1 Then
                    Dim sc_X As Double
                    Dim sc_Y As Double
                    sc_X = g.DpiX / 96
                    sc_Y = g.DpiY / 96
                    Dim b As New System.Drawing.Bitmap(CType(32 * sc_X, Integer), CType(32 * sc_Y, Integer))
                    g.Dispose()
                    g = System.Drawing.Graphics.FromImage(b)
                    g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                    g.DrawImage(iconx, 0, 0, b.Width, b.Height)
                    img = b
                Else
                    img = iconx
                End If
                g.Dispose()
            Else
                img = iconx
            End If

            pictureBox1.Image = img
        End Set
    End Property
    Public Property Buttons() As MessageBoxButtons
        Get
            Return m_buttons
        End Get
        Set(ByVal value As MessageBoxButtons)
            m_buttons = value
            ' Buttonssetonlyleftacc must already be set, because this choice is made only here. In
            ' that mode the results are assigned in reverse, so Btn1d holds the last MessageBox
            ' button; for YesNo, btn2 gets Yes and btn1 gets No.
            If Buttonssetonlyleftacc Then
                Select Case m_buttons
                    ' Each assignment goes through a Btn?d setter and so through btnset, which
                    ' keeps the counts and captions current.
                    Case System.Windows.Forms.MessageBoxButtons.AbortRetryIgnore
                        Me.Btn3d = DialogResult.Abort
                        Me.Btn2d = DialogResult.Retry
                        Me.Btn1d = DialogResult.Ignore
                    Case System.Windows.Forms.MessageBoxButtons.OK
                        Me.Btn1d = DialogResult.OK
                        Me.Btn2d = DialogResult.None
                        Me.Btn3d = DialogResult.None
                    Case System.Windows.Forms.MessageBoxButtons.OKCancel
                        Me.Btn2d = DialogResult.OK
                        Me.Btn1d = DialogResult.Cancel
                        Me.Btn3d = DialogResult.None
                    Case System.Windows.Forms.MessageBoxButtons.RetryCancel
                        Me.Btn2d = DialogResult.Retry
                        Me.Btn1d = DialogResult.Cancel
                        Me.Btn3d = DialogResult.None
                    Case System.Windows.Forms.MessageBoxButtons.YesNo
                        Me.Btn2d = DialogResult.Yes
                        Me.Btn1d = DialogResult.No
                        Me.Btn3d = DialogResult.None
                    Case System.Windows.Forms.MessageBoxButtons.YesNoCancel
                        Me.Btn3d = DialogResult.Yes
                        Me.Btn2d = DialogResult.No
                        Me.Btn1d = DialogResult.Cancel
                End Select
            Else
                Select Case m_buttons
                    Case System.Windows.Forms.MessageBoxButtons.AbortRetryIgnore
                        Me.Btn1d = DialogResult.Abort
                        Me.Btn2d = DialogResult.Retry
                        Me.Btn3d = DialogResult.Ignore
                    Case System.Windows.Forms.MessageBoxButtons.OK
                        Me.Btn1d = DialogResult.OK
                        Me.Btn2d = DialogResult.None
                        Me.Btn3d = DialogResult.None
                    Case System.Windows.Forms.MessageBoxButtons.OKCancel
                        Me.Btn1d = DialogResult.OK
                        Me.Btn2d = DialogResult.Cancel
                        Me.Btn3d = DialogResult.None
                    Case System.Windows.Forms.MessageBoxButtons.RetryCancel
                        Me.Btn1d = DialogResult.Retry
                        Me.Btn2d = DialogResult.Cancel
                        Me.Btn3d = DialogResult.None
                    Case System.Windows.Forms.MessageBoxButtons.YesNo
                        Me.Btn1d = DialogResult.Yes
                        Me.Btn2d = DialogResult.No
                        Me.Btn3d = DialogResult.None
                    Case System.Windows.Forms.MessageBoxButtons.YesNoCancel
                        Me.Btn1d = DialogResult.Yes
                        Me.Btn2d = DialogResult.No
                        Me.Btn3d = DialogResult.Cancel
                End Select
            End If
            ' Set last, after the btnset calls have cleared it, so Shown can tell that the layout
            ' came straight from Buttons. A value outside the six cases changes no result but
            ' still sets this flag.
            buttonO = True
        End Set
    End Property
    ''' <summary>
    ''' Mirrors the outer buttons: when True, btn3 shows Btn1d and btn1 shows Btn3d, while btn2 is
    ''' unchanged.
    ''' </summary>
    Public Property Leftaccprt() As Boolean
        Get
            Return m_leftaccprt
        End Get
        Set(ByVal value As Boolean)
            m_leftaccprt = value
            If m_leftaccprt Then
                ' Both outer buttons are re-applied from the stored results, so this works whether
                ' it is set before or after Buttons.
                btnset(btn3, Btn1d)
                btnset(btn1, Btn3d)
            Else
                btnset(btn1, Btn1d)
                btnset(btn3, Btn3d)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Selects the reversed result order in the Buttons setter and the reversed numbering in Shown.
    ''' </summary>
    Public Property Buttonssetonlyleftacc() As Boolean
        Get
            Return m_buttonssetonlyleftacc
        End Get
        Set(ByVal value As Boolean)
            m_buttonssetonlyleftacc = value
        End Set
    End Property
    Public Property Btn1d() As DialogResult
        Get
            Return m_btn1d
        End Get
        Set(ByVal value As DialogResult)
            m_btn1d = value
            ' Follows the mirroring chosen by Leftaccprt so that result 1 lands on the correct
            ' physical button.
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
            btnset(btn2, m_btn2d)
        End Set
    End Property
    Public Property Btn3d() As DialogResult
        Get
            Return m_btn3d
        End Get
        Set(ByVal value As DialogResult)
            m_btn3d = value
            If m_leftaccprt Then
                btnset(btn1, m_btn3d)
            Else
                btnset(btn3, m_btn3d)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Takes the button's old result out of the counts, applies the new result, and counts it
    ''' again. For example, if btn2 changes from Cancel to Yes, btncnt goes 2 to 1 to 2 and
    ''' cancelcnt goes 1 to 0.
    ''' </summary>
    Private Sub btnset(ByVal btnt As Button, ByVal dd As DialogResult)
        If btnt.DialogResult <> DialogResult.None Then
            btncnt -= 1
            If btnt.DialogResult = DialogResult.Cancel Then
                cancelcnt -= 1
            End If
        End If
        ' Clamped so that a button's first assignment, which starts from None, cannot push a count
        ' below zero.
        If btncnt < 0 Then
            btncnt = 0
        End If

        If cancelcnt < 0 Then
            cancelcnt = 0
        End If

        btnt.DialogResult = dd
        btnt.Visible = True
        btnt.Enabled = True
        ' This button stops being the form's CancelButton when it loses Cancel; if several buttons
        ' get Cancel, the one set last becomes the CancelButton.
        If Me.CancelButton Is btnt Then
            Me.CancelButton = Nothing
        End If
        Select Case dd

            Case DialogResult.OK
                ' Captions are copied from the hidden caption labels (okl and the others). A
                ' result not listed here keeps the old caption but still counts as enabled.
                btnt.Text = okl.Text
            Case DialogResult.Abort
                btnt.Text = Abortl.Text
            Case DialogResult.Cancel
                btnt.Text = Cancell.Text
                CancelButton = btnt
                cancelcnt += 1
            Case DialogResult.Ignore
                btnt.Text = Ignorel.Text
            Case DialogResult.No
                btnt.Text = Nol.Text
            Case DialogResult.None
                ' None hides and disables the button, so it is not counted in btncnt.
                btnt.Visible = False
                btnt.Enabled = False
                btnt.Text = ""
            Case DialogResult.Retry
                btnt.Text = Retryl.Text
            Case DialogResult.Yes
                btnt.Text = Yesl.Text
        End Select

        If btnt.Enabled Then
            btncnt += 1

        End If
        ' Any result change after Buttons invalidates the Buttons-only layout flag.
        buttonO = False
    End Sub
    Public Property dialogtitle() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
    Public Property messagetitle() As String
        Get
            Return label1.Text
        End Get
        Set(ByVal value As String)
            ' label1 uses the 2.4x font from the constructor, and its width drives the label and
            ' panel widths in Load.
            label1.Text = value
        End Set
    End Property
    Public Property message() As String
        Get
            Return m_message
        End Get
        Set(ByVal value As String)
            m_message = value
            ' label2 gets a trailing line break and space, which adds a line of height. m_message
            ' keeps the text as given, and that is what Ctrl+C copies.
            label2.Text = value + vbCrLf + " "
        End Set
    End Property
    Public Sub d(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub MsgBoxexKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Public Sub MsgBoxexKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+C copies the dialog as plain text: title, heading, message and the visible captions
        ' in btn3, btn2, btn1 order, each separated by three spaces.
        If e.KeyCode = Keys.C And e.Control Then
            Dim bt = ""
            If btn3.Visible Then
                ' Only the first ampersand, the mnemonic marker, is removed; "&&Save" becomes
                ' "&Save".
                bt &= If(btn3.Text.IndexOf("&") >= 0, btn3.Text.Remove(btn3.Text.IndexOf("&"), 1), btn3.Text) + "   "
            End If
            If btn2.Visible Then
                bt &= If(btn2.Text.IndexOf("&") >= 0, btn2.Text.Remove(btn2.Text.IndexOf("&"), 1), btn2.Text) + "   "
            End If

            If btn1.Visible Then
                bt &= If(btn1.Text.IndexOf("&") >= 0, btn1.Text.Remove(btn1.Text.IndexOf("&"), 1), btn1.Text) + "   "
            End If
            Dim cliptext = "---------------------------"
            cliptext &= vbCrLf & Me.Text & vbCrLf & "---------------------------"
            cliptext &= vbCrLf & Me.label1.Text & vbCrLf & Me.m_message
            cliptext &= vbCrLf & "---------------------------"
            cliptext &= vbCrLf & bt
            cliptext &= vbCrLf & "---------------------------"
            Try
                My.Computer.Clipboard.SetText(cliptext)
            Catch ex As ExternalException
                sharedclass.msgboxex("Error", "Copy error. Please try again.", "Error", MessageBoxIcon.Error)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Played by Load. Setting Icons overwrites it, so a custom sound must be set after Icons.
    ''' </summary>
    Public Property Sound() As System.Media.SystemSound
        Get
            Return m_sound
        End Get
        Set(ByVal value As System.Media.SystemSound)
            m_sound = value
        End Set
    End Property


    ''' <summary>
    ''' Read by Load and Shown, and numbered in MessageBox order rather than by physical button;
    ''' Leftaccprt and the reversed layout translate it.
    ''' </summary>
    Public Property DefaultButton() As MessageBoxDefaultButton
        Get
            Return m_DefaultButton
        End Get
        Set(ByVal value As MessageBoxDefaultButton)
            m_DefaultButton = value
        End Set
    End Property

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Class style &H200 (CS_NOCLOSE) disables the title-bar close box. It is read when the
            ' window handle is created, so it reflects the button counts at that moment.
            If allowclose() = False Then
                cp.ClassStyle = cp.ClassStyle Or &H200
            End If
            Return cp
        End Get
    End Property
    ''' <summary>
    ''' Closing is allowed for a single button or whenever a Cancel button exists. OK gives btncnt 1
    ''' and returns True; OKCancel gives cancelcnt 1 and returns True; YesNo gives btncnt 2 with no
    ''' Cancel and returns False.
    ''' </summary>
    Public Function allowclose() As Boolean
        If allcloseAllow Then
            Return True
        ElseIf btncnt = 1 And OnecloseAllow Then
            Return True
        ElseIf cancelcnt <> 0 And usedCancelCloseAllow Then
            Return True

        Else
            Return False
        End If
    End Function
    Public Sub MsgBoxexLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim l1sx As Integer = 0
        Dim l2sx As Integer = 0
        Dim sc_X As Integer
        Dim sc_Y As Integer
        ' Without an icon, label2 moves into the icon column and its width limit grows by the
        ' space freed; the heading starts at the icon's left edge.
        If noicon = True Then
            pictureBox1.Visible = False
            l2sx = label2.Left - pictureBox1.Left
            label2.Left = pictureBox1.Left + pictureBox1.Margin.Right
            l2max = New System.Drawing.Size(l2max.Width + l2sx, l2max.Height)
            label1.Left = pictureBox1.Left
        Else
            ' With an icon, both labels start right of the picture box plus its margin. For
            ' example, with icon left 12, width 32 and margin 3, l1sx is 47; if label2 was at 40,
            ' the limit shrinks by 7 and label2 moves to 50.
            l1sx = pictureBox1.Left + pictureBox1.Width + pictureBox1.Margin.Right
            l2sx = l1sx - label2.Left
            label2.Left = l1sx + pictureBox1.Margin.Right
            l2max = New System.Drawing.Size(l2max.Width - l2sx, l2max.Height)
            label1.Left = l1sx
        End If

        ' A heading wider than the limit widens the message area to match it, less margins and
        ' padding; otherwise the limit loses the left inset.
        If label1.Width > l2max.Width() Then
            Me.l2max = New System.Drawing.Size(label1.Size.Width - label2.Margin.Right - panel1.Padding.Right - pictureBox1.Left, l2max.Height)
        Else
            l2max = New System.Drawing.Size(l2max.Width - pictureBox1.Left, l2max.Height)
        End If

        Dim measuredSize As Size

        ' The autosized size is captured before AutoSize is turned off, so label2 keeps that
        ' measured height from here on.
        measuredSize = label2.Size
        label2.AutoSize = False

        ' Only the width is adjusted when the measured text is wider than the limit; it becomes
        ' the heading width or the limit.
        If l2max.Width < measuredSize.Width Then
            If label1.Width > l2max.Width Then
                label2.Size = New System.Drawing.Size(label1.Size.Width, label2.Size.Height)
            Else
                label2.Size = New System.Drawing.Size(l2max.Width, label2.Size.Height)
            End If
        Else
            label2.Size = measuredSize
        End If
        sc_X = Me.Size().Width
        sc_Y = Me.Size().Height
        ' Setting the size to zero lets the form shrink to its minimum before it is sized to the
        ' panel plus outerHeight.
        Me.Size = New System.Drawing.Size(0, 0)

        Dim pn1h As Integer
        pn1h = panel1.Height

        ' The panel is widened to fit the heading. Its height is saved and written back on each
        ' side of the width change so only the width changes.
        If panel1.Width < (label1.Left + label1.Width) Then
            panel1.AutoSize = False
            panel1.Height = pn1h
            panel1.Width = label1.Left + label1.Width
            panel1.Height = pn1h
        End If


        ' Form height is the panel plus outerHeight from the constructor, which keeps the button
        ' strip below the panel.
        Me.Size = New System.Drawing.Size(panel1.Size.Width, panel1.Size.Height + outerHeight)
        panel1.Height = pn1h
        ' Thrown when no button is enabled, which happens when no result or button set was
        ' assigned.
        If btncnt = 0 Then
            Throw New NoSetButtonException
        End If
        ' Recentres on the form's previous centre, then pulls it inside the working area. The
        ' right and bottom clamps run before the left and top ones, so a form larger than the
        ' screen ends up at 0. For example, a width of 1100 on a 1000-wide area gives X = -100,
        ' then 0.
        Me.SetDesktopLocation(Me.Location.X - ((Me.Size.Width - sc_X) / 2), Me.Location.Y - ((Me.Size.Height - sc_Y) / 2))

        If Me.Location.X > My.Computer.Screen.WorkingArea.Width - Me.Size.Width Then
            Me.SetDesktopLocation(My.Computer.Screen.WorkingArea.Width - Me.Size.Width, Me.Location.Y)

        End If
        If Me.Location.Y > My.Computer.Screen.WorkingArea.Height - Me.Size.Height Then
            Me.SetDesktopLocation(Me.Location.X, My.Computer.Screen.WorkingArea.Height - Me.Size.Height)
        End If


        If Me.Location.X < 0 Then
            Me.SetDesktopLocation(0, Me.Location.Y)
        End If
        If Me.Location.Y < 0 Then
            Me.SetDesktopLocation(Me.Location.X, 0)
        End If

        ' Plays the sound chosen through Icons or Sound.
        My.Computer.Audio.PlaySystemSound(m_sound)
        Select Case m_DefaultButton


            Case MessageBoxDefaultButton.Button1
                ' With mirroring, btn3 holds Btn1d, so it is MessageBox button 1.
                If m_leftaccprt Then
                    Me.btn3.Focus()
                Else
                    Me.btn1.Focus()
                End If
            Case MessageBoxDefaultButton.Button2
                Me.btn2.Focus()
            Case MessageBoxDefaultButton.Button3
                If m_leftaccprt Then
                    Me.btn1.Focus()
                Else
                    Me.btn3.Focus()
                End If
            Case Else
                If m_leftaccprt Then
                    Me.btn3.Focus()
                Else
                    Me.btn1.Focus()
                End If
        End Select

    End Sub
    Public Sub MsgBoxexShown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reversed numbering applies only when Buttonssetonlyleftacc is set and either the Buttons
        ' layout is intact or it is forced. btncnt then decides which physical button is logical
        ' button 1.
        If Buttonssetonlyleftacc And (buttonO Or m_kyouseireghtaccpt) Then
            Select Case btncnt
                Case 1

                    SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_BtnUs1)
                    SendMessage(btn2.Handle, BCM_SETSHIELD, 0, m_BtnUs2)
                    SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_BtnUs3)

                    ' An empty custom text keeps the caption that btnset took from the caption
                    ' labels.
                    If m_buttontext1 <> "" Then
                        btn1.Text = m_buttontext1
                    End If
                    If m_buttontext2 <> "" Then
                        btn2.Text = m_buttontext2
                    End If
                    If m_buttontext3 <> "" Then
                        btn3.Text = m_buttontext3
                    End If
                Case 2

                    ' For two reversed buttons, btn2 holds the first MessageBox result. For YesNo,
                    ' Buttontext1 and BtnUs1 go to the Yes button on btn2, and Buttontext2 goes to
                    ' No on btn1.
                    SendMessage(btn2.Handle, BCM_SETSHIELD, 0, m_BtnUs1)
                    SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_BtnUs2)
                    SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_BtnUs3)

                    If m_buttontext1 <> "" Then
                        btn2.Text = m_buttontext1
                    End If
                    If m_buttontext2 <> "" Then
                        btn1.Text = m_buttontext2
                    End If
                    If m_buttontext3 <> "" Then
                        btn3.Text = m_buttontext3
                    End If
                Case 3

                    SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_BtnUs1)
                    SendMessage(btn2.Handle, BCM_SETSHIELD, 0, m_BtnUs2)
                    SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_BtnUs3)

                    If m_buttontext1 <> "" Then
                        btn3.Text = m_buttontext1
                    End If
                    If m_buttontext2 <> "" Then
                        btn2.Text = m_buttontext2
                    End If
                    If m_buttontext3 <> "" Then
                        btn1.Text = m_buttontext3
                    End If
            End Select
        Else
            ' Normal numbering, where btn1 to btn3 take texts and shields 1 to 3 directly, without
            ' applying the mirroring from Leftaccprt.
            SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_BtnUs1)
            SendMessage(btn2.Handle, BCM_SETSHIELD, 0, m_BtnUs2)
            SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_BtnUs3)

            If m_buttontext1 <> "" Then
                btn1.Text = m_buttontext1
            End If
            If m_buttontext2 <> "" Then
                btn2.Text = m_buttontext2
            End If
            If m_buttontext3 <> "" Then
                btn3.Text = m_buttontext3
            End If
        End If


        ' With NoSetKyotu, the focus chosen in Load stands and m_defBtnUs is never applied.
        If m_NoSetKyotu Then


            Exit Sub
        End If

        ' In the reversed layout, Button1 focuses the highest-numbered visible button and Button2
        ' the one before it. Button3 only focuses btn1 without a shield. Button2 with one button,
        ' or any btncnt outside 1 to 3, changes nothing.
        If Buttonssetonlyleftacc And (buttonO Or m_kyouseireghtaccpt) Then
            Select Case m_DefaultButton
                Case MessageBoxDefaultButton.Button1
                    Select Case btncnt
                        Case 1
                            btn1.Focus()
                            ' The default button's shield is set again from m_defBtnUs, replacing
                            ' the BtnUs value sent above.
                            SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                        Case 2
                            btn2.Focus()
                            SendMessage(btn2.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                        Case 3
                            btn3.Focus()
                            SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                    End Select
                Case MessageBoxDefaultButton.Button2
                    Select Case btncnt
                        Case 2
                            btn1.Focus()
                            SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                        Case 3
                            btn2.Focus()
                            SendMessage(btn2.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                    End Select
                Case MessageBoxDefaultButton.Button3
                    btn1.Focus()

                Case Else
                    Select Case btncnt
                        Case 1
                            btn1.Focus()
                            SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                        Case 2
                            btn2.Focus()
                            SendMessage(btn2.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                        Case 3
                            btn3.Focus()
                            SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                    End Select


            End Select
        Else


            ' Same focus mapping as Load, this time also applying the default-button shield.
            Select Case m_DefaultButton
                Case MessageBoxDefaultButton.Button1
                    If m_leftaccprt Then
                        Me.btn3.Focus()
                        SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_defBtnUs)
                    Else
                        Me.btn1.Focus()
                        SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_defBtnUs)
                    End If
                Case MessageBoxDefaultButton.Button2
                    Me.btn2.Focus()
                    SendMessage(btn2.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                Case MessageBoxDefaultButton.Button3
                    If m_leftaccprt Then
                        Me.btn1.Focus()
                        SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                    Else
                        Me.btn3.Focus()
                        SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                    End If
                Case Else
                    If m_leftaccprt Then
                        Me.btn3.Focus()
                        SendMessage(btn3.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                    Else
                        Me.btn1.Focus()
                        SendMessage(btn1.Handle, BCM_SETSHIELD, 0, m_defBtnUs)

                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Read only in Shown, so the caption overrides must be set before the form is shown; an empty
    ''' value keeps the standard caption.
    ''' </summary>
    Public Property Buttontext1() As String
        Get
            Return m_buttontext1
        End Get
        Set(ByVal value As String)
            m_buttontext1 = value
        End Set
    End Property
    Public Property Buttontext2() As String
        Get
            Return m_buttontext2
        End Get
        Set(ByVal value As String)
            m_buttontext2 = value
        End Set
    End Property
    Public Property Buttontext3() As String
        Get
            Return m_buttontext3
        End Get
        Set(ByVal value As String)
            m_buttontext3 = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True to skip the final default-button focus and the shield step in Shown.
    ''' </summary>
    Public Property NoSetKyotu() As Boolean
        Get
            Return m_NoSetKyotu
        End Get
        Set(ByVal value As Boolean)
            m_NoSetKyotu = value
        End Set

    End Property

    ''' <summary>
    ''' Shield flags in MessageBox order, sent once in Shown; the default button's shield may be
    ''' replaced by DefBtnUs.
    ''' </summary>
    Public Property BtnUs1() As Boolean
        Get
            Return m_BtnUs1
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs1 = value
        End Set
    End Property
    Public Property BtnUs2() As Boolean
        Get
            Return m_BtnUs2
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs2 = value
        End Set
    End Property
    Public Property BtnUs3() As Boolean
        Get
            Return m_BtnUs3
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs3 = value
        End Set
    End Property
    ''' <summary>
    ''' Forces Shown's reversed numbering when results were changed individually after Buttons,
    ''' which clears buttonO.
    ''' </summary>
    Public Property Kyouseireghtaccpt() As Boolean
        Get
            Return m_kyouseireghtaccpt
        End Get
        Set(ByVal value As Boolean)
            m_kyouseireghtaccpt = value
        End Set
    End Property
End Class
