' Stand-in for Syncfusion.Pdf.PdfLoadedPage: one page of a loaded PDF and the images it holds.
Imports PdfSharp.Pdf

Namespace Syncfusion.Pdf
    Public Class PdfLoadedPage
        Inherits PdfPageBase
        Private ReadOnly page As PdfSharp.Pdf.PdfPage

        Public Sub New(p As PdfSharp.Pdf.PdfPage)
            page = p
        End Sub

        Public Overrides ReadOnly Property Graphics As Syncfusion.Pdf.PdfGraphics
            Get
                Return Syncfusion.Pdf.PdfGraphics.DellaPagina(page)
            End Get
        End Property

        ''' <summary>The page's image XObjects: JPEG (DCTDecode) as stored, 8-bit RGB or grey Flate images decoded; other kinds are skipped.</summary>
        Public Function ExtractImages() As System.Drawing.Image()
            Dim result As New List(Of System.Drawing.Image)
            Dim res = page.Elements.GetDictionary("/Resources")
            Dim xobjs = If(res Is Nothing, Nothing, res.Elements.GetDictionary("/XObject"))
            If xobjs Is Nothing Then Return result.ToArray()
            For Each key In xobjs.Elements.Keys
                Dim x = TryCast(xobjs.Elements.GetReference(key)?.Value, PdfDictionary)
                If x Is Nothing OrElse x.Elements.GetName("/Subtype") <> "/Image" OrElse x.Stream Is Nothing Then Continue For
                Dim filter = x.Elements("/Filter")?.ToString()
                Try
                    If filter IsNot Nothing AndAlso filter.Contains("/DCTDecode") Then
                        result.Add(System.Drawing.Image.FromStream(New System.IO.MemoryStream(x.Stream.Value)))
                    Else
                        Dim w = x.Elements.GetInteger("/Width"), h = x.Elements.GetInteger("/Height")
                        Dim bpc = x.Elements.GetInteger("/BitsPerComponent")
                        Dim data = x.Stream.UnfilteredValue
                        Dim comps = If(data.Length >= w * h * 3, 3, 1)
                        If bpc <> 8 OrElse data.Length < w * h * comps Then Continue For
                        Dim bmp As New System.Drawing.Bitmap(w, h)
                        For yy = 0 To h - 1
                            For xx = 0 To w - 1
                                Dim i = (yy * w + xx) * comps
                                bmp.SetPixel(xx, yy, If(comps = 3, System.Drawing.Color.FromArgb(data(i), data(i + 1), data(i + 2)), System.Drawing.Color.FromArgb(data(i), data(i), data(i))))
                            Next
                        Next
                        result.Add(bmp)
                    End If
                Catch
                End Try
            Next
            Return result.ToArray()
        End Function
    End Class
End Namespace
