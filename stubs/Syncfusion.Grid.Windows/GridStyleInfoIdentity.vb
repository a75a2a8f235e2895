' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfoIdentity: where a cell's style sits in the grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridStyleInfoIdentity
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
