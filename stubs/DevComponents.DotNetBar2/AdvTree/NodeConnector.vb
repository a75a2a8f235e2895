' Stand-in for DevComponents.AdvTree.NodeConnector: how the lines between nodes look.
Namespace DevComponents.AdvTree
    Public Class NodeConnector
        Inherits System.ComponentModel.Component

        Public Property ConnectorType As eNodeConnectorType
        Public Property DashStyle As System.Drawing.Drawing2D.DashStyle
        Public Property LineColor As System.Drawing.Color
        Public Property LineWidth As Integer
    End Class
End Namespace
