' Prepares the photovoltaic form's interface before use, with every step inside the one routine
' InitForm, which runs under On Error Resume Next. It sets hand cursors, icons, texts, a slider
' range and which help items are visible. It then creates SuperToolTip2 and attaches rich tooltips
' to tabs, buttons and input fields, so that object must exist before any SetSuperTooltip call. It
' configures the numeric text boxes and, when AvviatoDaEsterno is set, resizes and centres the
' window, shows the OK/Cancel panel and hides the file commands. It ends by calling InitForm_Icone
' and refreshing the recent-files panels for ".slry" files.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.DotNetBar.SuperGrid
Imports RensaTra.HelperUserControl.HelperTextBox
Imports LOGICAL.Strumenti
Imports TERMOLOG.Archivi.OggettiComuni
Imports LOGICAL.STR.TeamSystem
Imports System.Drawing
Imports TERMOLOG.Archivi
Imports RensaTra


Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico

#Region "SUPERTOOLTIP"
    ''' <summary>
    ''' Holds no instance until InitForm creates one, so any SetSuperTooltip call made before that
    ''' point would run against Nothing.
    ''' </summary>
    Private WithEvents SuperToolTip2 As SuperTooltip

#End Region

#Region "CARICA FORM"


    ''' <summary>
    ''' Runs each setup group in a fixed order: appearance, tooltip object, tooltips, numeric
    ''' fields, external-launch layout, icons, then the recent list. Later steps rely on earlier
    ''' ones, such as the tooltip object created before its first use.
    ''' </summary>
    Private Sub InitForm()

        ' Any statement that raises an error is skipped and execution resumes at the next line, so
        ' later setup still runs and no exception reaches the caller. A missing resource or
        ' control leaves only its own line without effect.
        On Error Resume Next

        ' Gives each ribbon tab a hand cursor so it reads as clickable; the same tabs get this
        ' cursor again further down.
        TABDatiGenerali.Cursor = System.Windows.Forms.Cursors.Hand
        TabPannello.Cursor = System.Windows.Forms.Cursors.Hand
        TabCartaSolare.Cursor = System.Windows.Forms.Cursors.Hand
        TabCarico.Cursor = System.Windows.Forms.Cursors.Hand
        TabCalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        TabBonus.Cursor = System.Windows.Forms.Cursors.Hand


        ' Shows each sun-chart format button with a picture of its layout: the cylindrical chart
        ' first, then the circular one.
        Me.RadioButtonSunChart_Cilindrica.Image = My.Resources.carta_solare1
        Me.RadioButtonSunChart_Circolare.Image = My.Resources.carta_solare2

        ' Assigns ribbon button icons from the embedded resources; the print and feasibility-study
        ' buttons share the same print icon.
        btnBonus_Stampa.Image = My.Resources.stampa_rilievo_24
        btnBonus_StudioFattibilità.Image = My.Resources.stampa_rilievo_24
        btnBonus_DettagliAutoconsumo.Image = My.Resources.xls_24
        btnBonus_Parametri.Image = My.Resources.bonus_24
        ' Places the icon above the caption on the fiscal-bonus parameters button instead of
        ' beside it.
        btnBonus_Parametri.ImagePosition = eImagePosition.Top
        btnCartaSolare_Ruota.Image = My.Resources.ruota_sfondo_16
        btnCartaSolare_SfondoGrigio.Image = My.Resources.colori_24
        btnCartaSolare_EliminaSfondo.Image = My.Resources.elimina_24
        btnCartaSolare_SpostaSfondo.Image = My.Resources._24_pan
        btnFAbbisogniElettrici_New.Image = My.Resources.nuovo_24
        btnFAbbisogniElettrici_Bollette.Image = My.Resources.stagione_24
        btncartaSolare_OstacoloEdificio.Image = My.Resources.aggetto_24
        btnArchivioBatterie.Image = My.Resources.modifica_16

        ' Sets the range to 5 to 100 first, then the starting value 10, which lies inside that
        ' range.
        btnCartaSolare_Raggio.Minimum = 5
        btnCartaSolare_Raggio.Maximum = 100
        btnCartaSolare_Raggio.Value = 10


        ' Turns the link label into an icon-only control: the edit icon is centred as the
        ' background image and the text is emptied so nothing covers it.
        LinkLabel1.BackgroundImage = My.Resources.modifica_16
        LinkLabel1.BackgroundImageLayout = ImageLayout.Center
        LinkLabel1.Text = ""
        ' Sets the ribbon's background artwork and makes the status strip use the shared dark
        ' interface colour with no background image layout.
        RibbonControl1.BackgroundImage = My.Resources.top_interfaccia_TRM

        StatusStrip1.BackColor = TERMOLOG.Strumenti.CostantiColori.NERO_INTERFACCIA
        StatusStrip1.BackgroundImageLayout = ImageLayout.None

        'aspetto super Tab
        TERMOLOG.Strumenti.RibbonControl.SistemaSuperTAB(Me.superTabControl1, Me.panelEx1, Me.panelEx2, Me.LabelX1, Me.LabelX2, ApplicationButton1, StatusStrip1)

        ' Uses the small refresh icon for the heat-map update button.
        btnHeatMapAggiorna.Image = My.Resources.aggiorna_16


        ' Of the seven help items listed here, only the upload item stays visible; the others are
        ' hidden, though the remote-assistance one still receives an icon, a text and, below, a
        ' tooltip.
        With Me
            btnHelp_AssistenzaRemota.Visible = False
            btnHelp_UpLoad.Visible = True
            btnHelp_VideoCORSO.Visible = False
            btnHelp_Proxy.Visible = False
            btnHelp_Cloud.Visible = False
            btnHelp_Java.Visible = False
            btnHelp_Schermata.Visible = False

            btnHelp.Image = My.Resources.help_16

            btnHelp_UpLoad.Image = My.Resources.condividi_16
            btnHelp_AssistenzaRemota.Image = My.Resources.Team_Viewer_icon

            ' Captions for the help, personal-data and recent-files commands come from localized
            ' resource strings rather than literals.
            btnHelp_UpLoad.Text = My.Resources._Invia_il_file_al_Servizio_di_
            btnHelp_AssistenzaRemota.Text = My.Resources.Affiancamento_Tecnico

            btnDati_Anagrafica.Text = My.Resources.Anagrafica

            btnRecenti_Aggiorna.Text = My.Resources.Aggiorna_l_elenco_degli_ultimi
            btnRecenti_Apri.Text = My.Resources.Apri_la_cartella_dei_progetti
            btnRecenti_Cartella.Text = My.Resources.Cambia_la_cartella_dei_progett
            btnRecenti_Elimina.Text = My.Resources.Elimina_l_elenco_degli_ultimi_

        End With

        ' Creates the rich tooltip provider that every SetSuperTooltip call below depends on. Its
        ' font, maximum width of 500 and minimum size of 200 by 50 are set right after, before any
        ' tooltip is attached.
        SuperToolTip2 = New SuperTooltip

        ' Imposto il font NUOVO
        SuperToolTip2.DefaultFont = TERMOLOG.Strumenti.Programma.fontNuovo

        ' Imposto la larghezza massima
        SuperToolTip2.MaximumWidth = 500

        ' Imposto la dimensione minima del tooltip
        SuperToolTip2.MinimumTooltipSize = New Size(200, 50)


        ' Sets the tab cursors again and extends the hand cursor to the help button and the
        ' application button, which the first group did not cover.
        TABDatiGenerali.Cursor = System.Windows.Forms.Cursors.Hand
        TabCartaSolare.Cursor = System.Windows.Forms.Cursors.Hand
        TabPannello.Cursor = System.Windows.Forms.Cursors.Hand
        TabCarico.Cursor = System.Windows.Forms.Cursors.Hand

        TabBonus.Cursor = System.Windows.Forms.Cursors.Hand
        TabCalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        btnHelp.Cursor = System.Windows.Forms.Cursors.Hand
        ApplicationButton1.Cursor = System.Windows.Forms.Cursors.Hand

        ' SuperToolTip RIBBON ------------------------------------
        Dim SuperToolTipInfo = Init_ToolTip("DATI GENERALI", "Dati generali del progetto", "")
        ' The three-string Init_ToolTip form returns a tooltip description made from a title, a
        ' body and a third text, empty here; SetSuperTooltip then binds that description to one
        ' control.
        Me.SuperToolTip2.SetSuperTooltip(TABDatiGenerali, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CARTA SOLARE", "Carta solare e ostacoli", "")
        Me.SuperToolTip2.SetSuperTooltip(TabCartaSolare, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("PANNELLI FOTOVOLTAICI", "Pannelli fotovoltaici", "")
        Me.SuperToolTip2.SetSuperTooltip(TabPannello, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CARICHI ELETTRICI", "Carichi elettrici mensili", "")
        Me.SuperToolTip2.SetSuperTooltip(TabCarico, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("BONUS FISCALI", "Verifica di accesso ai bonus fiscali, calcolo del VAN e dello scambio sul posto", "")
        Me.SuperToolTip2.SetSuperTooltip(TabBonus, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CALCOLO", "Risultati del calcolo e stampa della relazione di calcolo", "")
        Me.SuperToolTip2.SetSuperTooltip(TabCalcolo, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("AIUTO", "Comandi per l'aiuto immediato e altro", "")
        Me.SuperToolTip2.SetSuperTooltip(btnHelp, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("COMANDI", "Comandi principali del programma", "")
        Me.SuperToolTip2.SetSuperTooltip(ApplicationButton1, SuperToolTipInfo)

        ' Turns each tab's own Text and Tooltip into a rich tooltip, then clears the plain Tooltip
        ' so it is no longer set on the tab. Because the text is cleared, a second pass of this
        ' loop would build tooltips with an empty body; with zero tabs the loop does not run.
        For i = 0 To superTabControl1.Tabs.Count - 1
            SuperToolTipInfo = Init_ToolTip(superTabControl1.Tabs(i).Text, superTabControl1.Tabs(i).Tooltip, "")
            Me.SuperToolTip2.SetSuperTooltip(superTabControl1.Tabs(i), SuperToolTipInfo)
            superTabControl1.Tabs(i).Tooltip = ""
        Next



        ' SuperToolTip RIBBON ------------------------------------
        SuperToolTipInfo = Init_ToolTip("PARAMETRI", "Mostra i parametri del pannello selezionato", "")
        ' Tooltip for the icon-only link label prepared above, which has no text of its own to
        ' explain it.
        Me.SuperToolTip2.SetSuperTooltip(LinkLabel1, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("ARCHIVIO PANNELLI", "Mostra archivio dei pannelli", "")
        Me.SuperToolTip2.SetSuperTooltip(btnPannello_Modifica, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("MODIFICA BATTERIA", "Ti permette di modificare i parametri della batteria di accumulo selezionata", "")
        ' The text describes editing the selected storage battery, matching the edit icon given to
        ' this button earlier.
        Me.SuperToolTip2.SetSuperTooltip(btnArchivioBatterie, SuperToolTipInfo)


        SuperToolTipInfo = Init_ToolTip("ARCHIVIO BATTERIE", "Visualizza l'archivio delle batterie", "")
        Me.SuperToolTip2.SetSuperTooltip(btnBatteria_Modifica, SuperToolTipInfo)

        ' SuperToolTip RIBBON ------------------------------------
        SuperToolTipInfo = Init_ToolTip("CARTA SOLARE 3D", "Disegna l'edifico e la carta solare in 3D ", "")
        ' One tooltip per sun-chart view: 3D, cylindrical and circular.
        Me.SuperToolTip2.SetSuperTooltip(RadioButtonSunChart_3D, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CARTA SOLARE CILINDRICA", "Disegna la carta solare in formato cilindrico e gli ostacoli", "")
        Me.SuperToolTip2.SetSuperTooltip(RadioButtonSunChart_Cilindrica, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CARTA SOLARE CIRCOLARE", "Disegna la carta solare in formato polare e gli ostacoli", "")
        Me.SuperToolTip2.SetSuperTooltip(RadioButtonSunChart_Circolare, SuperToolTipInfo)

        ' SuperToolTip RIBBON ------------------------------------
        SuperToolTipInfo = Init_ToolTip("CAPACITÀ", "Capacità di accumulo di una singola batteria", "")
        ' Describes the battery capacity, efficiency, count and selection fields on the storage
        ' panel.
        Me.SuperToolTip2.SetSuperTooltip(txtCap, SuperToolTipInfo)

        ' SuperToolTip RIBBON ------------------------------------
        SuperToolTipInfo = Init_ToolTip("EFFICIENZA", "Efficienza dell'accumulo", "")
        Me.SuperToolTip2.SetSuperTooltip(txtEffAcc, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("NUMERO DI BATTERIE", "Numero di batterie collegate all'impianto", "")
        Me.SuperToolTip2.SetSuperTooltip(txtNumAcc, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("BATTERIA", "Batteria di accumulo collegata all'impianto", "")
        Me.SuperToolTip2.SetSuperTooltip(cmbBatteria, SuperToolTipInfo)

        ' SuperToolTip RIBBON ------------------------------------
        SuperToolTipInfo = Init_ToolTip("UNI 15459", "Parametri di calcolo per la UNI 15459", "")
        ' Tooltips for the fiscal-bonus tab; the two print buttons share the same title and text.
        Me.SuperToolTip2.SetSuperTooltip(btnBonus_15459, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("STAMPA", "Stampa la valutazione corrente", "")
        Me.SuperToolTip2.SetSuperTooltip(btnBonus_Stampa15459, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("BONUS FISCALI", "Parametri per la verifica dell'accesso ai bonus fiscali", "")
        Me.SuperToolTip2.SetSuperTooltip(btnBonus_Parametri, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("STAMPA", "Stampa la valutazione corrente", "")
        Me.SuperToolTip2.SetSuperTooltip(btnBonus_Stampa, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("COMUNITÀ ENERGETICA", "Studio di fattibilità per l'autoconsumo condominiale", "")
        Me.SuperToolTip2.SetSuperTooltip(btnBonus_StudioFattibilità, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("COMUNITÀ ENERGETICA", "Esporta il dettaglio dei calcoli per l'autoconsumo", "")
        Me.SuperToolTip2.SetSuperTooltip(btnBonus_DettagliAutoconsumo, SuperToolTipInfo)


        ' The text states that this gross footprint area is used to check the minimum panel
        ' surface to install.
        SuperToolTipInfo = Init_ToolTip("SUPERFICIE IN PIANTA", "Superficie lorda coperta in pianta dall'edificio. Serve alla verifica della superficie minima dei pannelli da installare secondo il Decreto Rinnovabili", "")
        Me.SuperToolTip2.SetSuperTooltip(txtSlordaPiantaTerreno, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CONDOMINIO", "Visualizza i dati del condominio", "")
        Me.SuperToolTip2.SetSuperTooltip(btnDati_Condominio, SuperToolTipInfo)
        ' The condominium button gets its icon here, next to its tooltip, rather than in the icon
        ' group at the top.
        Me.btnDati_Condominio.Image = My.Resources.tabellare_24

        ' The two-argument Init_ToolTip takes the control and the text directly, and its result is
        ' not kept. The text is built once from current values: an angle of 30 gives "Rotazione
        ' rispetto al Nord: 30°", and a slider at 40 gives "Grigio al 40%". This method does not
        ' refresh them later.
        Init_ToolTip(btnCartaSolare_Ruota, "Rotazione rispetto al Nord: " & istanzaPhv.angoloRispettoAlNord.ToString() & "°")
        Init_ToolTip(btnCartaSolare_IntensitàGrigio, "Grigio al " & btnCartaSolare_IntensitàGrigio.Value.ToString() & "%")

        ' Drawing-toolbar tooltips for the sun chart, using resource texts except for the
        ' building-obstruction button, whose text is a literal.
        Init_ToolTip(btnCartaSolare_Redo, My.Resources.Ripete_l_ultima_azione_annulla)

        Init_ToolTip(btnCartaSolare_Elimina, My.Resources.Elimina_gli_oggetti_selezionat)

        Init_ToolTip(btnCartaSolare_Pan, My.Resources.Permette_di_spostare_il_punto_)

        Init_ToolTip(btnCartaSolare_Seleziona, My.Resources.Clicca_il_pulsante_per_poter_s)

        Init_ToolTip(btnCartaSolare_Undo, My.Resources.Permette_di_annullare_l_ultima)

        Init_ToolTip(btnCartaSolare_Redo, My.Resources.Permette_di_ripetere_l_ultima_)

        Init_ToolTip(btncartaSolare_Stampa, My.Resources.Clicca_per_vedere_l_anteprima_)

        Init_ToolTip(btnCartaSolare_ZoomFinestra, My.Resources.Clicca_per_definire_ingrandire)

        Init_ToolTip(btnCartaSolare_ZoomTutto, My.Resources.Clicca_per_inquadrare_tutto_il)

        Init_ToolTip(btnCartaSolare_Elimina, My.Resources.Clicca_per_eliminare_gli_ogget)

        Init_ToolTip(btnCartaSolare_Proprieta, My.Resources.Clicca_per_modificare_le_propr)

        Init_ToolTip(btnCartaSolare_Nuovo, My.Resources.Elimina_tutti_gli_ostacoli_ins)

        Init_ToolTip(btncartaSolare_OstacoloPoligonale, My.Resources.disegnaPoligonale)

        Init_ToolTip(btncartaSolare_OstacoloEdificio, "Disegna una ostruzione (ad esempio un edificio")

        Init_ToolTip(btncartaSolare_OstacoloRettangolare, My.Resources.disegnaRettangolare)

        Init_ToolTip(btnCartaSolare_Circolare, My.Resources.Passa_alla_visualizzazione_circolare)

        ' The remote-assistance and upload help items get short tooltips in the same two-argument
        ' form.
        Init_ToolTip(btnHelp_AssistenzaRemota, My.Resources.Attiva_una_connessione_in_desk)

        Init_ToolTip(btnHelp_UpLoad, My.Resources.Invia_il_file_solo_se_ti_è_sta)


        ' Archive and new-item tooltips for panels and batteries; the panel texts come from
        ' resources, the battery ones are literals.
        SuperToolTipInfo = Init_ToolTip("ARCHVIO PANNELLI", My.Resources.Visualizza_l_archivio_dei_pann, "")
        Me.SuperToolTip2.SetSuperTooltip(btnPannello_ArchivioPannelli, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("NUOVO PANNELLO", My.Resources.Crea_un_nuovo_pannello_solare_, "")
        Me.SuperToolTip2.SetSuperTooltip(btnPannello_ArchivioPannelliNuovo, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("ARCHVIO BATTERIE", "Visualizza l'archivio delle batterie di accumulo", "")
        Me.SuperToolTip2.SetSuperTooltip(btnPannello_ArchivioBatterie, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("NUOVA BATTERIA", "Crea una nuova batteria di accumulo", "")
        Me.SuperToolTip2.SetSuperTooltip(btnPannello_ArchivioBatterieNuova, SuperToolTipInfo)

        'FAbbisogniElettrici
        SuperToolTipInfo = Init_ToolTip("FABBISOGNI ELETTRICI", My.Resources.Calcola_il_fabbisogno_elettric, "")
        ' Tooltips for the electrical-demand tools start here; the wizard button is assigned a
        ' tooltip again further down.
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_Wizard, SuperToolTipInfo)

        ' Uses the resource caption given to this button above as the tooltip title, so both show
        ' the same word.
        SuperToolTipInfo = Init_ToolTip(My.Resources.Anagrafica, My.Resources.Accedi_all_archivio_anagrafico, "")
        Me.SuperToolTip2.SetSuperTooltip(btnDati_Anagrafica, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("COMUNE", My.Resources.Visualizza_i_dati_climatici_de, "")
        Me.SuperToolTip2.SetSuperTooltip(btnDati_Comune, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("PROCEDURA GUIDATA", "Procedura guidata per la definzione rapida di un impianto fotovoltaico", "")
        Me.SuperToolTip2.SetSuperTooltip(btnDati_Wizard, SuperToolTipInfo)

        ' Tooltips for the calculation, report, top file commands and recent-files commands
        ' follow.
        SuperToolTipInfo = Init_ToolTip("CALCOLA", My.Resources.Avvia_il_calcolo_dell_impianto, "")
        Me.SuperToolTip2.SetSuperTooltip(btnCalcolo_Calcola, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("RELAZIONE", My.Resources.Crea_una_relazione_di_calcolo, "")
        Me.SuperToolTip2.SetSuperTooltip(btnCalcolo_Relazione, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("NUOVO", My.Resources.Nuovo_pannello, "")
        Me.SuperToolTip2.SetSuperTooltip(btnTop_Nuovo, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CALCOLA", My.Resources.Calcola_l_impianto_a_pannelli_, "")
        Me.SuperToolTip2.SetSuperTooltip(btnTop_calcola, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CARICA", My.Resources.Apri_un_impianto_a_pannelli_da, "")
        Me.SuperToolTip2.SetSuperTooltip(btnTop_Apri, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("SALVA", My.Resources.Salva_l_impianto_a_pannelli_co, "")
        Me.SuperToolTip2.SetSuperTooltip(btnTop_Salva, SuperToolTipInfo)


        SuperToolTipInfo = Init_ToolTip("AGGIORNA", My.Resources.Aggiorna_l_elenco_degli_ultimi, "")
        Me.SuperToolTip2.SetSuperTooltip(btnRecenti_Aggiorna, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("APRI", My.Resources.Apri_la_cartella_dei_progetti, "")
        Me.SuperToolTip2.SetSuperTooltip(btnRecenti_Apri, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("SCEGLI", My.Resources.Cambia_la_cartella_dei_progett, "")
        Me.SuperToolTip2.SetSuperTooltip(btnRecenti_Cartella, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("ELIMINA", My.Resources.Elimina_l_elenco_degli_ultimi_, "")
        Me.SuperToolTip2.SetSuperTooltip(btnRecenti_Elimina, SuperToolTipInfo)

        ' Each electrical-demand command gets a tooltip; the text of the New button says it clears
        ' all existing demands.
        SuperToolTipInfo = Init_ToolTip("APPARECCHIO", "Aggiunge un consumo dovuto alla presenza di un apparecchio utilizzatore", "")
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_Apparecchio, SuperToolTipInfo)


        SuperToolTipInfo = Init_ToolTip("BOLLETTE", "Acquisisce e registra le bollette del consumo di elettricità per poi usarle come fabbisogno per il calcolo del pannello fotovoltaico", "")
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_Bollette, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("CONVERTI", "Converte i fabbisogni elettrici in carichi analitici con scheduling", "")
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_Converti, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("DUPLICA", "Duplica il fabbisogno selezionato", "")
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_Duplica, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("ELIMINA", "Elimina il fabbisogno elettrico selezionato", "")
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_Elimina, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("NUOVO", "Cancella tutti i fabbisogni elettrici presenti", "")
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_New, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("AGGIUNGI FABBISOGNO", "Aggiunge al mese selezionato un nuovo carico elettrico", "")
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_NuovoDiretto, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("PROCEDURA GUIDATA", "Procedura guidata", "")
        Me.SuperToolTip2.SetSuperTooltip(btnFAbbisogniElettrici_Wizard, SuperToolTipInfo)

        ' From here, several photovoltaic parameter fields pass a third resource text to
        ' Init_ToolTip, which is empty in the calls above.
        SuperToolTipInfo = Init_ToolTip(My.Resources.TIPO_DI_PANNELLO_FOTOVOLTAICO, My.Resources.Seleziona_dall_elenco_una_tipo, "")
        Me.SuperToolTip2.SetSuperTooltip(cmbCollettore, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("PANNELLI", "Elenco dei pannelli fotovoltaici che fanno parte dell'impianto", "")
        Me.SuperToolTip2.SetSuperTooltip(gridPannelli, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("FILE", "Numero di file dell'impianto fotovoltaico", "")
        Me.SuperToolTip2.SetSuperTooltip(cmbNumFile, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip(My.Resources.CALCOLO_AUTOMATICO_DELL_AREA, My.Resources.Seleziona_questa_casella_per_c, My.Resources.N_B_Non_selezionare_la_casella)
        Me.SuperToolTip2.SetSuperTooltip(cmbAreaPannello, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip(My.Resources.EFFICIENZA_PANNELLO, My.Resources.Seleziona_questa_casella_se_vu, "")
        Me.SuperToolTip2.SetSuperTooltip(cmbEfficienza, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("FATTORE DI POTENZA DI PICCO", My.Resources.E_il_fattore_di_potenza_di_pic, "")
        Me.SuperToolTip2.SetSuperTooltip(txtEffPannello, SuperToolTipInfo)

        ' Builds the upper-case title at runtime with ToUpper, matching the other capitalised
        ' titles.
        SuperToolTipInfo = Init_ToolTip("Potenza elettrica degli ausiliari".ToUpper, "Potenza elettrica degli ausiliari dell’impianto solare fotovoltaico, quali ad esempio i sistemi di inseguimento del sole o inverter", "")
        Me.SuperToolTip2.SetSuperTooltip(txtPotenzaAux, SuperToolTipInfo)


        ' Temperature coefficient, inverter efficiency and NOCT tooltips each pass an extra
        ' resource note as the third argument.
        SuperToolTipInfo = Init_ToolTip(My.Resources.COEFFICIENTE_LINEARE_DI_VARIAZ, My.Resources.Tiene_conto_della_variazione_d, My.Resources.Generalmente_intorno_a_0_4_o_0)
        Me.SuperToolTip2.SetSuperTooltip(txtVarEffTemp, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip(My.Resources.EFFICIENZA_DELL_INVERTER, My.Resources.Valore_di_rendimento_in_percen, My.Resources.Generalmente_superiore_al_90)
        Me.SuperToolTip2.SetSuperTooltip(txtEffInverter, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip(My.Resources.NOCT, My.Resources.Normal_Operating_Cell_Temperat, My.Resources.Generalmente_varia_tra_i_42_e_)
        Me.SuperToolTip2.SetSuperTooltip(txtNOCT, SuperToolTipInfo)

        ' The body tells the user to type 0 when no other losses are present, so an empty field is
        ' not what the text asks for.
        SuperToolTipInfo = Init_ToolTip("ALTRE PERDITE", "Altre perdite dovute agli elementi presenti nel circuito elettrico. Se non presenti digita il valore 0", "")
        Me.SuperToolTip2.SetSuperTooltip(txtAltrePerdite, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip(My.Resources.GRADO_DI_VENTILAZIONE, My.Resources.Seleziona_dall_elenco_il_grado, My.Resources.Il_valore_di_fpv_tiene_conto_d)
        Me.SuperToolTip2.SetSuperTooltip(cmbGradoVentilazione, SuperToolTipInfo)


        ' Reflectance field and the button that changes ground reflectance get separate tooltips.
        SuperToolTipInfo = Init_ToolTip(My.Resources.RIFLETTANZA_DELL_AMBIENTE, My.Resources.Rappresenta_il_grado_di_riflet, My.Resources.Il_valore_standard_è_0_2)
        Me.SuperToolTip2.SetSuperTooltip(txtRifle, SuperToolTipInfo)

        SuperToolTipInfo = Init_ToolTip("RIFLETTANZA", "Cambia riflettanza del terreno circostante", "")
        Me.SuperToolTip2.SetSuperTooltip(cmdRiflettanza, SuperToolTipInfo)


        ' The manual-calculation and storage panels start hidden when the form is prepared.
        Me.PanelCalcoloNONAutomatico.Visible = False
        Me.PanelAccumulo.Visible = False

        ' The numbers after each text box follow the same pattern: a type's MaxValue first and 0
        ' last. txtVarEffTemp alone takes Double.MinValue last and txtEffAcc alone takes 100
        ' first, so those two differ from the rest only there.
        InitNumericTextbox(txtRifle, Single.MaxValue, 2, 0)
        InitNumericTextbox(txtEffPannello, Double.MaxValue, 3, 0)
        InitNumericTextbox(txtPotenzaAux, Double.MaxValue, 1, 0)
        InitNumericTextbox(txtVarEffTemp, Double.MaxValue, 2, Double.MinValue)
        InitNumericTextbox(txtEffInverter, Double.MaxValue, 2, 0)
        InitNumericTextbox(txtNOCT, Double.MaxValue, 2, 0)
        InitNumericTextbox(txtAltrePerdite, Single.MaxValue, 2, 0)
        InitNumericTextbox(txtSlordaPiantaTerreno, Double.MaxValue, 1, 0)

        InitNumericTextbox(txtEffAcc, 100, 1, 0)
        ' Runs after the numeric fields are set and before the external-launch branch, so that
        ' branch's size and visibility changes come after it.
        initForm_Metro()

        ' When the form is opened from another part of the program, it becomes a fixed-size
        ' centred window with its own confirm/cancel panel instead of the full file commands.
        If (AvviatoDaEsterno) Then


            ' The window is restored to Normal first; while maximised, a new Size and Location
            ' would not show.
            Me.WindowState = FormWindowState.Normal
            ' Picks the size from the working-area width: 1366 gives 1200 by 780, while 1024,
            ' below the 1200 threshold, gives 1000 by 700.
            If Screen.PrimaryScreen.WorkingArea.Width >= 1200 Then
                Me.Size = New System.Drawing.Size(1200, 780)
            Else
                Me.Size = New System.Drawing.Size(1000, 700)
            End If


            ' Centres the form by halving the working area and the form size. With 1920 by 1040
            ' and a 1200 by 780 form, X is 960 − 600 = 360 and Y is 520 − 390 = 130. CInt rounds
            ' halves to even, so 82.5 becomes 82.
            Me.Location = New System.Drawing.Point(CInt((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)), CInt((Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2)))


            ' Shows the OK/Cancel panel used only in this mode, with a sunken 3D border to set it
            ' apart.
            Me.PanelOKAnnulla_ChiamatoDaFuori.Visible = True

            Me.PanelOKAnnulla_ChiamatoDaFuori.BorderStyle = BorderStyle.Fixed3D


            ' Tooltips for the three external-mode buttons: cancel and return, save changes, and
            ' export to a new project file.
            Init_ToolTip(btnAnnullaDaFuori, "Annulla le modifiche in corso e torna al tuo progetto")
            Init_ToolTip(btnOkDaFuori, "Salva le modifiche in corso")
            Init_ToolTip(btnEsportaDaFuori, "Crea un nuovo file con il progetto dell’impianto fotovoltaico. Su questo nuovo file potrai impostare anche l’analisi della comunità energetica")

            ' Hides the status strip, the application menu and the Open and New buttons, so in
            ' this mode a project can't be opened or created from here.
            StatusStrip1.Visible = False
            Me.ApplicationButton1.Visible = False
            btnTop_Apri.Visible = False
            btnTop_Nuovo.Visible = False
        End If

        ' The gross-area panel is shown in both launch modes, after the external-mode branch.
        Me.PanelSlorda.Visible = True


        ' Runs the icon setup only after everything above is in place.
        InitForm_Icone()

        ' Refreshes the recent-documents and recent-places panels with True and the ".slry"
        ' extension, as the final step of the form setup.
        TERMOLOG.Archivi.ctrUltimiFiles.Aggiorna2(Me.recentDocsItemPane, Me.recentPlacesItemsPanel, True, ".slry")

    End Sub

#End Region


End Class
End Namespace
