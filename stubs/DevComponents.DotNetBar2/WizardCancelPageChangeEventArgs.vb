' Stand-in for DevComponents.DotNetBar.WizardCancelPageChangeEventArgs: a wizard page change about to happen (old and new page), which may be cancelled.
Namespace DevComponents.DotNetBar
    Public Class WizardCancelPageChangeEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property OldPage As WizardPage
        Public Property NewPage As WizardPage
        Public ReadOnly Property PageChangeSource As eWizardPageChangeSource

        Public Sub New(oldPage As WizardPage, newPage As WizardPage, source As eWizardPageChangeSource)
            Me.OldPage = oldPage
            Me.NewPage = newPage
            PageChangeSource = source
        End Sub
    End Class
End Namespace
