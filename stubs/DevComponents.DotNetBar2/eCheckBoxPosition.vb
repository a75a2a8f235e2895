' Stand-in for DevComponents.DotNetBar.eCheckBoxPosition: where a check box item puts its box beside its text.
Namespace DevComponents.DotNetBar
    Public Enum eCheckBoxPosition
        Left
        Right
        Top
        Bottom
    End Enum
End Namespace
