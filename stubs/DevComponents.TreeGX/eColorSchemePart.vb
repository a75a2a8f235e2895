' Stand-in for DevComponents.Tree.eColorSchemePart: a named colour of the colour scheme.
Namespace DevComponents.Tree
    Public Enum eColorSchemePart
        None
        PanelBackground
        PanelBackground2
        PanelBorder
        NodeConnectorColor
        NodeCollapseBorder
        NodeSelectedFocusOverGradientEnd
    End Enum
End Namespace
