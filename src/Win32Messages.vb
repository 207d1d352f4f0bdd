''' <summary>
''' Windows message numbers that the control's WndProc reads.
''' </summary>
Friend Module Win32Messages
    Friend Const WM_DESTROY As Integer = &H2
    Friend Const WM_SETFOCUS As Integer = &H7
End Module
