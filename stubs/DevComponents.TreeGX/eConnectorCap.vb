' Stand-in for DevComponents.Tree.eConnectorCap: the end of a connector line.
Namespace DevComponents.Tree
    Public Enum eConnectorCap
        None
        Ellipse
        Arrow
    End Enum
End Namespace
