' Stand-in for DevComponents.DotNetBar.ePopupSide: on which side of its item a popup opens.
Namespace DevComponents.DotNetBar
    Public Enum ePopupSide
        [Default]
        Left
        Right
        Top
        Bottom
    End Enum
End Namespace
