' Stand-in for DevComponents.DotNetBar.WizardPageChangeEventArgs: a wizard page change that has happened (old and new page).
Namespace DevComponents.DotNetBar
    Public Class WizardPageChangeEventArgs
        Inherits EventArgs

        Public ReadOnly Property OldPage As WizardPage
        Public ReadOnly Property NewPage As WizardPage
        Public ReadOnly Property PageChangeSource As eWizardPageChangeSource

        Public Sub New(oldPage As WizardPage, newPage As WizardPage, source As eWizardPageChangeSource)
            Me.OldPage = oldPage
            Me.NewPage = newPage
            PageChangeSource = source
        End Sub
    End Class
End Namespace
