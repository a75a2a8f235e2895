' Stand-in for DevComponents.AdvTree.eSelectionStyle: how a tree marks the selected node.
Namespace DevComponents.AdvTree
    Public Enum eSelectionStyle
        HighlightCells
        FullRowSelect
        NodeMarker
    End Enum
End Namespace
