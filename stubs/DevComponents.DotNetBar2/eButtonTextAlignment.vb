' Stand-in for DevComponents.DotNetBar.eButtonTextAlignment: the alignment of a button's text.
Namespace DevComponents.DotNetBar
    Public Enum eButtonTextAlignment
        Left
    End Enum
End Namespace
