' Stand-in for TXTextControl.StringStreamType: the formats a string can be loaded from.
Namespace TXTextControl
    Public Enum StringStreamType
        HTMLFormat = 4
        RichTextFormat = 8
        PlainText = 16
        XMLFormat = 2048
    End Enum
End Namespace
