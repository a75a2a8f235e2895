' Stand-in for TXTextControl.ImageInsertionMode: how an image sits in the text.
Namespace TXTextControl
    Public Enum ImageInsertionMode
        AsCharacter
        Paragraph
    End Enum
End Namespace
