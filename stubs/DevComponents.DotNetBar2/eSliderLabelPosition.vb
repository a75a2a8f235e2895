' Stand-in for DevComponents.DotNetBar.eSliderLabelPosition: where a Slider shows its label.
Namespace DevComponents.DotNetBar
    Public Enum eSliderLabelPosition
        Left
        Right
        Top
        Bottom
    End Enum
End Namespace
