' Stand-in for DevComponents.DotNetBar.eWizardFormCancelButton: which wizard button the form's Escape presses.
Namespace DevComponents.DotNetBar
    Public Enum eWizardFormCancelButton
        None
        CancelButton
    End Enum
End Namespace
