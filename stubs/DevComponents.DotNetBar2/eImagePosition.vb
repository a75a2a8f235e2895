' Stand-in for DevComponents.DotNetBar.eImagePosition: where an item's image sits.
Namespace DevComponents.DotNetBar
    Public Enum eImagePosition
        Left
        Right
        Top
        Bottom
        ' named by part 024 (PDC)
        Overlay = 4
    End Enum
End Namespace
