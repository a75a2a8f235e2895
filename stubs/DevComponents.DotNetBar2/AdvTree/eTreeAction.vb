' Stand-in for DevComponents.AdvTree.eTreeAction: what caused a tree event.
Namespace DevComponents.AdvTree
    Public Enum eTreeAction
        Code
        Keyboard
        Mouse
        Expand
        Collapse
    End Enum
End Namespace
