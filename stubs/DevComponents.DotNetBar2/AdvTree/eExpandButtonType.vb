' Stand-in for DevComponents.AdvTree.eExpandButtonType: the look of expand buttons.
Namespace DevComponents.AdvTree
    Public Enum eExpandButtonType
        Triangle
    End Enum
End Namespace
