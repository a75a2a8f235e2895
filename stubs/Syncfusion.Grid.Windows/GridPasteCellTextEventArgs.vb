' Stand-in for Syncfusion.Windows.Forms.Grid.GridPasteCellTextEventArgs: one cell's text about to be pasted; Cancel keeps the cell as it is.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridPasteCellTextEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public Property Text As String
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer

        Public Sub New(text As String, rowIndex As Integer, colIndex As Integer)
            Me.Text = text
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub
    End Class
End Namespace
