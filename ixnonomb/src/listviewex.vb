' A ListView that changes its native window just after creation. When enabled, it applies the
' Explorer visual theme and adds a header check box together with auto-check-on-select. Both
' options are kept in fields that are read only while WM_CREATE is handled. Each property setter
' therefore rebuilds the handle so that a change takes effect, and WndProc is where those fields
' become window styles.
Imports System.Runtime.InteropServices
Imports ixnono

Public Class ListViewEx
    Inherits ListView
    Public Const WM_CREATE As Integer = &H1
    Private Const LVS_EX_AUTOCHECKSELECT As Integer = &H8000000
    Private Const LVM_GETHEADER As Integer = &H1000 + 31
    ''' <summary>
    ''' List-view message IDs are LVM_FIRST (&amp;H1000) plus an offset, as in the Win32 headers.
    ''' </summary>
    Private Const LVM_SETEXTENDEDLISTVIEWSTYLE As Integer = &H1000 + 54
    Private Const HDS_CHECKBOXES As Integer = &H400

    ''' <summary>
    ''' Read only when WM_CREATE arrives, so a new value needs a new handle before it shows.
    ''' </summary>
    Private m_UseVistaStyle As Boolean
    ''' <summary>
    ''' Starts False, so the header gets no check box unless the property is set.
    ''' </summary>
    Private m_useAllCheckBox As Boolean = False

    <DllImport("uxtheme.dll", EntryPoint:="SetWindowTheme", CharSet:=CharSet.Unicode)> _
    Public Shared Function SetWindowTheme(ByVal _
        hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList _
        As String) As Integer
    End Function

    Public Declare Function GetWindowInteger Lib "user32" Alias "GetWindowLongA" _
              (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
    Public Declare Function SetWindowInteger Lib "user32" Alias "SetWindowLongA" _
               (ByVal hWnd As Integer, ByVal nIndex As Integer, _
                ByVal dwNewInteger As Integer) As Integer
    
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base list view handles every message first; after its WM_CREATE the header exists.
        MyBase.WndProc(m)
        Select Case m.Msg
            Case WM_CREATE
                ' Major version 6 and above on Windows NT means Windows Vista or later; older systems
                ' and other platforms keep the default look.
                If (m_UseVistaStyle And Environment.OSVersion.Version.Major >=6 And Environment.OSVersion.Platform = PlatformID.Win32NT) Then
                    SetWindowTheme(Handle, "Explorer", Nothing)
                End If

                ' Unlike the theme branch, this test checks only the major version and not the
                ' platform.
                If (m_useAllCheckBox And Environment.OSVersion.Version.Major >= 6) Then
                    Dim headerH As Integer
                    Dim headerStyle As Integer
                    headerH = sharedclass.GetHeaderControl(Me)
                    ' Index -16 is GWL_STYLE, so this reads the header's window style, ORs in the
                    ' check-box bit and writes it back, leaving the other style bits unchanged.
                    headerStyle=GetWindowInteger(headerH, -16)
                    headerStyle = headerStyle Or HDS_CHECKBOXES
                    SetWindowInteger(headerH, -16, headerStyle)
                    ' A list-view extended style, set by message rather than in the window's ExStyle.
                    sharedclass.SendMessage(Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, LVS_EX_AUTOCHECKSELECT, LVS_EX_AUTOCHECKSELECT)
                End If
            Case Else
        End Select

    End Sub

    Protected Overrides ReadOnly Property CreateParams() _
                            As System.Windows.Forms.CreateParams
        Get
            ' Returns the base parameters unchanged, because the styles are applied after creation
            ' in WndProc instead.
            Return MyBase.CreateParams
        End Get
    End Property

    '*************************************************************************
    '*
    '* PROPERTIES
    '*
    '*************************************************************************
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(False)> _
    Public Property UseVistaStyle() As Boolean
        Get
            Return m_UseVistaStyle
        End Get
        Set(ByVal Value As Boolean)
            m_UseVistaStyle = Value
            ' Recreating the handle sends a fresh WM_CREATE, which applies the Explorer theme or
            ' leaves it off.
            RecreateHandle()
        End Set
    End Property			' UseVistaStyle

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(False)> _
    Private Property UseAllCheckBox() As Boolean
        Get
            Return m_useAllCheckBox

        End Get
        Set(ByVal Value As Boolean)
            m_useAllCheckBox = Value
            ' Rebuilding reruns WM_CREATE, where this flag is read.
            RecreateHandle()
        End Set
    End Property

End Class
