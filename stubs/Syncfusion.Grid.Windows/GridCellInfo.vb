' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellInfo: one cell of a grid with its position and style.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellInfo
        Public Property Row As Integer
        Public Property Col As Integer
        Public Property StyleInfo As New GridStyleInfo

        Public Sub New()
        End Sub

        Public Sub New(row As Integer, col As Integer, style As GridStyleInfo)
            Me.Row = row
            Me.Col = col
            StyleInfo = style
        End Sub
    End Class
End Namespace
