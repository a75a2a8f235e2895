' Stand-in for DevComponents.DotNetBar.eWizardFormCancelButton: which wizard button the form's Escape presses.
Namespace DevComponents.DotNetBar
    Public Enum eWizardFormCancelButton
        None
        CancelButton
        ' named by part 021 (Termolog)
        Cancel = 2
    End Enum
End Namespace
