' Stand-in for TXTextControl.RulerBarBorderStyle: the border of a ruler bar (kept as set; the ruler draws no border).
Namespace TXTextControl
    Public Enum RulerBarBorderStyle
        None
    End Enum
End Namespace
