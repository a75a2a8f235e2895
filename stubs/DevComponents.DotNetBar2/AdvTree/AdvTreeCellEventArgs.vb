' Stand-in for DevComponents.AdvTree.AdvTreeCellEventArgs: the cell an event is about, and what caused it.
Namespace DevComponents.AdvTree
    Public Class AdvTreeCellEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property Action As eTreeAction
        Public ReadOnly Property Cell As Cell

        Public Sub New(action As eTreeAction, cell As Cell)
            Me.Action = action
            Me.Cell = cell
        End Sub
    End Class
End Namespace
