' Stand-in for DevComponents.DotNetBar.eCheckBoxPosition: on which side of its text a check box stands.
Namespace DevComponents.DotNetBar
    Public Enum eCheckBoxPosition
        Left
        Right
        Top
        Bottom
    End Enum
End Namespace
