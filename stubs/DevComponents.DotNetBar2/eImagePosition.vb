' Stand-in for DevComponents.DotNetBar.eImagePosition: where an item's image sits.
Namespace DevComponents.DotNetBar
    Public Enum eImagePosition
        Left
        Right
        Top
        Bottom
    End Enum
End Namespace
