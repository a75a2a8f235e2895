' Stand-in for DevComponents.DotNetBar.eWizardFormAcceptButton: which wizard button the form's Enter presses.
Namespace DevComponents.DotNetBar
    Public Enum eWizardFormAcceptButton
        None
        FinishAndNext
        FinishButton
        NextButton
    End Enum
End Namespace
