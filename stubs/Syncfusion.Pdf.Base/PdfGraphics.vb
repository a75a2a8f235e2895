' Stand-in for Syncfusion.Pdf.Graphics.PdfGraphics: drawing on a page of a loaded PDF (PDFsharp's XGraphics, written when the document is saved).
' In Syncfusion.Pdf, not its Graphics namespace: a namespace Syncfusion.Pdf.Graphics would hide System.Drawing.Graphics in the files that import Syncfusion.Pdf.
Imports PdfSharp.Drawing

Namespace Syncfusion.Pdf
    Partial Public Class PdfGraphics
        ' One drawing surface per page: PDFsharp allows a single XGraphics on a page at a time.
        Private Shared ReadOnly aperti As New System.Runtime.CompilerServices.ConditionalWeakTable(Of PdfSharp.Pdf.PdfPage, PdfGraphics)

        Private ReadOnly page As PdfSharp.Pdf.PdfPage
        Private gfx As XGraphics
        Private alfa As Double = 1

        Private Sub New(p As PdfSharp.Pdf.PdfPage)
            page = p
        End Sub

        Friend Shared Function DellaPagina(p As PdfSharp.Pdf.PdfPage) As PdfGraphics
            Return aperti.GetValue(p, Function(k) New PdfGraphics(k))
        End Function

        ''' <summary>Writes what was drawn on the document's pages; True when something was.</summary>
        Friend Shared Function Chiudi(doc As PdfSharp.Pdf.PdfDocument) As Boolean
            Dim disegnato As Boolean = False
            For Each p As PdfSharp.Pdf.PdfPage In doc.Pages
                Dim g As PdfGraphics = Nothing
                If aperti.TryGetValue(p, g) AndAlso g.gfx IsNot Nothing Then
                    g.gfx.Dispose()
                    g.gfx = Nothing
                    disegnato = True
                End If
            Next
            Return disegnato
        End Function

        Public ReadOnly Property ClientSize As System.Drawing.SizeF
            Get
                Return New System.Drawing.SizeF(CSng(page.Width.Point), CSng(page.Height.Point))
            End Get
        End Property

        Public Sub SetTransparency(alpha As Single)
            alfa = alpha
        End Sub

        ' The blend mode is not kept: the picture's own transparent parts leave the page visible.
        Public Sub SetTransparency(alphaPen As Single, alphaBrush As Single, mode As PdfBlendMode)
            alfa = alphaBrush
        End Sub

        ''' <summary>Draws the picture stretched over the rectangle, its opacity scaled by the transparency set.</summary>
        Public Sub DrawImage(image As PdfImage, x As Single, y As Single, width As Single, height As Single)
            If gfx Is Nothing Then gfx = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append)
            Dim src = image.Immagine
            Using bmp As New System.Drawing.Bitmap(src.Width, src.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                For yy = 0 To src.Height - 1
                    For xx = 0 To src.Width - 1
                        Dim c = src.GetPixel(xx, yy)
                        bmp.SetPixel(xx, yy, System.Drawing.Color.FromArgb(CInt(c.A * alfa), c.R, c.G, c.B))
                    Next
                Next
                Dim ms As New IO.MemoryStream()
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                ms.Position = 0
                gfx.DrawImage(XImage.FromStream(ms), x, y, width, height)
            End Using
        End Sub
    End Class
End Namespace
