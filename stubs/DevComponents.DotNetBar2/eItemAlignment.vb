' Stand-in for DevComponents.DotNetBar.eItemAlignment: the alignment of an item in its bar.
Namespace DevComponents.DotNetBar
    Public Enum eItemAlignment
        Far
        Near
        Center
    End Enum
End Namespace
