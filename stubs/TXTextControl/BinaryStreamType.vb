' Stand-in for TXTextControl.BinaryStreamType: the formats a document is saved to and loaded from as bytes (here both hold its RTF).
Namespace TXTextControl
    Public Enum BinaryStreamType
        InternalFormat
        InternalUnicodeFormat
        MSWord
    End Enum
End Namespace
