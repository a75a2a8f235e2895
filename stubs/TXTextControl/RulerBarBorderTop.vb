' Stand-in for TXTextControl.RulerBarBorderTop: a border side of a ruler bar, combined (Or) into its border style; kept as set.
Namespace TXTextControl
    <Flags>
    Public Enum RulerBarBorderTop
        None = 0
    End Enum
End Namespace
