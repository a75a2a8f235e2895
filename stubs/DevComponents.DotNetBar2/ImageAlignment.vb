' Stand-in for DevComponents.DotNetBar.ImageAlignment: the alignment of a tab image.
Namespace DevComponents.DotNetBar
    Public Enum ImageAlignment
        NotSet
    End Enum
End Namespace
