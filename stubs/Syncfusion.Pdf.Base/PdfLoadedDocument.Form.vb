' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedDocument (its form): the file's AcroForm, opened for changes with PDFsharp, and Save.
Imports Syncfusion.Pdf

Namespace Syncfusion.Pdf.Parsing
    Partial Public Class PdfLoadedDocument
        Private _form As PdfLoadedForm

        Public ReadOnly Property Form As PdfLoadedForm
            Get
                If _form Is Nothing Then _form = New PdfLoadedForm(PdfSharp.Pdf.IO.PdfReader.Open(path, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Modify))
                Return _form
            End Get
        End Property

        Public Sub Save(fileName As String)
            If _form IsNot Nothing Then
                If _form.Flatten Then _form.Appiattisci()
                _form.Documento.Save(fileName)
            ElseIf PdfGraphics.Chiudi(doc) OrElse _security IsNot Nothing Then
                If _security IsNot Nothing AndAlso _security.OwnerPassword <> "" Then doc.SecuritySettings.OwnerPassword = _security.OwnerPassword
                doc.Save(fileName)
            Else
                IO.File.Copy(path, fileName, True)
            End If
        End Sub
    End Class
End Namespace
