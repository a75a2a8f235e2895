' Stand-in for TXTextControl.StatusBarBorderStyle: the border of a status bar.
Namespace TXTextControl
    Public Enum StatusBarBorderStyle
        None
        FixedSingle
        Fixed3D
    End Enum
End Namespace
