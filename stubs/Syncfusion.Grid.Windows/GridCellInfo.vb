' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellInfo: one cell of a grid with its position and style.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellInfo
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property StyleInfo As GridStyleInfo

        Public Sub New(row As Integer, col As Integer, style As GridStyleInfo)
            Me.Row = row
            Me.Col = col
            StyleInfo = style
        End Sub
    End Class
End Namespace
