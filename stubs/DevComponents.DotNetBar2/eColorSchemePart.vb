' Stand-in for DevComponents.DotNetBar.eColorSchemePart: a part of the colour scheme.
Namespace DevComponents.DotNetBar
    Public Enum eColorSchemePart
        BarBackground
        BarDockedBorder
        MetroAppForeground
        PanelBorder
        PanelText
        ExpandGradientBackgrounds
        ItemBorderShadow
        ItemText
    End Enum
End Namespace
