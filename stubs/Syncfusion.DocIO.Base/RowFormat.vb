' Stand-in for Syncfusion.DocIO.DLS.RowFormat: a table's format; its paddings are the cell margins of cells that set none.
Namespace Syncfusion.DocIO.DLS
    Public Class RowFormat
        Public Property Paddings As New Paddings()
        Public Property HorizontalAlignment As RowAlignment
        ''' <summary>True: columns fit their content (autofit layout); False: the cell widths stay fixed.</summary>
        Public Property IsAutoResized As Boolean
        ''' <summary>The table's borders (outer four, inner horizontal and vertical).</summary>
        Public Property Borders As New Borders()
    End Class
End Namespace
