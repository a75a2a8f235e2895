' Stand-in for DevComponents.Tree.eColorSchemeStyle: the colour scheme the tree paints with.
Namespace DevComponents.Tree
    Public Enum eColorSchemeStyle
        Office
        Office2007
    End Enum
End Namespace
