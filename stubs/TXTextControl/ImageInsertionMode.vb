' Stand-in for TXTextControl.ImageInsertionMode: how an image sits in the text.
Namespace TXTextControl
    Public Enum ImageInsertionMode
        AsCharacter
        Paragraph
        InFrontOfText
    End Enum
End Namespace
