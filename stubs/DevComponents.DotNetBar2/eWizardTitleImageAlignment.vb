' Stand-in for DevComponents.DotNetBar.eWizardTitleImageAlignment: the side of the wizard header its image sits on.
Namespace DevComponents.DotNetBar
    Public Enum eWizardTitleImageAlignment
        Left
        Right
    End Enum
End Namespace
