''' <summary>
''' Lets the user edit one plant system (sistema impiantistico) of a building for a single service:
''' heating (H), domestic hot water (W) or cooling (C). The constructor runs initForm, which sets up
''' the change listener, help tips, radio styling and autocomplete lists. The host then calls
''' New_Load to pass the building, project and service, which also fills the type combo. It sets
''' SistemaImpiantistico and calls Mostra, which copies pSI into the controls, or creates a new
''' object when pSI is Nothing. Registra validates the input, writes the controls back into pSI and,
''' for a new system, appends it to the building's list for that service. Most methods run under On
''' Error Resume Next, so a failing statement is skipped and execution carries on.
''' </summary>
Public Class ctrIMPIANTO_SI
    ''' <summary>
    ''' Holds the tooltip texts for the three type radios. New_Load fills only indexes 0 to 2 of the
    ''' six slots.
    ''' </summary>
    Dim s(5) As String
    ''' <summary>
    ''' The system being edited, shared by every method. It is set through SistemaImpiantistico or
    ''' created in Mostra, and is cast to the _H, _W or _C subclass according to pSingoloServizio.
    ''' </summary>
    Dim pSI As Archivi.cl_SistemaImpiantistico
    Dim pEdificio As Archivi.Edificio.Edificio
    Dim pProgetto As Archivi.clProgetto
    ''' <summary>
    ''' Set by New_Load. It picks which building list, combo items, panels and subclass fields
    ''' apply.
    ''' </summary>
    Dim pSingoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO

    ''' <summary>
    ''' Set True only in Mostra, when pSI arrived as Nothing. Registra then checks duplicates
    ''' against every existing system and adds pSI to the building list. When False, Registra skips
    ''' the entry being edited by GUID.
    ''' </summary>
    Dim NuovoInserimento As Boolean = False
    ''' <summary>
    ''' Captured in Mostra from pSI.IsAeraulico, before any edit. Registra uses it to ask for
    ''' confirmation when the mixed air-water flag of an already aeraulic system changes.
    ''' </summary>
    Dim SI_Esistente_Aeraulico As Boolean = False

    ''' <summary>
    ''' Must be set before Mostra. After a successful Registra on a new system, it returns the
    ''' object that was added to the building.
    ''' </summary>
    Public Property SistemaImpiantistico() As Archivi.cl_SistemaImpiantistico
        Get
            Return pSI
        End Get
        Set(ByVal value As Archivi.cl_SistemaImpiantistico)
            pSI = value
        End Set
    End Property

#Region "Controllo modifiche"
    ''' <summary>
    ''' Returns False until initForm has created the listener. The listener is reset at the end of
    ''' Mostra and Registra, so this reports only edits made since the last load or save.
    ''' </summary>
    ReadOnly Property Modificato() As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property

    ''' <summary>
    ''' Created and bound to this control in initForm. It is suspended around every programmatic
    ''' fill (initForm, New_Load, Mostra) so that values set by code are not counted as user
    ''' changes.
    ''' </summary>
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
#End Region

