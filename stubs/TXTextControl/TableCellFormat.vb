' Stand-in for TXTextControl.TableCellFormat: the format of a table cell.
Namespace TXTextControl
    Public Class TableCellFormat
        Public Property VerticalAlignment As VerticalAlignment
        Public Property BackColor As System.Drawing.Color = System.Drawing.Color.Empty
    End Class
End Namespace
