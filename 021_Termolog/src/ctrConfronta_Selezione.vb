' Builds a picker of building measures grouped into coloured panels by scenario, and turns a click
' into events that carry the chosen scenario and measure. Each top-level button holds its pair as
' a "scenario|measure" string tag set in InitForm. A click splits that tag and raises
' ScenarioSelezionato, and both parts are converted to the enum types. Callers can hang sub-items
' on seven of the buttons through the Add* methods; clicking one raises SottoScenarioSelezionato
' with the parent's pair plus the sub-item's own text and tag. Bottone and Pannello let callers
' reach a button or a panel from enum values, and each panel paints its own colour band.
Imports TERMOLOG.Archivi.Certificazione.Scenario
Imports TERMOLOG.Archivi.Certificazione.Sostituzione

Public Class ctrConfronta_Selezione

    ''' <summary>
    ''' Receives the two parts of a top-level button's tag, converted from the split strings to the
    ''' enum parameter types.
    ''' </summary>
    Public Delegate Sub ScenarioSelezionatoEventHandler(ByVal scenario As Archivi.Certificazione.Scenario.E_TIPO_REN, ByVal sostituzione As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES)
    ''' <summary>
    ''' For sub-items, text and tag are the sub-item's own values. For project buttons, both carry
    ''' the button's text.
    ''' </summary>
    Public Delegate Sub SottoScenarioSelezionatoEventHandler(ByVal scenario As Archivi.Certificazione.Scenario.E_TIPO_REN, ByVal sostituzione As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES, ByVal text As String, ByVal tag As Object)
    ''' <summary>
    ''' When True, clicking a top-level button that has sub-items raises no ScenarioSelezionato, so
    ''' the choice has to come from one of its sub-items. When False, such a click raises the event
    ''' like any other button.
    ''' </summary>
    Public Property FuoriDallaForm As Boolean
    Public Event ScenarioSelezionato As ScenarioSelezionatoEventHandler
    Public Event SottoScenarioSelezionato As SottoScenarioSelezionatoEventHandler


    ''' <summary>
    ''' Default indexer that maps a scenario and a measure to a button. For REN6, DINAMICO and
    ''' PROGETTO the measure is not checked, so (REN6, any measure) gives btnSolare. A pair not
    ''' listed, such as (REN4, E_PELLICOLE), leaves the inner Select without a match and ends at
    ''' Return Nothing, so callers must check for Nothing.
    ''' </summary>
    Default Public ReadOnly Property Bottone(ByVal scenario As Archivi.Certificazione.Scenario.E_TIPO_REN, ByVal sostituzione As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES) As DevComponents.DotNetBar.ButtonX
        Get
            Select Case scenario
                Case E_TIPO_REN.REN1
                    Select Case sostituzione
                        Case E_TIPO_SOSTITUZIONES.E_STRUTTURA
                            Return Me.btnSostOpaca
                        Case E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE
                            Return Me.btnRiqualificazione
                        Case E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                            Return Me.btnSostCopertura
                    End Select
                Case E_TIPO_REN.REN2
                    Select Case sostituzione
                        Case E_TIPO_SOSTITUZIONES.E_STRUTTURA
                            Return Me.btnSostFinestra
                        Case E_TIPO_SOSTITUZIONES.E_PELLICOLE
                            Return Me.btnPellicole
                        Case E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                            Return Me.btnSchermature
                        Case E_TIPO_SOSTITUZIONES.E_CHIUSURE
                            Return Me.btnChiusure
                    End Select

                Case E_TIPO_REN.REN3
                    Select Case sostituzione
                        Case E_TIPO_SOSTITUZIONES.E_GENERATORE
                            Return Me.btnSostGenH
                        Case E_TIPO_SOSTITUZIONES.E_VALVOLE
                            Return Me.btnRegolatore
                        Case E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                            Return Me.btnSostPompeH
                        Case E_TIPO_SOSTITUZIONES.E_UTA
                            Return Me.btnSostUtaH
                        Case E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                            Return Me.btnContabilizzazione
                    End Select
                Case E_TIPO_REN.REN4
                    Select Case sostituzione
                        Case E_TIPO_SOSTITUZIONES.E_GENERATORE
                            Return Me.btnSostGenC
                        Case E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                            Return Me.btnSostPompeC
                        Case E_TIPO_SOSTITUZIONES.E_UTA
                            Return Me.btnSostUtaC
                    End Select
                Case E_TIPO_REN.REN5
                    Select Case sostituzione
                        Case E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                            Return Me.btnVentilazione
                        Case E_TIPO_SOSTITUZIONES.RELAMPING
                            Return Me.btnRelamping
                        Case E_TIPO_SOSTITUZIONES.E_BACS
                            Return Me.btnBACS
                        Case E_TIPO_SOSTITUZIONES.E_COLONNINA
                            Return Me.btnColonnina
                        Case E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                            Return Me.btnBarriere
                    End Select
                Case E_TIPO_REN.REN6
                    ' btnFotovoltaico, also set up for scenario 6 in InitForm, cannot be reached
                    ' through this indexer.
                    Return Me.btnSolare
                Case E_TIPO_REN.DINAMICO
                    Return Me.btnOrario
                Case E_TIPO_REN.PROGETTO
                    Return Me.btnCentralizzato
            End Select

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the panel that holds a scenario's buttons. DINAMICO and PROGETTO use the panels
    ''' numbered 9 and 10, the same numbers InitForm puts first in those panels' tags. Any other
    ''' value gives Nothing.
    ''' </summary>
    Public ReadOnly Property Pannello(ByVal scenario As Archivi.Certificazione.Scenario.E_TIPO_REN) As Panel
        Get
            Select Case scenario
                Case E_TIPO_REN.REN1
                    Return Me.PanelREN1
                Case E_TIPO_REN.REN2
                    Return Me.PanelREN2
                Case E_TIPO_REN.REN3
                    Return Me.PanelREN3
                Case E_TIPO_REN.REN4
                    Return Me.PanelREN4
                Case E_TIPO_REN.REN5
                    Return Me.PanelREN5
                Case E_TIPO_REN.REN6
                    Return Me.PanelREN6
                Case E_TIPO_REN.DINAMICO
                    Return Me.PanelREN9
                Case E_TIPO_REN.PROGETTO
                    Return Me.PanelREN10
            End Select
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run first because InitForm writes to the controls that it creates.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    Private Sub InitForm()
        ' Any failing statement is skipped and the rest still run. A missing control or resource
        ' leaves only that one setting unapplied, and a brush that is never set makes its panel
        ' skip painting.
        On Error Resume Next
        ' Columns 1 and 3 of the main table and the spacer panels get a fixed size of 20.
        Me.tblMain.ColumnStyles(1).Width = 20
        Me.tblMain.ColumnStyles(3).Width = 20
        Me.PanelSpessore1_1.Height = 20
        Me.PanelSpessore2.Height = 20
        Me.PanelSpessore3_1.Height = 20
        Me.PanelSpessore3_2.Height = 20

        Me.BackColor = Color.FromArgb(247, 247, 247)
        Me.tblMain.BackColor = Color.FromArgb(247, 247, 247)
        Me.PanelCol1.BackColor = Color.FromArgb(247, 247, 247)
        Me.PanelCol2.BackColor = Color.FromArgb(247, 247, 247)
        Me.PanelCol3.BackColor = Color.FromArgb(247, 247, 247)

        ' Scenario prefixes appear only in certification-only mode without SuperBonus. For
        ' example, the first label reads "REN 1: " plus the resource text in that mode, and just
        ' the resource text otherwise.
        Dim isSoloCERT As Boolean = Archivi.ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Not Archivi.ClGlobal.prog.SuperBonus
        Dim prefix_1 As String = IIf(isSoloCERT, "REN 1: ", "")
        Dim prefix_2 As String = IIf(isSoloCERT, "REN 2: ", "")
        Dim prefix_3 As String = IIf(isSoloCERT, "REN 3: ", "")
        Dim prefix_4 As String = IIf(isSoloCERT, "REN 4: ", "")
        Dim prefix_5 As String = IIf(isSoloCERT, "REN 5: ", "")
        Dim prefix_6 As String = IIf(isSoloCERT, "REN 6: ", "")

        ' Each brush set here is read by PanelREN_Paint to fill the left band of its panel.
        Me.PenREN1 = New SolidBrush(Color.FromArgb(176, 207, 154))
        Me.PicREN1.Image = Archivi.My.Resources.Resources.glaser_24

        Me.lblREN1.Text = prefix_1 & My.Resources.confronta_ren1
        Me.btnSostOpaca.Text = "Sostituzione di una struttura opaca"
        Me.btnSostOpaca.Tooltip = "Crea un nuovo intervento per la sostituzione di una struttura opaca"
        Me.btnSostOpaca.Image = My.Resources.sostituisci_parete_16
        ' The tag is the "scenario|measure" string split on click: 1 & "|" & 0 concatenates to
        ' "1|0". btnRiqualificazione below carries the same tag, so both buttons raise the same
        ' pair.
        Me.btnSostOpaca.Tag = 1 & "|" & 0

        Me.btnRiqualificazione.Text = "Riqualificazione energetica e sismica"
        Me.btnRiqualificazione.Tooltip = "Crea un nuovo intervento per la riqualificazione energetica e sismica"
        Me.btnRiqualificazione.Image = Archivi.My.Resources.Resources.TRV_logo_16
        Me.btnRiqualificazione.Tag = 1 & "|" & 0

        Me.btnSostCopertura.Text = "Sostituzione di una copertura di sottotetti non riscaldati"
        Me.btnSostCopertura.Tooltip = "Crea un nuovo intervento per la sostituzione di una copertura di sottotetti non riscaldati"
        Me.btnSostCopertura.Image = My.Resources.sostituisci_parete_16
        Me.btnSostCopertura.Tag = 1 & "|" & 18

        ' *****************  SOSTITUZIONE SERRAMENTI  ***************************

        Me.PenREN2 = New SolidBrush(Color.FromArgb(153, 193, 208))
        Me.PicREN2.Image = Archivi.My.Resources.Resources.finestr_24

        Me.lblREN2.Text = prefix_2 & My.Resources.confronta_ren2
        Me.btnSostFinestra.Text = "Sostituzione di una struttura trasparente"
        Me.btnSostFinestra.Tooltip = "Crea un nuovo intervento per la sostituzione di una struttura trasparente"
        Me.btnSostFinestra.Image = My.Resources.sostituisci_trasp
        Me.btnSostFinestra.Tag = 2 & "|" & 0

        Me.btnPellicole.Text = "Installazione di pellicole solari"
        Me.btnPellicole.Tooltip = "Crea un nuovo intervento per l'installazione di pellicole solari"
        Me.btnPellicole.Image = My.Resources.pellicole_solari_16
        Me.btnPellicole.Tag = 2 & "|" & 9

        Me.btnSchermature.Text = "Sostituzione delle schermature mobili"
        Me.btnSchermature.Tooltip = "Crea un nuovo intervento per la sostituzione delle schermature mobili"
        Me.btnSchermature.Image = My.Resources.schermature_16
        Me.btnSchermature.Tag = 2 & "|" & 10

        Me.btnChiusure.Text = "Sostituzione delle chiusure oscuranti"
        Me.btnChiusure.Tooltip = "Crea un nuovo intervento per la sostituzione delle chiusure oscuranti"
        Me.btnChiusure.Image = My.Resources.chiusure_oscuranti_16
        Me.btnChiusure.Tag = 2 & "|" & 19

        ' *****************  RIQUALIFICAZIONE HVAC  ***************************

        Me.PenREN3 = New SolidBrush(Color.FromArgb(255, 187, 60))
        Me.PicREN3.Image = Archivi.My.Resources.Resources.multi_riscaldamento_24

        Me.lblREN3.Text = prefix_3 & My.Resources.confronta_ren3
        Me.btnSostGenH.Text = "Sostituzione dei generatori di calore"
        Me.btnSostGenH.Tooltip = "Crea un nuovo intervento per la sostituzione di un generatore di calore"
        Me.btnSostGenH.Image = My.Resources.generatori_inv_16
        ' Measure numbers repeat across scenarios. The heating generator is "3|1" and the cooling
        ' one is "4|1", so only the first part tells them apart.
        Me.btnSostGenH.Tag = 3 & "|" & 1

        Me.btnRegolatore.Text = "Installazione valvole di termoregolazione"
        Me.btnRegolatore.Tooltip = "Crea un nuovo intervento per l'installazione di valvole di termoregolazione"
        Me.btnRegolatore.Image = My.Resources.VALVOLA_16
        Me.btnRegolatore.Tag = 3 & "|" & 3

        Me.btnSostPompeH.Text = "Sostituzione delle pompe di circolazione"
        Me.btnSostPompeH.Tooltip = "Crea un nuovo intervento per la sostituzione delle pompe di circolazione"
        Me.btnSostPompeH.Image = My.Resources.sostituisci_pompa_inv_16
        Me.btnSostPompeH.Tag = 3 & "|" & 8

        Me.btnSostUtaH.Text = "Sostituzione della UTA"
        Me.btnSostUtaH.Tooltip = "Crea un nuovo intervento per la sostituzione della UTA"
        Me.btnSostUtaH.Image = My.Resources.sostituisci_uta_inverno_16
        Me.btnSostUtaH.Tag = 3 & "|" & 12

        Me.btnContabilizzazione.Text = "Installazione sistema di contabilizzazione"
        Me.btnContabilizzazione.Tooltip = "Crea un nuovo intervento per l'installazione di un sistema di contabilizzazione"
        Me.btnContabilizzazione.Image = My.Resources.ripartitore_16
        Me.btnContabilizzazione.Tag = 3 & "|" & 11


        Me.PenREN4 = New SolidBrush(Color.FromArgb(156, 226, 219))
        Me.PicREN4.Image = Archivi.My.Resources.Resources.multi_raffrescamento_24

        Me.lblREN4.Text = prefix_4 & My.Resources.confronta_ren4
        Me.btnSostGenC.Text = "Sostituzione dei generatori di calore"
        Me.btnSostGenC.Tooltip = "Crea un nuovo intervento per la sostituzione di un generatore di calore"
        Me.btnSostGenC.Image = My.Resources.generatori_est_16
        Me.btnSostGenC.Tag = 4 & "|" & 1

        Me.btnSostPompeC.Text = "Sostituzione delle pompe di circolazione"
        Me.btnSostPompeC.Tooltip = "Crea un nuovo intervento per la sostituzione delle pompe di circolazione"
        Me.btnSostPompeC.Image = My.Resources.sostituisci_pompa_est_16
        Me.btnSostPompeC.Tag = 4 & "|" & 8

        Me.btnSostUtaC.Text = "Sostituzione della UTA"
        Me.btnSostUtaC.Tooltip = "Crea un nuovo intervento per la sostituzione della UTA"
        Me.btnSostUtaC.Image = My.Resources.sostituisci_uta_estate_16
        Me.btnSostUtaC.Tag = 4 & "|" & 12

        ' *****************  ILLUMINAZIONE/VENTILAZIONE  ***************************

        Me.PenREN5 = New SolidBrush(Color.FromArgb(255, 255, 204))
        Me.PicREN5.Image = My.Resources.ren5_24

        Me.lblREN5.Text = prefix_5 & My.Resources.confronta_ren5
        Me.btnVentilazione.Text = "Installazione di impianto VMC"
        Me.btnVentilazione.Tooltip = "Crea un nuovo intervento per l'installazione di un impianto di ventilazione meccanica controllata"
        Me.btnVentilazione.Image = My.Resources.ventilazione_installa_16
        Me.btnVentilazione.Tag = 5 & "|" & 4

        Me.btnRelamping.Text = "Relamping dell'impianto di illuminazione"
        Me.btnRelamping.Tooltip = "Crea un nuovo intervento di relamping dell'impianto di illuminazione"
        Me.btnRelamping.Image = My.Resources.lampadina
        Me.btnRelamping.Tag = 5 & "|" & 6

        Me.btnBACS.Text = "Sistemi di automazione (BACS)"
        Me.btnBACS.Tooltip = "Crea un nuovo intervento per l'installazione o sostituzione dei sistemi BACS"
        Me.btnBACS.Image = Archivi.My.Resources.Resources.bacs_16
        Me.btnBACS.Tag = 5 & "|" & 14

        Me.btnColonnina.Text = "Colonnina di ricarica"
        Me.btnColonnina.Tooltip = "Crea un nuovo intervento per l'installazione di colonnine di ricarica"
        Me.btnColonnina.Image = Archivi.My.Resources.Resources.colonnina_16
        Me.btnColonnina.Tag = 5 & "|" & 15

        Me.btnBarriere.Text = "Eliminazione delle barriere architettoniche"
        Me.btnBarriere.Tooltip = "Crea un nuovo intervento per l'eliminazione di barriere architettoniche"
        Me.btnBarriere.Image = Archivi.My.Resources.Resources.barriere_16
        Me.btnBarriere.Tag = 5 & "|" & 17

        ' *****************  SOLARE FOTOVOLTAICO  ***************************

        Me.PenREN6 = New SolidBrush(Color.FromArgb(213, 234, 168))
        Me.PicREN6.Image = Archivi.My.Resources.Resources.solare_fotovoltaico

        Me.lblREN6.Text = prefix_6 & My.Resources.confronta_ren6
        Me.btnSolare.Text = "Pannelli solari termici"
        Me.btnSolare.Tooltip = "Crea un nuovo intervento per l'installazione di pannelli solari termici"
        Me.btnSolare.Image = My.Resources.pannello_solare_installa_16
        Me.btnSolare.Tag = 6 & "|" & 2

        Me.btnFotovoltaico.Text = "Pannelli solari fotovoltaici"
        Me.btnFotovoltaico.Tooltip = "Crea un nuovo intervento per l'installazione di pannelli solari fotovoltaici"
        Me.btnFotovoltaico.Image = My.Resources.pannello_solare_installa_16
        ' The second part here is negative, "6|-2". It goes through the same split and enum
        ' conversion as every other tag.
        Me.btnFotovoltaico.Tag = 6 & "|" & (-2).ToString

        Me.PenREN9 = New SolidBrush(Color.FromArgb(202, 202, 255))
        Me.PicREN9.Image = Archivi.My.Resources.Resources.calcolo_orario

        Me.lblREN9.Text = My.Resources.confronta_ren9
        Me.btnOrario.Text = "Profilo d'uso orario"
        Me.btnOrario.Tooltip = "Crea un nuovo intervento con modifica del profilo d'uso orario"
        Me.btnOrario.Image = My.Resources.orario_16
        ' The first part is 9 for this panel. PanelREN9 and btnOrario are what Pannello and
        ' Bottone return for DINAMICO.
        Me.btnOrario.Tag = 9 & "|" & 7

        ' *****************  ALTRI PROGETTI  ***************************

        Me.PenREN10 = New SolidBrush(Color.FromArgb(202, 202, 255))
        Me.PicREN10.Image = Archivi.My.Resources.Resources.progetto_24

        Me.lblREN10.Text = "Studio avanzato di Progetto"
        Me.btnDemolizione.Text = "Demolizione e Ricostruzione"
        Me.btnDemolizione.Tooltip = "Crea un nuovo intervento per un progetto di Demolizione e Ricostruzione"
        Me.btnDemolizione.Image = Archivi.My.Resources.Resources.demolizione_16
        ' All five project buttons share "10|16", so the pair alone cannot tell them apart.
        ' btnProgetto_Click adds the button's text to the event so the receiver can.
        Me.btnDemolizione.Tag = 10 & "|" & 16

        Me.btnRistrutturazione.Text = "Ristrutturazione importante di 1° livello"
        Me.btnRistrutturazione.Tooltip = "Crea un nuovo intervento per un progetto di Ristrutturazione importante di 1° livello"
        Me.btnRistrutturazione.Image = Archivi.My.Resources.Resources.ristrutturazione_16
        Me.btnRistrutturazione.Tag = 10 & "|" & 16


        Me.btnCentralizzato.Text = "Trasformazione impianto centralizzato"
        Me.btnCentralizzato.Tooltip = "Crea un nuovo intervento per un progetto di Trasformazione di impianto autonomo in centralizzato"
        Me.btnCentralizzato.Image = Archivi.My.Resources.Resources.impianto2_16
        Me.btnCentralizzato.Tag = 10 & "|" & 16


        Me.btnRistrutturazioneImpianto.Text = "Ristrutturazione completa dell'impianto"
        Me.btnRistrutturazioneImpianto.Tooltip = "Crea un nuovo intervento per un progetto di Ristrutturazione completa dell'impianto"
        Me.btnRistrutturazioneImpianto.Image = Archivi.My.Resources.Resources.impianto2_16
        Me.btnRistrutturazioneImpianto.Tag = 10 & "|" & 16

        Me.btnAltroProgetto.Text = "Altro"
        Me.btnAltroProgetto.Tooltip = "Crea un nuovo intervento per un progetto di altro tipo"
        Me.btnAltroProgetto.Image = Archivi.My.Resources.Resources.altro_16
        Me.btnAltroProgetto.Tag = 10 & "|" & 16

        ' Hidden once setup is done. Bottone still returns it for (REN1, E_RIQUALIFICAZIONE), and
        ' its Click handler stays wired.
        Me.btnRiqualificazione.Visible = False

    End Sub
    ''' <summary>
    ''' Builds a sub-item with a shared generic image and routes its click to
    ''' btnSottoSostituzione_Click, which finds the parent through TagPadre.
    ''' </summary>
    Private Function CreateSubButton(ByVal text As String, _
                                    ByVal tag As Object) As DevComponents.DotNetBar.ButtonItem
        Dim btn As New DevComponents.DotNetBar.ButtonItem
        btn.Text = text
        btn.Tag = tag
        btn.Image = Archivi.My.Resources.Resources.generica_TV
        AddHandler btn.Click, AddressOf Me.btnSottoSostituzione_Click
        Return btn
    End Function

    ''' <summary>
    ''' Appends a caller-defined sub-item under the heating generator button; the tag is passed back
    ''' unchanged in SottoScenarioSelezionato. Errors are swallowed, so a failed add leaves the menu
    ''' as it was without notice. The Add* methods below do the same, each for one of the buttons
    ''' TagPadre searches.
    ''' </summary>
    Public Sub AddGeneratoreH(ByVal text As String, _
                                ByVal tag As Object)
        On Error Resume Next
        Me.btnSostGenH.SubItems.Add(Me.CreateSubButton(text, tag))
    End Sub
    Public Sub AddGeneratoreC(ByVal text As String, _
                                ByVal tag As Object)
        On Error Resume Next
        Me.btnSostGenC.SubItems.Add(Me.CreateSubButton(text, tag))
    End Sub

    Public Sub AddPompaH(ByVal text As String, _
                                ByVal tag As Object)
        On Error Resume Next
        Me.btnSostPompeH.SubItems.Add(Me.CreateSubButton(text, tag))
    End Sub
    Public Sub AddPompaC(ByVal text As String, _
                           ByVal tag As Object)
        On Error Resume Next
        Me.btnSostPompeC.SubItems.Add(Me.CreateSubButton(text, tag))
    End Sub
    Public Sub AddUtaH(ByVal text As String, _
                                ByVal tag As Object)
        On Error Resume Next
        Me.btnSostUtaH.SubItems.Add(Me.CreateSubButton(text, tag))
    End Sub
    Public Sub AddUtaC(ByVal text As String, _
                                ByVal tag As Object)
        On Error Resume Next
        Me.btnSostUtaC.SubItems.Add(Me.CreateSubButton(text, tag))
    End Sub
    Public Sub AddZonaSchedule(ByVal text As String, _
                                ByVal tag As Object)
        On Error Resume Next
        Me.btnOrario.SubItems.Add(Me.CreateSubButton(text, tag))
    End Sub

    ''' <summary>
    ''' Runs the top-level click first. That stores the tag in LastTag and may raise
    ''' ScenarioSelezionato. Then this raises SottoScenarioSelezionato with that pair and the
    ''' button's text as both text and tag, so btnDemolizione gives scenario 10, measure 16 and its
    ''' own text twice.
    ''' </summary>
    Private Sub btnProgetto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentralizzato.Click, btnDemolizione.Click, btnAltroProgetto.Click, btnRistrutturazione.Click, btnRistrutturazioneImpianto.Click
        On Error Resume Next
        Me.btnSostituzione_Click(sender, e)
        ' If the stored tag has no "|", index 1 of the split does not exist. The raise then fails
        ' and is skipped under On Error Resume Next.
        RaiseEvent SottoScenarioSelezionato(Me.LastTag.Split("|")(0), Me.LastTag.Split("|")(1), sender.text, sender.text)
    End Sub

    Private Sub btnSostituzione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSostOpaca.Click, btnSchermature.Click, btnPellicole.Click, btnSostFinestra.Click, btnRiqualificazione.Click, btnRegolatore.Click, btnSostGenH.Click, btnSostPompeH.Click, btnSostUtaH.Click, btnContabilizzazione.Click, btnVentilazione.Click, btnRelamping.Click, btnSolare.Click, btnOrario.Click, btnSostGenC.Click, btnSostPompeC.Click, btnSostUtaC.Click, btnFotovoltaico.Click, btnSostCopertura.Click, btnBarriere.Click, btnColonnina.Click, btnChiusure.Click, btnBACS.Click
        On Error Resume Next

        ' Sub-items are ButtonItem, not ButtonX, so they stop here; their clicks go through
        ' btnSottoSostituzione_Click instead.
        If Not TypeOf sender Is DevComponents.DotNetBar.ButtonX Then Exit Sub

        ' LastTag is overwritten before the delimiter check, so a click on a button with a tag
        ' that has no "|" still replaces the stored pair.
        Me.LastTag = sender.tag
        If Not Me.LastTag.Contains("|") Then Exit Sub

        ' By this point LastTag already holds the new pair, even when the event is withheld, so a
        ' later project raise or caller read sees it.
        If CType(sender, DevComponents.DotNetBar.ButtonX).SubItems.Count > 0 AndAlso Me.FuoriDallaForm Then Exit Sub

        ' For "3|8" the split gives "3" and "8", which the late-bound call converts to E_TIPO_REN
        ' and E_TIPO_SOSTITUZIONES. A part that cannot be converted makes the raise fail, and it
        ' is then skipped without notice.
        RaiseEvent ScenarioSelezionato(Me.LastTag.Split("|")(0), Me.LastTag.Split("|")(1))
    End Sub

    Private Sub btnSottoSostituzione_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        If Not TypeOf sender Is DevComponents.DotNetBar.ButtonItem Then Exit Sub
        ' Found by searching the seven buttons that accept sub-items. A sub-item found in none of
        ' them gives an empty string, and the Contains check below stops the event.
        Dim tagPadre As String = Me.TagPadre(CType(sender, DevComponents.DotNetBar.ButtonItem))
        If Not tagPadre.Contains("|") Then Exit Sub
        ' The scenario and measure come from the parent button's tag. Text and tag are the
        ' sub-item's own values, as given to the Add* method that created it.
        RaiseEvent SottoScenarioSelezionato(tagPadre.Split("|")(0), tagPadre.Split("|")(1), sender.text, sender.tag)
    End Sub

    ''' <summary>
    ''' Returns the tag of the first listed button whose SubItems contains the item. This list must
    ''' match the buttons the Add* methods fill; a sub-item added anywhere else would never raise an
    ''' event.
    ''' </summary>
    Private Function TagPadre(ByVal item As DevComponents.DotNetBar.ButtonItem) As String
        For Each btn As DevComponents.DotNetBar.ButtonX In New DevComponents.DotNetBar.ButtonX() {Me.btnSostGenH, Me.btnSostGenC, Me.btnSostPompeH, Me.btnSostPompeC, Me.btnSostUtaH, Me.btnSostUtaC, Me.btnOrario}
            If btn.SubItems.Contains(item) Then Return CStr(btn.Tag)
        Next
        Return ""
    End Function


    ''' <summary>
    ''' One brush per panel, created in InitForm. REN9 and REN10 use the same colour.
    ''' </summary>
    Private PenREN1 As SolidBrush
    Private PenREN2 As SolidBrush
    Private PenREN3 As SolidBrush
    Private PenREN4 As SolidBrush
    Private PenREN5 As SolidBrush
    Private PenREN6 As SolidBrush
    Private PenREN9 As SolidBrush
    Private PenREN10 As SolidBrush

    ''' <summary>
    ''' Set by every top-level button click. A sub-item does not carry the scenario and measure
    ''' itself; it inherits them from the top-level button that holds it.
    ''' </summary>
    Private LastTag As String

    ''' <summary>
    ''' Picks the brush by checking which panel is being painted, then fills a strip at its left
    ''' edge. The strip is as wide as the panel's left padding and as tall as the panel:
    ''' Padding.Left 6 and height 120 fill the rectangle (0, 0, 6, 120). A left padding of zero
    ''' draws nothing visible.
    ''' </summary>
    Private Sub PanelREN_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelREN1.Paint, PanelREN2.Paint, PanelREN3.Paint, PanelREN4.Paint, PanelREN5.Paint, PanelREN6.Paint, PanelREN9.Paint, PanelREN10.Paint
        On Error Resume Next
        Dim Pen As Brush = Nothing
        Select Case True
            Case sender Is Me.PanelREN1
                Pen = Me.PenREN1
            Case sender Is Me.PanelREN2
                Pen = Me.PenREN2
            Case sender Is Me.PanelREN3
                Pen = Me.PenREN3
            Case sender Is Me.PanelREN4
                Pen = Me.PenREN4
            Case sender Is Me.PanelREN5
                Pen = Me.PenREN5
            Case sender Is Me.PanelREN6
                Pen = Me.PenREN6
            Case sender Is Me.PanelREN9
                Pen = Me.PenREN9
            Case sender Is Me.PanelREN10
                Pen = Me.PenREN10

        End Select

        ' A sender outside the eight panels, or a brush InitForm never set, leaves the panel
        ' unpainted.
        If Pen Is Nothing Then Exit Sub
        e.Graphics.FillRectangle(Pen, 0, 0, sender.Padding.Left, sender.Height)
        ' Clears only the local reference. The brush stays in its field and is used again on the
        ' next paint.
        Pen = Nothing

    End Sub

End Class
