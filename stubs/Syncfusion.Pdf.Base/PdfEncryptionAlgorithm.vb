' Stand-in for Syncfusion.Pdf.Security.PdfEncryptionAlgorithm: the kind of encryption.
Namespace Syncfusion.Pdf
    Public Enum PdfEncryptionAlgorithm
        RC4
        AES
    End Enum
End Namespace
