' Stand-in for DevComponents.AdvTree.AdvTree (continued): NodeMouseUp when the mouse is released over a node; ColumnHeaderMouseUp
' is declared for the callers, but this stand-in draws no header row, so nothing raises it.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Event NodeMouseUp As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event ColumnHeaderMouseUp As System.Windows.Forms.MouseEventHandler

        Protected Overrides Sub OnMouseUp(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim a = MouseArgs(e)
            If a IsNot Nothing Then RaiseEvent NodeMouseUp(Me, a)
        End Sub
    End Class
End Namespace
