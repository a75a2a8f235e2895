' Sets up the main contabilizzazione window and edits the shared condominium model. init_Variables
' puts the form in the last-files mode and places a new Condominio in Globale.ilCondo. init_Form
' then sets ribbon captions, tooltips, images and visibility, starts an enablement check on a
' background worker, and ends by switching every panel off before applying the current Modo.
' EliminaElemento and SpostaAppartamento change Globale.ilCondo by GUID, and EliminaElemento also
' keeps the tree control CtrAlbero1 in step. Routines that use On Error Resume Next skip any
' failing statement and continue with the next one.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Drawing
Imports Syncfusion.Drawing.ImageExt
Imports Syncfusion.Instrumentation
Imports Syncfusion.Chart
Imports System.Drawing.Imaging
Imports TERMOLOG.Contabilizzazione.LogicaRadiatore
Imports TERMOLOG.Archivi.ClassPadding
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports TERMOLOG.Archivi.Contabilizzazione.LogicaRadiatore
Imports TERMOLOG.Archivi.Scale
Imports TERMOLOG.Contabilizzazione
Imports System.Threading

Namespace TERMOLOG.Contabilizzazione
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    Public Property FolderTemp As String

    ''' <summary>
    ''' View state of the form. init_Variables sets it to E_SHOW_LASTFILES, and init_Form ends by
    ''' calling Modo_Cambia, which runs with whatever value this holds at that moment.
    ''' </summary>
    Public Property Modo() As E_MODO

    Public Property TabSelezionata As DevComponents.DotNetBar.RibbonTabItem

    Public Property Modificato As Boolean


    'Inizializza le variabili dell'applicazione
    Private Sub init_Variables()
        ' With On Error Resume Next, a failure in either step is skipped without notice, and the
        ' caller gets no sign that the new Condominio may not have been created.
        On Error Resume Next

        'Cartella di LAST FILES
        Me.Modo = E_MODO.E_SHOW_LASTFILES

        'Inizializzo un client di CONDOMINIO 
        Globale.ilCondo = New Condominio

    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread, not the UI thread, because BackgroundWorker raises DoWork that
    ''' way. TestaSuperMode gets Nothing as its only argument.
    ''' </summary>
    Private Sub BackgroundWorkerAbi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerAbi.DoWork

        Call TERMOLOG.Strumenti.Abilitazione.TestaSuperMode(Nothing)

    End Sub

    ''' <summary>
    ''' The body is empty, so the result of the enablement check and any exception that
    ''' BackgroundWorker captured in e.Error are never read here.
    ''' </summary>
    Private Sub BackgroundWorkerAbi_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerAbi.RunWorkerCompleted

    End Sub

    'Inizializza il form dell'applicazione
    Private Sub init_Form()
        ' Each step of this long setup is independent, so a missing control or resource only skips
        ' that one statement and the rest of the form still gets configured.
        On Error Resume Next

        'NASCONDE IL PULSANTE DI AGGIORNAMENTO PER DAL WEB
        Me.btnHelp_Autoupdate.Visible = False

        'Utilizzato per far partire il test per l'ABILITAZIONE
        Me.BackgroundWorkerAbi = New System.ComponentModel.BackgroundWorker
        ' BackgroundWorkerAbi has Handles clauses, so it is a WithEvents field. Assigning a new
        ' instance in the line above moves the DoWork and RunWorkerCompleted handlers to it, which
        ' makes the check run on this fresh, idle worker.
        Me.BackgroundWorkerAbi.RunWorkerAsync()

        'NASCONDE LA BARRA RIBBON CON DENTRO I PULSANTI HOME
        Me.TABHome.Visible = False

        ' ApriFile is reached through the type name, so this subscribes to a shared event, not to
        ' one control instance. Every call to init_Form adds one more subscription to
        ' CtrHome1_ApriFile.
        AddHandler TERMOLOG.Archivi.ctrUltimiFiles.ApriFile, AddressOf Me.CtrHome1_ApriFile

        'Sistemo l'altezza dei gruppi del ribbon
        RibbonControl1.TabGroupHeight = 24
        Me.RibbonControl1.BackgroundImage = My.Resources.top_interfaccia_TRM
        Me.RibbonBarCondo_Strumenti.Visible = True

        'AGGIUNGE I FORMS AL SUPERTABPANEL
        TERMOLOG.Strumenti.RibbonControl.SistemaSuperTAB(Me.superTabControl1, Me.panelEx1, Me.panelEx2, Me.labelX1, Me.labelX2, Me.ApplicationButton1, Me.StatusStrip1)
        ' Runs after SistemaSuperTAB has already received panelEx1, so the recent-files panel is
        ' added to a panel that has been set up.
        Me.panelEx1.Controls.Add(TERMOLOG.Strumenti.RibbonControl.getPanelRecentPadding())

        'SISTEMA I TOOTIP
        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(Me.btnTop_Apri)

        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(Me.btnTop_New)

        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(Me.btnTop_Salva)

        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(Me.btnHome_Open)

        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(Me.btnHome_New)

        TERMOLOG.Strumenti.RibbonControl.TootipGiusto(Me.btnSuperTab_Condividi)

        TERMOLOG.Strumenti.RibbonControl.ImpostaColori(Me.superTabControl1)

        Me.ApplicationButton1.Cursor = Cursors.Hand

        Me.btnHelp_UpLoad.Image = My.Resources.condividi_16

        Me.btnHelp_AssistenzaRemota.Image = My.Resources.Team_Viewer_icon

        ' The ampersand marks the following letter as the keyboard access key and is not
        ' displayed. The same rule applies to the other captions set with & below.
        Me.btnHelp_UpLoad.Text = "&Invia il file al Servizio di Assistenza Tecnica"
        Me.btnHelp_UpLoad.Tooltip = "Invia il file solo se ti è stato richiesto dal Servizio di Assistenza Tecnica"

        Me.btnHelp_AssistenzaRemota.Text = "Affiancamento &Tecnico"
        Me.btnHelp_AssistenzaRemota.Tooltip = "Attiva una connessione in desktop remoto su richiesta del Servizio Assistenza Tecnica"

        'PERCHÉ AGGIUNGO QUALCHE PULSANTE ALLA HOME
        Me.btnHome_Videocorso.Visible = True
        ' BeginGroup makes the video-course button start a new group in its container, separating
        ' it from the buttons before it.
        Me.btnHome_Videocorso.BeginGroup = True

        ' Remote assistance, proxy, cloud and Java are hidden from the Help menu, while the video
        ' course and screenshot entries are shown.
        Me.btnHelp_AssistenzaRemota.Visible = False
        Me.btnHelp_VideoCORSO.Visible = True

        Me.btnHelp_Proxy.Visible = False
        Me.btnHelp_Cloud.Visible = False
        Me.btnHelp_Java.Visible = False
        Me.btnHelp_Schermata.Visible = True

        ' The TERMOTAB button stays visible while its own ribbon bar is hidden, and the
        ' Termoregolazione tab is made visible.
        Me.btnHome_TERMOTAB.Visible = True
        Me.RibbonBarHome_Termotab.Visible = False
        Me.TABTermoregolazione.Visible = True
        Me.btnHome_TERMOTAB.Tooltip = "Accedi all'area di TERMOTAB"

        Me.btnHome_softwarea.Tooltip = "Mostra delle informazioni rapide sulla versione e sul sistema"
        Me.btnHome_Opzioni.Tooltip = "Mostra le opzioni del programma"
        Me.btnHome_NewsSito.Tooltip = "Mostra le news del sito www.softwarehouse.example"
        Me.btnHome_License.Tooltip = "Clicca per visualizzare la licenza d'uso del programma"
        Me.btnHome_FreqAQ.Tooltip = "Visualizza le domande frequenti"

        Me.btnCondominio_Duplica.Tooltip = "Duplica l'elemento selezionato"
        Me.btnCondominio_Elimina.Tooltip = "Elimina l'elemento selezionato"
        Me.btnCondominio_Dopo.Tooltip = "Sposta in giù l'elemento selezionato"
        Me.btnCondominio_Prima.Tooltip = "Sposta in su l'elemento selezionato"
        Me.btnCondominio_Nuovo_Appartamento.Tooltip = "Aggiunge un appartamento all'edificio selezionato"
        Me.btnCondominio_Nuovo_Edificio.Tooltip = "Aggiunge un edificio al condominio"
        Me.btnCondominio_Nuovo_Locale.Tooltip = "Aggiunge un ambiente all'appartamento selezionato"
        Me.btnCondominio_Nuovo_Radiatore.Tooltip = "Aggiunge un radiatore all'ambiente selezionato"
        Me.btnCondominio_Stampa.Tooltip = "Stampa il condominio e l'elenco dei materiali"

        Me.btnCondominio_Wizard.Image = My.Resources.wizard_24
        Me.btnCondominio_Duplica.Image = My.Resources.duplica_24
        Me.btnCondominio_Elimina.Image = My.Resources.elimina_24
        Me.btnCondominio_Dopo.Image = My.Resources.dopo_16
        Me.btnCondominio_Prima.Image = My.Resources.prima_16
        Me.btnCondominio_Nuovo_Appartamento.Image = My.Resources.appartamento_24
        Me.btnCondominio_Nuovo_Edificio.Image = My.Resources.edificio_24
        Me.btnCondominio_Nuovo_Locale.Image = My.Resources.locale_24
        Me.btnCondominio_Nuovo_Radiatore.Image = My.Resources.radiatori24

        Me.btnCondominio_Stampa.Image = My.Resources.stampa_
        Me.btnCondominio_Archivio.Image = My.Resources.archivi
        Me.btnCondominio_ImportaExcel.Image = My.Resources.importa_24
        ' Unlike the other buttons, this image comes from the module helper for the
        ' Contabilizzazione module instead of a resource.
        Me.btnCondominio_ImportaTermolog.Image = TERMOLOG.Strumenti.Moduli.ImmagineModulo(TERMOLOG.Strumenti.Moduli.Modulo.Contabilizzazione, True)
        Me.btnCondominio_Aggiorna.Image = My.Resources.aggiorna_24

        Me.btnCondominio_ImportaExcel.Tooltip = "Importa un file excel compatibile"
        Me.btnCondominio_ImportaTermolog.Tooltip = "Importa un file di TERMOLOG"

        Me.btnContabilizzazione_Duplica.Tooltip = "Duplica l'elemento selezionato"
        Me.btnContabilizzazione_Elimina.Tooltip = "Elimina l'elemento selezionato"
        Me.btnContabilizzazione_Nuovo_Generatore.Tooltip = "Aggiunge un generatore"
        Me.btnContabilizzazione_Nuovo_Vettore.Tooltip = "Aggiunge un vettore"
        Me.btnContabilizzazione_EsportaXLS.Tooltip = "Esporta in formato XLS"

        Me.btnContabilizzazione_Duplica.Image = My.Resources.duplica_24
        Me.btnContabilizzazione_Elimina.Image = My.Resources.elimina_24
        Me.btnContabilizzazione_EsportaXLS.Image = My.Resources.xls_24

        Me.btnContabilizzazione_Nuovo_Generatore.Image = My.Resources.generatori_24
        Me.btnContabilizzazione_Nuovo_Vettore.Image = My.Resources.combustibili
        Me.btnContabilizzazione_Stampa.Image = My.Resources.stampa_

        Me.btnStagioni_Duplica.Tooltip = "Duplica la stagione selezionata"
        Me.btnStagioni_Elimina.Tooltip = "Elimina la stagione selezionata"
        Me.btnStagioni_Nuova.Tooltip = "Aggiunge una stagione di riscaldamento"
        Me.btnStagioni_Esporta.Tooltip = "Esporta il documento corrente"
        Me.btnStagioni_Stampa.Tooltip = "Stampa il documento corrente"
        Me.btnStagioni_Bolletta.Tooltip = "Stampa le bollette"
        Me.btnStagioni_Aggiorna.Tooltip = "Aggiorna i radiatori della stagione selezionata"

        Me.btnStagioni_Duplica.Image = My.Resources.duplica_24
        Me.btnStagioni_Elimina.Image = My.Resources.elimina_24
        Me.btnStagioni_Nuova.Image = My.Resources.nuovo_24
        Me.btnStagioni_Esporta.Image = My.Resources.xls_24
        Me.btnStagioni_Stampa.Image = My.Resources.stampa_
        Me.btnStagioni_Bolletta.Image = My.Resources.stampa_bollette_24
        Me.btnStagioni_Aggiorna.Image = My.Resources.aggiorna_24

        Me.btnTermoReg_DistH_Nuova.Tooltip = "Aggiunge una distribuzione orizzontale"
        Me.btnTermoReg_Colonne_Nuova.Tooltip = "Aggiunge una colonna verticale"
        Me.btnTermoReg_Duplica.Tooltip = "Duplica l'elemento selezionato"
        Me.btnTermoReg_Elimina.Tooltip = "Elimina l'elemento selezionato"
        Me.btnTermoReg_Terminali_Nuova.Tooltip = "Aggiunge un terminale di piano"
        Me.btnTermoReg_Su.Tooltip = "Sposta in su l'elemento selezionato"
        Me.btnTermoReg_giu.Tooltip = "Sposta in giù l'elemento selezionato"
        Me.btnTermoReg_Stampa.Tooltip = "Stampa i calcoli effettuati"
        Me.btnTermoReg_EsportaXLS.Tooltip = "Esporta in formato XLS i risultati del calcolo"
        Me.btnTermoReg_Calcola.Tooltip = "Calcola le pre-regolazione delle valvole e il circuito idraulico"

        Me.btnTermoReg_DistH_Nuova.Image = My.Resources.nuovoDistribuzione_24
        Me.btnTermoReg_Colonne_Nuova.Image = My.Resources.nuovoColonna_24
        Me.btnTermoReg_Duplica.Image = My.Resources.duplica_24
        Me.btnTermoReg_Elimina.Image = My.Resources.elimina_24
        Me.btnTermoReg_Terminali_Nuova.Image = My.Resources.nuovoTerminale_24
        Me.btnTermoReg_Su.Image = My.Resources.prima_16
        Me.btnTermoReg_giu.Image = My.Resources.dopo_16
        Me.btnTermoReg_Stampa.Image = My.Resources.stampa_
        Me.btnTermoReg_EsportaXLS.Image = My.Resources.xls_24
        Me.btnTermoReg_Calcola.Image = My.Resources.calcola_24

        Me.btnRecenti_Aggiorna.Image = My.Resources.RefreshArrow_Green_16x16_72
        Me.btnRecenti_Apri.Image = My.Resources.modifica_16
        Me.btnRecenti_Cartella.Image = My.Resources.FolderOpen_16x16_72
        Me.btnRecenti_Elimina.Image = My.Resources.elimina_16

        Me.btnRecenti_Aggiorna.Text = "Aggiorna l'elenco degli ultimi files"
        Me.btnRecenti_Apri.Text = "Apri la cartella dei progetti"
        Me.btnRecenti_Cartella.Text = "Cambia la cartella dei  progetti"
        Me.btnRecenti_Elimina.Text = "Elimina l'elenco degli ultimi files"

        Me.btnRecenti_Aggiorna.Tooltip = "Aggiorna l'elenco degli ultimi files"
        Me.btnRecenti_Apri.Tooltip = "Apre la cartella dei progetti"
        Me.btnRecenti_Cartella.Tooltip = "Cambia la cartella dei progetti"
        Me.btnRecenti_Elimina.Tooltip = "Elimina l'elenco degli ultimi files"

        Me.btnSuperTab_daEpiX.Tooltip = "Importa da TERMOLOG EpiX"
        Me.btnSuperTab_XLS.Tooltip = "Importa da file Excel compatibile"

        btn_New_Diagnosi.Text = "Nuova &diagnosi energetica"
        btn_New_Libretto.Text = "Nuovo &libretto"
        btn_New_Certifica.Text = "Nuova &certificazione energetica"
        btn_New_Legge10.Text = "Nuova &legge 10"
        btn_New_Solare_F.Text = "Nuovo impianto solare &fotovoltaico"
        btn_New_SolareT.Text = "Nuovo impianto &solare termico"
        btn_New_Impianto.Text = "Nuovo &impianto di riscaldamento"
        btn_New_TURBO.Text = "Nuovo &ponte termico"
        btn_New_Contabilizzazione.Text = "Nuova contabilizzazione UNI 10200:2013"

        ' The Diagnosi entry depends on the cached enablement check, while Libretto is disabled
        ' without any condition.
        btn_New_Diagnosi.Enabled = TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoDiagnosi(True)

        btn_New_Libretto.Enabled = False

        'IMPOSTO IMMAGINI SULLA RIBBON BAR
        Me.btnTop_New.Image = My.Resources.bar_nuovo_16
        Me.btnTop_Apri.Image = My.Resources.bar_apri_16
        Me.btnTop_Salva.Image = My.Resources.bar_salva_16

        ' These three assignments replace the images set for Nuovo_Locale, Nuovo_Radiatore and
        ' Nuovo_Edificio further up, because the last assignment wins. For example, Nuovo_Edificio
        ' ends with nuova_unita_24, not edificio_24.
        Me.btnCondominio_Nuovo_Locale.Image = My.Resources.nuovo_locale_24
        Me.btnCondominio_Nuovo_Radiatore.Image = My.Resources.RADIATORE_
        Me.btnCondominio_Nuovo_Edificio.Image = My.Resources.nuova_unita_24

        'INIZIALIZZA IN CASCATA TUTTE LE RIBBON BAR IN CUI MI TROVO                
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Nuovo)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Licenza)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Supporto)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarHome_Termotab)

        ' Each ribbon bar is passed to init_Form_SistemaRibbonBar one at a time, so a bar added to
        ' the form gets that setup only if it is also listed here.
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCondo_Nuovo)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCondo_Modifica)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCondo_Strumenti)

        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarContabilizzazione_Nuovo)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarContabilizzazione_Modifica)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarContabilizzazione_Salva)

        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCondo_Last)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarContabilizzazione_Last)

        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStagioni_Modifica)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStagioni_Nuovo)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStagioni_Strumenti)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarStagioni_Last)

        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarTermoreg_Nuovo)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarTermoreg_Last)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarTermoreg_Modifica)
        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(Me.RibbonBarTermoreg_Strumenti)

        'TUTTI I GRUPPI SPENTI
        SpegniTuttiIPannelli()

        ' Caption and mode are applied after SpegniTuttiIPannelli, so Modo_Cambia starts from a
        ' ribbon in which every group has been switched off.
        Modo_AggiornaCaption()

        Modo_Cambia()


    End Sub

    'Elimina l'elemento selezionato nell'albero
    Private Sub EliminaElemento()

        ' Without an error handler, an error inside the model removal or the node removal would
        ' not stop the steps that follow it.
        On Error Resume Next

        ' An empty GUID means nothing is selected in the tree, so the user is asked to select
        ' something and no removal happens.
        Dim Id As String = CtrAlbero1.GetGUIDElementoSelezionato
        If Id = "" Then
            MsgBox("Seleziona l'elemento da eliminare", vbInformation, cTxtAttenzione)
            Return
        End If

        ' Only the two confirmed branches fall through to the removal after End Select; every
        ' other case ends with Return. For example, a TERMOREG_CALCOLO node returns silently, and
        ' a level not listed gets the "non è eliminabile" message.
        Select Case CtrAlbero1.GetTipoElementoSelezionato()
            Case ctrAlbero.E_LIVELLO.NULLO
                MsgBox("Seleziona l'elemento da eliminare", vbInformation, cTxtAttenzione)
                Return

            ' Condominium, building, apartment, room, radiator, season, generator and carrier
            ' nodes are removed only after the user answers Yes, and answering No leaves both
            ' model and tree untouched.
            Case ctrAlbero.E_LIVELLO.AMBIENTE, ctrAlbero.E_LIVELLO.APPARTAMENTO, ctrAlbero.E_LIVELLO.CONDOMINIO, ctrAlbero.E_LIVELLO.EDIFICIO, ctrAlbero.E_LIVELLO.RADIATORE, ctrAlbero.E_LIVELLO.STAGIONE, ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERATORE, ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_VETTORE
                If MsgBox("Vuoi rimuovere l'elemento [" & CtrAlbero1.GetNomeSelezione & "]?", vbQuestion + vbYesNo, cTxtAttenzione) = vbNo Then Return

            ' Thermoregulation distribution, column and floor nodes use the same confirmation.
            ' After removal they also go through the terminal renumbering further down when the
            ' tree is in TERMOREGOLAZIONE mode.
            Case ctrAlbero.E_LIVELLO.TERMOREG_DISTRIBUZIONE, ctrAlbero.E_LIVELLO.TERMOREG_COLONNA, ctrAlbero.E_LIVELLO.TERMOREG_PIANO
                If MsgBox("Vuoi rimuovere l'elemento [" & CtrAlbero1.GetNomeSelezione & "]?", vbQuestion + vbYesNo, cTxtAttenzione) = vbNo Then Return

            ' The calculation node returns without any message, unlike the Case Else branch.
            Case ctrAlbero.E_LIVELLO.TERMOREG_CALCOLO

                Return

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_MILLESIMI, ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_CONTABILIZZAZIONE, ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_SERVIZI
                'GLI SOTTOELEMENTI DI CONTABILIZZAZIONE NON SI POSSONO ELIMINARE
                Return

            Case ctrAlbero.E_LIVELLO.STAGIONE_VETTORI, ctrAlbero.E_LIVELLO.STAGIONE_GENERATORI, ctrAlbero.E_LIVELLO.STAGIONE_CONTABILIZZAZIONE
                'GLI SOTTOELEMENTI DELLA STAGIONE NON SI POSSONO ELIMINARE
                Return

            ' This branch covers any level not listed above, including NULLO-like values added to
            ' E_LIVELLO later. It shows a message instead of removing anything.
            Case Else
                MsgBox("Questo elemento non è eliminabile", vbInformation, cTxtAttenzione)
                Return
        End Select

        'ELIMINO L'ELEMENTO 
        Call Globale.ilCondo.RemoveElementoByGUID(Id)

        'ELIMINO IL NODO DELL'ALBERO
        Call CtrAlbero1.RemoveNodoSelezionato()

        'RINUMERO I TERMINALI
        If CtrAlbero1.Modo = ctrAlbero.E_MODO.TERMOREGOLAZIONE Then
            ' Renumbering runs only in TERMOREGOLAZIONE mode, after the node has left the tree, so
            ' the remaining terminals get their numbers from the tree without the deleted one. In
            ' other modes the numbers stay as they were.
            CtrAlbero1.RinumeraTerminali()
        End If

    End Sub

    'Sposta l'appartamento selezionato
    Private Sub SpostaAppartamento(guidApp As String, guidNuovoEdi As String)

        ' The Nothing check below depends on this handler. If either GUID is not found or has the
        ' wrong type, the failing Dim assignment is skipped and its variable keeps its default
        ' value of Nothing.
        On Error Resume Next

        'clono l'appartamento da spostare
        Dim ilApp As Appartamento = CType(Globale.ilCondo.GetElementoByGUID(guidApp), Appartamento).Clone
        ' The assignment uses an implicit conversion to Edificio. If the GUID points to another
        ' kind of element, the conversion fails and is skipped, so ilEdiNew stays Nothing and the
        ' method returns without removing the apartment. The clone is added only when
        ' RemoveElementoByGUID returns True, so the apartment cannot end up in both buildings.
        Dim ilEdiNew As Edificio = Globale.ilCondo.GetElementoByGUID(guidNuovoEdi)

        'ESCE SE UNO DEI DUE OGGETTI NON ESISTE
        If ilApp Is Nothing Or ilEdiNew Is Nothing Then Return

        'CANCELLO L'APPARTAMENTO DAL CONDOMINIO
        If Globale.ilCondo.RemoveElementoByGUID(guidApp) Then

            'Aggiunge l'appartamento al NUOVO EDIFICIO
            ilEdiNew.Appartamenti.Add(ilApp)

        End If

    End Sub

End Class
End Namespace
