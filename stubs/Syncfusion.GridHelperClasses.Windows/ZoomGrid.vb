' Stand-in for Syncfusion.GridHelperClasses.ZoomGrid: shows a grid at a percentage of its size, by scaling its font.
Namespace Syncfusion.GridHelperClasses
    Public Class ZoomGrid
        Private ReadOnly grid As Syncfusion.Windows.Forms.Grid.GridControl
        Private ReadOnly dimensione As Single

        Public Sub New(grid As Syncfusion.Windows.Forms.Grid.GridControl)
            Me.grid = grid
            dimensione = grid.Font.Size
        End Sub

        ' percento: "75" shows the grid at three quarters of its size.
        Public Sub zoomGrid(percento As String)
            Dim p As Single = CSng(Val(percento))
            If p <= 0 Then Return
            grid.Font = New System.Drawing.Font(grid.Font.FontFamily, dimensione * p / 100.0F, grid.Font.Style)
        End Sub
    End Class
End Namespace
