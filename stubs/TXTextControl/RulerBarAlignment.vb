' Stand-in for TXTextControl.RulerBarAlignment: which edge a ruler bar docks to.
Namespace TXTextControl
    Public Enum RulerBarAlignment
        Top = 65536
        Left = 131072
    End Enum
End Namespace
