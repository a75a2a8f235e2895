' Stand-in for Syncfusion.GridHelperClasses.ZoomGrid: zooms a grid by a percentage, scaling its font, column widths and
' row heights from the sizes it had when the zoom was made.
Imports Syncfusion.Windows.Forms.Grid

Namespace Syncfusion.GridHelperClasses
    Public Class ZoomGrid
        Private ReadOnly grid As GridControl
        Private ReadOnly baseFont As System.Drawing.Font
        Private ReadOnly baseRowHeight As Integer
        Private ReadOnly baseWidths As New Dictionary(Of Integer, Integer)
        Private zoom As Integer = 100

        Public Sub New(grid As GridControl)
            Me.grid = grid
            baseFont = grid.Font
            baseRowHeight = grid.RowTemplate.Height
        End Sub

        ' Sets the zoom, as a percentage written as text ("100", "75%").
        Public Sub zoomGrid(percent As String)
            Dim p As Integer
            If Not Integer.TryParse(percent.Replace("%", "").Trim(), p) OrElse p <= 0 Then Exit Sub
            zoom = p
            Dim f As Single = p / 100.0F
            grid.Font = New System.Drawing.Font(baseFont.FontFamily, Math.Max(1.0F, baseFont.Size * f), baseFont.Style)
            For Each c As System.Windows.Forms.DataGridViewColumn In grid.Columns
                If Not baseWidths.ContainsKey(c.Index) Then baseWidths(c.Index) = c.Width
                c.Width = Math.Max(2, CInt(baseWidths(c.Index) * f))
            Next
            grid.RowTemplate.Height = Math.Max(2, CInt(baseRowHeight * f))
            For Each r As System.Windows.Forms.DataGridViewRow In CType(grid, System.Windows.Forms.DataGridView).Rows
                r.Height = grid.RowTemplate.Height
            Next
        End Sub

        ' The zoom in force on the grid, as a percentage.
        Public Function GetCurrentZoomSize(grid As GridControl) As Integer
            Return zoom
        End Function
    End Class
End Namespace
