' Stand-in for Syncfusion.Pdf.Graphics.PdfPens: ready-made pens of the named colours the callers use.
Namespace Syncfusion.Pdf
    Public NotInheritable Class PdfPens
        Public Shared ReadOnly Property DarkGray As New PdfPen(System.Drawing.Color.DarkGray)
    End Class
End Namespace
