' Stand-in for DevComponents.DotNetBar.eWizardPageChangeSource: which button (or code) changes the wizard page; Button is a move forward by button.
Namespace DevComponents.DotNetBar
    Public Enum eWizardPageChangeSource
        BackButton
        NextButton
        Code
        Button = NextButton
    End Enum
End Namespace
