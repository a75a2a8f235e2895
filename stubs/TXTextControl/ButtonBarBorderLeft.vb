' Stand-in for TXTextControl.ButtonBarBorderLeft: a border side of a button bar, combined (Or) into its border style; kept as set.
Namespace TXTextControl
    <Flags>
    Public Enum ButtonBarBorderLeft
        Top = 2
    End Enum
End Namespace
