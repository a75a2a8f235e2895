' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedRadioButtonItem: one button of a radio group of a PDF form.
Namespace Syncfusion.Pdf.Parsing
    Public Class PdfLoadedRadioButtonItem
        Private ReadOnly gruppo As PdfLoadedRadioButtonListField
        Private ReadOnly indice As Integer
        Private _checked As Boolean

        Friend Sub New(g As PdfLoadedRadioButtonListField, i As Integer)
            gruppo = g
            indice = i
        End Sub

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                If value Then gruppo.Seleziona(indice)
            End Set
        End Property
    End Class
End Namespace
