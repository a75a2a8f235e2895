' Stand-in for Syncfusion.Windows.Forms.Grid.GridQueryCellInfoEventArgs: the grid asks for a cell's look; a handler may change the style it is given.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridQueryCellInfoEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer
        Public ReadOnly Property Style As GridStyleInfo
        Public Property Handled As Boolean
        Public Sub New(rowIndex As Integer, colIndex As Integer, style As GridStyleInfo)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
            Me.Style = style
        End Sub
    End Class
End Namespace
