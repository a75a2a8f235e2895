Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Ribbon

Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    ' Colori
    Private pColorePannelli As Color = Color.FromArgb(219, 219, 219)
    Private pColorePannelli2 As Color = Color.FromArgb(245, 245, 245)
    Private pColoreToolbar As Color = Color.FromArgb(92, 163, 30)
    Public ColoreCentraleNuova As Color = Color.Green
    Public ColoreCentraleVecchia As Color = Color.SaddleBrown
    Public ColoreSerramentoConSchermatura As Color = Color.FromArgb(0, 0, 0)
    Public ColoreSerramentoSenzaSchermatura As Color = Color.FromArgb(0, 0, 0)
    Public ColoreStrutturaConCappotto As Color = Color.FromArgb(128, 128, 0, 0)
    Public ColoreStrutturaNonIsolata As Color = Color.FromArgb(128, 224, 228, 232)
    Public ColoreStrutturaVentilata As Color = Color.FromArgb(128, 0, 0, 128)

    Public Sub New()
        InitializeComponent()

        ' Inizializzazioni addizionali
        initForm()
    End Sub

    Private Sub initForm()
    On Error Resume Next

        ' finchè non divento professional
        buttonStampaDNSH.Visible = True

        ImpostaColori2(Nothing)

        ' Ultimo utente
        Dim FREGIO As String = System.IO.Path.Combine(Programma.Folder_INI, "sostenibilita.txt")
        If System.IO.File.Exists(FREGIO) Then
            Dim Linee As String = System.IO.File.ReadAllText(FREGIO)
            If Linee.Contains(";") Then
                Utente = Linee.Split(";"c)(0)
                If System.IO.File.Exists(Linee.Split(";"c)(1)) Then
                    Utente_Immagine = Linee.Split(";"c)(1)
                End If
            End If
        End If

        ' Toolbar: colori
        PanelToolbar1.BackColor = pColoreToolbar

        ' Pannelli: colori
        PanelRightControlli.BackColor = pColorePannelli
        PanelRightControlli_Top.BackColor = pColorePannelli

        ' Splitter
        SplitContainerMain.IsSplitterFixed = True

        ' Svuoto gli oggetti del disegno
        Ig1.init_Sostenibilita()

        ctrProgetto = New ctrDatiGenerali
        ctrProgetto.Dock = System.Windows.Forms.DockStyle.Fill
        ctrProgetto.BackColor = pColorePannelli2
        PanelRightControlli.Controls.Add(ctrProgetto)
        ctrProgetto.BringToFront()

        ' Crea l'archivio delle strutture
        clStrutture.CreaArchivio()
        clStruttureS.CreaArchivio()

        ' Pannelli
        cmbPannello.BeginUpdate()
        cmbPannello.Items.Clear()
        cmbPannello.Items.AddRange(New String() {"PROGETTO", "DATI GENERALI", "DATI CALCOLO", "PDC GEOTERMICA", "LOCALE", "PARETE", "FINESTRA", "COPERTURA", "PAVIMENTO", "TETTO", "CENTRALE", "EDIFICIO", "LIVELLI", "LAYERS", "CALCOLO", "SOLARE TERMICO", "SOLARE FOTOVOLTAICO", "COLONNINA", "ILLUMINAZIONE", "AIUTO", "COMMENTO", "IMMAGINE"})
        cmbPannello.SelectedIndex = 0
        cmbPannello.EndUpdate()

        ' Status Bar in "chiusura finestra"
        ctrStatusBar = New Syncfusion.Windows.Forms.Tools.StatusBarAdv
        ctrStatusBar.CreateControl()
        ctrStatusBar.Dock = DockStyle.Bottom

        Dim BtStatus As New Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
        BtStatus.Border3DStyle = Border3DStyle.Flat
        BtStatus.BorderStyle = BorderStyle.None
        BtStatus.Text = "Sostenibilità: disegna il tuo edificio con il cad"
        BtStatus.ForeColor = Color.White
        BtStatus.Dock = DockStyle.Fill
        BtStatus.Font = Programma.fontNuovo
        ctrStatusBar.Controls.Add(BtStatus)
        ctrStatusBar.BackColor = Color.FromArgb(64, 64, 64)
        ctrStatusBar.BorderColor = Color.FromArgb(64, 64, 64)
        ctrStatusBar.Height = 30
        ctrStatusBar.Border3DStyle = Border3DStyle.Flat
        ctrStatusBar.BorderStyle = BorderStyle.None

        Controls.Add(ctrStatusBar)
        ctrStatusBar.SendToBack()

        ctrStatusBar.Visible = False

        ' Spessore della cornice
        Style.Border.Width = 1.0F


        ' Tooltips
        Tooltip_CreaSuper(btnToolbarApri, "APRI", "Carica un progetto di sostenibilità esistente", Nothing)
        Tooltip_CreaSuper(btnToolbarNuovo, "NUOVO", "Inizia un nuovo progetto di sostenibilità", Nothing)
        Tooltip_CreaSuper(btnToolbarSave, "SALVA", "Salva il progetto di sostenibilità corrente", Nothing)
        Tooltip_CreaSuper(btnToolbarDocFoto, "RELAZIONE", "Crea la relazione del progetto di sostenibilità", Nothing)
        Tooltip_CreaSuper(btnToolbar_File, "FILE", "Comandi per i file", Nothing)
        Tooltip_CreaSuper(btnPannello_Calcola, "CALCOLO", "Calcola la sostenibilità del tuo progetto", Nothing)
        Tooltip_CreaSuper(btnPannello_Dettagli, "DETTAGLI", "Mostra i dettagli della struttura selezionata", Nothing)
        Tooltip_CreaSuper(btnPannello_Disegno, "DISEGNO", "Mostra gli oggetti del disegno", Nothing)
        Tooltip_CreaSuper(btnPannello_Edificio, "EDIFICIO", "Mostra i dati dell'edificio", Nothing)
        Tooltip_CreaSuper(btnPannello_Layers, "LAYERS", "Mostra i layers del disegno", Nothing)
        Tooltip_CreaSuper(btnPannello_Livelli, "LIVELLI", "Mostra i livelli del disegno", Nothing)
        Tooltip_CreaSuper(btnPannello_Progetto, "PROGETTO", "Mostra i dati del progetto", Nothing)
        Tooltip_CreaSuper(btnPannello_Chiudi, "CHIUDI", "Chiude questo pannello", Nothing)
        Tooltip_CreaSuper(btnPannello_Help, "SUPPORTO", "Apre il pannello del supporto tecnico", Nothing)
        Tooltip_CreaSuper(btnDisegna_Undo, "ANNULLA", "Annulla l'ultimo comando", Nothing)
        Tooltip_CreaSuper(btnDisegna_Redo, "RIPETI", "Riesegue l'ultimo comando annullato", Nothing)
        Tooltip_CreaSuper(btnDisegna_Zoom, "ZOOM", "Comandi per la visualizzazione dell'edificio", Nothing)
        Tooltip_CreaSuper(btnDisegna_3D, "3D", "Visualizza l'edificio in 3D", Nothing)
        Tooltip_CreaSuper(btnDisegna_2D, "2D", "Visualizza l'edificio in 2D", Nothing)
        Tooltip_CreaSuper(btnDisegna_ScattaFoto, "FOTO", "Cattura una immagine dello schermo per aggiungerla alla relazione di calcolo", Nothing)
        Tooltip_CreaSuper(btnDisegna_Grafica, "GRAFICA", "Cambia rapidamente stili e colori delle strutture selezionate", Nothing)
        Tooltip_CreaSuper(btnDisegna_Snap, "SNAP", "Aiuti al disegno", Nothing)
        Tooltip_CreaSuper(btnDisegna_ArchvioStrutture, "STRUTTURE", "Modifica le strutture che puoi disegnare", Nothing)
        Tooltip_CreaSuper(btnDisegna_Sfondo, "SFONDO", "Clicca per aggiungere o sostituire il disegno di sfondo. Puoi anche trascinare qui il file dello sfondo (dxf, dwg, bmp...)", Nothing)
        Tooltip_CreaSuper(btnDisegna_Elemento, "DISEGNA", "Pannello degli elementi di disegno", Nothing)
        Tooltip_CreaSuper(btnDisegna_Isolamento, "DISEGNA ISOLAMENTO", "Aggiunge isolamento agli elementi selezionati", Nothing)
        Tooltip_CreaSuper(btnDisegna_Schermature, "DISEGNA SCHERMATURA", "Aggiunge la schermatura solare agli elementi selezionati", Nothing)
        Tooltip_CreaSuper(btnDisegna_Commento, "DISEGNA COMMENTO", "Disegna un commento", Nothing)
        Tooltip_CreaSuper(btnDisegna_Locale, "DISEGNA LOCALE", "Identifica un locale", Nothing)
        Tooltip_CreaSuper(btnDisegna_Parete, "DISEGNA PARETE", "Disegna una nuova parete", Nothing)
        Tooltip_CreaSuper(btnDisegna_Finestra, "DISEGNA FINESTRA", "Disegna una nuova finestra", Nothing)
        Tooltip_CreaSuper(btnDisegna_Pavimento, "DISEGNA PAVIMENTO", "Disegna un n uovo pavimento", Nothing)
        Tooltip_CreaSuper(btnDisegna_Soffitto, "DISEGNA SOFFITTO", "Disegna un nuovo soffitto", Nothing)
        Tooltip_CreaSuper(btnDisegna_TettoVerde, "DISEGNA TETTO VERDE", "Disegna un nuovo tetto giardino o tetto verde", Nothing)
        Tooltip_CreaSuper(btnDisegna_Copertura, "DISEGNA COPERTURA", "Disegna una nuova copertura", Nothing)
        Tooltip_CreaSuper(btnDisegna_CampoGeotermico, "DISEGNA GEOTERMICO", "Disegna un nuovo campo geotermico", Nothing)
        Tooltip_CreaSuper(btnDisegna_Albero, "DISEGNA ALBERO", "Disegna un albero", Nothing)
        Tooltip_CreaSuper(btnDisegna_AggettoH, "DISEGNA BALCONE", "Disegna un balcone o un aggetto orizzontale generico", Nothing)
        Tooltip_CreaSuper(btnDisegna_AggettoV, "DISEGNA AGGETTO VERTICALE", "Disegna un aggetto verticale generico", Nothing)
        Tooltip_CreaSuper(btnDisegna_Ostacolo, "DISEGNA EDIFICIO", "Disegna un ostacolo, ad esempio un edificio", Nothing)
        Tooltip_CreaSuper(btnDisegna_Centrale, "DISEGNA CENTRALE", "Disegna una centrale o generatore di calore", Nothing)
        Tooltip_CreaSuper(btnDisegna_PHV, "DISEGNA PANNELLO FOTOVOLTAICO", "Disegna un pannello fotovoltaico", Nothing)
        Tooltip_CreaSuper(btnDisegna_SolareTermico, "DISEGNA PANNELLO TERMICO", "Disegna un pannello solare termico", Nothing)

        ' Font diversi
        btnDisegna_Sfondo.Font = Programma.fontNuovo
        btnDisegna_TettoVerde.Visible = False

        btnDisegna_Isolamento_Riflettente.Visible = False

        ' Autonascondi pannello destro
        cmbPannello.Visible = False
        SplitContainerMain.Panel2Collapsed = True
        btnPannello_Chiudi.SymbolColor = btnPannello_Chiudi.Parent.BackColor

        ' Default strutture
        Toolbar_PredisponiStruttura("pareti", clProprietaProgetto.E_TIPO_STRUTTURA.PARETE)

    End Sub

    Private Sub initStrutture()
        ' Inizializza le strutture in ClGlobal.prog.IstanzaProprieta.gb_Strutture

        ' Inizializzazione
        ClGlobal.prog.IstanzaProprieta.gb_Strutture = New clProprietaProgetto.STRUTTURA_STRUTTURE(0) {}
        ClGlobal.prog.IstanzaProprieta.gb_numStrutture = 0
        ClGlobal.prog.IstanzaProprieta.gb_Strutture(0) = New clProprietaProgetto.STRUTTURA_STRUTTURE()

        ' Nuove strutture di default
        initRiempiMuri()
        initRiempiFinestre()
        initRiempiPavimentiSoffittiCoperture()

    End Sub

    Private WithEvents ctrInvApertura As ctrInvolucro_Apertura
    Private WithEvents ctrInvColonnine As ctrUtilizzatore_Colonnina
    Private WithEvents ctrInvIlluminazione As ctrUtilizzatore_Illuminazione
    Private WithEvents ctrInvGeneratore As ctrGenerazione_generazione
    Private WithEvents ctrInvSolareTh As ctrGenerazione_SolareTermico
    Private WithEvents ctrInvSolareFv As ctrGenerazione_Fotovoltaico
    Private WithEvents ctrInvCommento As ctrCommento
    Private WithEvents ctrInvImmagine As ctrImmagine
    Private WithEvents ctrStatusBar As Syncfusion.Windows.Forms.Tools.StatusBarAdv
    Private WithEvents ctrPannello_Archivio As ctrPannelloComandi_ArchivioStrutture
    Private WithEvents ctrPannello_ArchivioS As ctrPannelloComandi_ArchivioStruttureS
    Private WithEvents ctrPannello_3D As ctrPannelloComandi_3D
    Private WithEvents ctrPannello_Zoom As ctrPannelloComandi_Zoom
    Private WithEvents ctrPannello_Snap As ctrPannelloComandi_Snaps
    Private WithEvents ctrPannello_SelezionaStruttura As ctrPannelloComandi_PulsanteConMenu
    Private WithEvents ctrPannello_Grafica As ctrInvolucro_Grafica
    Private WithEvents ctrRisultati As ctrRisultati
End Class
