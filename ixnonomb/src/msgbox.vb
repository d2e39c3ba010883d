' Holds message box settings in fields and builds a modal form from them only when showdialog is
' called. dialogp creates a MsgBoxntex when messagetitle is empty and a MsgBoxex otherwise, then
' copies the stored settings onto it, so each call shows a fresh form that the Using block
' disposes once its result is returned. Buttons, Icons and Icon are setters with side effects.
' Buttons fills the three per-button results and raises a flag, while Icons picks a system bitmap
' and sound. The order in which callers set these against Btn1d to Btn3d and Sound therefore
' decides what the form receives. Two layout flags come from sharedclass, one when the object is
' constructed and one when the dialog is built.
Imports System
Imports System.Drawing
Imports System.Drawing.Design
Public Class msgbox
      ''' <summary>
      ''' Defaults to True. dialogp reads it only when Buttonssetonlyleftacc is also True and the
      ''' results were set one by one. In that case it reverses the stored results before handing
      ''' them to the form.
      ''' </summary>
      Private m_kyouseireghtaccpt As Boolean = true
    Public Property Kyouseireghtaccpt() As Boolean
        Get
            Kyouseireghtaccpt = m_kyouseireghtaccpt
        End Get

        Set
            m_kyouseireghtaccpt = Value
        End Set
    End Property


    'private
    Private m_defBtnUs As Boolean
    Private m_topmost As Boolean
    ''' <summary>
    ''' Holds either the caller's image from Icon or a system bitmap from Icons. It reaches
    ''' PictureBox1 only while custicon is True.
    ''' </summary>
    Private m_iconx As Image
    Private outerHeight As Integer
    Private m_icons As MessageBoxIcon
    ''' <summary>
    ''' noicon and custicon start as True, True, which means nothing was chosen. Icon sets them to
    ''' False, True. Icons sets them to False, False, except for MessageBoxIcon.None, which sets
    ''' True, True.
    ''' </summary>
    Private noicon As Boolean = True
    Private custicon As Boolean = True
    Private m_buttons As MessageBoxButtons
    ''' <summary>
    ''' True only right after Buttons is assigned, because each Btn1d to Btn3d setter clears it.
    ''' dialogp copies the per-button results only while it is False.
    ''' </summary>
    Private buttonO As Boolean = False
    Private m_leftaccprt As Boolean
    ''' <summary>
    ''' Seeded from sharedclass in the constructor. The Buttons setter reads it at the moment
    ''' Buttons is assigned.
    ''' </summary>
    Private m_buttonssetonlyleftacc As Boolean
    Private m_btn1d As DialogResult
    Private m_btn2d As DialogResult
    Private m_btn3d As DialogResult
    Private m_dialogtitle As String
    Private m_messagetitle As String
    Private cancelcnt As Integer = 0
    Private btncnt As Integer = 0
    Private OnecloseAllow As Boolean = True
    Private usedCancelCloseAllow As Boolean = True
    Private allcloseAllow As Boolean = False
    Private m_message As String
    ''' <summary>
    ''' Starts as Beep and is overwritten whenever Icons is assigned.
    ''' </summary>
    Private m_sound As System.Media.SystemSound = System.Media.SystemSounds.Beep
    Private m_DefaultButton As MessageBoxDefaultButton
    Private m_NoSetKyotu As Boolean = False
    Private m_buttontext1 As String = ""
    Private m_buttontext2 As String = ""
    Private m_buttontext3 As String = ""
    Private m_BtnUs1 As Boolean
    Private m_BtnUs2 As Boolean
    Private m_BtnUs3 As Boolean


    Public Sub New()
        ' This takes a snapshot, so a later change to sharedclass.Buttonssetonlyleftacc does not
        ' affect an instance that already exists.
        m_buttonssetonlyleftacc = sharedclass.Buttonssetonlyleftacc
    End Sub
    ''' <summary>
    ''' The Using block disposes the form as soon as the modal loop ends. The DialogResult is a
    ''' value, so it is still returned intact.
    ''' </summary>
    Public Function showdialog() As DialogResult
        Using dlg As Form = dialogp()
            Return dlg.ShowDialog()
        End Using
    End Function
    ''' <summary>
    ''' Same as the parameterless overload, but the form is shown modal to the given owner window.
    ''' </summary>
    Public Function showdialog(ByVal owner As IWin32Window) As DialogResult
        Using dlg As Form = dialogp()
            Return dlg.ShowDialog(owner)
        End Using
    End Function
    Private Function dialogp() As System.Windows.Forms.Form
        ' In Visual Basic a Nothing string compares equal to "", so an unset messagetitle also
        ' takes this MsgBoxntex branch.
        If m_messagetitle = "" Then
            Dim MsgBoxntex As MsgBoxntex = New MsgBoxntex
            MsgBoxntex.Buttonssetonlyleftacc = m_buttonssetonlyleftacc
            MsgBoxntex.Leftaccprt = m_leftaccprt
            MsgBoxntex.dialogtitle = m_dialogtitle
            MsgBoxntex.Buttons = m_buttons
            MsgBoxntex.message = m_message
            ' When Buttons was the last thing assigned, no result values are copied, and the form
            ' is left with the Buttons setting alone.
            If buttonO = False Then
                ' Forced reordering packs the non-None results to the front in reverse order. For
                ' example, Btn1d=OK, Btn2d=None, Btn3d=Cancel ends up as Cancel, OK, None.
                If m_kyouseireghtaccpt = True And m_buttonssetonlyleftacc = True Then
                    MsgBoxntex.Btn1d = DialogResult.None
                    MsgBoxntex.Btn2d = DialogResult.None
                    MsgBoxntex.Btn3d = DialogResult.None
                    ' Tracing Yes, No, Cancel through the three checks: after the first the form
                    ' holds (Yes, None, None), after the second (No, Yes, None), and after the
                    ' third (Cancel, No, Yes).
                    If m_btn1d <> DialogResult.None Then
                        MsgBoxntex.Btn1d = m_btn1d
                        MsgBoxntex.Btn2d = DialogResult.None
                        MsgBoxntex.Btn3d = DialogResult.None
                    End If
                    If m_btn2d <> DialogResult.None Then
                        MsgBoxntex.Btn2d = MsgBoxntex.Btn1d
                        MsgBoxntex.Btn1d = m_btn2d
                        MsgBoxntex.Btn3d = DialogResult.None
                    End If
                    If m_btn3d <> DialogResult.None Then
                        MsgBoxntex.Btn3d = MsgBoxntex.Btn2d
                        MsgBoxntex.Btn2d = MsgBoxntex.Btn1d
                        MsgBoxntex.Btn1d = m_btn3d
                    End If
                    ' m_kyouseireghtaccpt is always True at this point, so the form's
                    ' Buttonssetonlyleftacc flag is set to True.
                    MsgBoxntex.Buttonssetonlyleftacc = m_kyouseireghtaccpt
                Else
                    ' Without forced reordering, the three results are passed in the order the
                    ' caller stored them.
                    MsgBoxntex.Btn1d = m_btn1d
                    MsgBoxntex.Btn2d = m_btn2d
                    MsgBoxntex.Btn3d = m_btn3d
                End If
            End If
            MsgBoxntex.Icons = m_icons
            ' With a system icon from Icons, custicon is False and the picture is not set here;
            ' the form gets only the Icons value.
            If custicon = True Then
                MsgBoxntex.PictureBox1.Image = m_iconx
            End If
            MsgBoxntex.noicon = noicon
            MsgBoxntex.Sound = m_sound
            MsgBoxntex.DefaultButton = m_DefaultButton
            MsgBoxntex.NoSetKyotu = m_NoSetKyotu
            MsgBoxntex.BtnUs1 = m_BtnUs1
            MsgBoxntex.BtnUs2 = m_BtnUs2
            MsgBoxntex.BtnUs3 = m_BtnUs3
            MsgBoxntex.DefBtnUs = m_defBtnUs
            MsgBoxntex.Buttontext1 = m_buttontext1
            MsgBoxntex.Buttontext2 = m_buttontext2
            MsgBoxntex.Buttontext3 = m_buttontext3
            MsgBoxntex.TopMost = m_topmost
            ' Read when the dialog is built, not at construction. When it is False the form keeps
            ' its own StartPosition.
            If sharedclass.Centerperent = True Then
                MsgBoxntex.StartPosition = FormStartPosition.CenterParent
            End If
            Return MsgBoxntex
        Else
            ' Mirrors the branch above and also passes messagetitle.
            Dim MsgBoxex As MsgBoxex = New MsgBoxex
            MsgBoxex.Buttonssetonlyleftacc = m_buttonssetonlyleftacc
            MsgBoxex.messagetitle = m_messagetitle
            MsgBoxex.Leftaccprt = m_leftaccprt
            MsgBoxex.dialogtitle = m_dialogtitle
            MsgBoxex.message = m_message
            MsgBoxex.Buttons = m_buttons
            If buttonO = False Then
                ' Same reordering as in the MsgBoxntex branch. For example, Abort, Retry, Ignore
                ' reaches the form as Ignore, Retry, Abort.
                If m_kyouseireghtaccpt = True And m_buttonssetonlyleftacc = True Then
                    MsgBoxex.Btn1d = DialogResult.None
                    MsgBoxex.Btn2d = DialogResult.None
                    MsgBoxex.Btn3d = DialogResult.None
                    If m_btn1d <> DialogResult.None Then
                        MsgBoxex.Btn1d = m_btn1d
                        MsgBoxex.Btn2d = DialogResult.None
                        MsgBoxex.Btn3d = DialogResult.None
                    End If
                    If m_btn2d <> DialogResult.None Then
                        MsgBoxex.Btn2d = MsgBoxex.Btn1d
                        MsgBoxex.Btn1d = m_btn2d
                        MsgBoxex.Btn3d = DialogResult.None
                    End If
                    If m_btn3d <> DialogResult.None Then
                        MsgBoxex.Btn3d = MsgBoxex.Btn2d
                        MsgBoxex.Btn2d = MsgBoxex.Btn1d
                        MsgBoxex.Btn1d = m_btn3d
                    End If
                    MsgBoxex.Buttonssetonlyleftacc = m_kyouseireghtaccpt
                    ' Only this form type also receives Kyouseireghtaccpt.
                    MsgBoxex.Kyouseireghtaccpt = m_kyouseireghtaccpt
                Else
                    MsgBoxex.Btn1d = m_btn1d
                    MsgBoxex.Btn2d = m_btn2d
                    MsgBoxex.Btn3d = m_btn3d
                End If
            End If
            MsgBoxex.Icons = m_icons
            If custicon = True Then
                MsgBoxex.PictureBox1.Image = m_iconx
            End If
            MsgBoxex.noicon = noicon
            MsgBoxex.Sound = m_sound
            MsgBoxex.DefaultButton = m_DefaultButton
            MsgBoxex.NoSetKyotu = m_NoSetKyotu
            MsgBoxex.BtnUs1 = m_BtnUs1
            MsgBoxex.BtnUs2 = m_BtnUs2
            MsgBoxex.BtnUs3 = m_BtnUs3
            MsgBoxex.DefBtnUs = m_defBtnUs
            MsgBoxex.Buttontext1 = m_buttontext1
            MsgBoxex.Buttontext2 = m_buttontext2
            MsgBoxex.Buttontext3 = m_buttontext3
            MsgBoxex.TopMost = m_topmost
            If sharedclass.Centerperent = True Then
                MsgBoxex.StartPosition = FormStartPosition.CenterParent
            End If
            Return MsgBoxex
        End If
    End Function
    Public Property DefBtnUs() As Boolean
        Get
            DefBtnUs = m_defBtnUs
        End Get
        Set(ByVal Value As Boolean)
            m_defBtnUs = Value
        End Set
    End Property
    Public Property Topmost() As Boolean
        Get
            Topmost = m_topmost
        End Get
        Set(ByVal Value As Boolean)
            m_topmost = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning any image, even Nothing, marks the icon as custom. dialogp then copies it straight
    ''' into PictureBox1.
    ''' </summary>
    Public Property Icon() As Image
        Get
            Icon = m_iconx    ' 値を返す
        End Get
        Set(ByVal Value As Image)
            noicon = False
            custicon = True
            m_iconx = Value
        End Set
    End Property

    ''' <summary>
    ''' This setter replaces the sound as well as the image, so Sound must be assigned after Icons
    ''' for a custom sound to survive.
    ''' </summary>
    Public Property Icons() As MessageBoxIcon
        Get
            Icons = m_icons    ' 値を返す
        End Get
        Set(ByVal Value As MessageBoxIcon)
            m_icons = Value
            noicon = False
            custicon = False
            ' Information, Hand, Stop and Warning share values with Asterisk, Error and
            ' Exclamation, so they take those branches too.
            Select Case m_icons
                Case MessageBoxIcon.Asterisk
                    m_iconx = SystemIcons.Asterisk.ToBitmap
                    m_sound = System.Media.SystemSounds.Asterisk
                Case MessageBoxIcon.Error
                    m_iconx = SystemIcons.Error.ToBitmap
                    m_sound = System.Media.SystemSounds.Hand
                Case MessageBoxIcon.Exclamation
                    m_iconx = SystemIcons.Exclamation.ToBitmap
                    m_sound = System.Media.SystemSounds.Exclamation
                Case MessageBoxIcon.Question
                    m_iconx = SystemIcons.Question.ToBitmap
                    m_sound = System.Media.SystemSounds.Question
                Case MessageBoxIcon.None
                    ' A blank 32 by 32 bitmap with alpha, paired with the noicon flag, stands in
                    ' when no icon is wanted.
                    m_iconx = New System.Drawing.Bitmap(32, 32, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                    m_sound = System.Media.SystemSounds.Beep
                    noicon = True
                    custicon = True
                Case Else
                    ' Any value outside the defined enum members ends up here. The thrown
                    ' ArgumentException carries a NotSupportedException as its inner exception.
                    Dim ex As New System.NotSupportedException
                    Throw New System.ArgumentException("その項目はサポートされていません", ex)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Values outside the six listed sets match no case, so the Btn results keep their previous
    ''' values and buttonO still becomes True.
    ''' </summary>
    Public Property Buttons() As MessageBoxButtons
        Get
            Buttons = m_buttons    ' 値を返す
        End Get


        Set(ByVal Value As MessageBoxButtons)
            m_buttons = Value

            ' The mapping depends on Buttonssetonlyleftacc at the moment Buttons is assigned.
            ' Changing that flag later does not remap the stored results. In this layout the
            ' two-button sets, AbortRetryIgnore and YesNoCancel are stored in reverse of the branch below, for
            ' example OKCancel gives Cancel, OK.
            If m_buttonssetonlyleftacc = True Then
                Select Case m_buttons
                    ' The stored slots are Ignore, Retry, Abort, which is the reverse of the other
                    ' layout.
                    Case MessageBoxButtons.AbortRetryIgnore
                        Btn3d = DialogResult.Abort
                        Btn2d = DialogResult.Retry
                        Btn1d = DialogResult.Ignore
                    ' A single OK button is stored the same way in both layouts.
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
                Select Case m_buttons
                    Case MessageBoxButtons.AbortRetryIgnore
                        ' Here the results follow the enum order, so Abort goes in Btn1d.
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
            ' This must come after the assignments above, because each Btn1d to Btn3d setter call
            ' resets buttonO to False.
            buttonO = True
        End Set
    End Property

    Public Property Leftaccprt() As Boolean
        Get
            Leftaccprt = m_leftaccprt
        End Get
        Set(ByVal Value As Boolean)
            m_leftaccprt = Value
        End Set
    End Property
    ''' <summary>
    ''' Overrides the constructor's snapshot. It affects the next Buttons assignment and the
    ''' reordering check in dialogp.
    ''' </summary>
    Public Property Buttonssetonlyleftacc() As Boolean
        Get
            Buttonssetonlyleftacc = m_buttonssetonlyleftacc
        End Get
        Set(ByVal Value As Boolean)
            m_buttonssetonlyleftacc = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning this after Buttons switches dialogp to copying the explicit results, which can
    ''' then be reordered.
    ''' </summary>
    Public Shadows Property Btn1d() As DialogResult
        Get
            Btn1d = m_btn1d    ' 値を返す
        End Get
        Set(ByVal Value As DialogResult)

            m_btn1d = Value
            buttonO = False
        End Set
    End Property
    ''' <summary>
    ''' Like Btn1d, setting this clears buttonO.
    ''' </summary>
    Public Shadows Property Btn2d() As DialogResult
        Get
            Btn2d = m_btn2d    ' 値を返す
        End Get
        Set(ByVal Value As DialogResult)

            m_btn2d = Value
            buttonO = False
        End Set
    End Property
    ''' <summary>
    ''' Like Btn1d, setting this clears buttonO. A None here is skipped by the forced reordering.
    ''' </summary>
    Public Shadows Property Btn3d() As DialogResult
        Get
            Btn3d = m_btn3d    ' 値を返す
        End Get
        Set(ByVal Value As DialogResult)

            m_btn3d = Value
            buttonO = False
        End Set
    End Property

    Public Shadows Property dialogtitle() As String
        Get
            dialogtitle = m_dialogtitle
        End Get
        Set(ByVal Value As String)
            m_dialogtitle = Value
        End Set
    End Property
    ''' <summary>
    ''' Choosing an empty or non-empty value here decides which of the two form types dialogp
    ''' builds.
    ''' </summary>
    Public Shadows Property messagetitle() As String
        Get
            messagetitle = m_messagetitle
        End Get
        Set(ByVal Value As String)
            m_messagetitle = Value
        End Set
    End Property

    Public Property message() As String
        Get
            message = m_message
        End Get
        Set(ByVal Value As String)
            m_message = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed to the form unchanged, but Icons overwrites it.
    ''' </summary>
    Public Property Sound() As System.Media.SystemSound
        Get
            Sound = m_sound
        End Get
        Set(ByVal value As System.Media.SystemSound)
            m_sound = value
        End Set
    End Property

    ''' <summary>
    ''' Copied to either form as is. No range check is made here.
    ''' </summary>
    Public Property DefaultButton() As MessageBoxDefaultButton
        Get
            DefaultButton = m_DefaultButton
        End Get
        Set(ByVal value As MessageBoxDefaultButton)
            m_DefaultButton = value
        End Set
    End Property


    ''' <summary>
    ''' Defaults to "". The three button texts are passed to the form as they are and are not
    ''' reordered along with the results.
    ''' </summary>
    Public Property Buttontext1() As String
        Get
            Buttontext1 = m_buttontext1
        End Get
        Set(ByVal value As String)
            m_buttontext1 = value
        End Set
    End Property

    Public Property Buttontext2() As String
        Get
            Buttontext2 = m_buttontext2
        End Get
        Set(ByVal value As String)
            m_buttontext2 = value
        End Set
    End Property

    Public Property Buttontext3() As String
        Get
            Buttontext3 = m_buttontext3
        End Get
        Set(ByVal value As String)
            m_buttontext3 = value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded unchanged to whichever form dialogp builds.
    ''' </summary>
    Public Property NoSetKyotu() As Boolean
        Get
            NoSetKyotu = m_NoSetKyotu
        End Get
        Set(ByVal value As Boolean)
            m_NoSetKyotu = value
        End Set
    End Property

    ''' <summary>
    ''' BtnUs1 to BtnUs3 stay bound to their slots and are not reordered with the results.
    ''' </summary>
    Public Property BtnUs1() As Boolean
        Get
            BtnUs1 = m_BtnUs1
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs1 = value
        End Set
    End Property
    Public Property BtnUs2() As Boolean
        Get
            BtnUs2 = m_BtnUs2
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs2 = value
        End Set
    End Property
    Public Property BtnUs3() As Boolean
        Get
            BtnUs3 = m_BtnUs3
        End Get
        Set(ByVal value As Boolean)
            m_BtnUs3 = value
        End Set
    End Property


End Class
