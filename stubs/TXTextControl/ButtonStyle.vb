' Stand-in for TXTextControl.ButtonStyle: how a button bar draws its buttons (kept as set; the bar draws plain tool strip buttons).
Namespace TXTextControl
    Public Enum ButtonStyle
        Standard
    End Enum
End Namespace
