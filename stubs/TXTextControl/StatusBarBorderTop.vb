' Stand-in for TXTextControl.StatusBarBorderTop: a border side of a status bar, combined (Or) into its border style; kept as set.
Namespace TXTextControl
    <Flags>
    Public Enum StatusBarBorderTop
        Top = 2
    End Enum
End Namespace
