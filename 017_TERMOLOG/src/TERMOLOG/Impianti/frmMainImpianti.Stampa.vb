' Builds the ribbon buttons for the results and print tabs of the plant main form and routes their
' clicks to the controls hosted on the form. Each tab-building method first fixes the hand-drawn
' ribbon bars with init_Form_SistemaRibbonBar. It then adds buttons through creaPulsante,
' attaching a Click handler to each right after it is created. Finally it recomputes the layout
' and places the bars end to end. Print-tab clicks are forwarded to ctrStampe1, the export click
' to ctrRisultatiCalcolo1 and the report button to Relazione, while form_Aggiorna uses
' pNomeImpiantoCorrente to decide whether the calculation panels become visible.
Imports System.ComponentModel

Imports DevComponents.DotNetBar

Imports TERMOLOG.Impianti.frmMainImpianti.TypeCommand
Imports TERMOLOG.Impianti.frmMainImpianti.TypeStatoVisualizzaImpianto
Imports TERMOLOG.Impianti.frmMainImpianti.TypeMultiProgetto

Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

    Private Property DizioPulsanti As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
#Region "ITEM CONTAINER PULSANTI"

    Private pItemCont1 As New DevComponents.DotNetBar.ItemContainer
    Private pItemCont2 As New DevComponents.DotNetBar.ItemContainer
    Private pItemCont3 As New DevComponents.DotNetBar.ItemContainer
    Private pItemCont4 As New DevComponents.DotNetBar.ItemContainer

    Private pItemCont5 As New DevComponents.DotNetBar.ItemContainer

    ''' <summary>
    ''' Read by form_Aggiorna; because VB's string &lt;&gt; treats Nothing like "", a name that was
    ''' never assigned also keeps the panels hidden.
    ''' </summary>
    Private Property pNomeImpiantoCorrente As String

    Private WithEvents btnHelp_DisattivaHelpFast As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents TimerTicketRapidi As System.Windows.Forms.Timer

    Friend WithEvents BackgroundWorker2 As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Field initializers run before the constructor body, so these objects exist for every form
    ''' instance even if setup below fails.
    ''' </summary>
    Private ogg6 As New clTubo
    Private ogg7 As New clTubo
    Private ogg8 As New clPannello
    Private ogg1 As New clRadiatore
    Private ogg2 As New clVentilconvettore

#End Region

