' Stand-in for DevComponents.DotNetBar.eTabStripAlignment: the side a tab strip sits on.
Namespace DevComponents.DotNetBar
    Public Enum eTabStripAlignment
        Top
        Bottom
        Left
        Right
    End Enum
End Namespace
