' Stand-in for DevComponents.DotNetBar.eWizardFormAcceptButton: which wizard button the form's Enter presses.
Namespace DevComponents.DotNetBar
    Public Enum eWizardFormAcceptButton
        None
        FinishAndNext
        FinishButton
        NextButton
        ' named by part 021 (Termolog)
        Finish = 4
    End Enum
End Namespace
