' Stand-in for TXTextControl.BinaryStreamType: the binary formats Load and Save know.
Namespace TXTextControl
    Public Enum BinaryStreamType
        MSWord = StreamType.MSWord
        AdobePDF = StreamType.AdobePDF
        WordprocessingML = StreamType.WordprocessingML
        InternalUnicodeFormat = StreamType.InternalUnicodeFormat
    End Enum
End Namespace
