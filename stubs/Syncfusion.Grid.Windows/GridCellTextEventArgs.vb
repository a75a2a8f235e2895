' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellTextEventArgs: the text a cell shows, which a handler may change.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellTextEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer
        Public Property Text As String
        Public Property Handled As Boolean
        Public Sub New(rowIndex As Integer, colIndex As Integer, text As String)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
            Me.Text = text
        End Sub
    End Class
End Namespace
