' Stand-in for TXTextControl.ImageSaveMode: how an image is kept in a saved document.
Namespace TXTextControl
    Public Enum ImageSaveMode
        Auto = 0
        SaveAsData = 1
        SaveAsFileReference = 2
        RenderSpecialFormats = 3
        RtfWmf = 4
    End Enum
End Namespace
