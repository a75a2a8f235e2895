' Stand-in for DevComponents.DotNetBar.eTabStripAlignment: the side of a tab strip
Namespace DevComponents.DotNetBar
    Public Enum eTabStripAlignment
        Top
        Left
        Bottom
        Right
    End Enum
End Namespace