#Region "frmMAIN"


    Public Sub New()

        ' With Resume Next, an exception in InitializeComponent or initForm jumps to the following
        ' statement instead of aborting construction, so the form can be built with part of its
        ' setup not done.
        On Error Resume Next

        InitializeComponent()
        Me.initForm()
    End Sub

    Private _TabSelezionata As RibbonTabItem

    ''' <remarks> grazie a questa proprieta (tab) riesco a sapere da qualsiasi form le tab selezionate </remarks>
    Public Property TabSelezionata As RibbonTabItem
        Get
            Return _TabSelezionata
        End Get
        Set(ByVal value As RibbonTabItem)
            _TabSelezionata = value
        End Set
    End Property


    ''' <summary>
    ''' Unlike the print-tab builder, this has no error trap, so an exception from creaPulsante or
    ''' the bar setup reaches the caller.
    ''' </summary>
    Private Sub initForm_CreaTabRisultati()
        Dim pulsante As DevComponents.DotNetBar.ButtonItem

        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarRisultati_Last)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarRisultati_Strumenti)

        '----------------------------
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Calcola0, "btnRisultatiCalcolo_Calcola", My.Resources.Resources.calcola_24, False, False, My.Resources.Calcola, Me.RibbonBarRisultati_Strumenti, Nothing, Nothing)
        ' The handler is attached right after creation, before pulsante is reused for the next
        ' button, so each button gets its own handler.
        AddHandler pulsante.Click, AddressOf Calcolo2
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Esporta, "btnRisultatiCalcolo_Esporta", My.Resources.Resources.xls_24, False, False, My.Resources.Esporta_in_formato_excel_compa, Me.RibbonBarRisultati_Strumenti, Nothing, Nothing)
        AddHandler pulsante.Click, AddressOf Esporta2
        '----------------------------

        Me.RibbonBarRisultati_Strumenti.RecalcLayout()
        ' RecalcLayout runs before Width is read, so the width includes the two buttons just
        ' added.
        Me.RibbonBarRisultati_Strumenti.Left = 0
        ' Bars sit end to end: if Strumenti is 150 pixels wide, Last starts at 0 + 150 = 150.
        Me.RibbonBarRisultati_Last.Left = Me.RibbonBarRisultati_Strumenti.Left + Me.RibbonBarRisultati_Strumenti.Width
    End Sub

    Private Sub initForm_CreaTabStampa()

        Dim pulsante As DevComponents.DotNetBar.ButtonItem

        ' Any failing bar fix or button creation is skipped and the remaining buttons and
        ' positioning still run.
        On Error Resume Next

        '---------------------------
        'ricreo le ribbonbar rispetto a quelle disegnate, visto che le tabitem non esistono
        'ovvero non sono subordinate/collegate ad alcuna tabitem
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStampa_Strumenti)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStampa_Stampa)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStampa_Last)

        '----------------------------
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Relazione_di_calcolo, "btnStampaCalcolo_Opzioni", My.Resources.Resources.stampa_relazione, False, False, My.Resources.Stampa_la_relazione_di_calcolo, Me.RibbonBarStampa_Strumenti, Nothing, Nothing)
        ' The report button goes through Stampa, which only calls Relazione.
        AddHandler pulsante.Click, AddressOf Stampa
        '----------------------------

        Me.RibbonBarStampa_Strumenti.RecalcLayout()

        '----------------------------
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Apri, "btnStampa_Apri", My.Resources.Resources.apri_24, False, False, My.Resources.Apri_nel_word_processor_di_sis, Me.RibbonBarStampa_Stampa, Nothing, Nothing)
        ' The six document buttons below go on the Stampa bar, and each forwards its click to a
        ' ctrStampe1 method acting on the document selected there.
        AddHandler pulsante.Click, AddressOf Stampa_Apri
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Elimina0, "btnStampa_Elimina", My.Resources.Resources.elimina_24, False, False, My.Resources.Elimina_gli_oggetti_selezionat, Me.RibbonBarStampa_Stampa, Nothing, Nothing)
        AddHandler pulsante.Click, AddressOf Stampa_Elimina
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Rinomina, "btnStampa_Rinomina", My.Resources.Resources.rinomina_24, False, False, My.Resources.Cambia_il_nome_all_oggetto_sel, Me.RibbonBarStampa_Stampa, Nothing, Nothing)
        AddHandler pulsante.Click, AddressOf Stampa_Rinomina
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Modifica0, "btnStampa_Modifica", My.Resources.Resources.modifica_24, False, False, My.Resources.Modifica_l_elemento_selezionat, Me.RibbonBarStampa_Stampa, Nothing, Nothing)
        AddHandler pulsante.Click, AddressOf Stampa_Modifica
        ' The only button created here with True as the fifth creaPulsante argument.
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Stampa, "btnStampa_Stampa", My.Resources.Resources.stampa_progetto, False, True, My.Resources.Stampa_il_documento_visualizza, Me.RibbonBarStampa_Stampa, Nothing, Nothing)
        AddHandler pulsante.Click, AddressOf Stampa_Stampa
        pulsante = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.Salva, "btnStampa_Salva", My.Resources.Resources.salva_16, False, False, My.Resources.Salva_il_documento_visualizzat, Me.RibbonBarStampa_Stampa, Nothing, Nothing)
        AddHandler pulsante.Click, AddressOf Stampa_Salva


        '---------------------------
        Me.RibbonBarStampa_Stampa.RecalcLayout()
        ' Positions are chained from left to right, so each bar's Width must already be final.
        ' Example: Strumenti width 120 and Stampa width 300 give Stampa.Left = 120 and Last.Left =
        ' 420.
        Me.RibbonBarStampa_Strumenti.Left = 0
        Me.RibbonBarStampa_Stampa.Left = Me.RibbonBarStampa_Strumenti.Left + Me.RibbonBarStampa_Strumenti.Width
        Me.RibbonBarStampa_Last.Left = Me.RibbonBarStampa_Stampa.Left + Me.RibbonBarStampa_Stampa.Width

    End Sub
    ''' <summary>
    ''' These handlers hold no logic of their own. Changing what a print button does means changing
    ''' the matching ctrStampe1 method.
    ''' </summary>
    Private Sub Stampa_Apri(ByVal sender As Object, ByVal e As System.EventArgs)
        ctrStampe1.Apri()
    End Sub
    Private Sub Stampa_Elimina(ByVal sender As Object, ByVal e As System.EventArgs)
        ctrStampe1.EliminaDocumento()
    End Sub
    Private Sub Stampa_Modifica(ByVal sender As Object, ByVal e As System.EventArgs)
        ctrStampe1.ModificaDocumento()
    End Sub
    Private Sub Stampa_Rinomina(ByVal sender As Object, ByVal e As System.EventArgs)
        ctrStampe1.RinominaDocumento()
    End Sub
    Private Sub Stampa_Stampa(ByVal sender As Object, ByVal e As System.EventArgs)
        ctrStampe1.Stampa()
    End Sub
    Private Sub Stampa_Salva(ByVal sender As Object, ByVal e As System.EventArgs)
        ctrStampe1.SalvaConNome()
    End Sub
    ''' <summary>
    ''' Wired to the results-tab export button in initForm_CreaTabRisultati.
    ''' </summary>
    Private Sub Esporta2(ByVal sender As Object, ByVal e As System.EventArgs)
        ctrRisultatiCalcolo1.Esporta()
    End Sub
    Private Sub Stampa(ByVal sender As Object, ByVal e As System.EventArgs)
        Relazione()
    End Sub

    Private Sub Computo(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub UI_Importa(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub UI_Esporta(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub UI_Nuova(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub UI_Duplica(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub UI_Elimina(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub Costruzione_Nuova(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub Costruzione_Duplica(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub Costruzione_Elimina(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub Locale_Nuova(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub Locale_Duplica(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub Locale_Elimina(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Shows the plant panels once a plant name is set. Nothing here hides them again when the name
    ''' is cleared.
    ''' </summary>
    Private Sub form_Aggiorna()
        Dim pPreferenze As clPreferenze
        'aggiorno eventuali variabili globali, item, ecc..
        On Error Resume Next
        'pannello con nome impianto selezionato sarà visibile solo se pNomeImpiantoCorrente non è ""
        'quindi significa che esso è stato selezionato..

        If Me.pNomeImpiantoCorrente <> "" Then


            ' Both panels are switched on only when Ig1 is hidden. If Ig1 is already visible,
            ' TABCalcolo is left as it is, even if it is hidden.
            If Me.Ig1.Visible = False Then
                Me.Ig1.Visible = True
                Me.TABCalcolo.Visible = True
            End If

        End If

        'prova aggiornamento visibilita pulsanti rapidi
        pPreferenze = clPreferenze.getPreferenze

    End Sub

#End Region

End Class
End Namespace
