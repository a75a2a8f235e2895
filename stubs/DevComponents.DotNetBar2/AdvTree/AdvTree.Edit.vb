' Stand-in for DevComponents.AdvTree.AdvTree (rest): the expand, collapse, before-check and cell-edit events, raised from the TreeView's own.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Shadows Event AfterExpand As EventHandler(Of AdvTreeNodeEventArgs)
        Public Shadows Event AfterCollapse As EventHandler(Of AdvTreeNodeEventArgs)
        Public Shadows Event BeforeCheck As EventHandler(Of AdvTreeCellBeforeCheckEventArgs)
        Public Event BeforeCellEdit As EventHandler(Of CellEditEventArgs)
        Public Event AfterCellEditComplete As EventHandler(Of CellEditEventArgs)
        Public Property SelectionPerCell As Boolean
        Public Property NodeHorizontalSpacing As Integer
        Public Property MultiNodeDragCountVisible As Boolean

        ' A double click on a node opens or closes it, as the TreeView does by itself.
        Public Property DoubleClickTogglesNode As Boolean = True

        Protected Overrides Sub OnAfterExpand(e As System.Windows.Forms.TreeViewEventArgs)
            MyBase.OnAfterExpand(e)
            RaiseEvent AfterExpand(Me, New AdvTreeNodeEventArgs(TryCast(e.Node, Node)) With {.Action = eTreeAction.Expand})
        End Sub

        Protected Overrides Sub OnAfterCollapse(e As System.Windows.Forms.TreeViewEventArgs)
            MyBase.OnAfterCollapse(e)
            RaiseEvent AfterCollapse(Me, New AdvTreeNodeEventArgs(TryCast(e.Node, Node)) With {.Action = eTreeAction.Collapse})
        End Sub

        Protected Overrides Sub OnBeforeCheck(e As System.Windows.Forms.TreeViewCancelEventArgs)
            MyBase.OnBeforeCheck(e)
            Dim n = TryCast(e.Node, Node)
            If n Is Nothing Then Return
            Dim a As New AdvTreeCellBeforeCheckEventArgs(ToAction(e.Action), n.Cells(0))
            RaiseEvent BeforeCheck(Me, a)
            e.Cancel = a.Cancel
        End Sub

        Protected Overrides Sub OnBeforeLabelEdit(e As System.Windows.Forms.NodeLabelEditEventArgs)
            MyBase.OnBeforeLabelEdit(e)
            Dim n = TryCast(e.Node, Node)
            If n Is Nothing Then Return
            If Columns.Count > 0 AndAlso Not Columns(0).Editable Then
                e.CancelEdit = True
                Return
            End If
            Dim a As New CellEditEventArgs(n.Cells(0), eTreeAction.Mouse, n.Text)
            RaiseEvent BeforeCellEdit(Me, a)
            e.CancelEdit = a.Cancel
        End Sub

        Protected Overrides Sub OnAfterLabelEdit(e As System.Windows.Forms.NodeLabelEditEventArgs)
            MyBase.OnAfterLabelEdit(e)
            Dim n = TryCast(e.Node, Node)
            If n Is Nothing OrElse e.Label Is Nothing Then Return
            Dim a As New CellEditEventArgs(n.Cells(0), eTreeAction.Mouse, e.Label)
            RaiseEvent AfterCellEditComplete(Me, a)
            e.CancelEdit = a.Cancel
        End Sub
    End Class
End Namespace
