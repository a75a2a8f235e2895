' Stand-in for DevComponents.DotNetBar.eTicksPosition: which side of a slider shows its tick marks.
Namespace DevComponents.DotNetBar
    Public Enum eTicksPosition
        BottomLeft = 0
    End Enum
End Namespace
