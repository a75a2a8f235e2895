' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedForm (flattening): with Flatten set, saving draws each field's value
' into its page (text fields their text, ticked boxes an X) and takes the fields away.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace Syncfusion.Pdf.Parsing
    Partial Public Class PdfLoadedForm

        Friend Sub Appiattisci()
            For Each page As PdfSharp.Pdf.PdfPage In Documento.Pages
                Dim annots = page.Elements.GetArray("/Annots")
                If annots Is Nothing Then Continue For
                Dim restano As New PdfArray(Documento)
                Dim gfx As XGraphics = Nothing
                For i = 0 To annots.Elements.Count - 1
                    Dim a = TryCast(If(TypeOf annots.Elements(i) Is Advanced.PdfReference, CType(annots.Elements(i), Advanced.PdfReference).Value, annots.Elements(i)), PdfDictionary)
                    If a Is Nothing OrElse a.Elements.GetName("/Subtype") <> "/Widget" Then
                        restano.Elements.Add(annots.Elements(i))
                        Continue For
                    End If
                    Dim testo = Valore(a)
                    If testo = "" Then Continue For
                    If gfx Is Nothing Then gfx = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append)
                    Dim r = a.Elements.GetRectangle("/Rect")
                    Dim altezza = System.Math.Min(10, System.Math.Max(6, r.Height * 0.7))
                    gfx.DrawString(testo, New XFont("Arial", altezza), XBrushes.Black,
                                   New XRect(r.X1 + 2, page.Height.Point - r.Y2, System.Math.Max(1, r.Width - 4), r.Height), XStringFormats.CenterLeft)
                Next
                If gfx IsNot Nothing Then gfx.Dispose()
                If restano.Elements.Count = 0 Then page.Elements.Remove("/Annots") Else page.Elements("/Annots") = restano
            Next
            Documento.Internals.Catalog.Elements.Remove("/AcroForm")
        End Sub

        ' A widget's value, its own or its field's (the parent): the text, or X for a box not Off.
        Private Shared Function Valore(a As PdfDictionary) As String
            Dim d = a
            Do While d IsNot Nothing AndAlso Not d.Elements.ContainsKey("/V")
                d = TryCast(d.Elements.GetObject("/Parent"), PdfDictionary)
            Loop
            If d Is Nothing Then Return ""
            Dim v = d.Elements("/V")
            If TypeOf v Is Advanced.PdfReference Then v = CType(v, Advanced.PdfReference).Value
            If TypeOf v Is PdfString Then Return CType(v, PdfString).Value.Trim()
            If TypeOf v Is PdfName Then Return If(v.ToString() = "/Off", "", If(a.Elements.GetName("/AS") = "/Off", "", "X"))
            Return ""
        End Function
    End Class
End Namespace
