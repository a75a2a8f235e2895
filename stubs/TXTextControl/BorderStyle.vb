' Stand-in for TXTextControl.BorderStyle: the border the text control draws around itself.
Namespace TXTextControl
    Public Enum BorderStyle
        None
        Simple
    End Enum
End Namespace
