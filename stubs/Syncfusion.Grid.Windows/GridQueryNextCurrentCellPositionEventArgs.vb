' Stand-in for Syncfusion.Windows.Forms.Grid.GridQueryNextCurrentCellPositionEventArgs: where the current cell goes next; a handler may set
' another RowIndex/ColIndex and Handled, or Result False to stay.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridQueryNextCurrentCellPositionEventArgs
        Inherits System.EventArgs

        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property Handled As Boolean
        Public Property Result As Boolean = True

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
