''' <summary>
''' プログレスバーの状態 (SetState が PBM_SETSTATE で送る値)
''' </summary>
Public Enum BarState
    Normal = 1
    [Error] = 2
    Paused = 3
End Enum

''' <summary>
''' タスクバーのプログレスの状態 (ITaskbarList3.SetProgressState のフラグ)
''' </summary>
Public Enum TaskBarState
    NoProgress = 0
    Indeterminate = 1
    Normal = 2
    [Error] = 4
    Paused = 8
End Enum
