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

        ' The wizard's Help button pressed while this page is shown.
        Public Event HelpButtonClick As System.ComponentModel.CancelEventHandler

        Friend Sub RaiseHelpButtonClick(e As System.ComponentModel.CancelEventArgs)
            RaiseEvent HelpButtonClick(Me, e)
        End Sub

        ' The wizard's Back button pressed while this page is shown (a handler may cancel the move).
        Public Event BackButtonClick As System.ComponentModel.CancelEventHandler

        Friend Sub RaiseBackButtonClick(e As System.ComponentModel.CancelEventArgs)
            RaiseEvent BackButtonClick(Me, e)
        End Sub

        ' Before the wizard shows this page (a handler may cancel the change) and after it has.
        Public Event BeforePageDisplayed As EventHandler(Of WizardCancelPageChangeEventArgs)
        Public Event AfterPageDisplayed As EventHandler(Of WizardPageChangeEventArgs)

        Friend Sub RaiseBeforePageDisplayed(e As WizardCancelPageChangeEventArgs)
            RaiseEvent BeforePageDisplayed(Me, e)
        End Sub

        Friend Sub RaiseAfterPageDisplayed(e As WizardPageChangeEventArgs)
            RaiseEvent AfterPageDisplayed(Me, e)
        End Sub

        Public Event NextButtonClick As System.ComponentModel.CancelEventHandler

        ' The wizard's Next asks the page first.
        Friend Sub OnNextButtonClick(e As System.ComponentModel.CancelEventArgs)
            RaiseEvent NextButtonClick(Me, e)
        End Sub

        ' An interior page shows the wizard's header; an exterior (welcome/end) page does not.
        Public Property InteriorPage As Boolean = True
    End Class
End Namespace
