' Stand-in for TXTextControl.ButtonStyle: how a button bar draws its buttons (kept as set; the bar draws plain tool strip buttons).
Namespace TXTextControl
    Public Enum ButtonStyle
        Standard
        ' named by part 021 (Termolog)
        MaterialFlat = 1
    End Enum
End Namespace
