' Stand-in for DevComponents.DotNetBar.ItemContainer (continued): recomputing its size after its items change
Namespace DevComponents.DotNetBar
    Partial Public Class ItemContainer
        ' The control that shows the container lays it out again.
        Public Sub RecalcSize()
            Dim c = TryCast(ContainerControl, System.Windows.Forms.Control)
            If c IsNot Nothing Then c.PerformLayout()
        End Sub
    End Class
End Namespace
