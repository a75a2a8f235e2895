' Stand-in for DevComponents.DotNetBar.eTabCloseButtonPosition: the side of a tab's close button.
Namespace DevComponents.DotNetBar
    Public Enum eTabCloseButtonPosition
        Right
        Left
    End Enum
End Namespace
