' Stand-in for DevComponents.DotNetBar.eItemAlignment: the alignment of an item in its bar.
Namespace DevComponents.DotNetBar
    Public Enum eItemAlignment
        Far
        Near
    End Enum
End Namespace
