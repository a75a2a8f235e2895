' Stand-in for TXTextControl.HorizontalAlignment: paragraph alignment.
Namespace TXTextControl
    Public Enum HorizontalAlignment
        Left = 0
        Right = 1
        Center = 2
        Justify = 3
    End Enum
End Namespace
