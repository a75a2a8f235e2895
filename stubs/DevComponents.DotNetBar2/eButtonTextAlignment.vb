' Stand-in for DevComponents.DotNetBar.eButtonTextAlignment: the alignment of a button's text.
Namespace DevComponents.DotNetBar
    Public Enum eButtonTextAlignment
        Left
    ' named by part 016 (IG)
    Center = 1
    ' named by part 024 (PDC)
    Right = 2
    ' named by part 028 (solar)
    Far = 3
    End Enum
End Namespace
