' Stand-in for TXTextControl.RulerBarBorderLeft: a border side of a ruler bar, combined (Or) into its border style; kept as set.
Namespace TXTextControl
    <Flags>
    Public Enum RulerBarBorderLeft
        None = 0
    End Enum
End Namespace
