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
        PanelBackground
        BarBackground2
        ItemPressedBackground
        ItemPressedBackground2
        ItemHotBackground
        ItemHotBackground2
        ' named by part 016 (IG)
        ItemCheckedBackground = 14
        MenuBackground = 15
        None = 16
    End Enum
End Namespace
