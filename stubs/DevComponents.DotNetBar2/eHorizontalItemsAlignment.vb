' Stand-in for DevComponents.DotNetBar.eHorizontalItemsAlignment: the horizontal alignment of items.
Namespace DevComponents.DotNetBar
    Public Enum eHorizontalItemsAlignment
        Center
        Right
    End Enum
End Namespace
