' Stand-in for Syncfusion.GridHelperClasses.ZoomGrid: zooms a grid by scaling its font, row heights and column widths
' from the sizes it had when the zoom was made (percent, 100 = as made).
Namespace Syncfusion.GridHelperClasses
    Public Class ZoomGrid
        Private ReadOnly pGriglia As System.Windows.Forms.DataGridView
        Private ReadOnly pFont As System.Drawing.Font
        Private ReadOnly pAltezza As Integer
        Private ReadOnly pLarghezze As New Dictionary(Of Integer, Integer)
        Private pZoom As Integer = 100

        Public Sub New(grid As Syncfusion.Windows.Forms.Grid.GridControl)
            pGriglia = grid
            pFont = grid.Font
            pAltezza = grid.RowTemplate.Height
            For Each c As System.Windows.Forms.DataGridViewColumn In grid.Columns
                pLarghezze(c.Index) = c.Width
            Next
        End Sub

        Public Sub zoomGrid(percent As String)
            Dim p As Integer
            If Not Integer.TryParse(percent, p) OrElse p <= 0 Then Exit Sub
            pZoom = p
            Dim f = p / 100.0F
            pGriglia.Font = New System.Drawing.Font(pFont.FontFamily, Math.Max(1.0F, pFont.Size * f), pFont.Style)
            For Each r As System.Windows.Forms.DataGridViewRow In pGriglia.Rows
                r.Height = Math.Max(2, CInt(pAltezza * f))
            Next
            For Each c As System.Windows.Forms.DataGridViewColumn In pGriglia.Columns
                Dim w As Integer
                If pLarghezze.TryGetValue(c.Index, w) Then c.Width = Math.Max(2, CInt(w * f))
            Next
        End Sub

        Public Function GetCurrentZoomSize(grid As Syncfusion.Windows.Forms.Grid.GridControl) As Integer
            Return pZoom
        End Function
    End Class
End Namespace
