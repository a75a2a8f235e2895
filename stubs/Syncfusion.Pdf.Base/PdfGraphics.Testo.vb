' Stand-in for Syncfusion.Pdf.Graphics.PdfGraphics (continued): text on the page (PDFsharp's XGraphics), rotation, and
' Save/Restore of the drawing state. The transparency set applies to the text's colour.
Imports PdfSharp.Drawing

Namespace Syncfusion.Pdf
    Partial Public Class PdfGraphics
        Private Function Superficie() As XGraphics
            If gfx Is Nothing Then gfx = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append)
            Return gfx
        End Function

        Public Function Save() As PdfGraphicsState
            Return New PdfGraphicsState(Superficie().Save())
        End Function

        Public Sub Restore(state As PdfGraphicsState)
            If state IsNot Nothing Then Superficie().Restore(state.Stato)
        End Sub

        ''' <summary>Rotates what is drawn next by angle degrees (clockwise, about the page's top-left corner).</summary>
        Public Sub RotateTransform(angle As Single)
            Superficie().RotateTransform(angle)
        End Sub

        ''' <summary>Writes the text with its top-left corner at the point, filled with the brush (the pen is not drawn).</summary>
        Public Sub DrawString(s As String, font As PdfFont, pen As PdfPen, brush As PdfBrush, point As System.Drawing.PointF)
            FontDiSistema.Installa()
            Dim c = If(brush IsNot Nothing, brush.Color, If(pen IsNot Nothing, pen.Color, System.Drawing.Color.Black))
            Dim colore = XColor.FromArgb(CInt(c.A * alfa), c.R, c.G, c.B)
            Dim f As New XFont(font.Name, font.Size)
            Superficie().DrawString(s, f, New XSolidBrush(colore), New XPoint(point.X, point.Y), XStringFormats.TopLeft)
        End Sub
    End Class
End Namespace
