' Stand-in for DevComponents.DotNetBar.eWizardPageChangeSource: which button (or code) changes the wizard page.
Namespace DevComponents.DotNetBar
    Public Enum eWizardPageChangeSource
        BackButton
        NextButton
        Code
    End Enum
End Namespace
