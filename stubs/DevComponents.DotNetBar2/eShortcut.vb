' Stand-in for DevComponents.DotNetBar.eShortcut: the keys a button's shortcut may name.
Namespace DevComponents.DotNetBar
    Public Enum eShortcut
        None = 0
        F2 = &H71
    End Enum
End Namespace
