' Stand-in for Syncfusion.Pdf.PdfDocument: a new PDF document.
Namespace Syncfusion.Pdf
    Public Class PdfDocument
        Inherits PdfDocumentBase

        ' PDFsharp keeps the pages it merges as they are; nothing to tune.
        Public Property EnableMemoryOptimization As Boolean

        Public Sub Close(Optional completely As Boolean = False)
            Documento.Dispose()
        End Sub

        ' named by 021 (results to PDF): the pages added to the document and how they are turned
        Public ReadOnly Property PageSettings As New PdfPageSettings
        Private _pagine As PdfPageCollection
        Public ReadOnly Property Pages As PdfPageCollection
            Get
                If _pagine Is Nothing Then _pagine = New PdfPageCollection(Me)
                Return _pagine
            End Get
        End Property
    End Class
End Namespace
