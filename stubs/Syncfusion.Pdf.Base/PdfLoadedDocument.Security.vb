' Stand-in for Syncfusion.Pdf.Parsing.PdfLoadedDocument (its security and file): the owner password given is set on save.
Imports Syncfusion.Pdf

Namespace Syncfusion.Pdf.Parsing
    Partial Public Class PdfLoadedDocument
        Private _security As PdfSecurity

        Public ReadOnly Property Security As PdfSecurity
            Get
                If _security Is Nothing Then _security = New PdfSecurity
                Return _security
            End Get
        End Property

        Friend ReadOnly Property NomeFile As String
            Get
                Return path
            End Get
        End Property
    End Class
End Namespace
