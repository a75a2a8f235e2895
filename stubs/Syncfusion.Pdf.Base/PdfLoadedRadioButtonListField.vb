' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedRadioButtonListField: a group of radio buttons of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedRadioButtonListField
        Inherits PdfLoadedStateField

        Friend Sub New(f As PdfSharp.Pdf.AcroForms.PdfAcroField)
            MyBase.New(f)
            Dim n = If(f.HasKids, f.Fields.Count, 1)
            For i = 0 To n - 1
                Items.Add(New PdfLoadedRadioButtonItem(Me, i))
            Next
        End Sub

        ' The buttons of the group; checking one selects it.
        Public ReadOnly Property Items As New List(Of PdfLoadedRadioButtonItem)

        Friend Sub Seleziona(indice As Integer)
            Dim r = TryCast(Campo, PdfSharp.Pdf.AcroForms.PdfRadioButtonField)
            If r IsNot Nothing Then r.SelectedIndex = indice
        End Sub
    End Class
End Namespace
