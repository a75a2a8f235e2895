' Stand-in for DevComponents.DotNetBar.eMenuVisibility: when an item shows in menus.
Namespace DevComponents.DotNetBar
    Public Enum eMenuVisibility
        VisibleAlways
    End Enum
End Namespace
