''' <summary>
''' expron.ShowException の結果。続行は EX_CONTINUE だけで、ほかの二つは終了(再起動するかどうか)です。
''' </summary>
Public Enum exret
    EX_EXIT_NORESTART = 0
    EX_CONTINUE = 1
    EX_EXIT_RESTART = 2
End Enum
