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
        CategoryGroupBackground
        CategoryGroupBackground2
        CategoryGroupBorder
        CategoryGroupText
        ItemPressedText
    End Enum
End Namespace
