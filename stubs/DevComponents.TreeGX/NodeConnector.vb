' Stand-in for DevComponents.Tree.NodeConnector: how the lines between nodes look.
Namespace DevComponents.Tree
    Public Class NodeConnector
        Inherits System.ComponentModel.Component

        Public Property ConnectorType As eNodeConnectorType
        Public Property LineColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property LineWidth As Integer = 1
        Public Property EndCap As eConnectorCap
        Public Property EndCapSize As System.Drawing.Size
    End Class
End Namespace
