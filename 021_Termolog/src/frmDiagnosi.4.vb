' Builds the whole ribbon interface of the energy-diagnosis form once, before any section is
' shown. It sets the window title, computes the demo flag, and then prepares each ribbon tab's
' bars and buttons (images, captions, tooltips, enum tags), hiding the commands that stay unused.
' The order matters where values feed later steps: pDemo is computed first because it controls the
' 15459 scenario buttons, and the comparison control receives pDiagnosi before its calculation
' setup runs. Every content panel is docked to fill the same area and then hidden, so they overlap
' and none is visible when this routine returns. Last, the building-unit combo is loaded and
' selected while its Tag temporarily holds "A".
Imports System.IO
Imports Syncfusion.Pdf
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Costanti
Imports TERMOLOG.Strumenti.ExcelMgr
Imports TERMOLOG.Strumenti.FileUtility
Imports TERMOLOG.Strumenti.frmMessageBox
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Strumenti
Imports DevComponents.DotNetBar

Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Inizializzazione del form"

    ''' <summary>
    ''' One-time setup of the form's ribbon, tooltips and content panels; it only configures
    ''' controls and loads the unit combo, without computing anything.
    ''' </summary>
    Private Sub initForm()

        ' Only the file-name part of the current project path goes into the title, e.g. a path
        ' ending in "\Lavori\casa.relx" gives "Diagnosi energetica - casa.relx"; folders are
        ' dropped.
        Me.Text = "Diagnosi energetica - " & Path.GetFileName(TERMOLOG.Strumenti.Programma.PathRelXCorrente)

        ' Fuel pairs are built first, before any control that lists fuels is configured below.
        Combustibili_CreaCoppie()
        SplitContainerBollette.SplitterDistance = 350
        ' pDemo is the negation of the diagnosis enablement check, so it is True when the module
        ' is not enabled; it is read further down to hide the three 15459 scenario buttons.
        ' pAbbonato, by contrast, is set to True on every run regardless of the check.
        pDemo = Not TERMOLOG.Strumenti.Abilitazione.AbilitatoDiagnosi(True)
        pAbbonato = True

        Tooltip_InitSuperTooltip(Me.SuperTooltip1)
        RibbonControl1.Font = fontNuovo
        ' Tree colours are applied first, then columns, expand width and drag-and-drop are turned
        ' off, so the tree works as a plain navigation list that cannot be reordered by dragging.
        helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.ColumnsVisible = False
        AdvTree1.ExpandWidth = 5
        Me.AdvTree1.AllowDrop = False
        Me.AdvTree1.DragDropEnabled = False

        ' Style kept in a field for later use; Far alignment places text at the right edge in a
        ' left-to-right layout.
        pStileDestra = New DevComponents.DotNetBar.ElementStyle
        pStileDestra.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        ' Shared ribbon colours are applied with no argument, then the form-specific background
        ' image and tab-group height override that look.
        Call TERMOLOG.Strumenti.RibbonControl.ImpostaColori(Nothing)
        RibbonControl1.BackgroundImage = Archivi.My.Resources.Resources.top_interfaccia_TRM
        RibbonControl1.TabGroupHeight = 24
        RibbonControl1.Padding = New Padding(0)
        ' The placeholder tab is kept in the ribbon but never shown to the user.
        TAB_Finta.Visible = False
        ' Each "no system" report button carries the single-service enum value it stands for (H,
        ' W, C, V, L, T), so code reading the Tag can tell which service was clicked without
        ' checking the button name.
        btnRelazione_RISC_NOimpianto.Tag = Archivi.clDati.E_SINGOLO_SERVIZIO.H
        btnRelazione_ACS_NOimpianto.Tag = Archivi.clDati.E_SINGOLO_SERVIZIO.W
        btnRelazione_RAFF_NOimpianto.Tag = Archivi.clDati.E_SINGOLO_SERVIZIO.C
        btnRelazione_VENT_NOimpianto.Tag = Archivi.clDati.E_SINGOLO_SERVIZIO.V
        btnRelazione_ILL_NOimpianto.Tag = Archivi.clDati.E_SINGOLO_SERVIZIO.L
        btnRelazione_TRA_NOimpianto.Tag = Archivi.clDati.E_SINGOLO_SERVIZIO.T
        ' All six report bars are made visible before they are normalised by
        ' init_Form_SistemaRibbonBar, which is applied to each bar exactly once.
        RibbonBarRelazione_RISC.Visible = True
        RibbonBarRelazione_ACS.Visible = True
        RibbonBarRelazione_RAFF.Visible = True
        RibbonBarRelazione_VENT.Visible = True
        RibbonBarRelazione_ILL.Visible = True
        RibbonBarRelazione_TRA.Visible = True

        init_Form_SistemaRibbonBar(RibbonBarRelazione_RISC)
        init_Form_SistemaRibbonBar(RibbonBarRelazione_ACS)
        init_Form_SistemaRibbonBar(RibbonBarRelazione_RAFF)
        init_Form_SistemaRibbonBar(RibbonBarRelazione_VENT)
        init_Form_SistemaRibbonBar(RibbonBarRelazione_ILL)
        init_Form_SistemaRibbonBar(RibbonBarRelazione_TRA)
        init_Form_SistemaRibbonBar(RibbonBarHome_File)
        init_Form_SistemaRibbonBar(RibbonBarHome_Last)

        'Home

        InitButton(btnVideoTutorial, btnVideoTutorial.Text, Archivi.My.Resources.Resources.videocorso_24, My.Resources.Resources.Visualizza_il_VideoTUTORIAL, DevComponents.DotNetBar.eImagePosition.Top)
        ' The video tutorial button gets its image and tooltip, but it is hidden right after, so
        ' only the manual button appears in the Home tab.
        InitButton(btnManuale, btnManuale.Text, Archivi.My.Resources.Resources.manuale_24, My.Resources.Resources.Visualizza_il_manuale_del_modu, DevComponents.DotNetBar.eImagePosition.Top)
        btnVideoTutorial.Visible = False

        ' Plain Italian tooltip text is used for the four copy commands, while print and export
        ' tooltips come from the resource file.
        btnZone_CopiaProfilo.Tooltip = "Copia i profili di temperatura e/o di illuminazione"
        btnZone_CopiaRicambi.Tooltip = "Copia le impostazioni per il ricambio d'aria"
        btnZone_CopiaApporti.Tooltip = "Copia le impostazioni per gli apporti interni"
        btnZone_CopiaFabbisogno.Tooltip = "Copia le impostazioni per il fabbisogno di acqua calda sanitaria"
        btnZone_Stampa.Tooltip = My.Resources.Resources.Stampa_le_zone
        btnZone_Esporta.Tooltip = My.Resources.Resources.Esporta_le_zone

        btnZone_CopiaProfilo.Image = Archivi.My.Resources.Resources.duplica_profili_24
        btnZone_CopiaRicambi.Image = Archivi.My.Resources.Resources.duplica_ricambi_24
        btnZone_CopiaApporti.Image = Archivi.My.Resources.Resources.duplica_apporti_24
        btnZone_CopiaFabbisogno.Image = Archivi.My.Resources.Resources.duplica_24
        btnZone_Stampa.Image = Archivi.My.Resources.Resources.stampa_
        btnZone_Esporta.Image = Archivi.My.Resources.Resources.xls_24
        btnZone_Importa.Image = Archivi.My.Resources.Resources.importa_24
        ' The three zone bars are formatted even though the copy bar and the export/import buttons
        ' are hidden just after, so they look consistent if shown again later.
        init_Form_SistemaRibbonBar(RibbonBarZone_Copia)
        init_Form_SistemaRibbonBar(RibbonBarZone_Esporta)
        init_Form_SistemaRibbonBar(RibbonBarZone_Last)
        RibbonBarZone_Copia.Visible = False
        btnZone_Esporta.Visible = False
        btnZone_Importa.Visible = False

        ' The comparison control is switched into diagnosis mode and handed the current diagnosis
        ' object before Init_CalcolaConfronta runs, so that setup sees the diagnosis context.
        CtrConfronta1.Setup_Diagnosi()
        CtrConfronta1.Diagnosi = True
        CtrConfronta1.LaDiagnosi = pDiagnosi
        Init_CalcolaConfronta()
        ' The three 15459 economic-evaluation commands follow the demo flag computed earlier: all
        ' shown when the module is enabled, all hidden in demo mode.
        btnConfronta_Nuovo15459.Visible = Not pDemo
        btnConfronta_Modifica15459.Visible = Not pDemo
        btnConfronta_Stampa15459.Visible = Not pDemo
        btnConfronta_Esporta.Visible = False
        init_Form_SistemaRibbonBar(RibbonBarConfronta_Calcola)
        init_Form_SistemaRibbonBar(RibbonBarConfronta_Last)
        init_Form_SistemaRibbonBar(RibbonBarConfronta_Strumenti)
        init_Form_SistemaRibbonBar(RibbonBarConfronta_Stampa)

        InitButton(btnConfronta_Wizard, btnConfronta_Wizard.Text, My.Resources.Resources.wizard_confronta_24, My.Resources.Resources.Avvia_wizard_interventi, DevComponents.DotNetBar.eImagePosition.Top)
        ' The "new scenario" button has no caption and does not expand on click; its sub-items are
        ' the REN variants. The parent is tagged NONASSEGNATO and each sub-button is tagged with
        ' its own E_TIPO_REN value (ren1 to ren6), so the Tag identifies the scenario type to
        ' create.
        InitButton(btnConfronta_Nuovo, String.Empty, Archivi.My.Resources.Resources.nuovo_24, My.Resources.Resources.Nuovo_scenario, My.Resources.Resources.Crea_un_nuovo_scenario, DevComponents.DotNetBar.eImagePosition.Top)
        btnConfronta_Nuovo.AutoExpandOnClick = False
        btnConfronta_Nuovo.ShowSubItems = True
        btnConfronta_Nuovo.Tag = Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO
        InitButton(btnConfronta_NuovoREN1, My.Resources.Resources.confronta_ren1, Nothing, My.Resources.Resources.Crea_un_nuovo_scenario_di_tipo, DevComponents.DotNetBar.eImagePosition.Top)
        btnConfronta_NuovoREN1.Tag = Certificazione.Scenario.E_TIPO_REN.ren1
        InitButton(btnConfronta_NuovoREN2, My.Resources.Resources.confronta_ren2, Nothing, My.Resources.Resources.Crea_un_nuovo_scenario_di_tipo0, DevComponents.DotNetBar.eImagePosition.Top)
        btnConfronta_NuovoREN2.Tag = Certificazione.Scenario.E_TIPO_REN.ren2
        InitButton(btnConfronta_NuovoREN3, My.Resources.Resources.confronta_ren3, Nothing, My.Resources.Resources.Crea_un_nuovo_scenario_di_tipo1, DevComponents.DotNetBar.eImagePosition.Top)
        btnConfronta_NuovoREN3.Tag = Certificazione.Scenario.E_TIPO_REN.ren3
        InitButton(btnConfronta_NuovoREN4, My.Resources.Resources.confronta_ren4, Nothing, My.Resources.Resources.Crea_un_nuovo_scenario_di_tipo2, DevComponents.DotNetBar.eImagePosition.Top)
        btnConfronta_NuovoREN4.Tag = Certificazione.Scenario.E_TIPO_REN.ren4
        InitButton(btnConfronta_NuovoREN5, My.Resources.Resources.confronta_ren5, Nothing, My.Resources.Resources.Crea_un_nuovo_scenario_di_tipo3, DevComponents.DotNetBar.eImagePosition.Top)
        btnConfronta_NuovoREN5.Tag = Certificazione.Scenario.E_TIPO_REN.ren5
        InitButton(btnConfronta_NuovoREN6, My.Resources.Resources.confronta_ren6, Nothing, My.Resources.Resources.Crea_un_nuovo_scenario_di_tipo4, DevComponents.DotNetBar.eImagePosition.Top)
        btnConfronta_NuovoREN6.Tag = Certificazione.Scenario.E_TIPO_REN.ren6
        ' The 15459 scenario entry gets no Tag, unlike the REN entries above.
        InitButton(btnConfronta_Nuovo15459, My.Resources.Resources.Scenario_convenienza_economica, Nothing, My.Resources.Resources.Crea_un_nuovo_scenario_precalc, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Raccolta, btnConfronta_Raccolta.Text, Archivi.My.Resources.Resources.raccolta_24, My.Resources.Resources.Crea_un_nuovo_scenario_sommand, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Modifica, btnConfronta_Modifica.Text, Archivi.My.Resources.Resources.modifica_24, My.Resources.Resources.Modifica_lo_scenario_seleziona, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Elimina, btnConfronta_Elimina.Text, Archivi.My.Resources.Resources.elimina_24, My.Resources.Resources.Elimina_lo_scenario_selezionat, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Duplica, btnConfronta_Duplica.Text, Archivi.My.Resources.Resources.duplica_24, My.Resources.Resources.Duplica_lo_scenario_selezionat, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Modifica15459, btnConfronta_Modifica15459.Text, My.Resources.Resources.VAN_24, My.Resources.Resources.Modifica_i_dettagli_per_la_val, DevComponents.DotNetBar.eImagePosition.Top)
        ' The project-export button takes its image from the designer module icon instead of the
        ' resource file.
        InitButton(btnConfronta_EsportaRelx, "Crea progetto", Moduli.ImmagineModulo(Moduli.Modulo.Progettista, True), "Crea un file di progetto a partire dallo scenario selezionato", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Risultati, "Dettagli", Archivi.My.Resources.Resources.tabella_24, My.Resources.Resources.Strumenti_per_la_visualizzazio, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Calcola, btnConfronta_Calcola.Text, Archivi.My.Resources.Resources.calcola_24, My.Resources.Resources.Calcola_lo_scenario_selezionat, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Esporta, btnConfronta_Esporta.Text, Archivi.My.Resources.Resources.esporta_ape_24, My.Resources.Resources.Esporta_l_attestato_in_formato, DevComponents.DotNetBar.eImagePosition.Top)
        ' Normalizza is a toggle: AutoCheckOnClick flips its checked state on each click, and that
        ' state selects standard temperatures for the calculation.
        InitButton(btnConfronta_Normalizza, btnConfronta_Normalizza.Text, Archivi.My.Resources.Resources.condizioni_24, "Calcola usando le temperature standard", DevComponents.DotNetBar.eImagePosition.Top)
        btnConfronta_Normalizza.AutoCheckOnClick = True
        InitButton(btnConfronta_Stampa, btnConfronta_Stampa.Text, Archivi.My.Resources.Resources.stampa_, My.Resources.Resources.Visualizza_la_relazione_dello_, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnConfronta_Stampa15459, btnConfronta_Stampa15459.Text, Archivi.My.Resources.Resources.stampa_, My.Resources.Resources.Stampa_il_modello_2_per_la_val, DevComponents.DotNetBar.eImagePosition.Top)

        ' The bill edit button is hidden before its InitButton call; the call still sets its image
        ' and tooltip, but leaves it hidden.
        btnBollette_Modifica.Visible = False
        init_Form_SistemaRibbonBar(RibbonBarBolette_Registra)
        init_Form_SistemaRibbonBar(RibbonBarBollette_Strumenti)
        init_Form_SistemaRibbonBar(RibbonBarBollette_Last)
        ' The "new" bills button uses the same tooltip resource as the "new" signature button
        ' below, the message about removing all records.
        InitButton(btnBollette_Nuovo, btnBollette_Nuovo.Text, Archivi.My.Resources.Resources.nuovo_24, My.Resources.Resources.Elimina_tutte_le_registrazioni, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnBollette_Aggiungi, btnBollette_Aggiungi.Text, Archivi.My.Resources.Resources.aggiungi_16, My.Resources.Resources.Aggiungi_una_bolletta, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnBollette_Modifica, btnBollette_Modifica.Text, Archivi.My.Resources.Resources.modifica_24, My.Resources.Resources.Modifica_la_bolletta_seleziona, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnBollette_Duplica, btnBollette_Duplica.Text, Archivi.My.Resources.Resources.duplica_24, My.Resources.Resources.Duplica_la_bolletta_selezionat, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnBollette_Elimina, btnBollette_Elimina.Text, Archivi.My.Resources.Resources.elimina_24, My.Resources.Resources.Elimina_la_bolletta_selezionat, DevComponents.DotNetBar.eImagePosition.Top)
        ' The bi-hour band command and the print/import commands use literal Italian tooltips
        ' instead of resource strings.
        InitButton(btnBollette_BiOraria, btnBollette_BiOraria.Text, Archivi.My.Resources.Resources.giorno_notte_24, "Attiva/disattiva la fascia bioraria per le bollette correnti", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnBollette_Stampa, btnBollette_Stampa.Text, Archivi.My.Resources.Resources.stampa_, "Stampa le bollette correnti", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnBollette_Esporta, btnBollette_Esporta.Text, Archivi.My.Resources.Resources.esporta_24, My.Resources.Resources.Esporta_in_formato_excel_compa0, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnBollette_Importa, btnBollette_Importa.Text, Archivi.My.Resources.Resources.importa_24, "Importa le bollette da un file in formato xls compatibile", DevComponents.DotNetBar.eImagePosition.Top)
        ' The calibration tab's three bars are normalised before their five buttons are set up,
        ' matching the order used for the other tabs.
        init_Form_SistemaRibbonBar(RibbonBarDiagnosi_Calcolo)
        init_Form_SistemaRibbonBar(RibbonBarDiagnosi_Esporta)
        init_Form_SistemaRibbonBar(RibbonBarDiagnosi_Last)
        InitButton(btnDiagnosi_Calcola, btnDiagnosi_Calcola.Text, Archivi.My.Resources.Resources.calcola_24, "Calcola lo stato di fatto in condizioni standard e tailored", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnDiagnosi_Dettagli, btnDiagnosi_Dettagli.Text, Archivi.My.Resources.Resources.tabella_24, "Nostra i dettagli di calcolo", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnDiagnosi_Combu, btnDiagnosi_Combu.Text, Archivi.My.Resources.Resources.combustibili, "Visualizza e modifica il costo unitario, il potere calorifico e il fattore di emissione della CO2 del combustibile", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnDiagnosi_Esporta, btnDiagnosi_Esporta.Text, Archivi.My.Resources.Resources.esporta_24, "Esporta la tabella corrente", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnDiagnosi_Stampa, btnDiagnosi_Stampa.Text, Archivi.My.Resources.Resources.stampa_, "Stampa i dettagli della calibrazione", DevComponents.DotNetBar.eImagePosition.Top)


        ' The energy-signature tab mirrors the bills tab: same
        ' new/add/duplicate/delete/print/export/import layout and the same shared images.
        init_Form_SistemaRibbonBar(RibbonBarFirma_File)
        init_Form_SistemaRibbonBar(RibbonBarFirma_Strumenti)
        init_Form_SistemaRibbonBar(RibbonBarFirma_Last)
        InitButton(btnFirma_Nuovo, btnFirma_Nuovo.Text, Archivi.My.Resources.Resources.nuovo_24, My.Resources.Resources.Elimina_tutte_le_registrazioni, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnFirma_Aggiungi, btnFirma_Aggiungi.Text, Archivi.My.Resources.Resources.aggiungi_16, My.Resources.Resources.Aggiunge_una_riga, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnFirma_Duplica, btnFirma_Duplica.Text, Archivi.My.Resources.Resources.duplica_24, My.Resources.Resources.Duplica_la_riga_corrente, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnFirma_Elimina, btnFirma_Elimina.Text, Archivi.My.Resources.Resources.elimina_24, My.Resources.Resources.Elimina_la_riga_correnye, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnFirma_Stampa, btnFirma_Stampa.Text, Archivi.My.Resources.Resources.stampa_, My.Resources.Resources.Stampa_il_documento_corrente, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnFirma_Esporta, btnFirma_Esporta.Text, Archivi.My.Resources.Resources.esporta_24, My.Resources.Resources.Esporta_in_formato_excel_compa0, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnFirma_importa, btnFirma_importa.Text, Archivi.My.Resources.Resources.importa_24, "Importa da un file in formato xls compatibile", DevComponents.DotNetBar.eImagePosition.Top)
        init_Form_SistemaRibbonBar(RibbonBarStampa_Strumenti)
        init_Form_SistemaRibbonBar(RibbonBarStampa_Last)
        ' The print tab's commands manage the composed report document; the 3D viewer button is
        ' listed here because its saved images go into the report.
        InitButton(btnStampa_Relazione, btnStampa_Relazione.Text, Archivi.My.Resources.Resources.stampa_relazione, My.Resources.Resources.Stampa_la_diagnosi, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnStampa_3D, btnStampa_3D.Text, Archivi.My.Resources.Resources._3D_24, "Visualizza l'edificio in 3D e ti permette di salvare delle immagini da includere nella relazione di calcolo", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnStampa_Salva, btnStampa_Salva.Text, Archivi.My.Resources.Resources.salva, My.Resources.Resources.Salva_il_documento_selezionato, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnStampa_Elimina, btnStampa_Elimina.Text, Archivi.My.Resources.Resources.elimina_24, My.Resources.Resources.Elimina_il_documento_seleziona, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnStampa_Stampa, btnStampa_Stampa.Text, Archivi.My.Resources.Resources.stampa_, My.Resources.Resources.Stampa_il_documento_selezionat, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnStampa_Opzioni, btnStampa_Opzioni.Text, Archivi.My.Resources.Resources.opzioni_stampa_24, My.Resources.Resources.Seleziona_le_opzioni_di_stampa, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnStampa_Esporta, btnStampa_Esporta.Text, Archivi.My.Resources.Resources.esporta_24, "Esporta il documento", DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnStampa_Modifica, btnStampa_Modifica.Text, Archivi.My.Resources.Resources.modifica_24, My.Resources.Resources.Modifica, DevComponents.DotNetBar.eImagePosition.Top)
        ' The report edit button is a toggle, so its checked state records whether the document is
        ' in edit mode.
        btnStampa_Modifica.AutoCheckOnClick = True

        ' InitButton sets the standard look first; creaButtonCompensiUI is then called on the same
        ' button so it can add the fee-calculation behaviour on top.
        InitButton(btnStampa_Compensi, btnStampa_Compensi.Text, My.Resources.Resources.compensi_24, "Avvia il programma per il calcolo del compenso", DevComponents.DotNetBar.eImagePosition.Top)
        creaButtonCompensiUI(btnStampa_Compensi)
        ' All five content areas are docked Fill in the same client area, so they overlap; the
        ' lines below hide each one, and at most one should be made visible at a time for the
        ' layout to work.
        CtrHome.Dock = System.Windows.Forms.DockStyle.Fill
        CtrConfronta1.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainerBollette.Dock = System.Windows.Forms.DockStyle.Fill
        CtrDiagnosi1.Dock = System.Windows.Forms.DockStyle.Fill
        CtrZone1.Dock = System.Windows.Forms.DockStyle.Fill

        CtrConfronta1.Visible = False
        SplitContainerBollette.Visible = False
        CtrDiagnosi1.Visible = False
        CtrZone1.Visible = False
        CtrHome.Visible = False
        ' The combo container is hidden here and shown again further down only if the unit choice
        ' is not suppressed.
        ItemContainerComboUI.Visible = False

        ' The combo is filled with the heating-certification units of the current project; the
        ' last argument is False.
        pEdificio.CaricaInCombo_Certificazione_Riscaldamento_2013(Me.ProgettoCorrente, cmbEI, False)

        ' Each main tab gets a two-part super tooltip (header, body, footer, icon) explaining what
        ' the section holds and how it feeds the calibration.
        SetTooltip2(TAB_Home, My.Resources.Resources.Dati_generali0.ToUpper, "Dati generali della Diagnosi Energetica: questa sezione contiene i dati anagrafici della Diagnosi energetica", "Qui trovi la descrizione generale e un'immagine che il programma metterà nella copertina della relazione", My.Resources.Resources.ico_subalterno)
        SetTooltip2(TAB_Zone, "Dati utenza".ToUpper, "In questa sezione trovi i dati climatici e i dati di ogni zona climatizzata. Puoi modificare le temperature medie mensili esterne, gli apporti gratuiti, il fabbisogno di ACS e altri dati che riguardano le zone climatizzate", "In questa sezione imposti i parametri che ti permettono di calibrare il modello di calcolo dell'edificio", Archivi.My.Resources.Resources.diagnosi_24)
        SetTooltip2(TAB_Diagnosi, "CALIBRAZIONE DEL MODELLO", "In questa sezione puoi calcolare quanto il consumo del tuo edificio calcolato da TERMOLOG si discosta dal consumo reale. Il consumo viene calcolato con i dati adattati all'utenza (tailored rating).", "La calibrazione dipende da ciò che hai definito nella sezione 'Dati climatici e di utenza'", Archivi.My.Resources.Resources.calcola_24)
        SetTooltip2(TAB_Bollette, "BOLLETTE", "In questa sezione puoi introdurre i consumi reali del tuo edificio. registra le bollette dei consumi di energia elettrica e altri combustibili utilizzati.", "I dati di consumo reale sono essenziali per calibrare il modello del tuo edificio", Archivi.My.Resources.Resources.community_24)
        SetTooltip2(TAB_Scenari, "INTERVENTI", "In questa sezione definisci gli <strong>interventi migliorativi</strong> che hai pensato per la riqualificazione energetica. TERMOLOG calcolerà l'effetto degli interventi in regime tailored, cioé con i dati di utilizzo di utenza.", "Progetti gli interventi di riqualificazione, con un'attenzione agli indicatori economici", My.Resources.Resources.wizard_confronta_24)
        SetTooltip2(TAB_Firma, "FIRMA ENERGETICA", "In questa sezione puoi tracciare la firma energetica del tuo sistema edificio impianto. Introduci i consumi reali e le condizioni climatiche.", "La firma energetica ti permette di visualizzare i consumi e di paragonare anni diversi", Archivi.My.Resources.Resources.firma_energetica_24)
        SetTooltip2(TAB_Stampa, "STAMPA", "In questa sezione TERMOLOG compone e mostra la relazione di Diagnosi energetica.", "Per arricchire la relazione, puoi aggiungere delle immagini e del testo a tuo piacere", Archivi.My.Resources.Resources.stampa_relazione)

        ' Tag is set to "A" before SelectedIndex changes and stays "A" through the visibility
        ' checks, so any code that reads the combo's Tag while the first item is selected and the
        ' checks run sees "A" and not the empty value set afterward. Selecting index 0 assumes the
        ' combo received at least one item from the loading call.
        cmbEI.Tag = "A"
        cmbEI.SelectedIndex = 0


        ' The container and the combo are each hidden when
        ' Nascondo_Scelta_UI_Certificazione_Riscaldamento returns True for the loaded combo; the
        ' function is called separately for each control.
        ItemContainerComboUI.Visible = Not pEdificio.Nascondo_Scelta_UI_Certificazione_Riscaldamento(cmbEI)
        ItemContainerComboUI.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle


        cmbEI.Visible = Not pEdificio.Nascondo_Scelta_UI_Certificazione_Riscaldamento(cmbEI)
        ' Once the initial selection and the visibility checks are done, the Tag is reset to an
        ' empty string.
        cmbEI.Tag = ""

        ' The comparison control's splitter is set to 350 pixels, the same value used for the
        ' bills splitter at the start, and its inner tabs are placed at the top.
        CtrConfronta1.SplitContainer1.SplitterDistance = 350
        CtrConfronta1.TabControlAdvCONFRONTA.Alignment = Windows.Forms.TabAlignment.Top

    End Sub

#End Region

End Class
