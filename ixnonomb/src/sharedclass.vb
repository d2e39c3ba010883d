Imports System.Runtime.InteropServices


Public Class sharedclass
    ''' <summary>
    ''' Win32 message ids are built as a base plus an offset, so LVM_GETHEADER works out to
    ''' &amp;H101F. Each constant here is sent through SendMessage or SendMessageS by the small
    ''' wrapper methods near the end of the class.
    ''' </summary>
    Private Const LVM_GETHEADER As Integer = &H1000 + 31
    ''' <summary>
    ''' The button-control messages share the &amp;H1600 base: SETNOTE is &amp;H1609, GETNOTE
    ''' &amp;H160A, GETNOTELENGTH &amp;H160B, SETSHIELD &amp;H160C and SETDROPDOWNSTATE &amp;H1606.
    ''' SetNote, GetNote, SetElevationRequiredState and SetDropDownState send them.
    ''' </summary>
    Private Const BCM_SETNOTE As Integer = &H1600 + 9
    Private Const BCM_GETNOTE As Integer = &H1600 + 10
    Private Const BCM_GETNOTELENGTH As Integer = &H1600 + 11
    Private Const BCM_SETSHIELD As Integer = &H1600 + 12
    Private Const BCM_SETDROPDOWNSTATE As Integer = &H1600 + 6
    ''' <summary>
    ''' This is the edit-control base. The two cue-banner messages below come to &amp;H1501 and
    ''' &amp;H1502, and the TextBoxBase overloads of SetCueBanner and GetCueBanner use them.
    ''' </summary>
    Private Const ECM_FIRST As Integer = &H1500
    Private Const EM_SETCUEBANNER As Integer = ECM_FIRST + 1
    Private Const EM_GETCUEBANNER As Integer = ECM_FIRST + 2
    ''' <summary>
    ''' These progress-bar state messages come to &amp;H410 and &amp;H411. SetState and GetState
    ''' send them.
    ''' </summary>
    Private Const PBM_SETSTATE As Integer = &H400 + 16
    Private Const PBM_GETSTATE As Integer = &H400 + 17
    ''' <summary>
    ''' This is the cancel flag that Canceled exposes. inbox and pwinbox clear it when they start,
    ''' and pwinbox sets it when its dialog returns Cancel. Because it is Friend, other code in the
    ''' assembly can also write it.
    ''' </summary>
    Friend Shared m_Canceled As Boolean
    ''' <summary>
    ''' This is the combo-box base. The cue-banner messages below come to &amp;H1703 and &amp;H1704,
    ''' and the ComboBox overloads of SetCueBanner and GetCueBanner use them.
    ''' </summary>
    Private Const CBM_FIRST As Integer = &H1700
    Private Const CB_SETCUEBANNER As Integer = CBM_FIRST + 3
    Private Const CB_GETCUEBANNER As Integer = CBM_FIRST + 4
    ''' <summary>
    ''' This ANSI entry point takes every argument as a 32-bit integer. It serves the messages whose
    ''' wParam and lParam carry only numbers or flags: shield, drop-down, progress state and value,
    ''' and the ListView header.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Int32, ByVal MSG As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    ''' <summary>
    ''' Declare Auto picks the ANSI or Unicode SendMessage at run time and marshals lParam as a
    ''' string of the matching width. SetCueBanner and SetNote use this overload to pass text into a
    ''' control.
    ''' </summary>
    Public Declare Auto Function SendMessageS Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As Integer, ByVal MSG As Integer, ByVal wParam As Integer, <MarshalAs(UnmanagedType.LPTStr)> ByVal lParam As String) As Integer
    ''' <summary>
    ''' This overload is for messages where wParam carries a buffer length by reference and the text
    ''' comes back into the StringBuilder in lParam. GetNote uses it with the length it computed
    ''' first.
    ''' </summary>
    Public Declare Auto Function SendMessageS Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As Integer, ByVal MSG As Integer, ByRef wParam As Integer, <MarshalAs(UnmanagedType.LPTStr)> ByVal lParam As System.Text.StringBuilder) As Integer
    ''' <summary>
    ''' In this overload wParam is the output buffer and lParam is the buffer size in characters,
    ''' which is the layout that GetCueBanner sends.
    ''' </summary>
    Public Declare Auto Function SendMessageS Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As Integer, ByVal MSG As Integer, <MarshalAs(UnmanagedType.LPTStr)> ByVal wParam As System.Text.StringBuilder, ByVal lParam As Integer) As Integer
    Public Declare Function CoCreateInstance Lib "OLE32.DLL" (ByRef rclsid As Guid, <MarshalAs(UnmanagedType.IUnknown)> ByVal pUnkOuter As Object, ByVal dwClsContext As Integer, ByRef riid As Guid, <MarshalAs(UnmanagedType.IUnknown)> ByRef ppv As Object) As Integer
    ''' <summary>
    ''' This value is copied onto every dialog these methods create, as its Buttonssetonlyleftacc
    ''' setting. It starts True and, unlike the flags below, this class never resets it.
    ''' </summary>
    Private Shared m_Buttonssetonlyleftacc As Boolean = True
    ''' <summary>
    ''' This is a one-shot TopMost request. It is set through the TopMost property, copied to the
    ''' next dialog built here, then cleared, so it affects a single dialog. Overloads that take
    ''' their own topmost argument neither read nor clear it.
    ''' </summary>
    Private Shared m_TopMost As Boolean = False
    ''' <summary>
    ''' These are one-shot per-button flags that sldeset hands to the next message box and then
    ''' clears. m_sldef goes to DefBtnUs, and m_slde1 to m_slde3 go to BtnUs1 to BtnUs3.
    ''' </summary>
    Private Shared m_sldef As Boolean = False
    ''' <summary>
    ''' This flag persists: while it is True, every dialog built here opens centered on its parent.
    ''' Neither sldeset nor setp clears it, so it stays on until a caller sets it False.
    ''' </summary>
    Private Shared m_centerperent As Boolean = False
    Private Shared m_slde1 As Boolean = False
    Private Shared m_slde2 As Boolean = False
    Private Shared m_slde3 As Boolean = False
    ''' <summary>
    ''' Sets the persistent centering flag that sldeset and setp read for each dialog.
    ''' </summary>
    Public Shared Property Centerperent() As Boolean
        Get
            Return sharedclass.m_centerperent
        End Get
        Set(ByVal value As Boolean)
            sharedclass.m_centerperent = value
        End Set
    End Property
    ''' <summary>
    ''' Requests a DefBtnUs value for the next message box only; sldeset copies it and then resets
    ''' it to False.
    ''' </summary>
    Public Shared Property Sldef() As Boolean
        Get
            Return sharedclass.m_sldef
        End Get
        Set(ByVal value As Boolean)
            sharedclass.m_sldef = value
        End Set
    End Property
    ''' <summary>
    ''' Setting any of Slde1, Slde2 or Slde3 also gives the next message box NoSetKyotu = True. Each
    ''' flag is cleared after one dialog.
    ''' </summary>
    Public Shared Property Slde1() As Boolean
        Get
            Return sharedclass.m_slde1
        End Get
        Set(ByVal value As Boolean)
            sharedclass.m_slde1 = value
        End Set
    End Property
    ''' <summary>
    ''' This is the second of the three one-shot button flags; sldeset passes it to BtnUs2 and then
    ''' clears it.
    ''' </summary>
    Public Shared Property Slde2() As Boolean
        Get
            Return sharedclass.m_slde2
        End Get
        Set(ByVal value As Boolean)
            sharedclass.m_slde2 = value
        End Set
    End Property
    ''' <summary>
    ''' This is the third one-shot button flag, passed to BtnUs3 on the next message box and then
    ''' cleared.
    ''' </summary>
    Public Shared Property Slde3() As Boolean
        Get
            Return sharedclass.m_slde3
        End Get
        Set(ByVal value As Boolean)
            sharedclass.m_slde3 = value
        End Set
    End Property

    ''' <summary>
    ''' Applies and then consumes the pending per-dialog settings for a MsgBoxex. Every message-box
    ''' overload calls it after filling in texts and buttons and before ShowDialog, so flags set
    ''' through Sldef and Slde1 to Slde3 affect exactly one dialog. It resets neither m_centerperent
    ''' nor m_TopMost; m_TopMost is cleared by the caller.
    ''' </summary>
    Private Shared Sub sldeset(ByRef mbx As MsgBoxex)
        mbx.DefBtnUs = sharedclass.m_sldef
        mbx.BtnUs1 = sharedclass.m_slde1
        mbx.BtnUs2 = sharedclass.m_slde2
        mbx.BtnUs3 = sharedclass.m_slde3
        ' This only switches to CenterParent; when the flag is False, the form's own StartPosition
        ' stays as it was.
        If sharedclass.m_centerperent Then
            mbx.StartPosition = FormStartPosition.CenterParent
        End If
        ' NoSetKyotu follows only the three button flags, not m_sldef. For example, Slde2 True
        ' alone gives True, while Sldef True alone gives False. Or evaluates all three operands,
        ' which has no side effects on plain fields.
        If sharedclass.m_slde1 Or sharedclass.m_slde2 Or sharedclass.m_slde3 Then
            mbx.NoSetKyotu = True
        Else
            mbx.NoSetKyotu = False
        End If
        ' Clearing after copying is what makes the flags one-shot: a second message box shown
        ' without setting them again receives all False.
        sharedclass.m_sldef = False
        sharedclass.m_slde1 = False
        sharedclass.m_slde2 = False
        sharedclass.m_slde3 = False
    End Sub
    ''' <summary>
    ''' This repeats the MsgBoxex steps for the MsgBoxntex dialog, which the overloads without a
    ''' message title use. The two versions must be changed together, or the two dialog kinds will
    ''' treat the shared flags differently.
    ''' </summary>
    Private Shared Sub sldeset(ByRef mbx As MsgBoxntex)
        mbx.DefBtnUs = sharedclass.m_sldef
        mbx.BtnUs1 = sharedclass.m_slde1
        mbx.BtnUs2 = sharedclass.m_slde2
        mbx.BtnUs3 = sharedclass.m_slde3
        If sharedclass.m_centerperent Then
            mbx.StartPosition = FormStartPosition.CenterParent
        End If
        If sharedclass.m_slde1 Or sharedclass.m_slde2 Or sharedclass.m_slde3 Then
            mbx.NoSetKyotu = True
        Else
            mbx.NoSetKyotu = False
        End If
        sharedclass.m_sldef = False
        sharedclass.m_slde1 = False
        sharedclass.m_slde2 = False
        sharedclass.m_slde3 = False
    End Sub

    ''' <summary>
    ''' This is the pending TopMost request for the next dialog. Reading it right after a dialog has
    ''' been shown normally gives False, because each consumer clears it.
    ''' </summary>
    Public Shared Property TopMost() As Boolean
        Set(ByVal value As Boolean)
            m_TopMost = value
        End Set
        Get
            Return m_TopMost
        End Get
    End Property
    ''' <summary>
    ''' A global setting copied into every dialog created here; unlike TopMost, using it does not
    ''' clear it.
    ''' </summary>
    Public Shared Property Buttonssetonlyleftacc() As Boolean
        Set(ByVal value As Boolean)
            m_Buttonssetonlyleftacc = value
        End Set
        Get
            Return m_Buttonssetonlyleftacc
        End Get
    End Property

    ''' <summary>
    ''' The msgboxex overloads take the icon before the buttons, while the MessageBoxEx overloads
    ''' further down take buttons before icon. A leading mestitle makes the overload build a
    ''' MsgBoxex and fill messagetitle; overloads without one build a MsgBoxntex. This overload sets
    ''' every option, including Sound, shows the dialog modally and returns its DialogResult.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        ' A new form is built per call, so nothing carries over between dialogs except through
        ' this class's shared fields.
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        ' The pending TopMost request is copied here and cleared two lines later, so it reaches
        ' only this dialog.
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        ' Without an owner argument, ShowDialog makes the currently active window the owner, and
        ' CenterParent centers on that window.
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' In place of a MessageBoxButtons set, this overload gives three DialogResult values that go
    ''' to Btn1d, Btn2d and Btn3d; Buttons is never assigned here. Icon, default button and sound
    ''' are set as in the previous overload.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' Every option except Sound is set, so the dialog keeps whatever sound it has without
    ''' assignment.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' This is the three-button form of the previous overload: custom DialogResult buttons and a
    ''' default button, but no Sound.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' Sets icon and button set; DefaultButton and Sound are left at the dialog's own values.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' Three custom DialogResult buttons with an icon; no default button and no sound are assigned.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' This overload has no icon argument, so Icons is never set; only the texts, title and a
    ''' MessageBoxButtons set are assigned.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' The icon is given, and the buttons are fixed to OK because no button argument exists.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' Three plain strings resolve here, so a call with three strings always gets a MsgBoxex with a
    ''' message title, a message and a window title, plus an OK button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' Two strings resolve to this MsgBoxex form: the first becomes messagetitle, the second the
    ''' message, and dialogtitle is never set. To get a message with only a window title, callers
    ''' use the overload with the extra Boolean.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' From here on the overloads have no mestitle and build a MsgBoxntex, which is given no
    ''' messagetitle. This one sets icon, buttons, default button and sound.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with three DialogResult buttons, a default button and a sound. The icon still
    ''' comes before the button values, as in every msgboxex overload.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with icon, buttons and default button; Sound is not assigned.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with three custom buttons and a default button, but no sound.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' Sets only the icon and a MessageBoxButtons set on a MsgBoxntex.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with an icon and three custom DialogResult buttons; no default button is
    ''' assigned.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with message, window title and a button set; the icon stays unset.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' The message, window title and icon are given, and the buttons are fixed to OK.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' The Boolean only tells this signature apart from msgboxex(mestitle, mes), which also takes
    ''' two strings; its value is never read. The result is a MsgBoxntex with message, window title
    ''' and an OK button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal dummy As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A single string becomes the message of a MsgBoxntex with no title and an OK button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' TopMost comes from the argument instead of the pending flag, and m_TopMost is neither read
    ''' nor cleared, so a pending request still waits for the next dialog. Buttons is set after
    ''' sldeset, which does not touch Buttons, so that order changes nothing.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Msgboxs.Buttons = MessageBoxButtons.OK
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' This explicit-topmost form also takes buttons and a default button. m_TopMost is left
    ''' untouched, and Sound is not set.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' This is the MsgBoxex counterpart of the explicit-topmost overloads, adding a message title.
    ''' As there, the shared TopMost request is left pending.
    ''' </summary>
    Public Shared Function msgboxex(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' The MessageBoxEx overloads mirror msgboxex but put the MessageBoxButtons argument before the
    ''' icon. The body is the same as the matching msgboxex, building a MsgBoxex because a mestitle
    ''' is present.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' In the three-button MessageBoxEx overloads the icon still comes before the DialogResult
    ''' values, so only the overloads with a MessageBoxButtons argument differ in order from
    ''' msgboxex.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' This overload sets buttons, then icon, then default button on a MsgBoxex, with no Sound.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxex with three custom buttons and a default button, without a sound.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxex with a button set and an icon; the default button and sound are left as the
    ''' dialog has them.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxex with an icon and three DialogResult buttons; no default button is chosen.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxex with texts and a button set but no icon.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxex with an icon and a fixed OK button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' This has the same three-string shape as msgboxex(mestitle, mes, title) and the same MsgBoxex
    ''' result.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' Message title and message only; dialogtitle is not set, and the button is OK.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with buttons before icon, plus a default button and a sound.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with three custom buttons, a default button and a sound.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with button set, icon and default button; no sound.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with three custom buttons and a default button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with buttons and icon only.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with an icon and three DialogResult buttons.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with message, window title and a button set.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A MsgBoxntex with an icon and a fixed OK button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' As in msgboxex, the unused Boolean separates this from MessageBoxEx(mestitle, mes) and
    ''' selects the MsgBoxntex with a window title.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal dummy As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' A message alone in a MsgBoxntex with an OK button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' TopMost is taken from the argument, and the shared request stays pending for a later dialog.
    ''' OK is assigned after sldeset with no effect on the result.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Msgboxs.Buttons = MessageBoxButtons.OK
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' An explicit-topmost MsgBoxntex with buttons, icon and default button; m_TopMost is not read
    ''' or cleared.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' An explicit-topmost MsgBoxex with a message title; the shared TopMost request is left alone.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Return Msgboxs.ShowDialog
    End Function
    ''' <summary>
    ''' The owner overloads repeat the ones without an owner but call ShowDialog(owner). This makes
    ''' owner the parent that CenterParent centers on, and keeps the dialog above that window. This
    ''' one sets every option on a MsgBoxex.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with three custom buttons, a default button and a sound.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with icon, buttons and default button; no sound.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with three custom buttons and a default button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with an icon and a button set.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with an icon and three DialogResult buttons.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex without an icon, with a button set.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with an icon and a fixed OK button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex for three strings, showing an OK button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with a message title and message; the window title stays unset.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with icon, buttons, default button and sound.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with three custom buttons, a default button and a sound.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with icon, buttons and default button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with three custom buttons and a default button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with an icon and a button set.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with an icon and three DialogResult buttons.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with a button set and no icon.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with an icon and an OK button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' The Boolean is ignored; it separates this from the owned msgboxex(mestitle, mes) so that two
    ''' texts can mean message and window title.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal dummy As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex showing only a message and OK.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned explicit-topmost MsgBoxntex; the pending shared TopMost request is neither used nor
    ''' cleared.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Msgboxs.Buttons = MessageBoxButtons.OK
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned explicit-topmost MsgBoxntex with buttons and a default button.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned explicit-topmost MsgBoxex with a message title.
    ''' </summary>
    Public Shared Function msgboxex(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal button As MessageBoxButtons, ByVal DefaultButton As MessageBoxDefaultButton, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' The owned MessageBoxEx overloads keep the buttons-before-icon order. This one sets every
    ''' option on a MsgBoxex.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with three custom buttons, a default button and a sound.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with buttons, icon and default button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with three custom buttons and a default button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with buttons and icon.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with an icon and three DialogResult buttons.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with a button set and no icon.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with an icon and OK.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex from three strings with OK.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxex with a message title and message only.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with buttons, icon, default button and sound.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with three custom buttons, a default button and a sound.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton, ByVal sound As System.Media.SystemSound) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.Sound = sound
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with buttons, icon and default button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with three custom buttons and a default button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with buttons and icon.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with an icon and three DialogResult buttons.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal btn1 As DialogResult, ByVal btn2 As DialogResult, ByVal btn3 As DialogResult) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Btn1d = btn1
        Msgboxs.Btn2d = btn2
        Msgboxs.Btn3d = btn3
        Msgboxs.Icons = icon
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with a button set only.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = button
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with an icon and OK.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' The ignored Boolean picks this owned message-plus-window-title form over the owned
    ''' MessageBoxEx(mestitle, mes).
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal dummy As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned MsgBoxntex with a message and OK.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.Buttons = MessageBoxButtons.OK
        Msgboxs.TopMost = m_TopMost
        sldeset(Msgboxs)
        m_TopMost = False
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned explicit-topmost MsgBoxntex with an icon and OK; the shared TopMost request stays
    ''' pending.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal icon As MessageBoxIcon, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Msgboxs.Buttons = MessageBoxButtons.OK
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned explicit-topmost MsgBoxntex with buttons, icon and default button.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxntex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Owned explicit-topmost MsgBoxex with a message title, the last of the message-box overloads.
    ''' </summary>
    Public Shared Function MessageBoxEx(ByVal owner As IWin32Window, ByVal mestitle As String, ByVal mes As String, ByVal title As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal DefaultButton As MessageBoxDefaultButton, ByVal topmost As Boolean) As DialogResult
        Dim Msgboxs As New MsgBoxex
        Msgboxs.Buttonssetonlyleftacc = m_Buttonssetonlyleftacc
        Msgboxs.messagetitle = mestitle
        Msgboxs.message = mes
        Msgboxs.dialogtitle = title
        Msgboxs.DefaultButton = DefaultButton
        Msgboxs.Buttons = button
        Msgboxs.Icons = icon
        Msgboxs.TopMost = topmost
        sldeset(Msgboxs)
        Return Msgboxs.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Runs enc.kaizanC on the file with pubk. If that fails, it shows a kaizanW dialog built from
    ''' file, pubk and keyhash. The method returns True when the check passes, or when the user ends
    ''' the dialog with Ignore.
    ''' </summary>
    Public Shared Function kaizanCwb(ByVal file As String, ByVal pubk As String, ByVal keyhash As String) As Boolean
        ' A True result returns at once and no dialog is created.
        If enc.kaizanC(file, pubk) = True Then
            Return True
        Else
            Dim dlgx As New kaizanW
            dlgx.File = file
            dlgx.Pubk = pubk
            dlgx.Keyhash = keyhash
            ' setp applies centering and the pending TopMost request, then clears that request.
            ' The Sldef and Slde flags are left for the next message box.
            setp(dlgx)
            ' Only Ignore counts as going on. OK, Cancel, closing the window or any other result
            ' returns False.
            If dlgx.ShowDialog = DialogResult.Ignore Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Forwards to the three-argument form with an empty string as keyhash.
    ''' </summary>
    Public Shared Function kaizanCwb(ByVal file As String, ByVal pubk As String) As Boolean
        Return kaizanCwb(file, pubk, "")
    End Function
    ''' <summary>
    ''' Follows the same flow as kaizanCwb, but checks with enc.kaizanC512 and sets Use512 on the
    ''' dialog before showing it.
    ''' </summary>
    Public Shared Function kaizanCwb512(ByVal file As String, ByVal pubk As String, ByVal keyhash As String) As Boolean
        If enc.kaizanC512(file, pubk) = True Then
            Return True
        Else
            Dim dlgx As New kaizanW
            dlgx.File = file
            dlgx.Pubk = pubk
            dlgx.Keyhash = keyhash
            dlgx.Use512 = True
            setp(dlgx)
            If dlgx.ShowDialog = DialogResult.Ignore Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Forwards to the three-argument kaizanCwb512 with an empty string as keyhash.
    ''' </summary>
    Public Shared Function kaizanCwb512(ByVal file As String, ByVal pubk As String) As Boolean
        Return kaizanCwb512(file, pubk, "")
    End Function
    ''' <summary>
    ''' CInt(True) is -1 in Visual Basic, so lParam is -1 for True and 0 for False. The SendMessage
    ''' result is returned as it comes.
    ''' </summary>
    Public Shared Function SetElevationRequiredState(ByVal button As ButtonBase, ByVal flag As Boolean) As Int32
        Return SendMessage(button.Handle, BCM_SETSHIELD, 0, CInt(flag))
    End Function
    ''' <summary>
    ''' flag goes in wParam as -1 or 0, and the text goes in lParam through the string overload of
    ''' SendMessageS.
    ''' </summary>
    Public Shared Function SetCueBanner(ByVal textbox As TextBoxBase, ByVal text As String, ByVal flag As Boolean) As Int32
        Return SendMessageS(textbox.Handle, EM_SETCUEBANNER, CInt(flag), text)
    End Function
    ''' <summary>
    ''' Reads the banner into a StringBuilder of capacity 1024 that is passed as wParam, with that
    ''' capacity as lParam. text is overwritten whatever the result, so callers check the returned
    ''' value.
    ''' </summary>
    Public Shared Function GetCueBanner(ByVal textbox As TextBoxBase, ByRef text As String) As Int32
        Dim ret As Int32
        Dim sb As New Text.StringBuilder
        sb.Capacity = 1024
        ret = SendMessageS(textbox.Handle, EM_GETCUEBANNER, sb, sb.Capacity)
        text = sb.ToString
        Return ret
    End Function
    ''' <summary>
    ''' The ComboBox version sends the combo-box message with the same wParam and lParam layout as
    ''' the TextBoxBase version.
    ''' </summary>
    Public Shared Function SetCueBanner(ByVal textbox As ComboBox, ByVal text As String, ByVal flag As Boolean) As Int32
        Return SendMessageS(textbox.Handle, CB_SETCUEBANNER, CInt(flag), text)
    End Function
    ''' <summary>
    ''' Uses the same 1024-character buffer scheme as the TextBoxBase GetCueBanner, with the
    ''' combo-box message.
    ''' </summary>
    Public Shared Function GetCueBanner(ByVal textbox As ComboBox, ByRef text As String) As Int32
        Dim ret As Int32
        Dim sb As New Text.StringBuilder
        sb.Capacity = 1024
        ret = SendMessageS(textbox.Handle, CB_GETCUEBANNER, sb, sb.Capacity)
        text = sb.ToString
        Return ret
    End Function
    ''' <summary>
    ''' wParam is 0, and the note text is marshalled into lParam.
    ''' </summary>
    Public Shared Function SetNote(ByVal button As ButtonBase, ByVal text As String) As Int32
        Return SendMessageS(button.Handle, BCM_SETNOTE, 0, text)
    End Function
    ''' <summary>
    ''' This takes two messages: first the note length, then the text into a buffer one larger,
    ''' which leaves room for the terminating null. For example, a 12-character note gives lenth 13
    ''' and a StringBuilder of capacity 13.
    ''' </summary>
    Public Shared Function GetNote(ByVal button As ButtonBase, ByRef text As String) As Int32
        Dim ret As Int32
        Dim lenth As Int32
        lenth = SendMessageS(button.Handle, BCM_GETNOTELENGTH, 0, 0) + 1
        Dim sb As New System.Text.StringBuilder(lenth)
        ' lenth is passed by reference as wParam, so the control reads the buffer size from it
        ' while writing into sb.
        ret = SendMessageS(button.Handle, BCM_GETNOTE, lenth, sb)
        text = sb.ToString
        Return ret
    End Function
    ''' <summary>
    ''' Sends flag as wParam (-1 or 0) with lParam 0 and returns the message result.
    ''' </summary>
    Public Shared Function SetDropDownState(ByVal button As ButtonBase, ByVal flag As Boolean) As Int32
        Return SendMessage(button.Handle, sharedclass.BCM_SETDROPDOWNSTATE, CInt(flag), 0)
    End Function
    ''' <summary>
    ''' The integer value of the BarState goes in wParam. The returned value is whatever the control
    ''' gives back for the message.
    ''' </summary>
    Public Shared Function SetState(ByVal ProgressBar As ProgressBar, ByVal flag As BarState) As Int32
        Return SendMessage(ProgressBar.Handle, sharedclass.PBM_SETSTATE, CInt(flag), 0)
    End Function
    ''' <summary>
    ''' Returns the control's current state as a plain Int32; callers compare it with BarState
    ''' values themselves.
    ''' </summary>
    Public Shared Function GetState(ByVal ProgressBar As ProgressBar) As Int32
        Return SendMessage(ProgressBar.Handle, sharedclass.PBM_GETSTATE, 0, 0)
    End Function
    ''' <summary>
    ''' Sends message &amp;H400 + 2, which is 1026, with Value as wParam and 0 as lParam. It is
    ''' written inline rather than through a named constant.
    ''' </summary>
    Public Shared Function SetValue(ByVal ProgressBar As ProgressBar, ByVal Value As Integer) As Int32
        Return SendMessage(ProgressBar.Handle, &H400 + 2, Value, 0)
    End Function
    ''' <summary>
    ''' The parameter named ProgressBar holds a ListView. The header handle comes back as an Int32.
    ''' </summary>
    Public Shared Function GetHeaderControl(ByVal ProgressBar As ListView) As Int32
        Return SendMessage(ProgressBar.Handle, sharedclass.LVM_GETHEADER, 0, 0)
    End Function
    ''' <summary>
    ''' Acts only on NT-based Windows at version 6.1 or later. For example, 6.0 fails both tests and
    ''' nothing happens, 6.1 passes the minor test, and 10.0 passes the major test. The COM work is
    ''' done in SetTaskProgressStarex.
    ''' </summary>
    Public Shared Sub SetTaskProgressStare(ByVal Form As Form, ByVal state As TaskBarState)
        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso (Environment.OSVersion.Version.Major >= 7 OrElse (Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor >= 1)) Then
            SetTaskProgressStarex(Form, state)
        End If
    End Sub
    ''' <summary>
    ''' Applies the same version test as SetTaskProgressStare before handing current and max to
    ''' SetTaskProgressValuex; on older systems the call does nothing.
    ''' </summary>
    Public Shared Sub SetTaskProgressValue(ByVal Form As Form, ByVal current As UInt64, ByVal max As UInt64)
        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso (Environment.OSVersion.Version.Major >= 7 OrElse (Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor >= 1)) Then
            SetTaskProgressValuex(Form, current, max)
        End If
    End Sub

    ''' <summary>
    ''' Creates a fresh taskbar COM object from the CLSID on every call and initializes it with
    ''' HrInit. The ITaskbarList contract needs HrInit before any other method on the object. The
    ''' state is then set on the form's window. Reading Form.Handle creates the handle if the form
    ''' has none yet.
    ''' </summary>
    Private Shared Sub SetTaskProgressStarex(ByVal Form As Form, ByVal state As TaskBarState)
        Dim _instance As ITaskbarList3
        Dim clsid_taskbarlist As New Guid("56FDF344-FD6D-11D0-958A-006097C9A090")
        _instance = CType(System.Activator.CreateInstance(System.Type.GetTypeFromCLSID(clsid_taskbarlist)), ITaskbarList3)
        _instance.HrInit()
        _instance.SetProgressState(Form.Handle, state)
    End Sub
    ''' <summary>
    ''' Uses the same per-call object setup as SetTaskProgressStarex. SetProgressValue shows current
    ''' out of max, so 30 of 120 fills a quarter of the taskbar button.
    ''' </summary>
    Private Shared Sub SetTaskProgressValuex(ByVal Form As Form, ByVal current As UInt64, ByVal max As UInt64)
        Dim _instance As ITaskbarList3
        Dim clsid_taskbarlist As New Guid("56FDF344-FD6D-11D0-958A-006097C9A090")
        _instance = CType(System.Activator.CreateInstance(System.Type.GetTypeFromCLSID(clsid_taskbarlist)), ITaskbarList3)
        _instance.HrInit()
        _instance.SetProgressValue(Form.Handle, current, max)
    End Sub


    ''' <summary>
    ''' Shows an inform dialog through its own inbox method and returns the string that method gives
    ''' back. This overload forwards only title, text and aa.
    ''' </summary>
    Public Shared Function inbox(ByVal title As String, ByVal text As String, ByVal aa As String) As String
        Dim dlgx As New inform
        ' Clearing the flag before the dialog keeps Canceled from reporting an earlier call; this
        ' method never sets it True itself.
        m_Canceled = False
        setp(dlgx)
        Return dlgx.inbox(title, text, aa)
    End Function
    ''' <summary>
    ''' Passes usepw on and an empty string for the last argument of inform.inbox.
    ''' </summary>
    Public Shared Function inbox(ByVal title As String, ByVal text As String, ByVal aa As String, ByVal usepw As Boolean) As String
        Dim dlgx As New inform
        m_Canceled = False
        setp(dlgx)
        Return dlgx.inbox(title, text, aa, usepw, "")
    End Function
    ''' <summary>
    ''' The fullest form: every argument, including cuebarn, goes straight to inform.inbox.
    ''' </summary>
    Public Shared Function inbox(ByVal title As String, ByVal text As String, ByVal aa As String, ByVal usepw As Boolean, ByVal cuebarn As String) As String
        Dim dlgx As New inform
        m_Canceled = False
        setp(dlgx)
        Return dlgx.inbox(title, text, aa, usepw, cuebarn)
    End Function
    ''' <summary>
    ''' Uses a passinput dialog whose inbox returns a DialogResult instead of text. The entered text
    ''' is read from its textBox1 afterwards.
    ''' </summary>
    Public Shared Function pwinbox(ByVal title As String, ByVal text As String) As String
        Dim dlgx As New passinput
        m_Canceled = False
        setp(dlgx)
        ' Cancel sets the flag and returns Nothing. Any other result returns the text box
        ' contents, which may be an empty string, so callers tell cancel from empty input by
        ' checking for Nothing or reading Canceled.
        If dlgx.inbox(title, text) = Windows.Forms.DialogResult.Cancel Then
            m_Canceled = True
            Return Nothing
        Else
            Return dlgx.textBox1.Text
        End If
    End Function
    ''' <summary>
    ''' Read this right after inbox or pwinbox, since the next such call clears it.
    ''' </summary>
    Public Shared ReadOnly Property Canceled() As Boolean
        Get
            Return sharedclass.m_Canceled
        End Get
    End Property
    ''' <summary>
    ''' Applies the shared window settings to a non-message-box dialog: CenterParent when centering
    ''' is on, then the pending TopMost request, which is cleared so it applies once. Unlike
    ''' sldeset, it leaves the Sldef and Slde flags pending.
    ''' </summary>
    Private Shared Sub setp(ByRef frm As Form)
        If m_centerperent Then
            frm.StartPosition = FormStartPosition.CenterParent
        End If
        frm.TopMost = m_TopMost
        m_TopMost = False
    End Sub
End Class
