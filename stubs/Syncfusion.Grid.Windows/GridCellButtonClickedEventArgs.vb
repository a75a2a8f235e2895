' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellButtonClickedEventArgs: a click on the button of a grid cell (row and column counted with the headers as 0).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellButtonClickedEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub

        ''' <summary>The button that was clicked (Nothing for a plain push-button cell).</summary>
        Public ReadOnly Property Button As Object

        Public Sub New(rowIndex As Integer, colIndex As Integer, button As Object)
            Me.New(rowIndex, colIndex)
            Me.Button = button
        End Sub
    End Class
End Namespace
