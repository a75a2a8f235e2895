' Stand-in for DevComponents.DotNetBar.eVerticalItemsAlignment: the vertical alignment of items.
Namespace DevComponents.DotNetBar
    Public Enum eVerticalItemsAlignment
        Middle
        Top = 1
    End Enum
End Namespace
