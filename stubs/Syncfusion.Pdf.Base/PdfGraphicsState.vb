' Stand-in for Syncfusion.Pdf.Graphics.PdfGraphicsState: a drawing state saved by PdfGraphics.Save, for Restore.
Namespace Syncfusion.Pdf
    Public Class PdfGraphicsState
        Friend ReadOnly Stato As PdfSharp.Drawing.XGraphicsState

        Friend Sub New(stato As PdfSharp.Drawing.XGraphicsState)
            Me.Stato = stato
        End Sub
    End Class
End Namespace
