' Stand-in for TXTextControl.VerticalAlignment: cell vertical alignment.
Namespace TXTextControl
    Public Enum VerticalAlignment
        Top = 0
        Center = 1
        Bottom = 2
    End Enum
End Namespace
