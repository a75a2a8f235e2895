' Stand-in for DevComponents.DotNetBar.eWizardStyle: the look of the wizard's footer buttons.
Namespace DevComponents.DotNetBar
    Public Enum eWizardStyle
        [Default]
        Office2007
    End Enum
End Namespace
