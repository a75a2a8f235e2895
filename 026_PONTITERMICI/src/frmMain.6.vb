' Builds the main form's startup interface: init_Form sets visibility, images, captions and super
' tooltips for the Home, data, drawing, calculation and print areas of the ribbon. It subscribes
' to the recent-files open event and builds the drawing and project controls. It copies the ribbon
' snap buttons into the ToolStripSnaps menu, applies a common layout routine to each ribbon bar,
' then resets the panels and switches the form into its starting mode. Some steps depend on order:
' the snap images must be assigned before they are copied, and the panels are turned off before
' the mode refresh runs.
Imports System.IO

Imports Eyeshot = devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Eyeshot.Triangulation


Imports TERMOLOG.Strumenti

Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar

Partial Public Class frmMain
    Inherits RibbonForm

#Region "PROPRIETA'"
#End Region

#Region "INIZIALIZZAZIONE MODULO"
    ''' <summary>
    ''' One-time setup of the ribbon UI. Each statement only sets properties or calls helpers, so
    ''' the method's result is the visual state it leaves behind plus the event subscription and the
    ''' mode set at the end.
    ''' </summary>
    Private Sub init_Form()
        ' Any statement that throws is skipped and execution resumes at the next one. A missing
        ' resource or a failing helper therefore leaves that one item unconfigured instead of
        ' aborting the rest of the setup.
        On Error Resume Next

        ' Turning off BeginGroup removes the group separator DotNetBar would draw before the
        ' quick-navigation list button.
        btnQuick_Elenco.BeginGroup = False
        ' With KeyPreview on, the form receives key events before the focused control. Keystrokes
        ' such as Esc, Ctrl+A, Ctrl+C, Ctrl+V and Ctrl+W, which the tooltips below advertise, can
        ' then be seen at form level even when a child control has focus.
        Me.KeyPreview = True


        'Menu Home
        TABHome.Visible = False
        ' The event is reached through the type name rather than an instance, so it is shared.
        ' Each run of init_Form adds one more subscription, and a second call would make
        ' CtrHome1_ApriFile run twice per raised event.
        AddHandler TERMOLOG.Archivi.ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile


        ' A single constant drives the visibility of three drawing buttons, so they can be
        ' switched together. The infill button is hidden regardless of this flag.
        Const b As Boolean = True
        btnDisegno_Incolla_Elemento.Visible = b
        btnDisegno_Copia_Strati.Visible = b
        btnDisegno_Disegna_Infittimento.Visible = False
        btnDisegno_Snap_XY.Visible = b

        btnDisegno_Seleziona_Finestra.Image = My.Resources.seleziona_finestra_16
        btnDisegno_Multi.Image = My.Resources.multi_stampa_esporta_comp_24

        ' Both builders run before the ribbon and SuperTab styling below, so any controls they add
        ' exist when the later layout helpers run.
        Controlli_CreaDisegno()
        Controlli_CreaProgetto()

        RibbonControl1.TabGroupHeight = 24
        Me.RibbonControl1.BackgroundImage = My.Resources.top_interfaccia_TRM
        StatusStrip1.BackgroundImageLayout = ImageLayout.None

        Me.RibbonBarDisegno_Strumenti.Visible = True


        ' Hands the SuperTab control, its two panels and labels, the application button and the
        ' status strip to one shared routine, which arranges the backstage area as a group.
        TERMOLOG.Strumenti.RibbonControl.SistemaSuperTAB(Me.SuperTabControl1, Me.panelEx1, Me.panelEx2, Me.labelX1, Me.labelX2, ApplicationButton1, StatusStrip1)
        ' Adds the padding panel from the shared helper into the first backstage panel, next to
        ' what SistemaSuperTAB has just arranged.
        Me.panelEx1.Controls.Add(TERMOLOG.Strumenti.RibbonControl.getPanelRecentPadding)

        ' The same tooltip adjustment is applied one by one to the quick-access, home and share
        ' buttons; ImpostaColori then colours the SuperTab control.
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_Apri)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_New)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_Salva)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnHome_Open)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnHome_New)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnSuperTab_Condividi)
        TERMOLOG.Strumenti.RibbonControl.ImpostaColori(Me.SuperTabControl1)

        ApplicationButton1.Cursor = Cursors.Hand
        ' The snap button opens its drop-down when clicked, but its sub-items are not shown
        ' inline. The same snap options are also exposed through ToolStripSnaps further down.
        btnDisegno_Snap.AutoExpandOnClick = True
        btnDisegno_Snap.ShowSubItems = False
        ToolStripSnaps.ForeColor = Color.White

        ' Buttons given AutoCheckOnClick flip their Checked state on every click, so the infill,
        ' boundary-condition, callout and text tools act as on/off toggles.
        btnDisegno_Disegna_Infittimento.Image = My.Resources.infittisci_24
        btnDisegno_Disegna_Infittimento.AutoCheckOnClick = True
        btnDisegno_Disegna_CC.Image = My.Resources.contorno_24
        btnDisegno_Disegna_CC.AutoCheckOnClick = True

        btnDisegno_Snap.Image = My.Resources.snap_24
        btnDisegno_Snap_Disegno.Image = My.Resources.snapSI_16
        btnDisegno_Snap_Griglia.Image = My.Resources.snap_griglia_16
        btnDisegno_Snap_Ortho.Image = My.Resources.snap_orto_16
        btnDisegno_Snap_XY.Image = My.Resources.snapSI_16
        btnDisegno_Snap_Vicino.Image = My.Resources.snap_vicino_16
        btnDisegno_Misura.Image = My.Resources.misura24
        btnDisegno_MisuraU.Image = My.Resources.misura_u_24
        btnDisegno_Callout.Image = My.Resources.callout_24
        btnDisegno_Callout.AutoCheckOnClick = True
        btnDisegno_Testo.Image = My.Resources.testo_24
        btnDisegno_Testo.AutoCheckOnClick = True
        btnDisegno_Wizard.Image = My.Resources.Wizard_ponti_24
        btnDisegno_Trasla.Image = My.Resources.coordinate_16
        btnDisegno_Disegna_LCalcolo.Image = My.Resources.psi_quota_24
        btnDisegno_Estendi.Image = My.Resources.estendi_24

        ' The polygon button expands on click, but its T, L, circle and U shape entries are
        ' hidden, leaving only the remaining drawing entries in the menu.
        btnDisegno_disegna_Poligono.AutoExpandOnClick = True
        btnDisegno_disegna_Poligono_T.Visible = False
        btnDisegno_disegna_Poligono_L.Visible = False
        btnDisegno_disegna_Poligono_Cerchio.Visible = False
        btnDisegno_disegna_Poligono_U.Visible = False

        btnRelazione_DatiStudio.Image = My.Resources.dati_generali_24
        btnRelazione_Filmato.Image = My.Resources.videocorso_24

        ' Two call forms of Tooltip_CreaSuper appear throughout. One passes the header and body as
        ' separate arguments with a trailing Nothing. The other packs everything into one
        ' '|'-separated string, and a few of those strings carry a third segment.
        Tooltip_CreaSuper(SuperTooltip1, btnQuick_Elenco, "Navigazione veloce", "Elenca tutti i ponti termici per raggiungere rapidamente quello che vuoi visualizzare", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnQuick_Next, "Navigazione veloce", "Vai al prossimo ponte termico", Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnQuick_Precedente, "Navigazione veloce", "Torna al ponte termico precedente", Nothing)

        ' The tab tooltips take their bodies from resource strings, so that text is changed in the
        ' resources, not here.
        Tooltip_CreaSuper(SuperTooltip1, TABCalcolo, "Calcolo", My.Resources.Calcola_il_ponte_termico, Nothing)

        Tooltip_CreaSuper(SuperTooltip1, TABRelazione, "Dati", My.Resources.Dati_generali_del_ponte_termic, Nothing)

        Tooltip_CreaSuper(SuperTooltip1, TABDisegno, "Disegno", My.Resources.Disegno_del_ponte_termico_e_ma, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, TABStampa, "Stampa", My.Resources.Relazione_di_calcolo_il_ponte_, Nothing)


        'RIBBONBAR HOME
        btnHome_TERMOTAB.Visible = True
        ' The TERMOTAB button on the Home tab stays visible while the TERMOTAB ribbon bar itself
        ' starts hidden.
        RibbonBarHome_Termotab.Visible = False
        TABCalcolo.Visible = True
        Tooltip_CreaSuper(SuperTooltip1, btnHome_TERMOTAB, "TERMOTAB", My.Resources.Accedi_all_area_di_TERMOTAB, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnHome_softwarea, "Informazioni", My.Resources.Mostra_delle_informazioni_rapi, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnHome_Opzioni, "Opzioni", My.Resources.Mostra_le_opzioni_del_programm, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnHome_NewsSito, "News", My.Resources.Mostra_le_news_del_sito_www_lo, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnHome_License, "Licenza", My.Resources.Clicca_per_visualizzare_la_lic, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnHome_FreqAQ, "Doamnde frequenti FAQ", My.Resources.Visualizza_le_domande_frequent, Nothing)

        'TOOLTIP DELLA RIBBONBAR DISEGNO
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Elimina, "Elimina", My.Resources.Elimina_gli_elementi_seleziona, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Modifica, "Modifica", My.Resources.Modifica_l_elemento_selezionat, Nothing)
        ' In the single-string form the text before the first '|' is the header shown in bold;
        ' here it also names the Esc shortcut.
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Seleziona, "Seleziona(Esc)|Passa alla modalità di selezione. Per selezionare fai click con il tasto sinistro del mouse oppure crea un rettangolo di selezione")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Seleziona_Tutto, "Seleziona tutto(Ctrl + A)|Seleziona l'intero modello di ponte termico")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Seleziona_Rettangolo, "Selezione a finestra|Traccia una finestra di selezione sull'area di disegno. La selezione interessa tutti gli elementi intersecati dalla finestra")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Seleziona_Uno, "Selezione a rettangolo|Avvicina il cursore al poligono per selezionare un intero rettangolo con il click sinistro del mouse")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Ruota, "Ruota|Ruota tutto il modello o solo gli elementi selezionati")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Specchia, "Specchia|Specchia tutto il modello o solo gli elementi selezionati")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Trasla, "Trasla|Trasla tutto il modello o solo gli elementi selezionati")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Estendi, "Estendi|Sposta un segmento o estendi una linea: per spostare un segmento e allargare il poligono clicca il centro del segmento; per estendere una linea clicca uno degli estremi")

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_disegna_Poligono, "Disegna|Disegna un poligono o una linea di costruzione")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Ruota_90, "Ruota +90", My.Resources.Ruota_gli_elementi_selezionati0, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Ruota_meno90, "Ruota -90", My.Resources.Ruota_gli_elementi_selezionati1, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Ruota_Angolo, "Ruota angolo", My.Resources.Ruota_gli_elementi_selezionati2, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Disegna_LCalcolo, "Segmento di calcolo|Aggiungi un segmento di calcolo per valutare la trasmittanza lineica del ponte termico. Insieme al segmento di calcolo viene inserita anche la linea di trasmittanza")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Disegna_CC, "Condizione al contorno|Aggiungi le linee per le condizioni al contorno. Devi specificare la temperatura e la resistenza superficiale")

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Callout, "Callout|Aggiungi un callout al disegno. Puoi scegliere dimensione e colore del testo")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Testo, "Testo|Aggiungi una nota testuale. Puoi scegliere dimensione e colore del testo")

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Strumenti_Unisci, "Unisci|Unisci in un unico poligono gli strati selezionati")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Strumenti_Taglia, "Taglia|Taglia lungo una linea i poligoni del disegno")

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Misura, "Misura L|Misura la lunghezza di una linea o di una polilinea")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_MisuraU, "Misura U|Misura la trasmittanza di una struttura. Traccia una linea di sezione perpendicolare alla struttura per ottenere il valore di trasmittanza")

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Snap, "Snap|Attiva disattiva gli snap al disegno")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_CC, "Condizioni|Visualizza e modifica le condizioni al contorno per il calcolo della trasmittanza e la verifica di muffa")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Analizza, "Analizza|Analizza il modello e risolvi gli eventuali errori")

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Importa, "Importa|Importa il modello di ponte termico da un file XLS")

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Copia, "Copia|Attiva i comandi di copia: puoi copiare un elemento oppure applicare le stesse proprietà ai materiali")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Copia_Attributi, "Copia proprietà del materiale|Copia le caratteristiche del materiale selezionato")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Copia_Strati, "Copia strato di materiale (Ctrl+C)|Copia uno o più strati di materiale che hai già selezionato. Poi clicca Incolla (Ctrl+V)")

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Incolla, "Incolla|Attiva i comandi per incollare gli strati o le proprietà dei materiali che hai copiato")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Incolla_Proprietà, "Incolla strato di materiale (Ctrl+V)|Incolla gli strati appena copiati. Poi utilizza Trasla per spostare")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Incolla_Elemento, "Incolla proprietà del materiale|Seleziona lo strato a cui attribuire le proprietà che hai copiato")


        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Visualizza, "Stile|Modifica lo stile di visualizzazione per controllare i materiali del modello")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Visualizza_ColoriLambda, "Stile", My.Resources.Riempie_gli_strati_di_un_color, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Visualizza_ColoriMu, "Stile", My.Resources.Riempie_gli_strati_di_un_color0, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Visualizza_ColoriReali, "Stile", My.Resources.Riempie_gli_strati_del_colore_, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Visualizza_ColoriWireFrame, "Stile", My.Resources.Disegna_solo_i_contorni_degli_, Nothing)

        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Stampa_Raster, "Stampa", My.Resources.Stampa_l_immagine_corrente_in_, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Stampa_Vector, "Stampa", My.Resources.Stampa_l_immagine_corrente_in_0, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Archivio, "Archivio|Accedi agli archivi delle strutture e dei materiali")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Stampa, "Stampa|Stampa la relazione o esporta il disegno")


        ' The redo tooltip is registered twice with identical arguments; the undo button gets no
        ' tooltip in this method.
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Redo, "Ripeti comando", My.Resources.Ripete_l_ultimo_comando, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Redo, "Ripeti comando", My.Resources.Ripete_l_ultimo_comando, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_Wizard, "WIZARD (Ctrl+W)|Scegli tra le tipologie di ponte termico disponibili e crea il modello attraverso la procedura guidata|Crea un nuovo ponte termico")
        Tooltip_CreaSuper(SuperTooltip1, btnDisegno_SalvaImg, "Foto|Scatta un'istantanea del modello. Il file viene archiviato tra gli alleganti nel menù Dati generali")

        Tooltip_CreaSuper(SuperTooltip1, btnRelazione_Filmato, "VideoTUTORIAL", "Introduzione all'uso del Modulo PONTI TERMICI FEM", Nothing)

        btnRelazione_Filmato.Text = "Tutorial"
        ' The Greek letter psi is used as the caption for the linear-transmittance segment tool;
        ' the PSI results button in the calculation tab gets the same caption.
        btnDisegno_Disegna_LCalcolo.Text = "Ψ"

        ' The drawing-tab print button is hidden, so printing and export from that tab go through
        ' the Print and Export drop-downs, whose sub-items are shown.
        btnDisegno_Stampa.Visible = False
        btnDisegno_Print.ShowSubItems = True
        btnDisegno_Print.Image = My.Resources.stampa_
        btnDisegno_Esporta.Image = My.Resources.xls_24
        btnDisegno_Esporta.ShowSubItems = True
        btnDisegno_Esporta_EMF.Image = My.Resources.esporta_cad_bim_24
        btnDisegno_Esporta_DWG.Image = My.Resources.esporta_cad_bim_24
        btnDisegno_Esporta_XLS.Image = My.Resources.xls_24

        btnDisegno_Importa.Image = My.Resources.importa_24
        btnDisegno_Stampa.Image = My.Resources.stampa_relazione
        btnDisegno_Archivio.Image = My.Resources.archivi
        btnDisegno_Analizza.Image = My.Resources.analizza_24

        btnDisegno_Specchia.Image = My.Resources.specchia_16
        btnDisegno_Ruota.Image = My.Resources.ruota_24
        btnDisegno_Elimina.Image = My.Resources.elimina_16
        btnDisegno_Modifica.Image = My.Resources.modifica_16
        btnDisegno_Copia.Image = My.Resources.copia_24
        btnDisegno_Incolla.Image = My.Resources.incolla_24
        btnDisegno_Elimina.Image = My.Resources.elimina_16
        btnDisegno_Modifica.Image = My.Resources.modifica_16


        ' The selection buttons share one image and differ only by their caption and tooltip.
        btnDisegno_Seleziona.Image = My.Resources.seleziona
        btnDisegno_Seleziona_Tutto.Image = My.Resources.seleziona
        btnDisegno_Seleziona_Uno.Image = My.Resources.seleziona
        btnDisegno_CC.Image = My.Resources.condizioni_24

        Tooltip_CreaSuper(SuperTooltip1, btnStampa_Elimina, "Elimina", My.Resources.Elimina_il_documento_seleziona, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnStampa_Salva, "Salva", My.Resources.Salva_il_documento_selezionato, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnStampa_Stampa, "Stampa", My.Resources.Stampa_il_documento_selezionat, Nothing)

        ' The print-options button still receives an image although it starts hidden, so showing
        ' it later needs only a visibility change.
        butStampa_Opzioni.Visible = False
        butStampa_Opzioni.Image = My.Resources.opzioni_stampa_24
        btnStampa_Elimina.Image = My.Resources.elimina_24
        btnStampa_Salva.Image = My.Resources.salva
        btnStampa_Stampa.Image = My.Resources.stampa_

        btnDisegno_Undo.Image = My.Resources.undo_16
        btnDisegno_Redo.Image = My.Resources.redo_16
        btnDisegno_SalvaImg.Image = My.Resources.screenshot_24

        btnCalcolo_Analizza.Image = My.Resources.analizza_24
        btnCalcolo_Calcolo.Image = My.Resources.calcola_24
        ' Every export entry in the calculation tab, including the DXF and EMF sub-items, shares
        ' the CAD/BIM image; only the XLS entry has its own.
        btnCalcolo_Esporta.Image = My.Resources.esporta_cad_bim_24
        btnCalcolo_Esporta_DXF.Image = My.Resources.esporta_cad_bim_24
        btnCalcolo_Esporta_EMF.Image = My.Resources.esporta_cad_bim_24
        btnCalcolo_Esporta_XLS.Image = My.Resources.xls_24
        btnCalcolo_Condizioni.Image = My.Resources.condizioni_24
        btnCalcolo_Relazione.Image = My.Resources.stampa_relazione
        btnStampa_Relazione.Image = My.Resources.stampa_relazione
        btnCalcolo_Stampa.Image = My.Resources.stampa_

        ' The 3D function-plot button is given an image here but is hidden near the end of the
        ' method.
        btnCalcolo_Visualizza_Function_Plot.Image = My.Resources.ponte_3D_24
        btnCalcolo_Visualizza_Mesh.Image = My.Resources.ponti_mesh_24
        btnCalcolo_Visualizza_Mesh_T.Image = My.Resources.ponti_temp_mesh_24
        btnCalcolo_Visualizza_T.Image = My.Resources.ponti_temp
        btnCalcolo_Visualizza_Frecce.Image = My.Resources.ponti_direz_24

        btnCalcolo_Img.Image = My.Resources.screenshot_24
        btnCalcolo_Calcolo_Muffa.Image = My.Resources.muffa_24
        btnCalcolo_Calcolo_PSI.Image = My.Resources.psi_24
        btnCalcolo_Calcolo_PSI.Text = "Ψ"

        ' The report button's tooltip is set here from a resource and set again further down with
        ' a '|'-separated string, and the Analyze button is also registered twice.
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Relazione, "Relazione", My.Resources.String23, Nothing)
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Condizioni, "Condizioni|Visualizza e modifica le condizioni al contorno per il calcolo della trasmittanza e la verifica di muffa")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Calcolo, "Calcola|Calcola la distribuzione di temperature nel nodo ed esegui la verifica di muffa")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Calcolo_PSI, "Risultati PSI|Visualizza i risultati ottenuti con le condizioni al contorno per la trasmittanza lineica|Scopri di più")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Calcolo_Muffa, "Risultati Muffa|Visualizza i risultati ottenuti con le condizioni al contorno per verifica di formazione di muffa|Scopri di più")

        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Visualizza_T, "Temperature|Visualizza le isoterme di temperatura")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Visualizza_T_FiX, "Flusso X|Visualizza la distribuzione della componente orizzontale del flusso termico")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Visualizza_T_FiY, "Flusso Y|Visualizza la distribuzione della componente verticale del flusso termico")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Visualizza_Mesh_T, "Aggiungi Mesh|Sovrapponi la Mesh di calcolo ai risultati di flusso e temperatura")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Visualizza_Mesh, "Mesh|Visualizza la mesh di calcolo triangolare")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Visualizza_Frecce, "Flusso|Visualizza le frecce che rappresentano la direzione del flusso nel ponte termico")

        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Analizza, "Analizza|Analizza il modello e risolvi gli eventuali errori")

        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Esporta, "Esporta|Esporta il modello in formato XLS, DWG-DXF o EMF")

        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Relazione, "Relazione|Compila la relazione completa di calcolo del ponte termico")

        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Stampa, "Stampa|Produci la stampa vettoriale o in formato immagine, completa di descrizione delle caratteristiche del ponte termico")
        Tooltip_CreaSuper(SuperTooltip1, btnCalcolo_Img, "Foto|Scatta un'istantanea del modello. Il file viene archiviato tra gli alleganti nel menù Dati generali")


        '******RECENTI LAST********
        btnRecenti_Aggiorna.Image = My.Resources.RefreshArrow_Green_16x16_72
        btnRecenti_Apri.Image = My.Resources.modifica_16
        btnRecenti_Cartella.Image = My.Resources.FolderOpen_16x16_72
        btnRecenti_Elimina.Image = My.Resources.elimina_16

        ' Caption and tooltip for the refresh and clear entries come from the same resource. The
        ' open and folder entries each use two different resources for caption and tooltip.
        btnRecenti_Aggiorna.Text = My.Resources.Aggiorna_l_elenco_degli_ultimi
        btnRecenti_Apri.Text = My.Resources.Apri_la_cartella_dei_progetti
        btnRecenti_Cartella.Text = My.Resources.Cambia_la_cartella_dei_progett
        btnRecenti_Elimina.Text = My.Resources.Elimina_l_elenco_degli_ultimi_

        btnRecenti_Aggiorna.Tooltip = My.Resources.Aggiorna_l_elenco_degli_ultimi
        btnRecenti_Apri.Tooltip = My.Resources.Apre_la_cartella_dei_progetti
        btnRecenti_Cartella.Tooltip = My.Resources.Cambia_la_cartella_dei_progett0
        btnRecenti_Elimina.Tooltip = My.Resources.Elimina_l_elenco_degli_ultimi_

        ' The new-document entries take their captions from resources, so they can be localized
        ' without touching this code.
        btn_New_Diagnosi.Text = My.Resources.Nuova_diagnosi_energetica
        btn_New_Libretto.Text = My.Resources.Nuovo_libretto
        btn_New_Certifica.Text = My.Resources.Nuova_certificazione_energetic
        btn_New_Legge10.Text = My.Resources.Nuova_legge_10
        btn_New_Solare_F.Text = My.Resources.Nuovo_impianto_solare_fotovolt
        btn_New_SolareT.Text = My.Resources.Nuovo_impianto_solare_termico
        btn_New_Impianto.Text = My.Resources.Nuovo_impianto_di_riscaldament
        btn_New_TURBO.Text = My.Resources.Nuovo_ponte_termico
        btn_New_Contabilizzazione.Text = My.Resources.Nuova_contabilizzazione_UNI_10

        ' Only the energy-diagnosis entry has a computed enabled state, taken from the licence
        ' cache; the logbook entry is always disabled and the others are left in their designer
        ' state.
        btn_New_Diagnosi.Enabled = AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
        btn_New_Libretto.Enabled = False

        Me.btnTop_New.Image = My.Resources.bar_nuovo_16
        Me.btnTop_Apri.Image = My.Resources.bar_apri_16
        Me.btnTop_Salva.Image = My.Resources.bar_salva_16

        ' The ToolStripSnaps items copy caption, tooltip and image from the ribbon snap buttons.
        ' This must run after those buttons received their images above, or the menu would pick up
        ' the designer images. The "Altro" item gets the nearby-snap caption and image but no
        ' tooltip.
        AltroToolStripMenuItem.Text = Me.btnDisegno_Snap_Vicino.Text
        MagneticoToolStripMenuItem.Text = Me.btnDisegno_Snap_XY.Text
        OrtoToolStripMenuItem.Text = Me.btnDisegno_Snap_Ortho.Text
        GrigliaToolStripMenuItem.Text = Me.btnDisegno_Snap_Griglia.Text
        OggettiToolStripMenuItem.Text = Me.btnDisegno_Snap_Disegno.Text

        MagneticoToolStripMenuItem.ToolTipText = Me.btnDisegno_Snap_XY.Tooltip
        OrtoToolStripMenuItem.ToolTipText = Me.btnDisegno_Snap_Ortho.Tooltip
        GrigliaToolStripMenuItem.ToolTipText = Me.btnDisegno_Snap_Griglia.Tooltip
        OggettiToolStripMenuItem.ToolTipText = Me.btnDisegno_Snap_Disegno.Tooltip

        MagneticoToolStripMenuItem.Image = Me.btnDisegno_Snap_XY.Image
        AltroToolStripMenuItem.Image = Me.btnDisegno_Snap_Vicino.Image
        OrtoToolStripMenuItem.Image = Me.btnDisegno_Snap_Ortho.Image
        GrigliaToolStripMenuItem.Image = Me.btnDisegno_Snap_Griglia.Image
        OggettiToolStripMenuItem.Image = Me.btnDisegno_Snap_Disegno.Image

        ' The snap menu shows the main snap icon together with its text, matching the ribbon snap
        ' button.
        ToolStripSnaps.Image = Me.btnDisegno_Snap.Image
        ToolStripSnaps.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText

        ' Each ribbon bar goes through the same layout routine, grouped by tab: Home, data,
        ' drawing, print and calculation. A bar added to the designer would need its own call here
        ' to match the others.
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Nuovo)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Licenza)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Supporto)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Termotab)
        Programma.init_Form_SistemaRibbonBar(Me.Ribbonbar_Last)

        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarRelazione_Strumenti)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarRelazione_Last)

        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarDisegno_Nuovo)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarDisegno_Calcolo)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarDisegno_Visualizza)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarDisegno_Modifica)

        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarDisegna_Disegna)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarDisegno_Strumenti)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarDisegna_Last)

        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStampa_Last)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStampa_Strumenti)

        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCalcolo_Calcolo)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCalcolo_Last)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCalcolo_Visualizza)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCalcolo_Strumenti)


        btnCalcolo_Visualizza_Function_Plot.Visible = False

        ' All panels are switched off first, so the caption update and mode change that follow
        ' start from a state where no panel is showing.
        SpegniTuttiIPannelli()

        ' The caption is refreshed before the mode change; Modo_Cambia then applies the current
        ' mode to the interface.
        Modo_AggiornaCaption()
        Modo_Cambia()
        ' Setting Checked after Modo_Cambia means the PSI results button is checked when init_Form
        ' returns, whatever the mode change did to it.
        btnCalcolo_Calcolo_PSI.Checked = True

    End Sub
#End Region

End Class
