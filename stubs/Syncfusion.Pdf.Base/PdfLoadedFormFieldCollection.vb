' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedFormFieldCollection: the form's fields (and their children), each as its kind of PdfLoadedField.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedFormFieldCollection
        Inherits List(Of PdfLoadedField)

        Public Sub New(form As PdfLoadedForm)
            If form.Documento.AcroForm IsNot Nothing Then Aggiungi(form.Documento.AcroForm.Fields)
        End Sub

        Private Sub Aggiungi(campi As PdfSharp.Pdf.AcroForms.PdfAcroField.PdfAcroFieldCollection)
            For i As Integer = 0 To campi.Count - 1
                Dim f = campi(i)
                If f.HasKids Then
                    Aggiungi(f.Fields)
                ElseIf TypeOf f Is PdfSharp.Pdf.AcroForms.PdfTextField Then
                    Add(New PdfLoadedTextBoxField(f))
                ElseIf TypeOf f Is PdfSharp.Pdf.AcroForms.PdfCheckBoxField Then
                    Add(New PdfLoadedCheckBoxField(f))
                Else
                    Add(New PdfLoadedField(f))
                End If
            Next
        End Sub
    End Class
End Namespace
