Namespace Controlli

    ''' <summary>
    ''' Procedura a passi: InitPagine aggiunge le pagine (Add, ognuna un IWizardable) e New_Load le carica dalla prima.
    ''' Lasciando una pagina la si registra (se non si registra, si resta su di essa), così le pagine seguenti leggono
    ''' i suoi valori; Fine registra ogni pagina, chiama Finito e segnala Finish; Annulla chiama Annulla e segnala Cancel.
    ''' </summary>
    Public Class LogicalWizard
        Inherits DevComponents.DotNetBar.Wizard

        Public Event Finish As EventHandler
        Public Event Cancel As System.ComponentModel.CancelEventHandler

        Protected Friend WithEvents panelFooter As New DevComponents.DotNetBar.PanelEx With {.Dock = DockStyle.Bottom, .Visible = False}
        Private ReadOnly Pagine As New List(Of Wizard.IWizardable)

        Public Sub New()
            ' The finish button's text, its height and the help button are the wizard's own (its callers set them).
            FinishButtonText = "Fine"
            Controls.Add(panelFooter)
            InitPagine()
            AddHandler WizardPageChanged, Sub(s, e) OnWizardPageChanged(New DevComponents.DotNetBar.WizardCancelPageChangeEventArgs(e.OldPage, e.NewPage, e.PageChangeSource))
            AddHandler WizardPageChanging, Sub(s, e)
                                               OnWizardPageChanging(e)
                                               If Not e.Cancel AndAlso e.OldPage IsNot Nothing Then e.Cancel = Not Pagine(WizardPages.IndexOf(e.OldPage)).Registra()
                                               If Not e.Cancel Then SaltaPagine(e)
                                           End Sub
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

        ''' <summary>Prima del cambio di pagina: dopo di essa (se non annullato) si saltano le pagine con Skip, nel verso del passo.</summary>
        Protected Overridable Sub OnWizardPageChanging(ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs)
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

        Public Property SelectedPageIndex() As Integer
            Get
                Return WizardPages.IndexOf(SelectedPage)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < WizardPages.Count Then SelectedPage = WizardPages(value)
            End Set
        End Property

        ''' <summary>Mostra la prima pagina.</summary>
        Public Overridable Sub New_Load()
            If WizardPages.Count > 0 Then SelectedPage = WizardPages(0)
        End Sub

        ' Le pagine con Skip si saltano nel verso del passo; oltre l'ultima (o la prima) il passo si annulla.
        Private Sub SaltaPagine(ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs)
            Dim i = WizardPages.IndexOf(e.NewPage)
            Dim passo = If(i < WizardPages.IndexOf(e.OldPage), -1, 1)
            While i >= 0 AndAlso i < Pagine.Count AndAlso Pagine(i).Skip
                i += passo
            End While
            If i < 0 OrElse i >= WizardPages.Count Then
                e.Cancel = True
            Else
                e.NewPage = WizardPages(i)
            End If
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
