' Stand-in for DevComponents.DotNetBar.eButtonPosition: where a text box button sits.
Namespace DevComponents.DotNetBar
    Public Enum eButtonPosition
        Left
        Right
    End Enum
End Namespace
