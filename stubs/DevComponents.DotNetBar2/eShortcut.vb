' Stand-in for DevComponents.DotNetBar.eShortcut: a keyboard shortcut of an item
Namespace DevComponents.DotNetBar
    Public Enum eShortcut
        None
        F1
        F2
        F3
        F4
        F7
        F8
        F9
        F10
        F11
        F12
        ShiftF3
        CtrlS
        CtrlO
        CtrlN
        CtrlP
        CtrlIns = 16
    End Enum
End Namespace
