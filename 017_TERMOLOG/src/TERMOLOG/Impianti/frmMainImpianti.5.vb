' Builds the main plant window's interface in one pass: it adds a side command toolbar and a
' hidden results panel, styles the ribbon and status strip, and sets texts, tooltips, images and
' visibility for the ribbon buttons. It then adds extra ribbon buttons, the radiant-panel drawing
' containers and the Strumenti dropdown entries, and copies that dropdown into the side toolbar
' under lettered groups. Order matters because several insertions compute their position from
' items placed earlier, and the toolbar loop reads the dropdown only after all entries are added.
' The background worker is started last, after all controls are configured.
Imports DevComponents.DotNetBar
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits RibbonForm

    ''' <summary>
    ''' Sets up the form once at startup. Each step works on controls that already exist on the
    ''' form. New buttons are inserted at indexes relative to existing ribbon or dropdown items, so
    ''' those anchor items must be present in their collections when this runs.
    ''' </summary>
    Private Sub initForm()

        ' The side toolbar is kept in ctrToolbar1 because the loop near the end fills it with
        ' every button of the Strumenti dropdown.
        ctrToolbar1 = New ctrBarraComandi() ' creo la nuova barra comandi

        ' A fixed width of 70 and left docking make the toolbar a narrow vertical strip along the
        ' form's left edge.
        With ctrToolbar1
            .Width = 70
            .Dock = DockStyle.Left
            .BringToFront()
        End With

        ' Adding the control to Controls is what makes it part of the form's layout. The Dock
        ' setting above only takes effect once the toolbar has a parent.
        Controls.Add(ctrToolbar1) 'faccio in modo che sia visibile
        ' In WinForms the z-order index decides docking order. Moving the toolbar to index 3
        ' controls which docked siblings claim their edge before or after it. The collection needs
        ' enough children for that index to be meaningful.
        Controls.SetChildIndex(ctrToolbar1, 3)

        ' The results panel fills the client area once laid out, so the Dock setting overrides the
        ' Location and Size values set here. It starts hidden so it does not cover the drawing
        ' area.
        ctrRisultatiCalcolo1 = New ctrRisultati
        ctrRisultatiCalcolo1.Location = New Point(2000, 300)
        ctrRisultatiCalcolo1.Size = Size
        ctrRisultatiCalcolo1.Dock = DockStyle.Fill
        ctrRisultatiCalcolo1.Visible = False
        Controls.Add(ctrRisultatiCalcolo1)

        btnHelp_Autoupdate.Visible = False

        ' 60000 ms gives a one-minute interval. The timer is created stopped, and no Tick handler
        ' is attached in this method.
        TimerTicketRapidi = New Timer()
        TimerTicketRapidi.Interval = 60000
        TimerTicketRapidi.Stop()

        'deve comparire sulla pagina della HOME
        AddHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile

        RibbonControl2.BackgroundImage = My.Resources.top_interfaccia_TRM

        ' A fixed tab-group height and total height keep the ribbon sized to fit the background
        ' image assigned just above.
        RibbonControl2.TabGroupHeight = 24
        RibbonControl2.Height = 145

        RibbonControl2.RibbonStripFont = New Font("Segoe UI", 10.0!)
        ToolStripStatusLabel1.Padding = New Padding(30, 0, 0, 0)
        ' BackColor is assigned twice. The later Color.White assignment is the one in effect once
        ' initForm returns.
        StatusStrip1.BackColor = CostantiColori.NERO_INTERFACCIA

        StatusStrip1.BackgroundImageLayout = ImageLayout.None
        StatusStrip1.BackColor = Color.White

        ' The colours are applied before SistemaSuperTAB receives the tab control, its panels,
        ' labels, application button and status strip.
        TERMOLOG.Strumenti.RibbonControl.ImpostaColori(superTabControl1)
        TERMOLOG.Strumenti.RibbonControl.SistemaSuperTAB(superTabControl1, panelEx1, panelEx2, labelX1, labelX2, ApplicationButton2, StatusStrip1)


        ApplicationButton2.Cursor = Cursors.Hand
        ApplicationButton2.Tooltip = My.Resources.Clic_per_visualizzare_altri_co

        TABHome.Cursor = Cursors.Hand
        TABArchivi.Cursor = Cursors.Hand
        TABRelazione.Cursor = Cursors.Hand
        TABCalcolo.Cursor = Cursors.Hand

        TABRisultati.Cursor = Cursors.Hand
        TABStampa.Cursor = Cursors.Hand

        TABRisultati.Tooltip = My.Resources.Calcola_l_impianto_e_mostra_i_
        TABStampa.Tooltip = My.Resources.Word_processor_del_programma

        btnHelp.Image = My.Resources.help_16

        ' The padding panel supplied by the shared RibbonControl helper is added to panelEx1, next
        ' to the recent-files area.
        panelEx1.Controls.Add(TERMOLOG.Strumenti.RibbonControl.getPanelRecentPadding)
        btnTop_Calcolo.Text = "Calcola"

        btnTop_Save.Image = My.Resources.salva_16

        '###########################################################################################################
        ' AGGIUNTA DEL TOOLTIP CUSTOMIZZATO 7.08.01
        '###########################################################################################################
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_Apri)
        ' The same helper is called on each top-bar and home button, so every quick-access command
        ' gets the same tooltip treatment.
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_New)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_Save)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_Calcolo)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_Cloud)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnTop_Stampa)

        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnHome_Apri)
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(btnHome_Nuovo)
        '###########################################################

        btnTop_New.Image = My.Resources.bar_nuovo_16
        btnTop_Apri.Image = My.Resources.bar_apri_16
        btnTop_Save.Image = My.Resources.bar_salva_16
        btnTop_Cloud.Image = My.Resources.bar_cloud_16

        ' The print and calculate shortcuts on the top bar start hidden, although their text and
        ' tooltip were set above.
        btnTop_Stampa.Visible = False
        btnTop_Calcolo.Visible = False

        ' Zero padding on these ribbon panels removes the default inner margin around their
        ' buttons.
        RibbonPanel1.Padding = New Padding(0)
        RibbonPanel2.Padding = New Padding(0)
        RibbonPanel3.Padding = New Padding(0)
        RibbonPanel5.Padding = New Padding(0)
        RibbonPanel6.Padding = New Padding(0)
        RibbonPanel8.Padding = New Padding(0)

        '###########################################################################################################
        ' AGGIUNTA DEI PULSANTI SULLA BARRA LATERALE PER l'ARCHIVIO DELLE SOLUZIONI
        '###########################################################################################################

        Interfaccia_CreaIG()


        ' Only the video-course entry stays visible in this group. The remote-assistance button
        ' still gets its image, text and tooltip below, so it is ready if it is shown later.
        btnHelp_AssistenzaRemota.Visible = False
        btnHelp_VideoCORSO.Visible = True
        btnHelp_Proxy.Visible = False
        btnHelp_Cloud.Visible = False
        btnHelp_Java.Visible = False
        btnHelp_Schermata.Visible = False

        btnHelp_UpLoad.Image = My.Resources.condividi_16
        btnHelp_AssistenzaRemota.Image = My.Resources.Team_Viewer_icon

        btnHelp_UpLoad.Text = My.Resources._Invia_il_file_al_Servizio_di_
        btnHelp_UpLoad.Tooltip = My.Resources.Invia_il_file_solo_se_ti_è_sta

        btnHelp_AssistenzaRemota.Text = My.Resources.Affiancamento_Tecnico
        btnHelp_AssistenzaRemota.Tooltip = My.Resources.Attiva_una_connessione_in_desk

        '#####################################################################################################
        '#################################### PULSANTE DISEGNO II  ###########################################
        '#####################################################################################################
        Ig1.OttimizzaPerImpianti = True
        ' OttimizzaPerImpianti is set before GroupBar_Sistema runs, so that call sees the
        ' plant-mode setting. Fill docking then makes Ig1 take its container's free space.
        Ig1.GroupBar_Sistema()
        Ig1.Dock = DockStyle.Fill


        ' On Windows XP the ribbon draws text without TextRenderer; on any other system it uses
        ' TextRenderer. IIf returns an Object, which is converted to the Boolean property here.
        BarUtilities.UseTextRenderer = IIf(isWinXP(), False, True)

        ' The key check runs before any files are copied or cloud identifiers are created.
        controllaPresenzaChiaveAllAvvio()

        ' The cloud installation GUIDs are created only when the copy call returns True. When it
        ' returns False, that step is skipped.
        If CopiaFiles_DaEseguibile_AMyTermolog() Then
            TERMOLOG.Archivi.Cloud.ElementiCloud.CreaGUIDUnivociPerInstallazione()
        End If

        initForm_Icone() ' Pulsante per la modifica delle icone del programma
        initForm_Metro() ' PULSANTE PER LA GESTIONE DELLA INTERFACCIA STYLE CAD o OFFICE

        btnTop_Cloud.Text = My.Resources.Cloud
        ' The button shows a font-symbol glyph instead of a bitmap, and turns red on hover through
        ' colour hot-tracking.
        btnTop_Cloud.Symbol = ChrW(&HF0C2)
        btnTop_Cloud.Tooltip = My.Resources.Clicca_per_accedere_a_Logical_

        btnTop_Cloud.HotTrackingStyle = eHotTrackingStyle.Color
        btnTop_Cloud.HotForeColor = Color.Red

        ' The cloud button is fully configured but left hidden.
        btnTop_Cloud.Visible = False

        ' Each recent-files button gets a resource string for its text and, in most cases, the
        ' same string for its tooltip. The open and change-folder buttons use different resources
        ' for text and tooltip.
        btnRecenti_Aggiorna.Text = My.Resources.Aggiorna_l_elenco_degli_ultimi
        btnRecenti_Apri.Text = My.Resources.Apri_la_cartella_dei_progetti
        btnRecenti_Cartella.Text = My.Resources.Cambia_la_cartella_dei_progett
        btnRecenti_Elimina.Text = My.Resources.Elimina_l_elenco_degli_ultimi_

        btnRecenti_Aggiorna.Tooltip = My.Resources.Aggiorna_l_elenco_degli_ultimi
        btnRecenti_Apri.Tooltip = My.Resources.Apre_la_cartella_dei_progetti
        btnRecenti_Elimina.Tooltip = My.Resources.Elimina_l_elenco_degli_ultimi_
        btnRecenti_Cartella.Tooltip = My.Resources.Cambia_la_cartella_dei_progett0


        '#####################################################################################################################
        '############################################ INTERFACCIA SUPERTAB  ##################################################
        '#####################################################################################################################

        btnHome_FAQ.Tooltip = My.Resources.Visualizza_la_pagina_web_con_l
        btnHome_Info.Tooltip = My.Resources.Visualizza_le_informazioni_sul
        btnHome_Licenza.Tooltip = My.Resources.Mostra_la_licenza_d_uso_Puoi_m
        btnHome_Manuale.Tooltip = My.Resources.Mostra_il_manuale_del_programm
        btnHome_Opzioni.Tooltip = My.Resources.Ad_esempio_puoi_impostare_i_da
        btnHome_News.Tooltip = My.Resources.Visualizza_le_notizie_da_www_l

        btnArchivi_Anagrafiche.Tooltip = My.Resources.Visualizza_l_archivio_delle_an
        btnArchivi_PAvimenti.Tooltip = My.Resources.Visualizza_l_archivio_delle_st

        btnArchivi_Collettori.Tooltip = My.Resources.Visualizza_l_archivio_dei_coll
        btnArchivi_Curve.Tooltip = My.Resources.Visualizza_l_archivio_delle_cu
        btnArchivi_Generatori.Tooltip = My.Resources.Visualizza_l_archivio_dei_gene
        btnArchivi_Pannelli.Tooltip = My.Resources.Visualizza_l_archivio_dei_pann
        btnArchivi_RAdiatori.Tooltip = My.Resources.Visualizza_l_archivio_dei_radi
        btnArchivi_Rubinetti.Tooltip = My.Resources.Visualizza_l_archivio_dei_rubi

        btnArchivi_T.Tooltip = My.Resources.Visualizza_l_archivio_delle_T
        btnArchivi_Tubi.Tooltip = My.Resources.Visualizza_l_archivio_dei_tubi
        btnArchivi_Valvole.Tooltip = My.Resources.Visualizza_l_archivio_delle_va

        btnArchivi_Detentori.Tooltip = My.Resources.Visualizza_l_archivio_delle_va0
        btnArchivi_Ventil.Tooltip = My.Resources.Aggiunge_un_ventilconvettore_a

        btnArchivi_ValvoleTermostatiche.Tooltip = My.Resources.Visualizza_l_archivio_delle_va1
        btnArchivi_Ripartitori.Tooltip = My.Resources.Visualizza_l_archivio_dei_ripa


        '#####################################################################################################################
        '############################################ INTERFACCIA DISEGNO  ###################################################
        '#####################################################################################################################

        btnImpianto_Disegno_Griglia.Tooltip = My.Resources.Imposta_la_griglia_di_disegno

        btnImpianto_Emettitore_Ventilo.Tooltip = My.Resources.Aggiunge_un_ventilconvettore_a
        btnImpianto_Generatore.Tooltip = My.Resources.Aggiunge_il_generatore_all_imp
        btnImpianto_Tubo_Adduzione.Tooltip = My.Resources.Aggiunge_un_tubo_di_adduzione

        btnImpianto_Collega.Tooltip = My.Resources.Aggiunge_un_montante
        btnImpianto_Collettore.Tooltip = My.Resources.Aggiunge_un_collettore_di_dist

        btnImpianto_Altro_Curva.Tooltip = My.Resources.Aggiunge_una_curva_all_impiant
        btnImpianto_Emettitore_PAnnello.Tooltip = My.Resources.Aggiunge_un_pannello_radiante_

        btnImpianto_Montante_Proviene.Tooltip = My.Resources.Aggiunge_un_collegamento_ad_un
        ' Literal Italian text is used here instead of a resource entry, unlike most neighbouring
        ' tooltips.
        btnImpianto_Radiatore.Tooltip = "Aggiunge un radiatore, pannello o ventilconvettore all'impianto"
        btnImpianto_Altro_Rubinetto.Tooltip = My.Resources.Aggiunge_un_rubinetto_all_impi
        btnImpianto_Tee.Tooltip = My.Resources.Aggiunge_un_elemento_a_T_all_i
        btnImpianto_Tubo.Tooltip = My.Resources.Aggiunge_una_tubazione_all_imp
        btnImpianto_Altro_Valvola.Tooltip = My.Resources.Aggiunge_una_valvola_all_impia

        ' Seconda SCHEDA

        btnImpianto_Locale.Tooltip = My.Resources.Disegna_un_nuovo_locale

        btnImpianto_Annulla.Tooltip = My.Resources.Annulla_l_ultima_operazione
        btnImpianto_Ripeti.Tooltip = My.Resources.Ripete_l_ultima_operazione
        btnImpianto_Seleziona.Tooltip = My.Resources.Modalità_di_selezione
        btnImpianto_Cancella.Tooltip = My.Resources.Cancella_gli_elementi_selezion
        btnImpianto_Modifica.Tooltip = My.Resources.Modifica_l_elemento_selezionat

        btnImpianto_ZoomTutto.Tooltip = My.Resources.Inquadra_tutto_il_disegno
        btnImpianto_ZoomFinestra.Tooltip = My.Resources.Zoom_a_finestra_clic_trascina
        btnImpianto_Pan.Tooltip = My.Resources.Sposta_il_disegno_clic_trascin

        btnImpianto_Locale_Dispersioni.Tooltip = My.Resources.Visualizza_la_finestra_per_l_i
        btnImpianto_Disegna_Ruota.Tooltip = My.Resources.Ruota_gli_oggetti_selezionati
        btnImpianto_Disegna_Specchia.Tooltip = My.Resources.Specchia_gli_oggetti_seleziona
        btnImpianto_Disegno_Orienta.Tooltip = My.Resources.Orienta_il_disegno

        btnImpianto_Calcolo.Tooltip = My.Resources.Calcola
        btnImpianto_Stampa.Tooltip = "Stampa o esporta l'impianto"
        btnImpianto_Strumenti.Tooltip = My.Resources.Strumenti

        ' The built-in mirror button is hidden but stays in the Strumenti dropdown. Its index is
        ' used below as the anchor for the move-up and move-down entries.
        btnImpianto_Disegna_Specchia.Visible = False
        btnImpianto_Locale_DXF.Image = My.Resources._16_locale_aut_dxf
        btnImpianto_Locale_PuntoInterno.Image = My.Resources._16_locale_aut
        btnImpianto_Locale_PerPunti.Image = My.Resources.locale_16

        btnImpianto_Collettore.Image = My.Resources.raccordo_24
        btnImpianto_Tubo.Image = My.Resources.tubo_impianto_24
        btnImpianto_Tee.Image = My.Resources.tubo_T_24

        ' BeginGroup draws a separator before the generator button.
        btnImpianto_Generatore.BeginGroup = True
        btnImpianto_Locale_Dispersioni.Text = "Potenze"
        btnImpianto_Locale_Dispersioni.ImagePosition = eImagePosition.Top
        btnImpianto_Locale_Dispersioni.ButtonStyle = eButtonStyle.ImageAndText

        ' The secondary normal-pipe button reuses the primary button's image, so both look the
        ' same.
        btnImpianto_Tubo_Normale_Sec.Image = btnImpianto_Tubo_Normale.Image

        ' Cancello i piu' inutili
        btnImpianto_Disegno_Livello.Visible = False
        btnImpianto_Disegno_Dispersioni.Visible = False

        btnImpianto_Locale.Image = My.Resources.ambienti_24
        btnImpianto_Locale.Text = "Locali"
        btnImpianto_Locale.ImagePosition = eImagePosition.Top
        btnImpianto_Locale.ButtonStyle = eButtonStyle.ImageAndText
        btnDisegno_Opzioni.Image = My.Resources.tabella_24
        btnImpianto_Emettitori.Text = "Emettitori"
        btnImpianto_Emettitori.Tooltip = "Elenco dei terminali emettitori"

        ' These texts use DotNetBar markup: a 10-point title and a smaller grey description line
        ' inside the same button.
        btnImpianto_Calcolo_Progetto.Text = "<font size=""10"" >Calcola l'impianto</font><br/><font size=""8"" color='Gray'>Calcola velocità e resa dell’impianto</font>"
        btnImpianto_Calcolo_Progetto.Image = My.Resources.calcolo_invernale24
        ' Each calculation mode gets a super tooltip with a short title and a longer explanation
        ' of when to choose that mode.
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnImpianto_Calcolo_Progetto, "CALCOLA", "Scegli questa modalità di calcolo per determinare le prestazioni dell'impianto. Se non hai imposto le dimensioni dei terminali, TERMOLOG ti suggerisce il valore che soddisfa il carico", Nothing)

        btnImpianto_Calcolo_ProgettaEConsolida.Text = "<font size=""10"" >Calcola e dimensiona i terminali</font><br/><font size=""8"" color='Gray'>Progetta l’impianto e i terminali in base al carico richiesto</font>"
        btnImpianto_Calcolo_ProgettaEConsolida.Image = My.Resources.calcolo_estivo24
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnImpianto_Calcolo_ProgettaEConsolida, "DIMENSIONA", "Scegli questa modalità di calcolo per progettare la dimensione o il passo dei terminali necessario per coprire il carico richiesto. Le dimensioni dei terminali già fissate verranno mantenute. Se non hai imposto le dimensioni dei terminali, TERMOLOG impone le dimensioni e il passo", Nothing)

        btnImpianto_Calcolo_Verifica.Text = "<font size=""10"" >Verifica i terminali</font><br/><font size=""8"" color='Gray'>Controlla le rese dei terminali in base al carico e alle dimensioni rilevate</font>"
        btnImpianto_Calcolo_Verifica.Image = My.Resources.verifica_24
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnImpianto_Calcolo_Verifica, "VERIFICA", "Scegli questa modalità di calcolo per verificare la resa dei terminali in base alle dimensioni o al passo fissato. Se non conosci le dimensioni dei terminali considera una delle due analisi precedenti", Nothing)

        btnImpianto_Calcolo_Scenario.Text = "<font size=""10"" >Scenari di intervento</font><br/><font size=""8"" color='Gray'>Valuta la sostituzione del generatore o l’isolamento dell’involucro</font>"
        btnImpianto_Calcolo_Scenario.Image = My.Resources.scenario_collettivo_24
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnImpianto_Calcolo_Scenario, "SCENARIO", "Scegli questa opzione per confrontare diversi interventi di miglioramento dell’impianto", Nothing)

        btnImpianto_Calcolo_Opzioni.Text = "<font size=""10"" >Opzioni di calcolo</font>"
        btnImpianto_Calcolo_Opzioni.Image = My.Resources.gestione
        btnImpianto_Calcolo.Text = "Calcola"


        ' The dropdown button itself is hidden. Its SubItems are still filled below, because the
        ' toolbar loop later copies them into the side toolbar.
        btnImpianto_Strumenti.Visible = False
        ' The second constructor argument is the displayed text. The loop below copies that text
        ' over the Tooltip set two lines further on.
        Dim clTaglia As New ButtonItem("Taglia selezione", "Taglia la selezione (Ctrl+X)")
        clTaglia.Image = My.Resources.taglia_16
        clTaglia.Tooltip = "Taglia gli elementi selezionati"
        AddHandler clTaglia.Click, AddressOf IG_Taglia
        ' Cut, copy and mirror are inserted at positions 4, 5 and 6, so they appear consecutively
        ' in that order. The dropdown must already hold at least four entries for these indexes.
        btnImpianto_Strumenti.SubItems.Insert(4, clTaglia)

        Dim clCopia As New ButtonItem("Copia selezione", "Copia gli elementi selezionati (Ctrl+C)")
        clCopia.Image = My.Resources.copia_16
        clCopia.Tooltip = "Copia gli elementi selezionati"
        AddHandler clCopia.Click, AddressOf IG_Copia
        btnImpianto_Strumenti.SubItems.Insert(5, clCopia)


        Dim clSpecchia As New ButtonItem("Specchia selezione", "Specchia gli elementi selezionati (Ctrl+S)")
        clSpecchia.Image = My.Resources.specchia_16
        clSpecchia.Tooltip = "Copia a specchio gli elementi selezionati"
        AddHandler clSpecchia.Click, AddressOf IG_Specchia
        btnImpianto_Strumenti.SubItems.Insert(6, clSpecchia)

        Dim clEstTubo As New ButtonItem("Estendi tubo", "Estende il tubo selezionato (Ctrl+R)")
        clEstTubo.Image = My.Resources.estrudi_tubo_16
        clEstTubo.Tooltip = "Disegna l'estensione di un tubo o di una adduzione"
        AddHandler clEstTubo.Click, AddressOf IG_EstenditUBOaDDUZIONE
        ' The pipe-extension, connect and adjust-distance commands use Add, so they go to the end
        ' of the dropdown, after all existing entries.
        btnImpianto_Strumenti.SubItems.Add(clEstTubo)

        Dim ConnettiTerminali As New ButtonItem("Connetti terminali (radiatori o ventilconvettori)", "Connette i terminali al collettore selezionato (Ctrl+R)")
        ConnettiTerminali.Image = My.Resources.TUBO_
        ConnettiTerminali.Tooltip = "Connette gli elementi terminali ai collettori e i collettori al generatore"
        AddHandler ConnettiTerminali.Click, AddressOf IG_Connetti
        btnImpianto_Strumenti.SubItems.Add(ConnettiTerminali)

        Dim RegolaDistanza As New ButtonItem("Regola distanza", "Regola la distanza tra due tratti di tubo (Ctrl+K)")
        RegolaDistanza.Image = My.Resources.misura_distanza_16
        RegolaDistanza.Tooltip = "Regola la distanza fra due tratti di tubo"
        AddHandler RegolaDistanza.Click, AddressOf IG_Regola
        btnImpianto_Strumenti.SubItems.Add(RegolaDistanza)


        ' Aggiunges la Sposta SU e GIU'
        Dim indice As Integer = btnImpianto_Strumenti.SubItems.IndexOf(btnImpianto_Disegna_Specchia)
        Dim SpostaSu As New ButtonItem("Sposta_Su", My.Resources.Sposta_gli_oggetti_selezionati)
        SpostaSu.Tooltip = My.Resources.Sposta_gli_oggetti_selezionati
        SpostaSu.Image = My.Resources.sposta_su_16
        AddHandler SpostaSu.Click, AddressOf IG_SpostaLivelloSup
        ' Inserting at indice pushes the mirror button down by one. Inserting SpostaGiu at indice
        ' + 1 then gives the order SpostaSu, SpostaGiu, mirror button.
        btnImpianto_Strumenti.SubItems.Insert(indice, SpostaSu)

        Dim SpostaGiu As New ButtonItem("Sposta_Giu", My.Resources.Sposta_gli_oggetti_selezionati0)
        SpostaGiu.Tooltip = My.Resources.Sposta_gli_oggetti_selezionati0
        SpostaGiu.Image = My.Resources.sposta_giu_16
        AddHandler SpostaGiu.Click, AddressOf IG_SpostaLivelloInf

        btnImpianto_Strumenti.SubItems.Insert(indice + 1, SpostaGiu)


        ' AutoCheckOnClick lets the comments button toggle its checked state on each click without
        ' a handler.
        btnImpianto_Disegno_AttivaCommenti.AutoCheckOnClick = True
        ' 6.5.5.7 TOLGO IL BOTTONE GRIGLIA CHE STA NEL MENU OPZIONI
        btnImpianto_Disegno_Griglia.Visible = False

        ' aggiorniamo la lista dei files aperti Recentemente 
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".imy")

        ' The 3D button's CheckedChanged handler runs on every change of the checked state, both
        ' when it is turned on and when it is turned off.
        btnInvolucro_3D2D = TERMOLOG.Strumenti.clStrumenti.creaPulsante("3D", "btnImpianto_3D", My.Resources._3D_24, True, True, "Visualizza l'impianto in 3D", RibbonBarImpianto_Elementi, Nothing, Nothing)

        AddHandler btnInvolucro_3D2D.CheckedChanged, AddressOf Tred_DisegnaEyeShot

        btnInvolucro_3D_Foto = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Foto", "btnImpianto_3D_Foto", My.Resources.foto_24, False, False, "Salva l'immagine corrente", RibbonBarImpianto_Elementi, Nothing, Nothing)
        AddHandler btnInvolucro_3D_Foto.Click, AddressOf Tred_SalvaFoto

        '6.5.7.3 AGGIUNGO COMANDO AGGIORNA PER LA RIDEFINIZIONE QUALITATIVA DELL'IMPIANTO
        btnImpianto_Pannello_Esecutivo = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Esecutivo", "btnImpianto_Pannello_Esecutivo", My.Resources.pannelli_radianti_impianto_24, True, True, "Disegna l'esecutivo dei pannelli radianti", Nothing, Nothing, Nothing)

        ' The position is computed from the radiator button. If the radiator is at index 2, the
        ' executive button goes to index 5.
        RibbonBarImpianto_Elementi.Items.Insert((RibbonBarImpianto_Elementi.Items.IndexOf(btnImpianto_Radiatore) + 3), btnImpianto_Pannello_Esecutivo)
        AddHandler btnImpianto_Pannello_Esecutivo.CheckedChanged, AddressOf IG_Pannello_Esecutivo


        btnImpianto_AggiornaDaArchivio = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Aggiorna", "btnImpianto_AggiornaDaArchivio", My.Resources.aggiorna_24, False, True, "Rilegge gli elementi dall'archivio, aggiornandone i parametri", Nothing, Nothing, Nothing)
        ' The radiator's index is unchanged by the previous insert, because that insert lands
        ' after it. With the radiator at 2, this update button goes to 6, right after the
        ' executive button.
        RibbonBarImpianto_Elementi.Items.Insert((RibbonBarImpianto_Elementi.Items.IndexOf(btnImpianto_Radiatore) + 4), btnImpianto_AggiornaDaArchivio)
        AddHandler btnImpianto_AggiornaDaArchivio.Click, AddressOf AggiornaImpiantoDaArchivi


        '--------> 7.1.16 TOLGO IL COMANDO PER L'AGGIUNTA DEL PANNELLO RADIANTE PER FAR UGUALE ALLA PRECEDENTE VERSIONE

        pItemCont1.BackgroundStyle.CornerType = eCornerType.Square
        pItemCont1.Name = "ItemContainer5"
        pItemCont1.TitleStyle.CornerType = eCornerType.Square
        pItemCont1.LayoutOrientation = eOrientation.Vertical
        ' Each container is placed relative to the executive button, so the three containers sit
        ' between it and the update button. With the executive button at 5, the containers take 6,
        ' 7 and 8, and the update button moves from 6 to 9.
        RibbonBarImpianto_Elementi.Items.Insert((RibbonBarImpianto_Elementi.Items.IndexOf(btnImpianto_Pannello_Esecutivo) + 1), pItemCont1)

        ' Seconda solozone CONTAINER

        pItemCont2.BackgroundStyle.CornerType = eCornerType.Square
        pItemCont2.Name = "ItemContainer6"
        pItemCont2.LayoutOrientation = eOrientation.Vertical
        pItemCont2.TitleStyle.CornerType = eCornerType.Square
        RibbonBarImpianto_Elementi.Items.Insert((RibbonBarImpianto_Elementi.Items.IndexOf(btnImpianto_Pannello_Esecutivo) + 2), pItemCont2)

        ' Terza solozone CONTAINER

        pItemCont3.BackgroundStyle.CornerType = eCornerType.Square
        pItemCont3.Name = "ItemContainer7"
        pItemCont3.LayoutOrientation = eOrientation.Vertical
        pItemCont3.TitleStyle.CornerType = eCornerType.Square
        RibbonBarImpianto_Elementi.Items.Insert((RibbonBarImpianto_Elementi.Items.IndexOf(btnImpianto_Pannello_Esecutivo) + 3), pItemCont3)

        ' The six radiant-panel drawing buttons are created in pairs. pItemCont1, pItemCont2 and
        ' pItemCont3 are each passed to two creaPulsante calls, and each container lays out
        ' vertically.
        btnImpianto_Pannello_Area = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Area", "btnImpianto_Pannello_Area", My.Resources.disegna_area_16, False, False, "Disegna un'area coperta da un pannello radiante", Nothing, pItemCont1, Nothing)
        AddHandler btnImpianto_Pannello_Area.Click, AddressOf IG_Pannello_Area

        btnImpianto_Pannello_Manuale_Spirale = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Spirale", "btnImpianto_Pannello_Manuale_Spirale", My.Resources.disegna_spirale_16, False, False, "Disegna un pannello con tracciato a spirale", Nothing, pItemCont1, Nothing)
        AddHandler btnImpianto_Pannello_Manuale_Spirale.Click, AddressOf IG_Pannello_Manuale_Spirale

        btnImpianto_Pannello_Manuale_Serpentina = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Serpentina", "btnImpianto_Pannello_Manuale_Serpentina", My.Resources.disegna_serpentina_16, False, False, "Disegna un pannello con tracciato a serpentina", Nothing, pItemCont2, Nothing)
        AddHandler btnImpianto_Pannello_Manuale_Serpentina.Click, AddressOf IG_Pannello_Manuale_Serpentina

        btnImpianto_Pannello_Estendi = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Modifica", "btnImpianto_Pannello_Estendi", My.Resources.disegna_adduzione_16, False, False, "Modifica, estendi il percorso di un pannello", Nothing, pItemCont2, Nothing)
        AddHandler btnImpianto_Pannello_Estendi.Click, AddressOf IG_EstendiPannello

        btnImpianto_Pannello_Regola = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Regola", "btnImpianto_Pannello_Regola", My.Resources.misura_distanza_16, False, False, "Regola la distanza fra due tratti di tubo", Nothing, pItemCont3, Nothing)
        AddHandler btnImpianto_Pannello_Regola.Click, AddressOf IG_RegolaPannello

        btnImpianto_Pannello_Infittisci = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Infittisci", "btnImpianto_Pannello_Infittisci", My.Resources.disegna_adduzione_16, False, False, "Infittisci il percorso di un pannello", Nothing, pItemCont3, Nothing)
        AddHandler btnImpianto_Pannello_Infittisci.Click, AddressOf IG_InfittisciPannello


        ' Left image position puts the icon beside the text, which fits the narrow vertically
        ' stacked containers.
        btnImpianto_Pannello_Area.ImagePosition = eImagePosition.Left
        btnImpianto_Pannello_Manuale_Spirale.ImagePosition = eImagePosition.Left
        btnImpianto_Pannello_Manuale_Serpentina.ImagePosition = eImagePosition.Left
        btnImpianto_Pannello_Estendi.ImagePosition = eImagePosition.Left
        btnImpianto_Pannello_Regola.ImagePosition = eImagePosition.Left
        btnImpianto_Pannello_Infittisci.ImagePosition = eImagePosition.Left

        btnImpianto_Emettitore_PAnnello.Visible = False
        ' The simple radiant-panel button and the drawing-options button both receive
        ' btnImpianto_Radiatore as their last creaPulsante argument. The old emitter-panel button
        ' is hidden just before.
        btnImpianto_Pannello_Semplice = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Pannello radiante", "btnImpianto_Pannello_Semplice", My.Resources.pannelli_radianti_impianto_24, False, False, "Disegna il simbolo di pannello radiante<br/><font color = ""Gray"">Aggiunge un pannello radiante. Associa automaticamente il locale</font>", Nothing, Nothing, btnImpianto_Radiatore)
        btnImpianto_Pannello_Semplice.Text = "Pannello radiante <br/><font color='Gray'>Aggiunge un pannello radiante. Associa automaticamente il locale</font>"
        ' EnableMarkup is needed for the <br/> and font tags in the Text to be rendered instead of
        ' shown literally.
        btnImpianto_Pannello_Semplice.EnableMarkup = True
        AddHandler btnImpianto_Pannello_Semplice.Click, AddressOf IG_Pannello_Semplice

        btnImpianto_OpzioniEmettitori = TERMOLOG.Strumenti.clStrumenti.creaPulsante("Opzioni di disegno", "btnImpianto_OpzioniEmettitori", My.Resources.opzioni_16, False, True, "Opzioni di disegno<br/><font color = ""Gray"">Mostra gli elementi preferiti</font>", Nothing, Nothing, btnImpianto_Radiatore)
        btnImpianto_OpzioniEmettitori.BeginGroup = True
        AddHandler btnImpianto_OpzioniEmettitori.Click, AddressOf IG_OpzioniEmettitori

        ' All three panel containers start hidden, so their six buttons are not shown at startup
        ' even though they are configured.
        pItemCont1.Visible = False
        pItemCont2.Visible = False
        pItemCont3.Visible = False

        ' With SplitButton and AutoExpandOnClick both off, a click on the pipe or connect button
        ' does not open its popup automatically. PopupSide only sets the side on which a popup
        ' would appear.
        btnImpianto_Tubo.AutoExpandOnClick = False
        btnImpianto_Tubo.PopupSide = ePopupSide.Bottom
        btnImpianto_Tubo.SplitButton = False

        btnImpianto_Collega.AutoExpandOnClick = False
        btnImpianto_Collega.PopupSide = ePopupSide.Right
        btnImpianto_Collega.SplitButton = False


        ' The layout is recalculated after all insertions, hidden containers and button-style
        ' changes on this bar, so it reflects the final item set.
        RibbonBarImpianto_Elementi.RecalcLayout()

        ' The accounting-export tab is added only when isLogical() returns True. It is inserted at
        ' position 7 of the super-tab collection and is wired to EsportaPerContabilizzazione.
        If isLogical() Then
            btnSuperTab_EsportaContab = New ButtonItem
            btnSuperTab_EsportaContab.ButtonStyle = eButtonStyle.ImageAndText
            btnSuperTab_EsportaContab.ColorTable = eButtonColor.Orange
            btnSuperTab_EsportaContab.ImagePaddingHorizontal = 18
            btnSuperTab_EsportaContab.ImagePaddingVertical = 10

            btnSuperTab_EsportaContab.Name = "btnSuperTab_EsportaContab"
            btnSuperTab_EsportaContab.Stretch = True
            btnSuperTab_EsportaContab.Text = "Esporta per Modulo CONTABILIZZAZIONE"


            btnSuperTab_EsportaContab.ForeColor = Color.Black

            superTabControl1.Tabs.Insert(7, btnSuperTab_EsportaContab)
            AddHandler btnSuperTab_EsportaContab.Click, AddressOf EsportaPerContabilizzazione
        End If

        ' 65 is the character code of "A". The group after the first non-button entry is therefore
        ' lettered "A", the next "B", and so on.
        Dim k = 65 ' Numero del primo gruppo
        Dim primo As Boolean

        ' The toolbar is switched off before it is filled, and Spegni("A") is called after the
        ' loop.
        ctrToolbar1.Spegni()

        ' Each ButtonItem gets its Text as Tooltip and, as Tag, the letter of the most recently
        ' named group. Buttons that come before any non-button entry get Chr(64), the character
        ' before "A". Each non-button entry names a new group with the current letter and then
        ' advances it.
        For i = 0 To btnImpianto_Strumenti.SubItems.Count - 1
            If TypeOf btnImpianto_Strumenti.SubItems(i) Is ButtonItem Then
                btnImpianto_Strumenti.SubItems(i).Tooltip = btnImpianto_Strumenti.SubItems(i).Text
                btnImpianto_Strumenti.SubItems(i).Tag = Chr(k - 1)
                ' primo is True only for the first button after a LabelItem, because it is reset
                ' to False after each button is added. A non-button entry that is not a LabelItem
                ' also sets it to False.
                ctrToolbar1.AggiungiPulsante(btnImpianto_Strumenti.SubItems(i), primo)
                primo = False
            Else
                ctrToolbar1.NominaGruppo(btnImpianto_Strumenti.SubItems(i).Text, Chr(k))
                k = k + 1
                ' Example: a label, then two buttons. The label names group "A" and sets primo
                ' True. The first button is tagged "A" and passed with True, and the second is
                ' tagged "A" and passed with False.
                primo = TypeOf btnImpianto_Strumenti.SubItems(i) Is LabelItem
            End If
        Next
        ctrToolbar1.Spegni("A")
        ' Groups B, C and D are named again with fixed labels after the loop has named them from
        ' the dropdown entries' text.
        ctrToolbar1.NominaGruppo("Modifica", "B")
        ctrToolbar1.NominaGruppo("Sfondo", "C")
        ctrToolbar1.NominaGruppo("Strumenti", "D")
        ctrToolbar1.OrdineImpianti()

        RibbonBarImpianto_Elementi.AutoSizeItems = False
        btnHelp_AttivaHelpFast = New ButtonItem
        btnHelp_AttivaHelpFast.Text = "Attiva Help rapido sui comandi"
        btnHelp_DisattivaHelpFast = New ButtonItem
        btnHelp_DisattivaHelpFast.Text = "Disattiva Help rapido sui comandi"
        ' Both items are inserted at index 5, and the second insert pushes the first down. The
        ' result is the activate item at 5 and the deactivate item at 6. No click handlers are
        ' attached to them here.
        btnHelp.SubItems.Insert(5, btnHelp_DisattivaHelpFast)
        btnHelp.SubItems.Insert(5, btnHelp_AttivaHelpFast)
        ' The worker is started only after all controls are set up.
        ' BackgroundWorker.RunWorkerAsync throws if the worker is already busy, so initForm must
        ' not run again while that work is in progress.
        BackgroundWorker1.RunWorkerAsync()
    End Sub

End Class
End Namespace
