' Stand-in for DevComponents.DotNetBar.eProgressItemType: whether a progress bar shows a value or runs endlessly.
Namespace DevComponents.DotNetBar
    Public Enum eProgressItemType
        Standard
        Marquee
    End Enum
End Namespace
