' Stand-in for Syncfusion.DocIO.DLS.CellFormat: shading, borders, margins and vertical alignment of a cell.
Namespace Syncfusion.DocIO.DLS
    Public Class CellFormat
        Public Property BackColor As System.Drawing.Color = System.Drawing.Color.Empty
        Public Property Borders As New Borders()
        Public Property Paddings As New Paddings()
        Public Property VerticalAlignment As VerticalAlignment

        Public Function Clone() As CellFormat
            Return New CellFormat With {.BackColor = BackColor, .Borders = Borders.Clone(), .Paddings = Paddings.Clone(), .VerticalAlignment = VerticalAlignment, .TextWrap = TextWrap}
        End Function
        ''' <summary>False: the cell's text stays on one line (noWrap).</summary>
        Public Property TextWrap As Boolean = True
    End Class
End Namespace
