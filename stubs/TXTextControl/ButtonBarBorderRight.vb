' Stand-in for TXTextControl.ButtonBarBorderRight: a border side of a button bar, combined (Or) into its border style; kept as set.
Namespace TXTextControl
    <Flags>
    Public Enum ButtonBarBorderRight
        Bottom = 8
    End Enum
End Namespace
