' Stand-in for TXTextControl.StatusBarBorderRight: a border side of a status bar, combined (Or) into its border style; kept as set.
Namespace TXTextControl
    <Flags>
    Public Enum StatusBarBorderRight
        Right = 4
    End Enum
End Namespace
