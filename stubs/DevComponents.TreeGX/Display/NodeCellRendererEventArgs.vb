' Stand-in for DevComponents.Tree.Display.NodeCellRendererEventArgs: what a renderer needs to draw a node's text.
Namespace DevComponents.Tree.Display
    Public Class NodeCellRendererEventArgs
        Inherits EventArgs

        Public Sub New(ByVal g As System.Drawing.Graphics, ByVal node As Node, ByVal bounds As System.Drawing.Rectangle, ByVal style As ElementStyle)
            Me.Graphics = g
            Me.Node = node
            Me.Bounds = bounds
            Me.Style = style
        End Sub

        Public ReadOnly Property Graphics As System.Drawing.Graphics
        Public ReadOnly Property Node As Node
        Public ReadOnly Property Bounds As System.Drawing.Rectangle
        Public ReadOnly Property Style As ElementStyle
    End Class
End Namespace
