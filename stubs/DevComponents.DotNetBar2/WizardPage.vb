' Stand-in for DevComponents.DotNetBar.WizardPage: one page of a Wizard: a panel with its title and description.
Namespace DevComponents.DotNetBar
    Public Class WizardPage
        Inherits System.Windows.Forms.Panel

        Public Property PageTitle As String = ""
        Public Property PageDescription As String = ""
        Public Property AntiAlias As Boolean

        ' The page the wizard shows.
        Public ReadOnly Property IsSelected As Boolean
            Get
                Dim w = TryCast(Parent?.Parent, Wizard)
                Return w IsNot Nothing AndAlso w.SelectedPage Is Me
            End Get
        End Property
        Public ReadOnly Property Style As New ElementStyle
        Public ReadOnly Property StyleMouseOver As New ElementStyle
        Public ReadOnly Property StyleMouseDown As New ElementStyle

        Public Event NextButtonClick As System.ComponentModel.CancelEventHandler

        ' The wizard's Next asks the page first.
        Friend Sub OnNextButtonClick(e As System.ComponentModel.CancelEventArgs)
            RaiseEvent NextButtonClick(Me, e)
        End Sub

        ' An interior page shows the wizard's header; an exterior (welcome/end) page does not.
        Public Property InteriorPage As Boolean = True

        ' Raised when the wizard's Help button is clicked while this page is shown, before the wizard's own event.
        Public Event HelpButtonClick As System.ComponentModel.CancelEventHandler

        Friend Sub OnHelpButtonClick(e As System.ComponentModel.CancelEventArgs)
            RaiseEvent HelpButtonClick(Me, e)
        End Sub
    End Class
End Namespace
