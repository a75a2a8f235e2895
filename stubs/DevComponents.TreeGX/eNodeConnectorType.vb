' Stand-in for DevComponents.Tree.eNodeConnectorType: how the line between two nodes runs.
Namespace DevComponents.Tree
    Public Enum eNodeConnectorType
        Curve
        Line
    End Enum
End Namespace
