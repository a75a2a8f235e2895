' Stand-in for Syncfusion.Pdf.Graphics.PdfBrushes: ready-made brushes of the named colours the callers use.
Namespace Syncfusion.Pdf
    Public NotInheritable Class PdfBrushes
        Public Shared ReadOnly Property DarkGray As New PdfBrush(System.Drawing.Color.DarkGray)
    End Class
End Namespace