#Region "SelectChange ComboBox"
    ''' <summary>
    ''' Keeps the three image radios in step with the combo: each one is checked only when its index
    ''' matches, so index -1 clears all three. Panel visibility is then recomputed from the new text
    ''' and the service.
    ''' </summary>
    Private Sub cmbTipoSI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoSI.SelectedIndexChanged
        On Error Resume Next

        RadioButton1.Checked = cmbTipoSI.SelectedIndex = 0
        RadioButton2.Checked = cmbTipoSI.SelectedIndex = 1
        RadioButton3.Checked = cmbTipoSI.SelectedIndex = 2

        Visualizza_Panel_Aeraulico()
        Visualizza_Panel_Polivalente()
        Visualizza_Panel_Idronico()
    End Sub
    ''' <summary>
    ''' The air-distribution panel appears only when the combo text equals the display string of the
    ''' Aeraulico type.
    ''' </summary>
    Private Sub Visualizza_Panel_Aeraulico()
        On Error Resume Next
        Panel_Aeraulico.Visible = cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
    End Sub
    ''' <summary>
    ''' Visible for the Aeraulico or Diretto types, then forced hidden unless the service is H and
    ''' the project has OttimizzaCalcoloPolivalenti set. Example: service C with Diretto leaves the
    ''' panel hidden.
    ''' </summary>
    Private Sub Visualizza_Panel_Polivalente()
        On Error Resume Next
        Panel_Polivalente.Visible = cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico) OrElse cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)
        If pSingoloServizio <> Archivi.clDati.E_SINGOLO_SERVIZIO.H Then
            Panel_Polivalente.Visible = False
        End If
        If Not pProgetto.OttimizzaCalcoloPolivalenti Then
            Panel_Polivalente.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Panel visibility follows the Idronico type first. The service then decides which sub-options
    ''' show. W shows the panel whatever the type, since the W combo holds only the Idronico item.
    ''' </summary>
    Private Sub Visualizza_Panel_Idronico()
        On Error Resume Next
        Panel_Idronico.Visible = cmbTipoSI.Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)

        Select Case pSingoloServizio
            ' Only heating offers the combined tabular-plus-detailed mode. Recirculation is
            ' cleared here so Registra cannot pick up a stale tick.
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                RadioIdronicoH_Tabellare_piu_Dettagliato.Visible = True
                tipAnalitico.Visible = True
                chkIdronico_ConRicircolo.Visible = False
                chkIdronico_ConRicircolo.Checked = False
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                ' Hot water offers recirculation but not the combined mode, which is unchecked so
                ' Registra's H-only branch never sees it.
                Panel_Idronico.Visible = True
                chkIdronico_ConRicircolo.Visible = True
                RadioIdronicoH_Tabellare_piu_Dettagliato.Visible = False
                RadioIdronicoH_Tabellare_piu_Dettagliato.Checked = False
                tipAnalitico.Visible = False
            ' Cooling offers neither recirculation nor the combined mode, so both are hidden and
            ' cleared.
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                chkIdronico_ConRicircolo.Visible = False
                chkIdronico_ConRicircolo.Checked = False
                RadioIdronicoH_Tabellare_piu_Dettagliato.Visible = False
                RadioIdronicoH_Tabellare_piu_Dettagliato.Checked = False
                tipAnalitico.Visible = False
        End Select

    End Sub
#End Region

