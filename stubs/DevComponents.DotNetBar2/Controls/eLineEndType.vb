' Stand-in for DevComponents.DotNetBar.Controls.eLineEndType: the cap drawn at an end of a Line.
Namespace DevComponents.DotNetBar.Controls
    Public Enum eLineEndType
        None
        Arrow
        Rectangle
        Circle
    End Enum
End Namespace
