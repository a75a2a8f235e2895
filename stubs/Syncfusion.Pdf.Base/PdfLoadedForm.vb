' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedForm: the AcroForm of a PDF opened with PDFsharp.
Namespace Syncfusion.Pdf.Parsing
    Partial Public Class PdfLoadedForm
        Inherits Syncfusion.Pdf.Interactive.PdfForm

        Friend ReadOnly Documento As PdfSharp.Pdf.PdfDocument

        Friend Sub New(doc As PdfSharp.Pdf.PdfDocument)
            FontDiSistema.Installa()
            Documento = doc
        End Sub

        ' Viewers build the fields' look from their values.
        Public Sub SetDefaultAppearance(applyDefault As Boolean)
            If Documento.AcroForm IsNot Nothing Then Documento.AcroForm.Elements.SetBoolean("/NeedAppearances", Not applyDefault)
        End Sub
    End Class
End Namespace
