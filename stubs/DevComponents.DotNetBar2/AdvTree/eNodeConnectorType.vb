' Stand-in for DevComponents.AdvTree.eNodeConnectorType: the line kind of node connectors.
Namespace DevComponents.AdvTree
    Public Enum eNodeConnectorType
        Line
    End Enum
End Namespace