#Region "CheckedChanged Radio"
    ''' <summary>
    ''' Applies only to hot water. Recirculation can be ticked only with detailed distribution, and
    ''' leaving detailed clears it. Registra also stores False for recirculation when tabular is
    ''' chosen.
    ''' </summary>
    Private Sub RadioIdronico_Dettagliato_CheckedChanged(sender As Object, e As EventArgs) Handles RadioIdronico_Dettagliato.CheckedChanged
        On Error Resume Next
        If pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.W Then
            If RadioIdronico_Dettagliato.Checked Then
                chkIdronico_ConRicircolo.Enabled = True
            Else
                chkIdronico_ConRicircolo.Enabled = False
                chkIdronico_ConRicircolo.Checked = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' A mixed air-water system hides the ventilation option and clears it, so Registra then stores
    ''' False for SoddisfaServizioVentilazione.
    ''' </summary>
    Private Sub chkImpiantoMistoAriaAcqua_CheckedChanged(sender As Object, e As EventArgs) Handles chkAeraulico_MistoAriaAcqua.CheckedChanged
        On Error Resume Next
        chkAeraulico_SoddisfaServizioVentilazione.Visible = Not chkAeraulico_MistoAriaAcqua.Checked
        If chkAeraulico_MistoAriaAcqua.Checked Then chkAeraulico_SoddisfaServizioVentilazione.Checked = False

    End Sub
    ''' <summary>
    ''' The polyvalent type list is usable only while the polyvalent box is ticked. Registra still
    ''' stores the list's selected index whatever the tick.
    ''' </summary>
    Private Sub chkPolivalente_CheckedChanged(sender As Object, e As EventArgs) Handles chkPolivalente.CheckedChanged
        On Error Resume Next
        lblTipologiaPolivalente.Enabled = chkPolivalente.Checked
        cmbTipologiaPolivalente.Enabled = chkPolivalente.Checked
    End Sub
#End Region

#Region "Eventi form"
    ''' <summary>
    ''' Runs initForm at construction, before New_Load has set pSingoloServizio. The service-based
    ''' branches inside initForm therefore see the field's default value.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode Then Exit Sub
        initForm()

    End Sub
    ''' <summary>
    ''' Must run before Mostra, because Mostra selects combo entries by position. For H and C the
    ''' combo gets Idronico, Aeraulico and Diretto in that order, matching RadioButton1 to
    ''' RadioButton3 and Mostra's index mapping. For W it gets Idronico only.
    ''' </summary>
    Public Sub New_Load(ByVal _Edificio As Archivi.Edificio.Edificio, _Progetto As Archivi.clProgetto, ByVal _singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        dataListener.SospendiListener()

        cmbTipoSI.Enabled = True
        FlowLayoutPanel1.Enabled = True
        pEdificio = _Edificio
        pProgetto = _Progetto

        pSingoloServizio = _singoloServizio
        ' Each tooltip text is prefixed with a bullet character.
        s(0) = "●" & My.Resources.Resources._Il_sistema_impiantistico_ad_a
        s(1) = "●" & My.Resources.Resources._Il_sistema_impiantistico_dire
        s(2) = "●" & My.Resources.Resources._Il_sistema_impiantistico_ad_a0

        ToolTip1.SetToolTip(RadioButton1, s(0))
        ToolTip1.SetToolTip(RadioButton2, s(1))
        ToolTip1.SetToolTip(RadioButton3, s(2))

        ' Clearing first keeps the combo from collecting duplicate entries when New_Load is called
        ' more than once.
        cmbTipoSI.Items.Clear()

        ' True when the building has a centralised plant for the chosen service. It gates the
        ' automatic split option below.
        Dim boolServizio As Boolean = False
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                boolServizio = pEdificio.CENTRALIZZATO_Riscaldamento
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico))
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico))
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto))
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                boolServizio = pEdificio.CENTRALIZZATO_Raffrescamento
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico))
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico))
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto))
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                boolServizio = pEdificio.CENTRALIZZATO_ACS
                cmbTipoSI.Items.Add(Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico))
        End Select

        ' The CENED split checkbox and its help tip appear only for a centralised service while
        ' the program's IsLombardia flag is set.
        chkRipartizione.Visible = boolServizio AndAlso Archivi.ClGlobal.prog.IsLombardia
        tipRipartizione.Visible = boolServizio AndAlso Archivi.ClGlobal.prog.IsLombardia

        ' The tabular-distribution label is hidden for hot water, and everywhere when IsLombardia
        ' is not set.
        lblDistribuzioneTab.Visible = pSingoloServizio <> Archivi.clDati.E_SINGOLO_SERVIZIO.W AndAlso Archivi.ClGlobal.prog.IsLombardia


        ' Listening resumes only after every control has been filled.
        dataListener.AttivaListener()

    End Sub
    ''' <summary>
    ''' Builds the parts of the control that do not depend on the edited object: the change
    ''' listener, help tips, radio appearance, polyvalent options, and name/code suggestions taken
    ''' from the global building.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        'controllo modifiche
        dataListener = New RensaTra.Controlli.DataChangeListener()
        ' The listener watches this control and is suspended at once, so the defaults written
        ' below do not count as edits.
        dataListener.RegistraControllo(Me)
        dataListener.SospendiListener()

        ' Each help tip is loaded from the program's tooltip file by its string key, with images
        ' taken from the help-image folder.
        tipSI.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000068_ClimaInv_Sistemaimpiantistico", Strumenti.Programma.Folder_ImmaginiHelp())
        tipCodice.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000069_ClimaInv_CodiceSI", Strumenti.Programma.Folder_ImmaginiHelp())
        tipRipartizione.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000172_Clima_ripartizioneCened", Strumenti.Programma.Folder_ImmaginiHelp())
        tipMistoAriaAcqua.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000073_ClimaInv_DistribuzioneAriamisto", Strumenti.Programma.Folder_ImmaginiHelp())
        tipAnalitico.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000072_ClimaInv_DistribuzioneTabAnalitica", Strumenti.Programma.Folder_ImmaginiHelp())
        tipDistribuzione.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000074_ClimaInv_DistribuzioneAriaSemplificato", Strumenti.Programma.Folder_ImmaginiHelp())
        tipDistribuzioneTab.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000179_ClimaInv_DistribuzioneTab", Strumenti.Programma.Folder_ImmaginiHelp())
        TipPolivalente.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000209_Generatori_bivalenti", Strumenti.Programma.Folder_ImmaginiHelp())

        ' The radio order (Idronico, Aeraulico, Diretto) must match the combo order built in
        ' New_Load, since RadioButton1_CheckedChanged maps the radios to indexes 0, 1 and 2.
        InitRadioSI(RadioButton1, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
        InitRadioSI(RadioButton2, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico)
        InitRadioSI(RadioButton3, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto)

        ' Registra casts the selected index straight to E_TIPO_POLIVALENTE, and Mostra casts back
        ' the other way. The position of these two entries therefore has to follow that enum's
        ' order.
        cmbTipologiaPolivalente.Items.Clear()
        cmbTipologiaPolivalente.Items.Add("Controllo manuale dell’aria comburente")
        cmbTipologiaPolivalente.Items.Add("Controllo automatico dell’aria comburente")

        ' N collects existing names and C existing codes of the service's systems. They feed
        ' txtNome and txtCodice as suggestions only; duplicates are rejected later in Registra.
        Dim N As AutoCompleteStringCollection = New AutoCompleteStringCollection()
        Dim C As AutoCompleteStringCollection = New AutoCompleteStringCollection()

        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                ' With an empty list the loop runs 0 To -1 and adds nothing, leaving the
                ' suggestions empty.
                For i As Integer = 0 To CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_H, List(Of Archivi.cl_SistemaImpiantistico_H)).Count - 1
                    N.Add(CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_H, List(Of Archivi.cl_SistemaImpiantistico_H)).Item(i).Nome)
                    C.Add(CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_H, List(Of Archivi.cl_SistemaImpiantistico_H)).Item(i).Codice)
                Next
                txtNome.Text = My.Resources.Resources.Sistema_impiantistico_Riscalda
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                For i As Integer = 0 To CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_W, List(Of Archivi.cl_SistemaImpiantistico_W)).Count - 1
                    N.Add(CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_W, List(Of Archivi.cl_SistemaImpiantistico_W)).Item(i).Nome)
                    C.Add(CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_W, List(Of Archivi.cl_SistemaImpiantistico_W)).Item(i).Codice)
                Next
                txtNome.Text = My.Resources.Resources.Sistema_impiantistico_ACS
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                For i As Integer = 0 To CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_C, List(Of Archivi.cl_SistemaImpiantistico_C)).Count - 1
                    N.Add(CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_C, List(Of Archivi.cl_SistemaImpiantistico_C)).Item(i).Nome)
                    C.Add(CType(Archivi.ClGlobal.edificio.SistemiImpiantistici_C, List(Of Archivi.cl_SistemaImpiantistico_C)).Item(i).Codice)
                Next
                txtNome.Text = My.Resources.Resources.Sistema_impiantistico_Raffresc
        End Select

        ' Suggest mode shows a drop-down of matches without completing the text in the box.
        txtNome.AutoCompleteCustomSource = N
        txtNome.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtNome.AutoCompleteMode = AutoCompleteMode.Suggest

        txtCodice.AutoCompleteCustomSource = C
        txtCodice.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtCodice.AutoCompleteMode = AutoCompleteMode.Suggest
        ' The default code is built from the global building and the service, and Mostra may
        ' replace it.
        txtCodice.Text = Archivi.cl_SistemaImpiantistico.CreaCodice_Default(Archivi.ClGlobal.edificio, pSingoloServizio)

        dataListener.AttivaListener()


    End Sub
    ''' <summary>
    ''' Turns a CheckBoxX into a large radio-style tile. The same image is used checked and
    ''' unchecked, so the selection is shown only through the back colour set in
    ''' RadioButton1_CheckedChanged.
    ''' </summary>
    Private Sub InitRadioSI(ByRef radio As DevComponents.DotNetBar.Controls.CheckBoxX, ByVal e As Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico)
        On Error Resume Next

        radio.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton

        With radio
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
            .BackgroundStyle.BorderWidth = 2
        End With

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

        radio.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
        ' Sets a 50x50 check sign placed above the text.
        radio.CheckSignSize = New Size(50, 50)

    End Sub
