' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedDocument: an existing PDF file opened for reading (PDFsharp parses it).
Namespace Syncfusion.Pdf.Parsing
    Partial Public Class PdfLoadedDocument
        Implements IDisposable

        Private ReadOnly doc As PdfSharp.Pdf.PdfDocument
        Private ReadOnly path As String

        Public Sub New(fileName As String)
            path = fileName
            doc = PdfSharp.Pdf.IO.PdfReader.Open(fileName, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Modify)
            Pages = New PdfLoadedPageCollection(doc)
        End Sub

        ' A PDF read from a stream: kept in a temporary file, read as one given by name. Close(True) closes the stream.
        Public Sub New(stream As IO.Stream)
            Me.New(CopiaTemporanea(stream))
            flusso = stream
        End Sub

        Private flusso As IO.Stream

        Private Shared Function CopiaTemporanea(stream As IO.Stream) As String
            Dim f = IO.Path.GetTempFileName()
            Using w = IO.File.Create(f)
                stream.CopyTo(w)
            End Using
            Return f
        End Function

        Public ReadOnly Property Pages As PdfLoadedPageCollection

        Public Sub Close(Optional completely As Boolean = False)
            doc.Dispose()
            If completely AndAlso flusso IsNot Nothing Then flusso.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            doc.Dispose()
        End Sub
    End Class
End Namespace
