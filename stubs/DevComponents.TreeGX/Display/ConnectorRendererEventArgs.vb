' Stand-in for DevComponents.Tree.Display.ConnectorRendererEventArgs: the two nodes a connector line joins.
Namespace DevComponents.Tree.Display
    Public Class ConnectorRendererEventArgs
        Inherits EventArgs

        Public Sub New(ByVal g As System.Drawing.Graphics, ByVal fromNode As Node, ByVal toNode As Node, ByVal connector As NodeConnector)
            Me.Graphics = g
            Me.FromNode = fromNode
            Me.ToNode = toNode
            Me.NodeConnector = connector
        End Sub

        Public ReadOnly Property Graphics As System.Drawing.Graphics
        Public ReadOnly Property FromNode As Node
        Public ReadOnly Property ToNode As Node
        Public ReadOnly Property NodeConnector As NodeConnector
    End Class
End Namespace
