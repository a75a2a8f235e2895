Namespace Controlli

    ''' <summary>
    ''' Procedura a passi: InitPagine aggiunge le pagine (Add, ognuna un IWizardable) e New_Load le carica dalla prima.
    ''' Fine registra ogni pagina, chiama Finito e segnala Finish; Annulla chiama Annulla e segnala Cancel.
    ''' </summary>
    Public Class LogicalWizard
        Inherits DevComponents.DotNetBar.Wizard

        Public Event Finish As EventHandler
        Public Event Cancel As System.ComponentModel.CancelEventHandler

        Protected Friend WithEvents panelFooter As New DevComponents.DotNetBar.PanelEx With {.Dock = DockStyle.Bottom, .Visible = False}
        Public Property HeaderImageVisible As Boolean = True
        Public Property FinishButtonText As String = "Fine"
        Public Property ButtonHeight As Integer = 23
        Public Property HelpButtonVisible As Boolean = True
        Private ReadOnly Pagine As New List(Of Wizard.IWizardable)

        Public Sub New()
            Controls.Add(panelFooter)
            InitPagine()
            AddHandler WizardPageChanged, Sub(s, e) OnWizardPageChanged(New DevComponents.DotNetBar.WizardCancelPageChangeEventArgs(e.OldPage, e.NewPage, e.PageChangeSource))
            AddHandler FinishButtonClick, Sub(s, e) Fine()
            AddHandler CancelButtonClick, Sub(s, e)
                                              Annulla()
                                              RaiseEvent Cancel(Me, e)
                                          End Sub
        End Sub

        Protected Overridable Sub InitPagine()
        End Sub

        Protected Overridable Sub Finito()
        End Sub

        Protected Overridable Sub Annulla()
        End Sub

        Protected Overridable Sub OnWizardPageChanged(ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs)
        End Sub

        ''' <summary>Aggiunge una pagina (un controllo IWizardable), col suo titolo e la sua descrizione.</summary>
        Public Sub Add(ByVal pagina As Wizard.IWizardable)
            Pagine.Add(pagina)
            pagina.Init()
            Dim c = DirectCast(pagina, Control)
            c.Dock = DockStyle.Fill
            Dim p As New DevComponents.DotNetBar.WizardPage With {.PageTitle = pagina.Titolo, .PageDescription = pagina.Descrizione}
            p.Controls.Add(c)
            WizardPages.Add(p)
        End Sub

        Public Function SelectedPageIndex() As Integer
            Return WizardPages.IndexOf(SelectedPage)
        End Function

        ''' <summary>Mostra la prima pagina.</summary>
        Public Overridable Sub New_Load()
            If WizardPages.Count > 0 Then SelectedPage = WizardPages(0)
        End Sub

        Private Sub Fine()
            For Each p In Pagine
                If Not p.Registra() Then Exit Sub
            Next
            Finito()
            RaiseEvent Finish(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
