' Stand-in for DevComponents.AdvTree.CellEditEventArgs: a cell being edited, the text typed, and whether the edit is refused.
Namespace DevComponents.AdvTree
    Public Class CellEditEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property Cell As Cell
        Public ReadOnly Property Action As eTreeAction
        Public Property NewText As String
        Public Property Cancel As Boolean

        Public Sub New(cell As Cell, action As eTreeAction, newText As String)
            Me.Cell = cell
            Me.Action = action
            Me.NewText = newText
        End Sub
    End Class
End Namespace
