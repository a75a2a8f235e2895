' Stand-in for DevComponents.DotNetBar.WizardPageChangeEventArgs: the pages of a wizard page change that has happened.
Namespace DevComponents.DotNetBar
    Public Class WizardPageChangeEventArgs
        Inherits System.EventArgs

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