#End Region

#Region "Metodi di classe"

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which returns False after a
    ''' message and focus on the offending field: empty name, empty code, duplicate name, duplicate
    ''' code, the air-water confirmation, then supply-temperature limits. Only when all pass are
    ''' values written into pSI, so a False result leaves pSI untouched.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        ' Only an exactly empty box is rejected here. Text made only of spaces passes and is then
        ' trimmed before it is compared and stored.
        If txtNome.Text = "" Then
            MsgBox(My.Resources.Resources.Il_nome_è_necessario, vbInformation, My.Resources.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If
        If txtCodice.Text = "" Then
            MsgBox(My.Resources.Resources.Il_codice_è_necessario, vbInformation, My.Resources.Resources.Attenzione)
            txtCodice.Focus()
            Return False
        End If

        Dim boolEdificio_ConSI_NomeGiaInserito As Boolean = False
        Dim boolEdificio_ConSI_CodiceGiaInserito As Boolean = False

        ' Compared values go through Trim and controlloStringaDaRegistrare, the same
        ' transformation used when storing, so stored and typed values are compared in the same
        ' form.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                For Each SI As Archivi.cl_SistemaImpiantistico_H In pEdificio.SistemiImpiantistici_H
                    ' A new system clashes with any match. An edited one clashes only with entries
                    ' of a different GUID, so keeping its own name is allowed. In each single-line
                    ' If, the Exit For belongs to the Then part, so the scan stops at the first
                    ' clash and a name match is reported before a code match.
                    If NuovoInserimento Then
                        If SI.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then boolEdificio_ConSI_NomeGiaInserito = True : Exit For
                        If SI.Codice = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) Then boolEdificio_ConSI_CodiceGiaInserito = True : Exit For
                    Else
                        If SI.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) And SI.GUID <> pSI.GUID Then boolEdificio_ConSI_NomeGiaInserito = True : Exit For
                        If SI.Codice = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) And SI.GUID <> pSI.GUID Then boolEdificio_ConSI_CodiceGiaInserito = True : Exit For
                    End If
                Next
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                For Each SI As Archivi.cl_SistemaImpiantistico_W In pEdificio.SistemiImpiantistici_W
                    If NuovoInserimento Then
                        If SI.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then boolEdificio_ConSI_NomeGiaInserito = True : Exit For
                        If SI.Codice = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) Then boolEdificio_ConSI_CodiceGiaInserito = True : Exit For
                    Else
                        If SI.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) And SI.GUID <> pSI.GUID Then boolEdificio_ConSI_NomeGiaInserito = True : Exit For
                        If SI.Codice = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) And SI.GUID <> pSI.GUID Then boolEdificio_ConSI_CodiceGiaInserito = True : Exit For
                    End If
                Next
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                For Each SI As Archivi.cl_SistemaImpiantistico_C In pEdificio.SistemiImpiantistici_C
                    If NuovoInserimento Then
                        If SI.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) Then boolEdificio_ConSI_NomeGiaInserito = True : Exit For
                        If SI.Codice = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) Then boolEdificio_ConSI_CodiceGiaInserito = True : Exit For
                    Else
                        If SI.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False) And SI.GUID <> pSI.GUID Then boolEdificio_ConSI_NomeGiaInserito = True : Exit For
                        If SI.Codice = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False) And SI.GUID <> pSI.GUID Then boolEdificio_ConSI_CodiceGiaInserito = True : Exit For
                    End If
                Next
        End Select

        If boolEdificio_ConSI_NomeGiaInserito Then
            MsgBox(My.Resources.Resources.Il_sistema_impiantistico_con_i, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If
        If boolEdificio_ConSI_CodiceGiaInserito Then
            MsgBox(My.Resources.Resources.Il_sistema_impiantistico_con_i0, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            txtCodice.Focus()
            Return False
        End If

        ' Asks only when editing a system that was aeraulic when loaded and is still aeraulic, and
        ' whose mixed air-water flag now differs. Answering No returns False without saving
        ' anything.
        If Not NuovoInserimento Then
            If SI_Esistente_Aeraulico Then
                If Archivi.cl_SistemaImpiantistico.Tipologia_DaString_aEnum(cmbTipoSI.Text) = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
                    If pSI.Aeraulico_bool_ImpiantoMistoAriaAcqua <> chkAeraulico_MistoAriaAcqua.Checked Then
                        If MsgBox(My.Resources.Resources.Attenzione_Modificando_la_tipo & vbCr & My.Resources.Resources.Confermi_le_modifiche_inserite, vbInformation Or vbYesNo, "TERMOLOG") = vbNo Then Return False
                    End If
                End If
            End If
        End If


        ' Stays 0 when the value is not numeric, so the checks below then treat the temperature as
        ' 0.
        Dim fTemperaturaImmissione As Single
        If Archivi.cl_SistemaImpiantistico.Tipologia_DaString_aEnum(cmbTipoSI.Text) = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico Then
            If IsNumeric(txtAeraulico_TemperaturaImmissioneAria.Value) Then fTemperaturaImmissione = CSng(txtAeraulico_TemperaturaImmissioneAria.Value)
            Select Case pSingoloServizio
                ' Heating: a non-mixed system needs at least 20. A mixed system above 28 is
                ' rejected, and one above 20 up to 28 gets a warning but is saved. Example: mixed
                ' at 25 warns and continues; non-mixed at 18 is rejected.
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    If Not chkAeraulico_MistoAriaAcqua.Checked AndAlso fTemperaturaImmissione < 20 Then
                        MsgBox(My.Resources.Resources.La_temperatura_di_immissione_d, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                        txtAeraulico_TemperaturaImmissioneAria.Focus()
                        Return False
                    ElseIf chkAeraulico_MistoAriaAcqua.Checked AndAlso fTemperaturaImmissione > 20 Then
                        If fTemperaturaImmissione > 28 Then
                            MsgBox(My.Resources.Resources.La_temperatura_di_immissione_d3, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                            txtAeraulico_TemperaturaImmissioneAria.Focus()
                            Return False
                        Else
                            MsgBox(My.Resources.Resources.La_temperatura_di_immissione_d5, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                        End If
                    End If
                ' Cooling: a non-mixed system may not exceed 26. A mixed system below 26 is
                ' rejected, and one from 26 to below 28 gets a warning but is saved. Example:
                ' mixed at 27 warns; mixed at 28 passes silently.
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    If Not chkAeraulico_MistoAriaAcqua.Checked AndAlso fTemperaturaImmissione > 26 Then
                        MsgBox(My.Resources.Resources.La_temperatura_di_immissione_d0, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                        txtAeraulico_TemperaturaImmissioneAria.Focus()
                        Return False
                    ElseIf chkAeraulico_MistoAriaAcqua.Checked AndAlso fTemperaturaImmissione < 28 Then
                        If fTemperaturaImmissione < 26 Then
                            MsgBox(My.Resources.Resources.La_temperatura_di_immissione_d4, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                            txtAeraulico_TemperaturaImmissioneAria.Focus()
                            Return False
                        Else
                            MsgBox(My.Resources.Resources.La_temperatura_di_immissione_d6, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                        End If
                    End If
            End Select
        End If

        ' Name and code are stored in the same normalised form used by the duplicate scan above.
        pSI.Codice = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtCodice.Text), False)
        pSI.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)
        pSI.Tipologia = Archivi.cl_SistemaImpiantistico.Tipologia_DaString_aEnum(cmbTipoSI.Text)

        ' A new object is added to the list before its remaining fields are set. Because pSI is an
        ' object reference, the later assignments still reach the entry in the list.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                If NuovoInserimento Then pEdificio.SistemiImpiantistici_H.Add(CType(pSI, Archivi.cl_SistemaImpiantistico_H))
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                If NuovoInserimento Then pEdificio.SistemiImpiantistici_W.Add(CType(pSI, Archivi.cl_SistemaImpiantistico_W))
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                If NuovoInserimento Then pEdificio.SistemiImpiantistici_C.Add(CType(pSI, Archivi.cl_SistemaImpiantistico_C))
        End Select

        pSI.RipartizioneAutomaticaCENED = chkRipartizione.Checked


        pSI.Aeraulico_bool_ImpiantoMistoAriaAcqua = chkAeraulico_MistoAriaAcqua.Checked
        pSI.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione = chkAeraulico_SoddisfaServizioVentilazione.Checked
        ' Stored whatever the chosen type, so non-aeraulic systems also keep the current box
        ' value.
        pSI.Aeraulico_TemperaturaImmissioneAria = CDbl(txtAeraulico_TemperaturaImmissioneAria.Value)
        ' Only H and C systems have an air-distribution object; W has nothing to set here.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                CType(pSI, Archivi.cl_SistemaImpiantistico_H).DistribuzioneAeraulica.boolSemplificatoAeraulico = RadioAeraulico_Semplificato.Checked
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                CType(pSI, Archivi.cl_SistemaImpiantistico_C).DistribuzioneAeraulica.boolSemplificatoAeraulico = RadioAeraulico_Semplificato.Checked
        End Select

        If pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H Then
            CType(pSI, Archivi.cl_SistemaImpiantistico_H).Polivalente = chkPolivalente.Checked
            CType(pSI, Archivi.cl_SistemaImpiantistico_H).TipoPolivalente = CType(cmbTipologiaPolivalente.SelectedIndex, Archivi.cl_SistemaImpiantistico_H.E_TIPO_POLIVALENTE)
        End If

        ' For H, the combined mode sets only the 2013 flag and leaves boolTabellareIdronico as it
        ' was. For W, tabular forces recirculation off. If no radio is checked, the stored
        ' distribution stays unchanged.
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                If RadioIdronico_Tabellare.Checked Then
                    CType(pSI, Archivi.cl_SistemaImpiantistico_H).DistribuzioneIdronica.boolTabellareIdronico = True
                    CType(pSI, Archivi.cl_SistemaImpiantistico_H).DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = False
                ElseIf RadioIdronico_Dettagliato.Checked Then
                    CType(pSI, Archivi.cl_SistemaImpiantistico_H).DistribuzioneIdronica.boolTabellareIdronico = False
                    CType(pSI, Archivi.cl_SistemaImpiantistico_H).DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = False
                ElseIf RadioIdronicoH_Tabellare_piu_Dettagliato.Checked Then
                    CType(pSI, Archivi.cl_SistemaImpiantistico_H).DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 = True
                End If
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                If RadioIdronico_Tabellare.Checked Then
                    CType(pSI, Archivi.cl_SistemaImpiantistico_W).Distribuzione.boolTabellareIdronico = True
                    CType(pSI, Archivi.cl_SistemaImpiantistico_W).boolConRicircolo = False
                ElseIf RadioIdronico_Dettagliato.Checked Then
                    CType(pSI, Archivi.cl_SistemaImpiantistico_W).Distribuzione.boolTabellareIdronico = False
                    CType(pSI, Archivi.cl_SistemaImpiantistico_W).boolConRicircolo = chkIdronico_ConRicircolo.Checked
                End If
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                If RadioIdronico_Tabellare.Checked Then
                    CType(pSI, Archivi.cl_SistemaImpiantistico_C).DistribuzioneIdronica.boolTabellareIdronico = True
                ElseIf RadioIdronico_Dettagliato.Checked Then
                    CType(pSI, Archivi.cl_SistemaImpiantistico_C).DistribuzioneIdronica.boolTabellareIdronico = False
                End If
        End Select

        ' Marks the current control values as the saved baseline, so Modificato returns False
        ' until the next edit.
        dataListener.ResetListener()
        Return True
    End Function

    ''' <summary>
    ''' Copies pSI into the controls and needs New_Load to have run first. When pSI is Nothing,
    ''' reading its properties raises errors that On Error Resume Next skips, and the block further
    ''' down then creates a new object with default name and code. The type tiles are locked for
    ''' existing systems, and the Aeraulico tile is enabled only when some zone's room has suitable
    ''' mechanical ventilation.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        dataListener.SospendiListener()

        SI_Esistente_Aeraulico = pSI.IsAeraulico

        txtCodice.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(pSI.Codice)
        txtNome.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(pSI.Nome)

        ' The indexes assume the combo order built in New_Load: Idronico 0, Aeraulico 1, Diretto
        ' 2.
        Select Case pSI.Tipologia
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                cmbTipoSI.SelectedIndex = 0
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                cmbTipoSI.SelectedIndex = 1
            Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                cmbTipoSI.SelectedIndex = 2
        End Select

        chkRipartizione.Checked = pSI.RipartizioneAutomaticaCENED

        chkAeraulico_MistoAriaAcqua.Checked = pSI.Aeraulico_bool_ImpiantoMistoAriaAcqua
        chkAeraulico_SoddisfaServizioVentilazione.Checked = pSI.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione
        ' The stored temperature is loaded only when it lies within the box's Minimum..Maximum
        ' range; otherwise the box keeps its current value.
        If pSI.Aeraulico_TemperaturaImmissioneAria >= CDbl(txtAeraulico_TemperaturaImmissioneAria.Minimum) And pSI.Aeraulico_TemperaturaImmissioneAria <= CDbl(txtAeraulico_TemperaturaImmissioneAria.Maximum) Then
            txtAeraulico_TemperaturaImmissioneAria.Value = CDec(pSI.Aeraulico_TemperaturaImmissioneAria)
        End If
        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                RadioAeraulico_Semplificato.Checked = CType(pSI, Archivi.cl_SistemaImpiantistico_H).DistribuzioneAeraulica.boolSemplificatoAeraulico
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                RadioAeraulico_Semplificato.Checked = CType(pSI, Archivi.cl_SistemaImpiantistico_C).DistribuzioneAeraulica.boolSemplificatoAeraulico
        End Select
        ' The two air-distribution radios are kept as exact opposites.
        RadioAeraulico_Analitico.Checked = Not RadioAeraulico_Semplificato.Checked

        If pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H Then
            chkPolivalente.Checked = CType(pSI, Archivi.cl_SistemaImpiantistico_H).Polivalente
            cmbTipologiaPolivalente.SelectedIndex = CInt(CType(pSI, Archivi.cl_SistemaImpiantistico_H).TipoPolivalente)
        End If

        Select Case pSingoloServizio
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                ' QualeDistribuzione works out from the stored flags, the service and the program
                ' which of the three modes applies, and the matching radio is checked.
                Select Case CType(pSI, Archivi.cl_SistemaImpiantistico_H).DistribuzioneIdronica.QualeDistribuzione(Archivi.ClGlobal.E_SERVIZIO.H, Archivi.ClGlobal.prog)
                    Case Archivi.cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                        RadioIdronico_Tabellare.Checked = True
                    Case Archivi.cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                        RadioIdronico_Dettagliato.Checked = True
                    Case Archivi.cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Tabellare_piu_Dettagliata
                        RadioIdronicoH_Tabellare_piu_Dettagliato.Checked = True
                End Select
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                ' Tabular mode forces recirculation off, matching what Registra stores for that
                ' choice.
                If CType(pSI, Archivi.cl_SistemaImpiantistico_W).Distribuzione.boolTabellareIdronico Then
                    RadioIdronico_Tabellare.Checked = True
                    chkIdronico_ConRicircolo.Checked = False
                Else
                    RadioIdronico_Dettagliato.Checked = True
                    chkIdronico_ConRicircolo.Checked = CType(pSI, Archivi.cl_SistemaImpiantistico_W).boolConRicircolo
                End If
            Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                Select Case CType(pSI, Archivi.cl_SistemaImpiantistico_C).DistribuzioneIdronica.QualeDistribuzione(Archivi.ClGlobal.E_SERVIZIO.C, Archivi.ClGlobal.prog)
                    Case Archivi.cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                        RadioIdronico_Tabellare.Checked = True
                    Case Archivi.cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                        RadioIdronico_Dettagliato.Checked = True
                End Select
        End Select


        ' A new system gets a subclass object for the service, a default name built for the
        ' Idronico type, a default code, and the automatic CENED split turned on.
        If pSI Is Nothing Then
            NuovoInserimento = True
            chkAttivaSI.Visible = True
            Select Case pSingoloServizio
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.H
                    pSI = New Archivi.cl_SistemaImpiantistico_H
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    pSI = New Archivi.cl_SistemaImpiantistico_W
                Case Archivi.clDati.E_SINGOLO_SERVIZIO.C
                    pSI = New Archivi.cl_SistemaImpiantistico_C
            End Select
            pSI.Nome = Archivi.cl_SistemaImpiantistico.CreaNome_Default(pEdificio, pSingoloServizio, Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico)
            pSI.Codice = Archivi.cl_SistemaImpiantistico.CreaCodice_Default(pEdificio, pSingoloServizio)
            pSI.RipartizioneAutomaticaCENED = True
        End If


        'controlla le zone delle UTA
        RadioButton2.Enabled = False
        If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            ' Zones are numbered 1 to gb_numZone, and each one is read fresh from the database by
            ' its id.
            For nZona As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                Dim zona As New Archivi.Edificio.clZonaRiscaldata_11300(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
                zona.readFromDB(Nothing, CInt(Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(nZona).id), True, False)

                For Each L As Archivi.Edificio.clLocale_11300 In zona.collLocali
                    Dim Sis_Ven As Archivi.Edificio.clLocale_Ventilazione_Servizio
                    If pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H Then
                        Sis_Ven = L.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                        If Sis_Ven.boolVentilazioneMeccanica Then
                            If Sis_Ven.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.AspirazioneMeccanica_ARIAComburente_Locale Then
                                RadioButton2.Enabled = True
                                ' This leaves only the room loop. The check after it then leaves
                                ' the zone loop as well.
                                Exit For
                            End If
                        End If
                    End If
                    If pSingoloServizio = Archivi.clDati.E_SINGOLO_SERVIZIO.C Then
                        Sis_Ven = L.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                        If Sis_Ven.boolVentilazioneMeccanica Then
                            If Sis_Ven.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.AspirazioneMeccanica_ARIAComburente_Locale Then
                                RadioButton2.Enabled = True
                                Exit For
                            End If
                        End If
                    End If
                Next

                If RadioButton2.Enabled Then
                    Exit For
                Else
                    zona = Nothing
                End If

            Next
        End If

        ' The type tiles can be changed only for a new system; an existing system keeps its type.
        FlowLayoutPanel1.Enabled = NuovoInserimento

        ' Reactivating and then resetting makes the values just loaded the baseline for
        ' Modificato.
        dataListener.AttivaListener()
        dataListener.ResetListener()

        txtNome.Focus()
    End Sub
#End Region

    ''' <summary>
    ''' Handles all three tiles. Select Case True takes the first checked one and sets the matching
    ''' combo index, which fires cmbTipoSI_SelectedIndexChanged to resync the radios and panels. The
    ''' checked tile is painted light green and the others mid grey.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton3.CheckedChanged, RadioButton2.CheckedChanged
        Select Case True
            Case RadioButton1.Checked
                cmbTipoSI.SelectedIndex = 0
            Case RadioButton2.Checked
                cmbTipoSI.SelectedIndex = 1
            Case RadioButton3.Checked
                cmbTipoSI.SelectedIndex = 2
        End Select

        RadioButton1.BackColor = CType(IIf(RadioButton1.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO), System.Drawing.Color)
        RadioButton1.TextColor = Color.Black
        RadioButton2.BackColor = CType(IIf(RadioButton2.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO), System.Drawing.Color)
        RadioButton2.TextColor = Color.Black
        RadioButton3.BackColor = CType(IIf(RadioButton3.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Strumenti.CostantiColori.GRIGIO_MEDIO), System.Drawing.Color)
        RadioButton3.TextColor = Color.Black
    End Sub
End Class
