' Extends a button with command-link and split-button window styles, a note text, a UAC shield
' flag and a drop-down arrow. The style flags reach the native window only through CreateParams,
' so their setters call RecreateHandle, and CreateHandle then resends the shield and note through
' sharedclass. WndProc watches for the arrow's drop-down notification and either opens the
' ContextMenuStrip below the button or raises DropdownButtonClick. While that menu is open, the
' Opened handler sets the pushed state and the Closed handler clears it.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class buttonex
    Inherits Button

    Private m_usenote As Boolean
    Private m_SplitButton As Boolean

    Dim notemsg As String = ""

    Const BS_COMMANDLINK = &HE
    Const BS_SPLITBUTTON = &HC
    Dim m_ShiledShow As Boolean = False
    Dim m_ForceShowShiled As Boolean = False


    <Category("Appearance"), DefaultValue(False)> _
    Public Property Usenote() As Boolean
        Get
            Return m_usenote
        End Get
        Set(ByVal value As Boolean)

            ' At run time on Windows versions before 6 and off Windows, setting True is ignored and
            ' the field keeps its old value. The designer always stores the value.
            If (Environment.OSVersion.Version.Major < 6 Or Environment.OSVersion.Platform <> PlatformID.Win32NT) And value = True And Not DesignMode Then
            Else
                m_usenote = value
                RecreateHandle()
            End If
        End Set

    End Property

    <Category("Appearance"), DefaultValue(False)> _
    Public Property SplitButton() As Boolean
        Get
            Return m_SplitButton
        End Get
        Set(ByVal value As Boolean)


            ' Unlike Usenote, only the major version is checked here, not the platform.
            If Environment.OSVersion.Version.Major < 6 And value = True And Not DesignMode Then
            Else
                m_SplitButton = value
                RecreateHandle()
            End If
        End Set

    End Property


    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' The System flat style is set on every read, so the native control draws itself and
            ' the added styles can show.
            FlatStyle = Windows.Forms.FlatStyle.System
            Dim _baseParams As CreateParams = MyBase.CreateParams
            If m_usenote = True And Environment.OSVersion.Version.Major >= 6 Then
                _baseParams.Style = _baseParams.Style Or BS_COMMANDLINK
            End If
            If m_SplitButton = True And Environment.OSVersion.Version.Major >= 6 Then
                _baseParams.Style = _baseParams.Style Or BS_SPLITBUTTON
            End If
            Return _baseParams
        End Get
    End Property

    Protected Overrides Sub CreateHandle()
        ' Runs after the base has made the window, so the shield and note go to each new handle,
        ' including the handles made by RecreateHandle in the Usenote and SplitButton setters.
        MyBase.CreateHandle()
        Call UACShowHide()
        sharedclass.SetNote(Me, notemsg)
    End Sub

    <Category("Appearance"), Browsable(True), Localizable(True), Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> Public Property Note() As String
        Get
            ' With the note style on, the text is read back from the control through
            ' sharedclass.GetNote, and otherwise the stored copy is returned.
            If m_usenote Then
                Dim stringBuffer As String = ""
                sharedclass.GetNote(Me, stringBuffer)
                Return stringBuffer
            Else
                Return notemsg
            End If
        End Get
        Set(ByVal value As String)
            ' Always stored, even with the note style off, so CreateHandle can send it once
            ' Usenote is turned on.
            notemsg = value
            If m_usenote Then
                sharedclass.SetNote(Me, value)
            End If
        End Set
    End Property

    <DefaultValue(False), Category("Appearance")> Public Property ShiledShow() As Boolean
        Get
            Return m_ShiledShow
        End Get
        Set(ByVal value As Boolean)
            m_ShiledShow = value
            UACShowHide()
        End Set
    End Property

    Private Sub UACShowHide()
        ' Refreshes My.User to the current Windows account before the role check. As an
        ' administrator with ShiledShow True, False is passed, but if ForceShowShiled is also
        ' True, then True is passed.
        My.User.InitializeWithWindowsUser()
        If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) And Not m_ForceShowShiled Then
            Call sharedclass.SetElevationRequiredState(Me, False)
        Else
            Call sharedclass.SetElevationRequiredState(Me, m_ShiledShow)
        End If
    End Sub

    <DefaultValue(False), Category("Appearance")> Public Property ForceShowShiled() As Boolean
        Get
            Return m_ForceShowShiled
        End Get
        Set(ByVal value As Boolean)
            ' Only stored; it takes effect the next time UACShowHide runs, from the ShiledShow
            ' setter or from CreateHandle.
            m_ForceShowShiled = value
        End Set
    End Property

    ''' <summary>
    ''' Delegate instance that CMSHandle invokes through the menu to call Aw.
    ''' </summary>
    Dim AwDx As New AwD(AddressOf Aw)
    Const OffsetCode = 4
    Const OffsetIndex = 8
    Const OffsetState = 16

    Private Const WM_NOTIFY = 78
    ''' <summary>
    ''' WM_NOTIFY plus the &amp;H2000 offset WinForms adds when it reflects a parent's notification
    ''' back to the control: &amp;H2000 + 78 = 8270.
    ''' </summary>
    Private Const WM_NOTIFY_REFLECT = 8270

    Private Const BCN_DROPDOWN = -1248

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        If m.Msg = WM_NOTIFY Or m.Msg = WM_NOTIFY_REFLECT Then
            Dim nm As IntPtr = m.LParam
            ' NMHDR's code follows hwndFrom and idFrom, both pointer-sized.
            Dim code As Integer = Marshal.ReadInt32(nm, IntPtr.Size * 2)

            If code = BCN_DROPDOWN Then
                If m_UseContextMenuStripinSplitButton AndAlso ContextMenuStrip IsNot Nothing Then
                    AddHandler ContextMenuStrip.Opened, AddressOf CMSHandle
                    ' Opens the menu at the button's bottom-left corner; with a height of 23 it
                    ' appears at (0, 23) in button coordinates, after CMSHandle has been attached
                    ' to Opened.
                    ContextMenuStrip.Show(Me, New Point(0, Size.Height))
                Else
                    OnDropdownButtonClick(New EventArgs)
                End If
            End If
        End If
    End Sub

    Public Function Aw() As Integer
        Return sharedclass.SetDropDownState(Me, True)
    End Function


    Public Sub CMSHandle(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Detaches itself so the handler attached in WndProc runs once per drop-down, then
        ' registers the Closed handler that releases the arrow.
        RemoveHandler ContextMenuStrip.Opened, AddressOf CMSHandle
        AddHandler ContextMenuStrip.Closed, AddressOf CMSClosed
        ' Calls Aw through the sender's Invoke, which needs the sender to be a Control with a
        ' handle; a sender that is not a Control fails the cast.
        DirectCast(sender, Control).Invoke(AwDx)
    End Sub

    Private Sub CMSClosed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs)
        ' The arrow part is released when the menu closes.
        RemoveHandler ContextMenuStrip.Closed, AddressOf CMSClosed
        sharedclass.SetDropDownState(Me, False)
    End Sub

    Delegate Function AwD() As Integer

    <Category("Action")> _
    Public Event DropdownButtonClick As EventHandler

    Protected Overridable Sub OnDropdownButtonClick(ByVal e As EventArgs)
        RaiseEvent DropdownButtonClick(Me, e)
    End Sub

    Public Sub pushvispb()
        ' Sets the pushed state directly and leaves m_showDDMenu as it was, so PushedDdButton
        ' still returns its last set value.
        sharedclass.SetDropDownState(Me, True)
    End Sub

    Dim m_showDDMenu As Boolean

    <DefaultValue(False), Category("Behavior")> _
    Public Property UseContextMenuStripinSplitButton() As Boolean
        Get
            Return m_UseContextMenuStripinSplitButton
        End Get
        Set(ByVal value As Boolean)
            m_UseContextMenuStripinSplitButton = value
        End Set
    End Property

    Dim m_UseContextMenuStripinSplitButton As Boolean = False

    <DefaultValue(False), Category("Appearance")> _
    Public Property PushedDdButton() As Boolean
        Get
            Return m_showDDMenu
        End Get
        Set(ByVal value As Boolean)
            m_showDDMenu = value
            Call sharedclass.SetDropDownState(Me, value)
        End Set
    End Property

End Class
