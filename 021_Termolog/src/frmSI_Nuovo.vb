' Dialog that creates a new system record for pEdificio, or edits an existing one, for one service
' (H, W or C), and offers the Idronico, Aeraulico and Diretto types with their distribution
' options. The constructor sets up everything that depends only on the service and project. Load
' fills the autocomplete lists and the default name and code. Shown creates pSI when none was
' supplied, decides whether Aeraulico may be chosen by scanning zone ventilation data, and then
' calls Mostra to copy pSI into the controls. The type combo and the three radio tiles drive each
' other and the visibility of the Aeraulico, Polivalente and Idronico panels. OK runs Registra,
' which validates the input, writes the controls back into pSI and, for new records, appends pSI
' to the service's list on pEdificio.
Imports RensaTra
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Public Class frmSI_Nuovo

    ''' <summary>
    ''' The object being created or edited. It stays Nothing until Shown when the dialog is opened
    ''' for a new record.
    ''' </summary>
    Private pSI As cl_SistemaImpiantistico

    ''' <summary>
    ''' To edit an existing record, the caller assigns this before the dialog is shown; to create
    ''' one, the caller leaves it Nothing. After DialogResult.OK it holds the saved object in both
    ''' cases.
    ''' </summary>
    Public Property SistemaImpiantistico() As cl_SistemaImpiantistico
        Get
            Return pSI
        End Get
        Set(ByVal value As cl_SistemaImpiantistico)
            pSI = value
        End Set
    End Property

    Private pNum As Integer

    ''' <summary>
    ''' Supplied by the constructor. pEdificio provides the SistemiImpiantistici_H/W/C lists, which
    ''' are used for autocomplete and duplicate checks and are extended on save. pProgettoCorrente
    ''' supplies the region, optimisation and zone ventilation data. pSingoloServizio selects which
    ''' subclass, list and controls are used.
    ''' </summary>
    Private pEdificio As Archivi.Edificio.Edificio
    Private pProgettoCorrente As clProgetto
    Private pSingoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO

    ''' <summary>
    ''' Set True in Shown only when no system was supplied. It unlocks the type choice, enables
    ''' default names in the tile handler and makes Registra append pSI instead of updating it in
    ''' place.
    ''' </summary>
    Private NuovoInserimento As Boolean = False
    ''' <summary>
    ''' Records whether pSI was already Aeraulico when Mostra loaded it. Registra uses it to ask for
    ''' confirmation before the mixed air-water flag of such a system is changed.
    ''' </summary>
    Private SI_Esistente_Aeraulico As Boolean = False

    ''' <summary>
    ''' DialogResult is set only after Registra accepts the input. A False return leaves the dialog
    ''' open, with focus already moved to the field that failed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        If Not Registra() Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the three tiles in step with the combo: index 0, 1 and 2 check Idronico, Aria and
    ''' Diretto, and -1 (the state after the constructor) clears all three. Setting a tile raises
    ''' RadioButton1_CheckedChanged, which writes back the same index, so no further
    ''' SelectedIndexChanged follows.
    ''' </summary>
    Private Sub cmbTipoSI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoSI.SelectedIndexChanged
        On Error Resume Next

        RadioIdronico.Checked = (cmbTipoSI.SelectedIndex = 0)
        RadioAria.Checked = (cmbTipoSI.SelectedIndex = 1)
        RadioDiretto.Checked = (cmbTipoSI.SelectedIndex = 2)

        Call Visualizza_Panel_Aeraulico()
        Call Visualizza_Panel_Polivalente()
        Call Visualizza_Panel_Idronico()

        ' The dialog grows to 520 only when the Aeraulico and Polivalente panels are both visible;
        ' every other combination fits in 440.
        If Panel_Aeraulico.Visible AndAlso Panel_Polivalente.Visible Then
            Me.Height = 520
        Else
            Me.Height = 440
        End If
    End Sub

    ''' <summary>
    ''' Compares the combo text with the string from Tipologia_DaEnum_aString, the same function
    ''' that filled the combo, so the test does not depend on item order.
    ''' </summary>
    Private Sub Visualizza_Panel_Aeraulico()
        On Error Resume Next

        Panel_Aeraulico.Visible = (cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico))
    End Sub
    ''' <summary>
    ''' The panel is shown only when all three conditions hold: the type is Aeraulico or Diretto,
    ''' the service is H, and the project has OttimizzaCalcoloPolivalenti. The two later checks can
    ''' only hide it.
    ''' </summary>
    Private Sub Visualizza_Panel_Polivalente()
        On Error Resume Next

        Panel_Polivalente.Visible = (cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico) OrElse cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto))
        If pSingoloServizio <> Archivi.clDati.E_SINGOLO_SERVIZIO.H Then
            Panel_Polivalente.Visible = False
        End If

        If Not pProgettoCorrente.OttimizzaCalcoloPolivalenti Then
            Panel_Polivalente.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows the Idronico panel for that type, then adapts its options to the service. Only H
    ''' offers the tabular-plus-detailed radio and its tip, and only W offers the recirculation box.
    ''' Hidden options are also unchecked, so Registra does not save a leftover value.
    ''' </summary>
    Private Sub Visualizza_Panel_Idronico()
        On Error Resume Next

        Panel_Idronico.Visible = (cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico))

        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H

                RadioIdronicoH_Tabellare_piu_Dettagliato.Visible = True
                Me.tipAnalitico.Visible = True
                chkIdronico_ConRicircolo.Visible = False
                chkIdronico_ConRicircolo.Checked = False

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W

                ' W always shows the panel, because its combo holds only the Idronico entry.
                Panel_Idronico.Visible = True
                chkIdronico_ConRicircolo.Visible = True
                RadioIdronicoH_Tabellare_piu_Dettagliato.Visible = False
                RadioIdronicoH_Tabellare_piu_Dettagliato.Checked = False
                Me.tipAnalitico.Visible = False

            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C

                chkIdronico_ConRicircolo.Visible = False
                chkIdronico_ConRicircolo.Checked = False
                RadioIdronicoH_Tabellare_piu_Dettagliato.Visible = False
                RadioIdronicoH_Tabellare_piu_Dettagliato.Checked = False
                Me.tipAnalitico.Visible = False
        End Select

    End Sub
    ''' <summary>
    ''' For W, recirculation can be chosen only together with detailed distribution. Leaving
    ''' detailed both disables and clears the box, in line with Registra, which stores
    ''' boolConRicircolo as False for the tabular case.
    ''' </summary>
    Private Sub RadioIdronico_Dettagliato_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioIdronico_Dettagliato.CheckedChanged
        On Error Resume Next

        If pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.W Then
            If RadioIdronico_Dettagliato.Checked = True Then
                chkIdronico_ConRicircolo.Enabled = True
            Else
                chkIdronico_ConRicircolo.Enabled = False
                chkIdronico_ConRicircolo.Checked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' A mixed air-water system cannot also be marked as satisfying the ventilation service. While
    ''' mixed is ticked, that box is hidden and cleared, so Registra saves False for it.
    ''' </summary>
    Private Sub chkImpiantoMistoAriaAcqua_CheckedChanged(sender As Object, e As EventArgs) Handles chkAeraulico_MistoAriaAcqua.CheckedChanged
        On Error Resume Next

        chkAeraulico_SoddisfaServizioVentilazione.Visible = Not chkAeraulico_MistoAriaAcqua.Checked
        If chkAeraulico_MistoAriaAcqua.Checked Then
            chkAeraulico_SoddisfaServizioVentilazione.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The polivalente type list is usable only while the polivalente box is ticked. When the list
    ''' is disabled, its selection is kept rather than cleared, and Registra still stores it.
    ''' </summary>
    Private Sub chkPolivalente_CheckedChanged(sender As Object, e As EventArgs) Handles chkPolivalente.CheckedChanged
        On Error Resume Next

        lblTipologiaPolivalente.Enabled = chkPolivalente.Checked
        cmbTipologiaPolivalente.Enabled = chkPolivalente.Checked
    End Sub

    ''' <summary>
    ''' Data from pSI is not read here, because the property can only be assigned after
    ''' construction; Shown reads it.
    ''' </summary>
    Public Sub New(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO)
        ' Chiamata richiesta dalla finestra di progettazione. 
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent(). 
        pEdificio = _Edificio
        pProgettoCorrente = _progettoCorrente
        pSingoloServizio = _singoloServizio

        ' Each help tip loads its text by key from the file given by Programma.File_Tooltip, with
        ' images from Folder_ImmaginiHelp.
        tipSI.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000068_ClimaInv_Sistemaimpiantistico", Strumenti.Programma.Folder_ImmaginiHelp)
        tipCodice.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000069_ClimaInv_CodiceSI", Strumenti.Programma.Folder_ImmaginiHelp)
        tipRipartizione.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000172_Clima_ripartizioneCened", Strumenti.Programma.Folder_ImmaginiHelp)
        tipMistoAriaAcqua.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000073_ClimaInv_DistribuzioneAriamisto", Strumenti.Programma.Folder_ImmaginiHelp)
        tipAnalitico.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000072_ClimaInv_DistribuzioneTabAnalitica", Strumenti.Programma.Folder_ImmaginiHelp)
        tipDistribuzione.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000074_ClimaInv_DistribuzioneAriaSemplificato", Strumenti.Programma.Folder_ImmaginiHelp)
        tipDistribuzioneTab.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000179_ClimaInv_DistribuzioneTab", Strumenti.Programma.Folder_ImmaginiHelp)
        TipPolivalente.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000209_Generatori_bivalenti", Strumenti.Programma.Folder_ImmaginiHelp)

        ' The tiles are only styled here. Their Checked state later mirrors the combo index.
        Call InitRadioSI(Me.RadioIdronico, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        Call InitRadioSI(Me.RadioAria, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        Call InitRadioSI(Me.RadioDiretto, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)

        ToolTip1.SetToolTip(Me.RadioIdronico, "●" & My.Resources._Il_sistema_impiantistico_ad_a)
        ToolTip1.SetToolTip(Me.RadioAria, "●" & My.Resources._Il_sistema_impiantistico_dire)
        ToolTip1.SetToolTip(Me.RadioDiretto, "●" & My.Resources._Il_sistema_impiantistico_ad_a0)

        ' Item order matters. Registra stores SelectedIndex as TipoPolivalente and Mostra restores
        ' it the same way, so 0 and 1 refer to these two entries.
        cmbTipologiaPolivalente.Items.Clear()
        cmbTipologiaPolivalente.Items.Add("Controllo manuale dell’aria comburente")
        cmbTipologiaPolivalente.Items.Add("Controllo automatico dell’aria comburente")

        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                Me.Text = My.Resources.Sistema_impiantistico_Riscalda0
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                Me.Text = My.Resources.Sistema_impiantistico_ACS0
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                Me.Text = My.Resources.Sistema_impiantistico_Raffresc0
        End Select

        Dim CENTRALIZZATO_PER_SERVIZIO As Boolean = False

        ' Entries must stay in the order Idronico, Aeraulico, Diretto, because indexes 0, 1 and 2
        ' are tied to the three tiles. W receives only Idronico, and its Aria and Diretto tiles
        ' are hidden below.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                CENTRALIZZATO_PER_SERVIZIO = pEdificio.CENTRALIZZATO_Riscaldamento
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico))
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico))
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto))
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                CENTRALIZZATO_PER_SERVIZIO = pEdificio.CENTRALIZZATO_Raffrescamento
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico))
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico))
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto))
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                CENTRALIZZATO_PER_SERVIZIO = pEdificio.CENTRALIZZATO_ACS
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico))
        End Select
        ' No type is preselected; Mostra later sets the combo from pSI.Tipologia.
        cmbTipoSI.SelectedIndex = -1

        ' The split option appears only when pEdificio is centralised for this service and the
        ' project IsLombardia. When hidden, the box keeps the value Mostra loads (True for a new
        ' record), and Registra still writes it to RipartizioneAutomaticaCENED.
        chkRipartizione.Visible = CENTRALIZZATO_PER_SERVIZIO AndAlso pProgettoCorrente.IsLombardia
        tipRipartizione.Visible = CENTRALIZZATO_PER_SERVIZIO AndAlso pProgettoCorrente.IsLombardia
        RadioAria.Visible = pSingoloServizio <> Archivi.clDati.E_SINGOLO_SERVIZIO.W
        RadioDiretto.Visible = pSingoloServizio <> Archivi.clDati.E_SINGOLO_SERVIZIO.W
        lblDistribuzioneTab.Visible = (pSingoloServizio <> Archivi.clDati.E_SINGOLO_SERVIZIO.W) AndAlso pProgettoCorrente.IsLombardia
    End Sub

    ''' <summary>
    ''' Turns a DotNetBar check box into a large radio-style tile with a 2-pixel solid border and a
    ''' 50x50 icon above the text. The same image is used for checked and unchecked, so selection is
    ''' shown only by the back color set in RadioButton1_CheckedChanged.
    ''' </summary>
    Private Sub InitRadioSI(ByRef radio As DevComponents.DotNetBar.Controls.CheckBoxX, ByVal e As Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico)
        On Error Resume Next

        radio.CheckBoxStyle = eCheckBoxStyle.RadioButton
        radio.Style = eDotNetBarStyle.Metro
        radio.BackgroundStyle.Border = eStyleBorderType.Solid
        radio.BackgroundStyle.BorderWidth = 2

        Select Case e
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                radio.CheckBoxImageChecked = Archivi.My.Resources.Resources.idronico_caldo_24
                radio.CheckBoxImageUnChecked = Archivi.My.Resources.Resources.idronico_caldo_24
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                radio.CheckBoxImageChecked = Archivi.My.Resources.Resources.aeraulico_caldo_24
                radio.CheckBoxImageUnChecked = Archivi.My.Resources.Resources.aeraulico_caldo_24
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                radio.CheckBoxImageChecked = Archivi.My.Resources.Resources.diretto_caldo_24
                radio.CheckBoxImageUnChecked = Archivi.My.Resources.Resources.diretto_caldo_24
        End Select

        radio.CheckBoxPosition = eCheckBoxPosition.Top
        radio.CheckSignSize = New System.Drawing.Size(50, 50)
    End Sub

    ''' <summary>
    ''' Offers the names and codes already used in this service's list as suggestions, then writes a
    ''' default name and code. Shown later replaces both through Mostra with the values held in pSI.
    ''' </summary>
    Private Sub frmSI_Nuovo_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next

        Dim ACList As AutoCompleteStringCollection = New AutoCompleteStringCollection()
        Dim ACList2 As AutoCompleteStringCollection = New AutoCompleteStringCollection()

        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                For ii As Integer = 0 To pEdificio.SistemiImpiantistici_H.Count - 1
                    ACList.Add(pEdificio.SistemiImpiantistici_H.Item(ii).Nome)
                    ACList2.Add(pEdificio.SistemiImpiantistici_H.Item(ii).Codice)
                Next
                txtNome.Text = My.Resources.Sistema_impiantistico_Riscalda
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                For ii As Integer = 0 To pEdificio.SistemiImpiantistici_W.Count - 1
                    ACList.Add(pEdificio.SistemiImpiantistici_W(ii).Nome)
                    ACList2.Add(pEdificio.SistemiImpiantistici_W(ii).Codice)
                Next
                txtNome.Text = My.Resources.Sistema_impiantistico_ACS
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                For ii As Integer = 0 To pEdificio.SistemiImpiantistici_C.Count - 1
                    ACList.Add(pEdificio.SistemiImpiantistici_C(ii).Nome)
                    ACList2.Add(pEdificio.SistemiImpiantistici_C(ii).Codice)
                Next
                txtNome.Text = My.Resources.Sistema_impiantistico_Raffresc
        End Select

        ' Suggest mode only proposes entries and does not enforce uniqueness; Registra checks that
        ' instead.
        txtNome.AutoCompleteCustomSource = ACList
        txtNome.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtNome.AutoCompleteMode = AutoCompleteMode.Suggest

        txtCodice.AutoCompleteCustomSource = ACList2
        txtCodice.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtCodice.AutoCompleteMode = AutoCompleteMode.Suggest

        ' For a new record, Shown assigns the same CreaCodice_Default result to pSI, so Mostra
        ' shows this code again.
        txtCodice.Text = cl_SistemaImpiantistico.CreaCodice_Default(pEdificio, pSingoloServizio)

    End Sub

    ''' <summary>
    ''' Runs after Load. When no system was supplied, it creates the subclass that matches the
    ''' service and seeds its name, code and automatic split. It then decides whether Aeraulico may
    ''' be chosen and finally loads pSI into the controls.
    ''' </summary>
    Private Sub frmSI_Nuovo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        If pSI Is Nothing Then
            NuovoInserimento = True
            chkAttivaSI.Visible = True
            Select Case pSingoloServizio
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    pSI = New cl_SistemaImpiantistico_H
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    pSI = New cl_SistemaImpiantistico_W
                    ' W hides the activation box, and Mostra also skips ticking it for W.
                    chkAttivaSI.Visible = False
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    pSI = New cl_SistemaImpiantistico_C
            End Select
            ' The default name is built for Idronico. Choosing another tile later rewrites it
            ' through RadioButton1_CheckedChanged.
            pSI.Nome = cl_SistemaImpiantistico.CreaNome_Default(pEdificio, pSingoloServizio, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            pSI.Codice = cl_SistemaImpiantistico.CreaCodice_Default(pEdificio, pSingoloServizio)
            pSI.RipartizioneAutomaticaCENED = True
        End If

        ' Aeraulico starts disabled. It is enabled only if a room in any zone, for this dialog's
        ' service, has mechanical ventilation of tipology
        ' Ventilazione_meccanica_controllata_impianto_climatizzazione. The search is skipped
        ' entirely when the project sets EdificioNonDotatoDiImpianto_VENT_2013. W matches neither
        ' branch, so its hidden tile stays disabled.
        RadioAria.Enabled = False
        If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            ' Zones are numbered from 1 to gb_numZone in gb_Zone. Each zone is read from the
            ' database by its id into a new temporary clZonaRiscaldata_11300.
            For iZona As Integer = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone
                Dim Zona As clZonaRiscaldata_11300 = New clZonaRiscaldata_11300(pProgettoCorrente, ClGlobal.folderTemp)
                Zona.readFromDB(Nothing, pProgettoCorrente.IstanzaProprieta.gb_Zone(iZona).id, True, False)
                For Each loc As clLocale_11300 In Zona.collLocali
                    Dim locVentServ As clLocale_Ventilazione_Servizio
                    If pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H Then
                        locVentServ = loc.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                        If locVentServ.boolVentilazioneMeccanica Then
                            If locVentServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                                RadioAria.Enabled = True
                                ' Exit For leaves only the room loop. The check after that loop
                                ' breaks the zone loop, so scanning stops at the first match.
                                Exit For
                            End If
                        End If
                    End If
                    If pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.C Then
                        locVentServ = loc.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                        If locVentServ.boolVentilazioneMeccanica Then
                            If locVentServ.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                                RadioAria.Enabled = True
                                Exit For
                            End If
                        End If
                    End If
                Next
                If RadioAria.Enabled Then
                    Exit For
                End If
                Zona = Nothing
            Next
        End If
        ' When the tile is disabled, its tooltip gives the reason. When enabled, the text is cut
        ' just before the parenthesis and the space ahead of it: for "ABC (x)", IndexOf returns 4
        ' and Substring(0, 3) keeps "ABC".
        If Not RadioAria.Enabled Then
            ToolTip1.SetToolTip(RadioAria, My.Resources.Resources.AeraulicoDisabilitato)
        Else
            RadioAria.Text = RadioAria.Text.Substring(0, RadioAria.Text.IndexOf("(") - 1)
        End If
        ' The type is editable only for new records. When this changes Enabled,
        ' cmbSI_EnabledChanged sets all three tiles to the same state, so an edited record's tiles
        ' are locked too.
        cmbTipoSI.Enabled = NuovoInserimento
        ' Mostra fills the controls from pSI. Setting the combo text there raises the chain that
        ' checks the matching tile and shows the right panels.
        Call Mostra()
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Validates the form and, only if every check passes, copies it into pSI. Checks run in this
    ''' order and stop at the first failure: empty name, empty code, duplicate name or code in the
    ''' service's list, confirmation of a changed mixed flag on an existing Aeraulico system, and
    ''' the air supply temperature limits. Returns True once pSI has been updated.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next

        Dim flagEsisteNome As Boolean = False
        Dim flagEsisteCodice As Boolean = False


        ' Emptiness is tested on the raw text, so a name made only of spaces passes here and is
        ' trimmed later.
        If txtNome.Text = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If
        If txtCodice.Text = "" Then
            MsgBox(My.Resources.Il_codice_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtCodice.Focus()
            Return False
        End If

        ' Each input is normalised with Trim and controlloStringaDaRegistrare, the same
        ' transformation used when saving, so it is compared in stored form. For each existing
        ' system the name is tested first, and the code only when the name differs; the loop stops
        ' at the first hit. When editing, the GUID test skips pSI itself, so the record may keep
        ' its own name or code.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                For Each sOld As cl_SistemaImpiantistico_H In pEdificio.SistemiImpiantistici_H
                    If NuovoInserimento Then
                        If sOld.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then
                            flagEsisteNome = True
                            Exit For
                        Else
                            If sOld.Codice = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) Then
                                flagEsisteCodice = True
                                Exit For
                            End If
                        End If
                    Else
                        If sOld.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) And sOld.GUID <> pSI.GUID Then
                            flagEsisteNome = True
                            Exit For
                        Else
                            If sOld.Codice = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) And sOld.GUID <> pSI.GUID Then
                                flagEsisteCodice = True
                                Exit For
                            End If
                        End If
                    End If
                Next
            ' Same rules as above, applied to the W list.
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                For Each sOld As cl_SistemaImpiantistico_W In pEdificio.SistemiImpiantistici_W
                    If NuovoInserimento Then
                        If sOld.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then
                            flagEsisteNome = True
                            Exit For
                        Else
                            If sOld.Codice = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) Then
                                flagEsisteCodice = True
                                Exit For
                            End If
                        End If
                    Else
                        If sOld.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) And sOld.GUID <> pSI.GUID Then
                            flagEsisteNome = True
                            Exit For
                        Else
                            If sOld.Codice = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) And sOld.GUID <> pSI.GUID Then
                                flagEsisteCodice = True
                                Exit For
                            End If
                        End If
                    End If
                Next
            ' Same rules as above, applied to the C list.
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                For Each sOld As cl_SistemaImpiantistico_C In pEdificio.SistemiImpiantistici_C
                    If NuovoInserimento Then
                        If sOld.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then
                            flagEsisteNome = True
                            Exit For
                        Else
                            If sOld.Codice = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) Then
                                flagEsisteCodice = True
                                Exit For
                            End If
                        End If
                    Else
                        If sOld.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) And sOld.GUID <> pSI.GUID Then
                            flagEsisteNome = True
                            Exit For
                        Else
                            If sOld.Codice = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) And sOld.GUID <> pSI.GUID Then
                                flagEsisteCodice = True
                                Exit For
                            End If
                        End If
                    End If
                Next
        End Select

        ' A duplicate name is reported before a duplicate code, and focus moves to the field that
        ' needs changing.
        If flagEsisteNome Then
            MsgBox(My.Resources.Il_sistema_impiantistico_con_i, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        Else
            If flagEsisteCodice Then
                MsgBox(My.Resources.Il_sistema_impiantistico_con_i0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtCodice.Focus()
                Return False
            End If
        End If

        ' Only a system that was Aeraulico when loaded and is still Aeraulico asks before its
        ' mixed air-water flag is flipped. Answering No keeps the dialog open without saving.
        If Not NuovoInserimento And SI_Esistente_Aeraulico Then
            If cl_SistemaImpiantistico.Tipologia_DaString_aEnum(cmbTipoSI.Text) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
                If pSI.Aeraulico_bool_ImpiantoMistoAriaAcqua <> chkAeraulico_MistoAriaAcqua.Checked Then
                    If MsgBox(My.Resources.Attenzione_Modificando_la_tipo & Chr(13) & My.Resources.Confermi_le_modifiche_inserite, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then
                        Return False
                    End If
                End If
            End If
        End If

        ' The value stays 0 when the control value is not numeric.
        Dim valNuovaTemperatura As Single

        If cl_SistemaImpiantistico.Tipologia_DaString_aEnum(cmbTipoSI.Text) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then

            If IsNumeric(txtAeraulico_TemperaturaImmissioneAria.Value) Then valNuovaTemperatura = Convert.ToSingle(txtAeraulico_TemperaturaImmissioneAria.Value)

            ' Limits for H: without mixed air-water the temperature must be at least 20. With
            ' mixed, anything above 28 is refused, while values above 20 up to 28 only warn; 25,
            ' for example, shows a message and is saved. C mirrors this: without mixed the
            ' temperature must be at most 26. With mixed, anything below 26 is refused and 26 up
            ' to below 28 only warns; 27 is saved after a message, while 24 is refused.
            Select Case pSingoloServizio
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.H

                    If Not chkAeraulico_MistoAriaAcqua.Checked AndAlso valNuovaTemperatura < 20 Then
                        MsgBox(My.Resources.La_temperatura_di_immissione_d, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        txtAeraulico_TemperaturaImmissioneAria.Focus()
                        Return False
                    End If

                    If chkAeraulico_MistoAriaAcqua.Checked AndAlso valNuovaTemperatura > 20 Then
                        If valNuovaTemperatura > 28 Then
                            MsgBox(My.Resources.La_temperatura_di_immissione_d3, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                            txtAeraulico_TemperaturaImmissioneAria.Focus()
                            Return False
                        Else
                            MsgBox(My.Resources.La_temperatura_di_immissione_d5, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        End If
                    End If

                Case Archivi.clDati.E_SINGOLO_SERVIZIO.C

                    If Not chkAeraulico_MistoAriaAcqua.Checked AndAlso valNuovaTemperatura > 26 Then
                        MsgBox(My.Resources.La_temperatura_di_immissione_d0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        txtAeraulico_TemperaturaImmissioneAria.Focus()
                        Return False
                    End If

                    If chkAeraulico_MistoAriaAcqua.Checked AndAlso valNuovaTemperatura < 28 Then
                        If valNuovaTemperatura < 26 Then
                            MsgBox(My.Resources.La_temperatura_di_immissione_d4, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                            txtAeraulico_TemperaturaImmissioneAria.Focus()
                            Return False
                        Else
                            MsgBox(My.Resources.La_temperatura_di_immissione_d6, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        End If
                    End If

            End Select

        End If

        ' From here on pSI is modified. Nothing above writes to it, so a refused save leaves the
        ' object unchanged.
        pSI.Codice = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False)
        pSI.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)

        ' Tipologia comes from the combo text, converted back with Tipologia_DaString_aEnum.
        pSI.Tipologia = cl_SistemaImpiantistico.Tipologia_DaString_aEnum(cmbTipoSI.Text)


        ' Only new systems are appended; an edited one is updated in place. Because pSI is a
        ' reference, the fields set after Add still reach the object stored in the list.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                If NuovoInserimento Then
                    pEdificio.SistemiImpiantistici_H.Add(pSI)
                End If
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                If NuovoInserimento Then
                    pEdificio.SistemiImpiantistici_W.Add(pSI)
                End If
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                If NuovoInserimento Then
                    pEdificio.SistemiImpiantistici_C.Add(pSI)
                End If
        End Select

        ' Written even when the box is hidden, so the value loaded by Mostra is kept.
        pSI.RipartizioneAutomaticaCENED = chkRipartizione.Checked

        pSI.Aeraulico_bool_ImpiantoMistoAriaAcqua = chkAeraulico_MistoAriaAcqua.Checked
        pSI.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione = chkAeraulico_SoddisfaServizioVentilazione.Checked

        ' Stored for every type, so a system that is not Aeraulico still carries the control's
        ' current temperature.
        pSI.Aeraulico_TemperaturaImmissioneAria = txtAeraulico_TemperaturaImmissioneAria.Value

        ' Only H and C have an aeraulic distribution object, and W is left untouched. Analitico is
        ' implied by Semplificato being False.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_H).DistribuzioneAeraulica, cl_Distribuzione_SI).boolSemplificatoAeraulico = RadioAeraulico_Semplificato.Checked
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_C).DistribuzioneAeraulica, cl_Distribuzione_SI).boolSemplificatoAeraulico = RadioAeraulico_Semplificato.Checked
        End Select

        ' Polivalente data exist only on the H subclass. TipoPolivalente is the combo index: 0 or
        ' 1, or -1 when nothing is selected.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                DirectCast(pSI, cl_SistemaImpiantistico_H).Polivalente = chkPolivalente.Checked
                DirectCast(pSI, cl_SistemaImpiantistico_H).TipoPolivalente = cmbTipologiaPolivalente.SelectedIndex
        End Select


        ' H has three Idronico modes. Tabellare sets the tabular flag True and the 2013 combined
        ' flag False. Dettagliato sets both flags False. The combined mode only sets the 2013 flag
        ' True and leaves boolTabellareIdronico as it was. Mostra reads these flags back through
        ' QualeDistribuzione. If no radio is checked, nothing changes.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H

                If RadioIdronico_Tabellare.Checked Then
                    DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_H).DistribuzioneIdronica, cl_Distribuzione_SI).boolTabellareIdronico = True
                    DirectCast(pSI, cl_SistemaImpiantistico_H).DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = False
                Else
                    If RadioIdronico_Dettagliato.Checked Then
                        DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_H).DistribuzioneIdronica, cl_Distribuzione_SI).boolTabellareIdronico = False
                        DirectCast(pSI, cl_SistemaImpiantistico_H).DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = False
                    Else
                        If RadioIdronicoH_Tabellare_piu_Dettagliato.Checked Then
                            DirectCast(pSI, cl_SistemaImpiantistico_H).DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = True
                        End If
                    End If
                End If
            ' W stores recirculation only with detailed distribution and forces it off for
            ' tabular.
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W

                If RadioIdronico_Tabellare.Checked Then
                    DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_W).Distribuzione, cl_Distribuzione_SI).boolTabellareIdronico = True
                    DirectCast(pSI, cl_SistemaImpiantistico_W).boolConRicircolo = False
                Else
                    If RadioIdronico_Dettagliato.Checked Then
                        DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_W).Distribuzione, cl_Distribuzione_SI).boolTabellareIdronico = False
                        DirectCast(pSI, cl_SistemaImpiantistico_W).boolConRicircolo = chkIdronico_ConRicircolo.Checked
                    End If
                End If

            ' C offers only tabular or detailed distribution.
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                If RadioIdronico_Tabellare.Checked Then
                    DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_C).DistribuzioneIdronica, cl_Distribuzione_SI).boolTabellareIdronico = True
                Else
                    If RadioIdronico_Dettagliato.Checked Then
                        DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_C).DistribuzioneIdronica, cl_Distribuzione_SI).boolTabellareIdronico = False
                    End If
                End If
        End Select


        Return True
    End Function

    ''' <summary>
    ''' Copies pSI into the controls, the reverse of Registra. It records SI_Esistente_Aeraulico
    ''' before the user can change anything, for the confirmation in Registra.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        SI_Esistente_Aeraulico = pSI.IsAeraulico

        txtCodice.Text = ControlliStringhe.controlloStringaDaVisualizzare(pSI.Codice)
        txtNome.Text = ControlliStringhe.controlloStringaDaVisualizzare(pSI.Nome)

        ' Setting the combo text selects the matching item. That raises
        ' cmbTipoSI_SelectedIndexChanged, which checks the tile and shows the panels for the
        ' stored type.
        Select Case pSI.Tipologia
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
        End Select

        chkRipartizione.Checked = pSI.RipartizioneAutomaticaCENED

        chkAeraulico_MistoAriaAcqua.Checked = pSI.Aeraulico_bool_ImpiantoMistoAriaAcqua
        chkAeraulico_SoddisfaServizioVentilazione.Checked = pSI.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione
        ' The stored temperature is applied only if it lies within the control's Minimum to
        ' Maximum range. Otherwise the control keeps its current value, which Registra would then
        ' save.
        If pSI.Aeraulico_TemperaturaImmissioneAria >= txtAeraulico_TemperaturaImmissioneAria.Minimum AndAlso pSI.Aeraulico_TemperaturaImmissioneAria <= txtAeraulico_TemperaturaImmissioneAria.Maximum Then txtAeraulico_TemperaturaImmissioneAria.Value = New Decimal(pSI.Aeraulico_TemperaturaImmissioneAria)

        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                RadioAeraulico_Semplificato.Checked = DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_H).DistribuzioneAeraulica, cl_Distribuzione_SI).boolSemplificatoAeraulico
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                RadioAeraulico_Semplificato.Checked = DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_C).DistribuzioneAeraulica, cl_Distribuzione_SI).boolSemplificatoAeraulico
        End Select

        ' The two aeraulic radios are kept complementary. For W, Semplificato is not loaded, so
        ' both follow its current state.
        RadioAeraulico_Analitico.Checked = Not RadioAeraulico_Semplificato.Checked

        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                chkPolivalente.Checked = DirectCast(pSI, cl_SistemaImpiantistico_H).Polivalente
                cmbTipologiaPolivalente.SelectedIndex = DirectCast(pSI, cl_SistemaImpiantistico_H).TipoPolivalente
        End Select

        ' H and C ask their distribution for its mode through QualeDistribuzione, passing the
        ' service and the project. W has a single tabular flag, and recirculation is loaded only
        ' with detailed distribution, matching Registra.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                Select Case DirectCast(pSI, cl_SistemaImpiantistico_H).DistribuzioneIdronica.QualeDistribuzione(ClGlobal.E_SERVIZIO.H, pProgettoCorrente)
                    Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                        RadioIdronico_Tabellare.Checked = True
                    Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                        RadioIdronico_Dettagliato.Checked = True
                    Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Tabellare_piu_Dettagliata
                        RadioIdronicoH_Tabellare_piu_Dettagliato.Checked = True
                End Select
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                If DirectCast(DirectCast(pSI, cl_SistemaImpiantistico_W).Distribuzione, cl_Distribuzione_SI).boolTabellareIdronico Then
                    RadioIdronico_Tabellare.Checked = True
                    chkIdronico_ConRicircolo.Checked = False
                Else
                    RadioIdronico_Dettagliato.Checked = True
                    chkIdronico_ConRicircolo.Checked = DirectCast(pSI, cl_SistemaImpiantistico_W).boolConRicircolo
                End If
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                Select Case DirectCast(pSI, cl_SistemaImpiantistico_C).DistribuzioneIdronica.QualeDistribuzione(ClGlobal.E_SERVIZIO.C, pProgettoCorrente)
                    Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                        RadioIdronico_Tabellare.Checked = True
                    Case cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                        RadioIdronico_Dettagliato.Checked = True
                End Select

        End Select

        ' New systems other than W start with the activation box ticked; for W the box is hidden.
        If NuovoInserimento Then
            If Not pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.W Then
                chkAttivaSI.Checked = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Shared by the three tiles. Select Case True picks the first checked tile and syncs the combo
    ''' index, then paints each tile green when checked and grey otherwise. For new records, the
    ''' tile that raised the event resets the default name. Choosing Aria also sets a starting
    ''' temperature of 20 for H or 26 for C, the exact limits Registra enforces without mixed
    ''' air-water, so the default passes.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioAria.CheckedChanged, RadioDiretto.CheckedChanged, RadioIdronico.CheckedChanged
        On Error Resume Next

        ' When no tile is checked, no case matches and the combo index stays as it is.
        Select Case True
            Case RadioIdronico.Checked
                cmbTipoSI.SelectedIndex = 0
            Case RadioAria.Checked
                cmbTipoSI.SelectedIndex = 1
            Case RadioDiretto.Checked
                cmbTipoSI.SelectedIndex = 2
        End Select

        RadioIdronico.BackColor = IIf(RadioIdronico.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO)
        RadioIdronico.TextColor = Color.Black

        RadioAria.BackColor = IIf(RadioAria.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO)
        RadioAria.TextColor = Color.Black

        RadioDiretto.BackColor = IIf(RadioDiretto.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO)
        RadioDiretto.TextColor = Color.Black

        If NuovoInserimento Then
            If sender Is RadioIdronico Then
                txtNome.Text = cl_SistemaImpiantistico.CreaNome_Default(pEdificio, pSingoloServizio, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            End If
            If sender Is RadioAria Then
                txtNome.Text = cl_SistemaImpiantistico.CreaNome_Default(pEdificio, pSingoloServizio, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
                Select Case pSingoloServizio
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        txtAeraulico_TemperaturaImmissioneAria.Value = 20
                    Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        txtAeraulico_TemperaturaImmissioneAria.Value = 26

                End Select
            End If
            If sender Is RadioDiretto Then
                txtNome.Text = cl_SistemaImpiantistico.CreaNome_Default(pEdificio, pSingoloServizio, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
            End If
        End If
    End Sub

    ''' <summary>
    ''' All three tiles mirror the combo's enabled state, so disabling the combo for an edited
    ''' record also locks the tiles.
    ''' </summary>
    Private Sub cmbSI_EnabledChanged(sender As Object, e As EventArgs) Handles cmbTipoSI.EnabledChanged
        On Error Resume Next

        RadioIdronico.Enabled = cmbTipoSI.Enabled
        RadioAria.Enabled = cmbTipoSI.Enabled
        RadioDiretto.Enabled = cmbTipoSI.Enabled
    End Sub

    ''' <summary>
    ''' The hover highlight applies only while the type can still be changed.
    ''' </summary>
    Private Sub RadioButton1_MouseEnter(sender As Object, e As EventArgs) Handles RadioAria.MouseEnter, RadioDiretto.MouseEnter, RadioIdronico.MouseEnter
        On Error Resume Next

        If Not cmbTipoSI.Enabled Then Exit Sub

        Select Case True
            Case sender Is RadioIdronico
                RadioIdronico.BackColor = Strumenti.CostantiColori.VERDE_CHIARO
                RadioIdronico.BackgroundStyle.BorderColor = Strumenti.CostantiColori.VERDE_SCURO
            Case sender Is RadioAria
                RadioAria.BackColor = Strumenti.CostantiColori.VERDE_CHIARO
                RadioAria.BackgroundStyle.BorderColor = Strumenti.CostantiColori.VERDE_SCURO
            Case sender Is RadioDiretto
                RadioDiretto.BackColor = Strumenti.CostantiColori.VERDE_CHIARO
                RadioDiretto.BackgroundStyle.BorderColor = Strumenti.CostantiColori.VERDE_SCURO
        End Select
    End Sub
    ''' <summary>
    ''' Restores the checked or unchecked color that the CheckedChanged handler uses and removes the
    ''' hover border.
    ''' </summary>
    Private Sub RadioButton1_MouseLeave(sender As Object, e As EventArgs) Handles RadioAria.MouseLeave, RadioDiretto.MouseLeave, RadioIdronico.MouseLeave
        If Not cmbTipoSI.Enabled Then Exit Sub

        Select Case True
            Case sender Is RadioIdronico
                RadioIdronico.BackColor = IIf(RadioIdronico.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO)
                RadioIdronico.BackgroundStyle.BorderColor = Color.Empty
            Case sender Is RadioAria
                RadioAria.BackColor = IIf(RadioAria.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO)
                RadioAria.BackgroundStyle.BorderColor = Color.Empty
            Case sender Is RadioDiretto
                RadioDiretto.BackColor = IIf(RadioDiretto.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO)
                RadioDiretto.BackgroundStyle.BorderColor = Color.Empty
        End Select
    End Sub

End Class
