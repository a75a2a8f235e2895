' Stand-in for DevComponents.DotNetBar.ePopupType: the kind of popup of an item.
Namespace DevComponents.DotNetBar
    Public Enum ePopupType
        Menu
        ToolBar
    End Enum
End Namespace
