' Stand-in for Syncfusion.DocIO.DLS.RowFormat: a table's format; its paddings are the cell margins of cells that set none.
Namespace Syncfusion.DocIO.DLS
    Public Class RowFormat
        Public Property Paddings As New Paddings()
    End Class
End Namespace
