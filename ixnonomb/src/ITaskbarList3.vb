''' <summary>
''' タスクバーの COM インターフェイス。メソッドはネイティブの順序のまま並べます。
''' </summary>
<System.Runtime.InteropServices.ComImport(), _
 System.Runtime.InteropServices.Guid("EA1AFB91-9E28-4B86-90E9-9E9F8A5EEFAF"), _
 System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)> _
Public Interface ITaskbarList3
    ' ITaskbarList
    Sub HrInit()
    ''' <summary>
    ''' With InterfaceIsIUnknown each method takes the next vtable slot after IUnknown's three.
    ''' HrInit is slot 3 and AddTab slot 4, so no method may be reordered or dropped.
    ''' </summary>
    Sub AddTab(ByVal hwnd As IntPtr)
    Sub DeleteTab(ByVal hwnd As IntPtr)
    Sub ActivateTab(ByVal hwnd As IntPtr)
    Sub SetActiveAlt(ByVal hwnd As IntPtr)
    ' ITaskbarList2
    Sub MarkFullscreenWindow(ByVal hwnd As IntPtr, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Bool)> ByVal fFullscreen As Boolean)
    ' ITaskbarList3
    Sub SetProgressValue(ByVal hwnd As IntPtr, ByVal completed As ULong, ByVal total As ULong)
    ''' <summary>
    ''' The TaskBarState value is passed as the native integer flag.
    ''' </summary>
    Sub SetProgressState(ByVal hwnd As IntPtr, ByVal state As TaskBarState)
End Interface
