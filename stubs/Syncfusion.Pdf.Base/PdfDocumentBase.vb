' Stand-in for Syncfusion.Pdf.PdfDocumentBase: Merge appends the pages of PDF files to a document.
Namespace Syncfusion.Pdf
    Public MustInherit Class PdfDocumentBase
        Friend ReadOnly Documento As New PdfSharp.Pdf.PdfDocument()

        Public Shared Sub Merge(dest As PdfDocumentBase, files As String())
            For Each f As String In files
                Using src = PdfSharp.Pdf.IO.PdfReader.Open(f, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                    For Each p As PdfSharp.Pdf.PdfPage In src.Pages
                        dest.Documento.AddPage(p)
                    Next
                End Using
            Next
        End Sub

        ' The pages of a loaded document, as it stands in its file.
        Public Shared Sub Merge(dest As PdfDocumentBase, src As Syncfusion.Pdf.Parsing.PdfLoadedDocument)
            Merge(dest, {src.NomeFile})
        End Sub

        Public Sub Save(fileName As String)
            Documento.Save(fileName)
        End Sub
    End Class
End Namespace
