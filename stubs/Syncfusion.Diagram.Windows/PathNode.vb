' Stand-in for Syncfusion.Windows.Forms.Diagram.PathNode: a node drawn as a path, with a fill and labels.
Namespace Syncfusion.Windows.Forms.Diagram
    Public MustInherit Class PathNode
        Inherits Node

        Public ReadOnly Property Labels As New System.Collections.Generic.List(Of Label)
        Public ReadOnly Property FillStyle As New FillStyle()

        Protected Sub DrawLabels(ByVal g As System.Drawing.Graphics)
            For Each l As Label In Labels
                l.Draw(g, BoundingRectangle)
            Next
        End Sub
    End Class
End Namespace
