' Stand-in for TXTextControl.StreamType: the file formats Load and Save know (flags).
Namespace TXTextControl
    <Flags> Public Enum StreamType
        HTMLFormat = 4
        RichTextFormat = 8
        PlainText = 16
        PlainAnsiText = 32
        MSWord = 64
        AdobePDF = 512
        WordprocessingML = 1024
        XMLFormat = 2048
        CSSFormat = 4096
        InternalFormat = 8192
        InternalUnicodeFormat = InternalFormat
        CascadingStyleSheet = CSSFormat
        OOXMLFormat = WordprocessingML
        All = HTMLFormat Or RichTextFormat Or PlainText Or MSWord Or WordprocessingML Or XMLFormat
    End Enum
End Namespace
