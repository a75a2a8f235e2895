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
        PanelBackground2
        PanelControlText
        CategoryGroupBackground
        CategoryGroupBackground2
        CategoryGroupBorder
        CategoryGroupText
        ItemPressedText
        ' named by part 016 (IG)
        ItemCheckedBackground
        MenuBackground
        None
        ItemPressedBorder
        MenuText
        ' named by part 007 (Antincendio)
        BorderColor = 26
        BarDockedText
        LabelText ' used by 021 BonusFiscali/ctrWizard_BonusFiscali.Designer.vb
    End Enum
End Namespace
