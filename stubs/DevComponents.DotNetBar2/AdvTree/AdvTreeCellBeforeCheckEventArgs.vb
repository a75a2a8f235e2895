' Stand-in for DevComponents.AdvTree.AdvTreeCellBeforeCheckEventArgs: a cell about to be checked or unchecked; Cancel keeps its state.
Namespace DevComponents.AdvTree
    Public Class AdvTreeCellBeforeCheckEventArgs
        Inherits AdvTreeCellEventArgs

        Public Property Cancel As Boolean

        Public Sub New(action As eTreeAction, cell As Cell)
            MyBase.New(action, cell)
        End Sub
    End Class
End Namespace
