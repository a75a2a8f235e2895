' Stand-in for DevComponents.DotNetBar.eTitleButtonAlignment: where a title's button sits.
Namespace DevComponents.DotNetBar
    Public Enum eTitleButtonAlignment
        Left
        Right
    End Enum
End Namespace
