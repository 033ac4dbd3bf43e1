''' <summary>
''' Declares one public Long constant, SEE_KEY_CODE, at module level.
''' </summary>
Module keycode
    Public Const SEE_KEY_CODE As Long = 1216751071
End Module
