' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs: a cell about to become active for editing; cancelling keeps it inactive.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrentCellActivatingEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property Options As GridSetCurrentCellOptions

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
