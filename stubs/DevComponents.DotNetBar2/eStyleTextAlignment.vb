' Stand-in for DevComponents.DotNetBar.eStyleTextAlignment: the alignment of a style's text.
Namespace DevComponents.DotNetBar
    Public Enum eStyleTextAlignment
        Near
        Center
        Far
    End Enum
End Namespace
