' Stand-in for TXTextControl.ButtonBarBorderStyle: the border of a button bar.
Namespace TXTextControl
    Public Enum ButtonBarBorderStyle
        None
        FixedSingle
        Fixed3D
    End Enum
End Namespace
