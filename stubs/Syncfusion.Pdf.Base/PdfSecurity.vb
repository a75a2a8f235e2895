' Stand-in for Syncfusion.Pdf.Security.PdfSecurity: the encryption asked of a document (PDFsharp encrypts it when an owner password is set).
' In Syncfusion.Pdf, not its Security namespace (as PdfGraphics).
Namespace Syncfusion.Pdf
    Public Class PdfSecurity
        Public Property Algorithm As PdfEncryptionAlgorithm
        Public Property OwnerPassword As String = ""
        Public Property UserPassword As String = ""
        Public Property Permissions As PdfPermissionsFlags
    End Class
End Namespace
