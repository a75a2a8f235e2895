' Stand-in for TXTextControl.ViewMode: how the document is shown.
Namespace TXTextControl
    Public Enum ViewMode
        Normal
        PageView
        SimpleControl
        FloatingText
        DraftView
    End Enum
End Namespace
