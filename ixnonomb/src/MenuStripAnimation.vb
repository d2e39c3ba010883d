' Animates the drop-downs of a form's menus and context menus with the user32 AnimateWindow call.
' The constructor walks every nested control of the form and hooks OpenMenu to the Opening event
' of each drop-down it finds. OpenMenu picks a direction code from where the drop-down opens.
' GetKV then turns Mde and that code into the flag value passed to AnimateWindow. UseN switches to
' OpenMenu2, which runs the animation through an asynchronous delegate call and blocks until it
' ends; CloseMenu also waits for any pending call.
Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Runtime.InteropServices


Public Class MenuStripAnimation
    Private m_uan As Boolean = False
    Private kan As Integer
    Private m_mde As Integer = 0
    Private frmm As System.Windows.Forms.Form
    Private m_useN As Boolean
    ''' <summary>
    ''' Delegate wrapper around Aw so the animation can be started with BeginInvoke and awaited
    ''' through ar.
    ''' </summary>
    Public Delegate Function AwD(ByVal hWnd As Integer, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Integer
    Private AwDx As AwD = AddressOf Aw

    ''' <summary>
    ''' Direction code for syusen; OpenMenu overwrites it before each use, and the initial 999 maps
    ''' to zero.
    ''' </summary>
    Private syur As Integer = 999
    ''' <summary>
    ''' Pending asynchronous animation started by OpenMenu2; it is ended with EndInvoke before
    ''' another starts or the menu closes.
    ''' </summary>
    Private ar As IAsyncResult
    Private hd As Integer

    ''' <summary>
    ''' Two declarations of the same user32 entry point; Aw goes through the aliased one.
    ''' </summary>
    Public Declare Function AnimateWindowxyz Lib "user32.dll" Alias "AnimateWindow" (ByVal hWnd As Integer, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Integer
    Public Declare Function AnimateWindow Lib "user32.dll" (ByVal hWnd As Integer, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Integer

    ''' <summary>
    ''' When False, opening a drop-down shows it without any animation call.
    ''' </summary>
    Public Property Uan() As Boolean
        Get
            Uan = m_uan
        End Get
        Set(ByVal Value As Boolean)
            m_uan = Value
        End Set
    End Property

    ''' <summary>
    ''' Animation mode read by GetKV: 0 follows the system menu settings, 1 to 4 pick fixed flags,
    ''' and 5 picks 2 or 3 at random.
    ''' </summary>
    Public Property Mde() As Integer
        Get
            Mde = m_mde
        End Get
        Set(ByVal Value As Integer)
            m_mde = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, OpenMenu hands off to OpenMenu2 after choosing the direction.
    ''' </summary>
    Public Property UseN() As Boolean
        Get
            UseN = m_useN
        End Get
        Set(ByVal value As Boolean)
            m_useN = value
        End Set
    End Property

    Public Function Aw(ByVal hWnd As Integer, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Integer
        Aw = AnimateWindowxyz(hWnd, dwTime, dwFlags)
    End Function

    ''' <summary>
    ''' Starts from the base 393216 and adds the mode's bits; an unknown mode returns the base
    ''' unchanged. Example: mode 1 gives 393216 + &amp;H80000 = 917504, and mode 4 with direction
    ''' code 0 gives 393216 + 4 = 393220.
    ''' </summary>
    Public Function GetKV(ByVal mode As Integer, ByVal syurui As Integer) As Integer
        Dim flags As Integer = 393216

        ' A new Random is made per call; Next(2) yields 0 or 1, so the mode becomes 2 or 3.
        If mode = 5 Then
            Dim rn As New Random
            mode = 2 + rn.Next(2)
        End If

        Select Case mode
            Case 0
                ' With menu animation off in the system settings the result is zero, not the base
                ' value; with fade on, the fade bit is used instead of a direction.
                If SystemInformation.IsMenuAnimationEnabled Then
                    If SystemInformation.IsMenuFadeEnabled Then
                        flags = flags + &H80000
                    Else
                        flags = flags + syusen(syurui)
                    End If
                Else
                    flags = &H0
                End If
            Case 1
                flags = flags + &H80000
            Case 2
                flags = flags + &H4
            Case 3
                flags = flags + &H5
            Case 4
                flags = flags + syusen(syurui)
        End Select
        GetKV = flags
    End Function

    ''' <summary>
    ''' Maps OpenMenu's direction codes 0 to 5 to direction bits; any other value, including the
    ''' initial 999, gives zero.
    ''' </summary>
    Private Function syusen(ByVal syu As Integer) As Integer
        If syu = 0 Then
            syusen = &H4
        ElseIf syu = 1 Then
            syusen = &H1
        ElseIf syu = 2 Then
            syusen = &H5
        ElseIf syu = 3 Then
            syusen = &H2
        ElseIf syu = 4 Then
            syusen = &H6
        ElseIf syu = 5 Then
            syusen = &H8
        Else
            syusen = &H0
        End If
    End Function

    ''' <summary>
    ''' Cancels the opening, makes the drop-down visible and gives it a short 5 ms call first. It
    ''' then starts the 200 ms animation asynchronously and blocks on its wait handle before letting
    ''' the opening go on.
    ''' </summary>
    Public Sub OpenMenu2(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If m_uan = False Then
            Return
        End If
        If (Not ar Is Nothing) Then
            AwDx.EndInvoke(ar)
        End If
        e.Cancel = True
        CType(sender, ToolStripDropDown).Visible = True
        CType(sender, ToolStripDropDown).CreateControl()
        AnimateWindowxyz(CType(sender, ToolStripDropDown).Handle, 5, &H10010)
        frmm.Update()
        frmm.Focus()
        hd = CType(sender, ToolStripDropDown).Handle
        ar = AwDx.BeginInvoke(hd, 200, GetKV(m_mde, syur), Nothing, Nothing)
        CType(sender, ToolStripDropDown).Update()
        ar.AsyncWaitHandle.WaitOne()
        ' Restores the opening so the drop-down finishes showing after the animation.
        e.Cancel = False
    End Sub

    ''' <summary>
    ''' Blocks until any animation from OpenMenu2 has finished, then runs a 1 ms call with fixed
    ''' flags on the closing drop-down.
    ''' </summary>
    Public Sub CloseMenu(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs)
        If Not ar Is Nothing Then
            AwDx.EndInvoke(ar)
            ar = Nothing
        End If
        AnimateWindow(CType(sender, ToolStripDropDown).Handle, 1, &H90010)
    End Sub

    ''' <summary>
    ''' Dispatcher for use as an Opening handler; unlike OpenMenu it skips the direction step, so
    ''' OpenMenu2 uses whatever code syur last held.
    ''' </summary>
    Public Sub OpenMenus(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If m_useN = True Then
            OpenMenu2(sender, e)
        Else
            OpenMenu(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Handlers are added before frmm is set; they read frmm, which is assigned by the time any
    ''' drop-down can open.
    ''' </summary>
    Public Sub New(ByVal form As System.Windows.Forms.Form)
        SetEventHandles(form)
        frmm = form
    End Sub


    ''' <summary>
    ''' Only controls and items present now are hooked. Each RemoveHandler before AddHandler drops
    ''' an existing matching subscription, so calling this again on the same form leaves one handler
    ''' per drop-down.
    ''' </summary>
    Private Sub SetEventHandles(ByVal form As Form)
        Dim ctrl As Control
        For Each ctrl In GetAllControls(form)
            If TypeOf ctrl Is ToolStrip Then
                Dim item As ToolStripDropDownItem
                For Each item In GetAllDdItems(CType(ctrl, ToolStrip))
                    RemoveHandler item.DropDown.Opening, New CancelEventHandler(AddressOf OpenMenu)
                    AddHandler item.DropDown.Opening, New CancelEventHandler(AddressOf OpenMenu)
                Next
            End If
            If ctrl.ContextMenuStrip Is Nothing = False Then
                RemoveHandler ctrl.ContextMenuStrip.Opening, New CancelEventHandler(AddressOf OpenMenu)
                AddHandler ctrl.ContextMenuStrip.Opening, New CancelEventHandler(AddressOf OpenMenu)
                Dim item As ToolStripDropDownItem
                For Each item In GetAllDdItems(ctrl.ContextMenuStrip)
                    RemoveHandler item.DropDown.Opening, New CancelEventHandler(AddressOf OpenMenu)
                    AddHandler item.DropDown.Opening, New CancelEventHandler(AddressOf OpenMenu)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pre-order depth-first walk: each control is followed by all of its descendants. The top
    ''' control itself is not included, and a control with no children gives an empty array.
    ''' </summary>
    Public Function GetAllControls(ByVal top As Control) As Control()
        Dim ms As New ArrayList
        For Each ctrl As Control In top.Controls
            ms.Add(ctrl)
            ms.AddRange(GetAllControls(ctrl))
        Next
        GetAllControls = CType(ms.ToArray(GetType(Control)), Control())
    End Function


    ''' <summary>
    ''' Recurses only through items that own a drop-down, so submenus at any depth are found; plain
    ''' items are skipped.
    ''' </summary>
    Public Function GetAllDdItems(ByVal top As ToolStrip) As ToolStripDropDownItem()
        Dim ms As New ArrayList
        For Each ctrl As ToolStripItem In top.Items
            If TypeOf ctrl Is ToolStripDropDownItem Then
                ms.Add(ctrl)
                ms.AddRange(GetAllDdItems(CType(ctrl, ToolStripDropDownItem).DropDown))
            End If
        Next
        GetAllDdItems = CType(ms.ToArray(GetType(ToolStripDropDownItem)), ToolStripDropDownItem())
    End Function


    ''' <summary>
    ''' Sets syur from the owner item's drop-down direction: below 0, above 5, left 3, right 1, with
    ''' Default decided by right-to-left. Without a resolved direction it falls back to 4 for
    ''' right-to-left or 2 otherwise, judged by the item or, when there is no owner, by the form.
    ''' </summary>
    Public Sub OpenMenu(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Creating the handle first gives AnimateWindow a real window to act on.
        If CType(sender, ToolStripDropDown).Created = False Then
            CType(sender, ToolStripDropDown).CreateControl()
        End If
        Dim tip As ToolStripItem = CType(sender, ToolStripDropDown).OwnerItem
        syur = 2
        If Not tip Is Nothing Then
            If TypeOf tip Is ToolStripDropDownItem Then
                Select Case CType(tip, ToolStripDropDownItem).DropDownDirection
                    Case ToolStripDropDownDirection.BelowLeft, ToolStripDropDownDirection.BelowRight
                        syur = 0
                    Case ToolStripDropDownDirection.AboveLeft, ToolStripDropDownDirection.AboveRight
                        syur = 5
                    Case ToolStripDropDownDirection.Left
                        syur = 3
                    Case ToolStripDropDownDirection.Right
                        syur = 1
                    Case ToolStripDropDownDirection.Default
                        If CType(tip, ToolStripDropDownItem).RightToLeft <> Windows.Forms.RightToLeft.No Then
                            syur = 3
                        Else
                            syur = 1
                        End If
                End Select
            End If
            If syur = 2 Then
                If tip.RightToLeft <> Windows.Forms.RightToLeft.No Then
                    syur = 4
                Else
                    syur = 2
                End If
            End If
        Else
            If frmm.RightToLeft <> Windows.Forms.RightToLeft.No Then
                syur = 4
            Else
                syur = 2
            End If

        End If

        ' The other path animates synchronously for 200 ms while the opening is still in progress.
        If m_useN = True Then
            OpenMenu2(sender, e)
        Else
            If m_uan = True Then
                frmm.Update()
                AnimateWindowxyz(CType(sender, ToolStripDropDown).Handle, 200, GetKV(m_mde, syur))
                frmm.Focus()
            End If
        End If
    End Sub

End Class
