' A dialog where the user picks a generator category (gas or fossil fuel, biomass, two kinds of
' heat pump, cogeneration, district heating, electric) and a specific generator from the archive.
' It can also set the number of identical units, their operating mode, the calculation method and
' hybrid backup settings. The caller builds it with the context flags, may set Centrale before
' showing it, and reads the public fields and properties after DialogResult OK. Load and Shown run
' after construction; Shown starts a background load of the archive, and CaricaComboGeneratori
' then fills every category combo from the shared GeneratoriDB collection. Preference and power
' filters reload the combos, and OK runs Controlla and then Registra to copy the choices into the
' public members.
Imports Termolog.Archivi
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Archivi.Elementi.Generatore

Public Class frm_Categoria_Funzionamento_Generatore
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' Full archive collection loaded once, by the background worker or synchronously after an
    ''' archive pick; CaricaComboGeneratori takes per-category subsets from it.
    ''' </summary>
    Dim GeneratoriDB As Archivi.Elementi.clCollezioneGeneratori
    Dim nGeneratoriEsistenti As Integer = 0
    Dim cambioSoloFunzionamento As Boolean
    Dim tipologia As Archivi.clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE
    Dim GiaPresente_GAS, GiaPresente_BIOMASSA As Boolean
    ''' <summary>
    ''' Form heights in pixels: HSenzaFunzionamento is used for the normal layout,
    ''' HSoloFunzionamento when only the operating-mode panel is shown.
    ''' </summary>
    Dim HConFunzionamento As Integer = 740
    Dim HSenzaFunzionamento As Integer = 670
    Dim HSoloFunzionamento As Integer = 240
    ''' <summary>
    ''' Output fields written by Registra on OK; funzionamentoContemporaneo also carries the initial
    ''' mode passed to the constructor.
    ''' </summary>
    Public categoria As Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE
    Public funzionamentoContemporaneo As Boolean
    ''' <summary>
    ''' The enum value is the combo index, so it relies on the three items the constructor adds in
    ''' that order; it is -1 if nothing is selected.
    ''' </summary>
    Public ReadOnly Property Metodo As Archivi.clProgetto.METODO_DI_CALCOLO
        Get
            Return cmbMetodo.SelectedIndex
        End Get
    End Property
    ''' <summary>
    ''' Set from the constructor's Raffrescamento flag and passed to the heat pump queries so the
    ''' lists match a cooling-only use.
    ''' </summary>
    Private pSoloRaffrescamento As Boolean
    Public Property Centrale As Archivi.cl_CentraleTermica
    Public Property idGenArchivio As Integer
    Public Property Parallelo As Boolean
    Public idGen As Integer
    ''' <summary>
    ''' True only when the hybrid box is checked and one of the two heat pump categories is chosen;
    ''' chkIbrido_CheckedChanged forces a heat pump when the box is checked.
    ''' </summary>
    Public ReadOnly Property Ibrido As Boolean
        Get
            Return chkIbrido.Checked AndAlso (RadioPompaCompressioneVapore.Checked OrElse RadioPompaAssorbimentoFuocoDiretto.Checked)
        End Get
    End Property
    ''' <summary>
    ''' Reading returns the entered cut-off only in hybrid mode and the fixed value -1000 otherwise,
    ''' whatever the text box holds; writing always goes to the text box.
    ''' </summary>
    Public Property TetaCutOff As Double
        Get
            If Ibrido Then
                Return txtTetaCutOff.Value
            Else
                Return -1000
            End If
        End Get
        Set(value As Double)
            txtTetaCutOff.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Id of the generator chosen in the backup combo, or 0 when nothing is selected; an error from
    ''' the cast is skipped and also leaves 0.
    ''' </summary>
    Public ReadOnly Property idBackupIbrido As Integer
        Get
            On Error Resume Next

            Dim id As Integer
            If Not cmbBackup.SelectedItem Is Nothing Then
                id = DirectCast(cmbBackup.SelectedItem, Archivi.Elementi.Generatore).Id
            End If
            Return id
        End Get
    End Property
    ''' <summary>
    ''' Centrale is a property, so the caller must assign it between construction and Show for this
    ''' check to run. When the centrale serves both heating and cooling, the cooling system's type
    ''' is the one that decides, because the second test overwrites FlagDiretto.
    ''' </summary>
    Private Sub frmPreInserimentoGeneratore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'disabilitido l'ibridismo se il si di centrale serve anche il riscaldamento diretto o raffrescamento diretto

        On Error Resume Next

        If Centrale IsNot Nothing Then
            Dim FlagDiretto As Boolean = False
            If Centrale.Serve_H Then
                FlagDiretto = Centrale.Tipologia_SI_H(edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            End If
            If Centrale.Serve_C Then
                FlagDiretto = Centrale.Tipologia_SI_C(edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            End If
            If FlagDiretto Then
                chkIbrido.Enabled = False
                ' With a direct system the identical-generator count is locked at 1, which also
                ' hides the priority combo through AbilitaPriorita.
                AbilitaGenIdentici(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The archive load starts only once the form is on screen, so the dialog appears first and the
    ''' combos fill when the worker completes.
    ''' </summary>
    Private Sub frm_Categoria_Funzionamento_Generatore_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'Carico le combo visibili

        On Error Resume Next

        Me.CaricaGeneratoriArchivio(True)
        TableLayoutPanel2.Visible = True
    End Sub
    Sub New(ByVal _GiaPresente_GAS As Boolean, ByVal _GiaPresente_BIOMASSA As Boolean, ByVal _nGeneratoriEsistenti As Integer, ByVal _tipologia As Archivi.clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE, ByVal _cambioSoloFunzionamento As Boolean, ByVal Raffrescamento As Boolean, Optional ByVal _funzionamentoContemporaneo As Boolean = True)

        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Tag "A" tells chkPreferiti_CheckedChanged to store the preference but skip reloading the
        ' combos, which is needed here because GeneratoriDB is still empty during construction.
        chkPreferiti.CheckBoxImageChecked = Archivi.My.Resources.Resources.preferiti2_16
        chkPreferiti.CheckBoxImageUnChecked = Archivi.My.Resources.Resources.preferiti_16
        chkPreferiti.Text = ""
        chkPreferiti.Tag = "A"
        chkPreferiti.Checked = Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti
        chkPreferiti.Tag = ""
        cmbMetodo.Items.Clear()
        cmbMetodo.Items.Add(My.Resources.Rendimenti_di_generazione_prec)
        cmbMetodo.Items.Add(My.Resources.Analitico_appendice_B2_Generat)
        cmbMetodo.Items.Add(My.Resources.Analitico_appendice_B3_Procedu)
        ' The project's method value is used directly as an index into the three items just added.
        cmbMetodo.SelectedIndex = Archivi.ClGlobal.prog.MetodoDiCalcolo_2013
        lblMetodo.Visible = True
        cmbMetodo.Visible = True

        ' The tooltip shows the slider's current range, for example "superiore a 10 kW e inferiore
        ' a 500 kW" for a range of 10 to 500.
        ToolTip1.SetToolTip(Slider1, String.Format("Mostra generatori con potenza superiore a {0} kW e inferiore a {1} kW", Slider1.Value.Min.ToString("N0"), Slider1.Value.Max.ToString("N0")))
        Me.pSoloRaffrescamento = Raffrescamento
        Me.nGeneratoriEsistenti = _nGeneratoriEsistenti
        Me.tipologia = _tipologia
        Me.cambioSoloFunzionamento = _cambioSoloFunzionamento
        Me.GiaPresente_GAS = _GiaPresente_GAS
        Me.GiaPresente_BIOMASSA = _GiaPresente_BIOMASSA

        Me.funzionamentoContemporaneo = _funzionamentoContemporaneo

        ' Index 0 means simultaneous operation; Registra turns that index into Parallelo.
        cmbPriorita.Items.Add(My.Resources.Funzionamento_contemporaneo)
        cmbPriorita.Items.Add(My.Resources.Funzionamento_in_priorità)
        cmbPriorita.SelectedIndex = 0

        ' The heat pump labels take the cooling (C) or heating (H) wording from the
        ' category-to-string helper, and any String31 text is then removed from both.
        If Raffrescamento Then
            Me.RadioPompaAssorbimentoFuocoDiretto.Text = Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
            Me.RadioPompaCompressioneVapore.Text = Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)

        Else
            Me.RadioPompaAssorbimentoFuocoDiretto.Text = Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
            Me.RadioPompaCompressioneVapore.Text = Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
        End If

        Me.RadioPompaAssorbimentoFuocoDiretto.Text = Me.RadioPompaAssorbimentoFuocoDiretto.Text.Replace(My.Resources.String31, "").Trim
        Me.RadioPompaCompressioneVapore.Text = Me.RadioPompaCompressioneVapore.Text.Replace(My.Resources.String31, "").Trim


        ' In cooling mode every category except the two heat pumps is disabled, along with the
        ' hybrid option; the heat pump radios keep their current enabled state.
        Me.RadioBiomassa.Enabled = Not Raffrescamento
        Me.lblBiomassa.Enabled = Me.RadioBiomassa.Enabled
        Me.RadioCogenerazione.Enabled = Me.RadioBiomassa.Enabled
        Me.lblCogenerazione.Enabled = Me.RadioBiomassa.Enabled
        Me.RadioEnergiaElettrica.Enabled = Me.RadioBiomassa.Enabled
        Me.lblEnergiaElettrica.Enabled = Me.RadioBiomassa.Enabled
        Me.RadioGasCombustibileFossile.Enabled = Me.RadioBiomassa.Enabled
        Me.lblGasCombustibileFossile.Enabled = Me.RadioBiomassa.Enabled
        Me.RadioTeleriscaldamento.Enabled = Me.RadioBiomassa.Enabled
        Me.lblTeleriscaldamento.Enabled = Me.RadioBiomassa.Enabled

        Me.chkIbrido.Enabled = Me.RadioBiomassa.Enabled
        Me.lblIbrido.Enabled = Me.RadioBiomassa.Enabled


        ' Cooling has only heat pump options, so compression is preselected.
        If Raffrescamento Then
            Me.RadioPompaCompressioneVapore.Checked = True
        End If

        ' For heating, AbilitaCategorie runs after the bulk enabling above and replaces each
        ' radio's state with the PermessaCategoria rule for the existing generators.
        If Not Raffrescamento Then
            Call AbilitaCategorie()
        End If
        Me.RadioContemporaneo.Checked = funzionamentoContemporaneo
        Me.RadioAlternato.Checked = Not Me.RadioContemporaneo.Checked
        ' When only the operating mode is being changed, the mode panel is moved over the category
        ' panel and the window shrinks to 300 by HSoloFunzionamento; otherwise the mode panel is
        ' hidden.
        If cambioSoloFunzionamento Then
            Me.PanelFunzionamento.Enabled = True
            Me.PanelFunzionamento.Location = Me.PanelCategoria.Location
            Me.PanelFunzionamento.Visible = True
            Me.PanelFunzionamento.BringToFront()
            Me.PanelCategoria.Visible = False
            Me.Height = HSoloFunzionamento
            Me.Width = 300
        Else
            Me.PanelFunzionamento.Visible = False
            Me.Height = HSenzaFunzionamento
        End If
        ' The trial check runs last so that no earlier step can re-enable cogeneration.
        If Strumenti.Programma.IsProva() Then
            Me.RadioCogenerazione.Enabled = False
        End If
        txtAnnoInstallazione.Text = Now.Year
    End Sub

    ''' <summary>
    ''' Enables each category radio according to the generators already present (gas, biomass,
    ''' count) and the generation type, through clGeneratoreBase_XML.PermessaCategoria.
    ''' </summary>
    Private Sub AbilitaCategorie()

        On Error Resume Next

        Me.RadioGasCombustibileFossile.Enabled = Archivi.clGeneratoreBase_XML.PermessaCategoria(GiaPresente_GAS, GiaPresente_BIOMASSA, nGeneratoriEsistenti, tipologia, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE)
        Me.RadioBiomassa.Enabled = Archivi.clGeneratoreBase_XML.PermessaCategoria(GiaPresente_GAS, GiaPresente_BIOMASSA, nGeneratoriEsistenti, tipologia, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA)
        Me.RadioPompaCompressioneVapore.Enabled = Archivi.clGeneratoreBase_XML.PermessaCategoria(GiaPresente_GAS, GiaPresente_BIOMASSA, nGeneratoriEsistenti, tipologia, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE)
        Me.RadioPompaAssorbimentoFuocoDiretto.Enabled = Archivi.clGeneratoreBase_XML.PermessaCategoria(GiaPresente_GAS, GiaPresente_BIOMASSA, nGeneratoriEsistenti, tipologia, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO)
        Me.RadioCogenerazione.Enabled = Archivi.clGeneratoreBase_XML.PermessaCategoria(GiaPresente_GAS, GiaPresente_BIOMASSA, nGeneratoriEsistenti, tipologia, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE)
        Me.RadioTeleriscaldamento.Enabled = Archivi.clGeneratoreBase_XML.PermessaCategoria(GiaPresente_GAS, GiaPresente_BIOMASSA, nGeneratoriEsistenti, tipologia, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento)
        Me.RadioEnergiaElettrica.Enabled = Archivi.clGeneratoreBase_XML.PermessaCategoria(GiaPresente_GAS, GiaPresente_BIOMASSA, nGeneratoriEsistenti, tipologia, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA)

        ' Repeated here because this method can otherwise enable cogeneration again.
        If Strumenti.Programma.IsProva() Then
            Me.RadioCogenerazione.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Checks the radio matching laCategoria and returns whether it is enabled, so calling it
    ''' changes the selection. Both heat pump categories check the absorption radio and return True
    ''' if either heat pump radio is enabled; any other category returns True and leaves the
    ''' selection alone.
    ''' </summary>
    Function GeneratorePossibile(ByVal laCategoria As Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE) As Boolean
        Select Case laCategoria
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                Me.RadioBiomassa.Checked = True
                Return Me.RadioBiomassa.Enabled
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                Me.RadioGasCombustibileFossile.Checked = True
                Return Me.RadioGasCombustibileFossile.Enabled
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                Me.RadioPompaAssorbimentoFuocoDiretto.Checked = True
                Return Me.RadioPompaAssorbimentoFuocoDiretto.Enabled Or
                       Me.RadioPompaCompressioneVapore.Enabled
            Case Else
                Return True
        End Select

    End Function
    ''' <summary>
    ''' Validation run by OK before Registra. Biomass with a direct system, found on either the
    ''' heating or the hot-water-only check with the latter overriding, is accepted only with the
    ''' Analitico_B3 method; otherwise a warning is shown and the dialog stays open.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next

        If Me.RadioBiomassa.Checked Then
            'disabilitido l'ibridismo se il si di centrale serve anche il riscaldamento diretto o raffrescamento diretto

            Dim FlagDiretto As Boolean = False
            If Centrale.Serve_H Then
                FlagDiretto = Centrale.Tipologia_SI_H(edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            End If
            If Centrale.Serve_SoloW Then
                FlagDiretto = Centrale.Tipologia_SI_W(edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            End If
            If FlagDiretto Then
                If Me.Metodo <> clProgetto.METODO_DI_CALCOLO.Analitico_B3 Then
                    MsgBox(My.Resources.In_presenza_di_un_sistema_diretto, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "TERMOLOG")
                    Return False
                End If
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Copies the selected category and the Id of the item in that category's combo into the public
    ''' members. If that combo has no selection, reading Id raises an error that On Error Resume
    ''' Next skips, so idGenArchivio keeps its previous value.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next

        If Me.RadioGasCombustibileFossile.Checked Then
            categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
            idGenArchivio = DirectCast(Me.cmbGasCombustibileFossile.SelectedItem, Archivi.Elementi.Generatore).Id
        ElseIf Me.RadioBiomassa.Checked Then
            categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
            idGenArchivio = DirectCast(Me.cmbBiomassa.SelectedItem, Archivi.Elementi.Generatore).Id
        ElseIf Me.RadioPompaCompressioneVapore.Checked Then
            categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
            idGenArchivio = DirectCast(Me.cmbPDC1.SelectedItem, Archivi.Elementi.Generatore).Id
        ElseIf Me.RadioPompaAssorbimentoFuocoDiretto.Checked Then
            categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
            idGenArchivio = DirectCast(Me.cmbPDC2.SelectedItem, Archivi.Elementi.Generatore).Id
        ElseIf Me.RadioCogenerazione.Checked Then
            categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
            idGenArchivio = DirectCast(Me.cmbCogeneratore.SelectedItem, Archivi.Elementi.Generatore).Id
        ElseIf Me.RadioTeleriscaldamento.Checked Then
            categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
            idGenArchivio = DirectCast(Me.cmbTelerisc.SelectedItem, Archivi.Elementi.Generatore).Id
        ElseIf Me.RadioEnergiaElettrica.Checked Then
            categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
            idGenArchivio = DirectCast(Me.cmbGenElettrico.SelectedItem, Archivi.Elementi.Generatore).Id
        End If
        ' Parallelo is True when the priority combo is on its first item, the simultaneous one.
        Parallelo = Me.cmbPriorita.SelectedIndex = 0
        ' Hybrid mode always records simultaneous operation, whatever radio is selected.
        funzionamentoContemporaneo = RadioContemporaneo.Checked OrElse Ibrido
    End Sub
    ''' <summary>
    ''' Returns True when the plant system behind the centrale is not hydronic, meaning air. Cooling
    ''' (C) looks up the cooling system, and the W, H, HW and HC services look up the heating
    ''' system. Any other service returns False, and so does a failed lookup, since the error is
    ''' skipped.
    ''' </summary>
    Private Function AriaCaldaFredda() As Boolean

        On Error Resume Next

        Dim flagAria As Boolean
        Select Case Centrale.Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Dim SI_C As cl_SistemaImpiantistico_C = edificio.SistemiImpiantistici_C.Find(Centrale.GUID_SI_C)
                flagAria = Not SI_C.IsIdronico
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                Dim SI_H As cl_SistemaImpiantistico_H = edificio.SistemiImpiantistici_H.Find(Centrale.GUID_SI_H)
                flagAria = Not SI_H.IsIdronico
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                'SISTEMA IMPIANTISTICO DI L NON CI STA 
                Dim SI_w As cl_SistemaImpiantistico_W = edificio.SistemiImpiantistici_W.Find(Centrale.GUID_SI_W)
                flagAria = Not SI_w.IsIdronico
        End Select
        Return flagAria
    End Function

    ''' <remarks>Abilita un generatore identico soltanto se NON sono al servizio di SI puntuale</remarks>
    Private Sub AbilitaGenIdentici(ByVal abilitato As Boolean)
        If abilitato AndAlso Centrale IsNot Nothing Then
            Dim puntuale As Boolean = False
            If Centrale.Serve_H Then
                puntuale = Centrale.Tipologia_SI_H(edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            End If
            If Centrale.Serve_C Then
                puntuale = Centrale.Tipologia_SI_C(edificio) = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            End If
            If puntuale Then
                abilitato = False
            End If
        End If
        NumericUpDown1.Enabled = abilitato

        If Not abilitato Then
            NumericUpDown1.Value = 1
        End If
    End Sub
    Private Sub AbilitaPriorita()
        ' The priority combo is needed only for more than one unit: with the count enabled and set
        ' to 3 it is shown, with 1 it is hidden.
        Dim abilitato As Boolean = NumericUpDown1.Enabled And NumericUpDown1.Value > 1
        cmbPriorita.Visible = abilitato
        cmbPriorita.Enabled = abilitato
    End Sub
    ''' <summary>
    ''' Builds the filter label from the stored preference flag and the power range text from postt,
    ''' for example "Filtro attivo: generatori preferiti con potenza superiore a 10 kW e inferiore a
    ''' 500 kW".
    ''' </summary>
    Private Sub SettaInfoFiltro()

        On Error Resume Next

        'leggo le preferenze dal registro
        Dim pref As Boolean = Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti
        Dim x As String = postt()

        If pref = False AndAlso String.IsNullOrEmpty(x) Then
            lblFiltro.Text = "Nessun filtro attivo"
        Else
            Dim testoFiltro As String = "Filtro attivo: generatori"
            If pref Then testoFiltro &= " preferiti"
            testoFiltro &= postt()
            lblFiltro.Text = testoFiltro
        End If
    End Sub
    ''' <summary>
    ''' The asynchronous path returns right away and the combos fill in RunWorkerCompleted. The
    ''' synchronous path is used by btnArchivio, which needs the new generator in the combos before
    ''' it searches for it.
    ''' </summary>
    Private Sub CaricaGeneratoriArchivio(ByVal asynch As Boolean)

        On Error Resume Next

        If asynch Then
            BackgroundWorkerGeneratori.RunWorkerAsync()
        Else
            UseWaitCursor = True
            GeneratoriDB = CaricaGeneratoriArchivio()
            CaricaComboGeneratori()
            UseWaitCursor = False
        End If
    End Sub
    ''' <summary>
    ''' Builds a new collection from the program database on every call; it is used both on the
    ''' worker thread and on the UI thread.
    ''' </summary>
    Private Function CaricaGeneratoriArchivio() As Archivi.Elementi.clCollezioneGeneratori

        On Error Resume Next

        Dim GeneratoriDB As New Archivi.Elementi.clCollezioneGeneratori
        GeneratoriDB.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db, False, False)
        Return GeneratoriDB
    End Function
    ''' <summary>
    ''' Refills every category combo from GeneratoriDB, filtered by the favourites flag, the air or
    ''' water result of AriaCaldaFredda where it applies, and the ValoreMin to ValoreMax power
    ''' range. Each combo keeps its previous position by index, not by generator, so after a filter
    ''' change the same index can point to a different generator. An index past the new count raises
    ''' an error that On Error Resume Next skips.
    ''' </summary>
    Private Sub CaricaComboGeneratori()

        On Error Resume Next

        Dim generatoriSottoSet As Archivi.Elementi.clCollezioneGeneratori

        SettaInfoFiltro()

#Region "FOSSILI"
        generatoriSottoSet = GeneratoriDB.GetGeneratori_Fossili(True, Centrale, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti, AriaCaldaFredda, ValoreMin, ValoreMax)

        Dim iSelezione As Integer
        If Me.cmbGasCombustibileFossile.SelectedIndex >= 0 Then iSelezione = Me.cmbGasCombustibileFossile.SelectedIndex Else iSelezione = 0

        Me.cmbGasCombustibileFossile.BeginUpdate()
        Me.cmbGasCombustibileFossile.Items.Clear()
        Me.cmbGasCombustibileFossile.Items.AddRange(generatoriSottoSet.ToArray)
        Me.cmbGasCombustibileFossile.DisplayMember = "Text"
        If Me.cmbGasCombustibileFossile.Items.Count > 0 Then Me.cmbGasCombustibileFossile.SelectedIndex = iSelezione
        Me.cmbGasCombustibileFossile.EndUpdate()
        ToolTip1.SetToolTip(Me.cmbGasCombustibileFossile, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl, Me.cmbGasCombustibileFossile.Items.Count.ToString("N0"), IIf(AriaCaldaFredda, My.Resources.aria, My.Resources.acqua)) & postt())


        ' The hybrid backup list reuses the fossil subset just computed, so backups are always
        ' drawn from the same filtered fossil generators.
        If Me.cmbBackup.SelectedIndex >= 0 Then iSelezione = Me.cmbBackup.SelectedIndex Else iSelezione = 0

        Me.cmbBackup.BeginUpdate()
        Me.cmbBackup.Items.Clear()
        Me.cmbBackup.Items.AddRange(generatoriSottoSet.ToArray)
        Me.cmbBackup.DisplayMember = "Text"
        If Me.cmbBackup.Items.Count > 0 Then Me.cmbBackup.SelectedIndex = iSelezione
        Me.cmbBackup.EndUpdate()
        ToolTip1.SetToolTip(Me.cmbBackup, String.Format(My.Resources.Elenco_dei_0_generatori_con_fl, Me.cmbBackup.Items.Count.ToString("N0"), IIf(AriaCaldaFredda, My.Resources.aria, My.Resources.acqua)) & postt())
#End Region
#Region "Biomassa"
        generatoriSottoSet = GeneratoriDB.GetGeneratori_Biomassa(True, Centrale.Servizio, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti, AriaCaldaFredda, ValoreMin, ValoreMax)

        If Me.cmbBiomassa.SelectedIndex >= 0 Then iSelezione = Me.cmbBiomassa.SelectedIndex Else iSelezione = 0

        Me.cmbBiomassa.BeginUpdate()
        Me.cmbBiomassa.Items.Clear()
        Me.cmbBiomassa.Items.AddRange(generatoriSottoSet.ToArray)
        Me.cmbBiomassa.DisplayMember = "Text"
        If Me.cmbBiomassa.Items.Count > 0 Then Me.cmbBiomassa.SelectedIndex = iSelezione
        Me.cmbBiomassa.EndUpdate()
        ToolTip1.SetToolTip(Me.cmbBiomassa, String.Format(My.Resources.Elenco_delle_0_caldaie_a_bioma, Me.cmbBiomassa.Items.Count.ToString("N0"), IIf(AriaCaldaFredda, My.Resources.aria, My.Resources.acqua)) & postt())

#End Region
#Region "PDC"
        ' The two heat pump lists come from the same query and differ only in the third argument,
        ' False for the compression combo and True for the absorption combo; both receive the
        ' cooling-only flag.
        generatoriSottoSet = GeneratoriDB.GetGeneratori_PDC(True, Centrale.Servizio, False, Me.pSoloRaffrescamento, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti, ValoreMin, ValoreMax)

        If Me.cmbPDC1.SelectedIndex >= 0 Then iSelezione = Me.cmbPDC1.SelectedIndex Else iSelezione = 0
        Me.cmbPDC1.BeginUpdate()
        Me.cmbPDC1.Items.Clear()
        Me.cmbPDC1.Items.AddRange(generatoriSottoSet.ToArray)
        Me.cmbPDC1.DisplayMember = "Text"
        If Me.cmbPDC1.Items.Count > 0 Then Me.cmbPDC1.SelectedIndex = iSelezione

        Me.cmbPDC1.EndUpdate()
        ToolTip1.SetToolTip(Me.cmbPDC1, String.Format(My.Resources.Elenco_delle_0_pompe_di_calore, Me.cmbPDC1.Items.Count.ToString("N0"), IIf(AriaCaldaFredda, My.Resources.aria, My.Resources.acqua)) & postt())


        generatoriSottoSet = GeneratoriDB.GetGeneratori_PDC(True, Centrale.Servizio, True, Me.pSoloRaffrescamento, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti, ValoreMin, ValoreMax)

        If Me.cmbPDC2.SelectedIndex >= 0 Then iSelezione = Me.cmbPDC2.SelectedIndex Else iSelezione = 0
        Me.cmbPDC2.BeginUpdate()
        Me.cmbPDC2.Items.Clear()
        Me.cmbPDC2.Items.AddRange(generatoriSottoSet.ToArray)
        Me.cmbPDC2.DisplayMember = "Text"
        If Me.cmbPDC2.Items.Count > 0 Then Me.cmbPDC2.SelectedIndex = iSelezione

        Me.cmbPDC2.EndUpdate()
        ToolTip1.SetToolTip(Me.cmbPDC2, String.Format(My.Resources.Elenco_delle_0_pompe_di_calore, Me.cmbPDC2.Items.Count.ToString("N0"), IIf(AriaCaldaFredda, My.Resources.aria, My.Resources.acqua)) & postt())

#End Region
#Region "Teleriscaldamento"
        ' District heating, electric and cogeneration lists get no air or water filter, and their
        ' tooltips use fixed text instead of resources.
        generatoriSottoSet = GeneratoriDB.GetGeneratori_Teleriscaldamento(True, Centrale.Servizio, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti, ValoreMin, ValoreMax)

        If Me.cmbTelerisc.SelectedIndex >= 0 Then iSelezione = Me.cmbTelerisc.SelectedIndex Else iSelezione = 0

        Me.cmbTelerisc.BeginUpdate()
        Me.cmbTelerisc.Items.Clear()
        Me.cmbTelerisc.Items.AddRange(generatoriSottoSet.ToArray)
        Me.cmbTelerisc.DisplayMember = "Text"
        If Me.cmbTelerisc.Items.Count > 0 Then Me.cmbTelerisc.SelectedIndex = iSelezione

        Me.cmbTelerisc.EndUpdate()
        ToolTip1.SetToolTip(Me.cmbTelerisc, String.Format("Elenco dei {0} generatori di Teleriscaldamento con spunta su 'PREFERITA'", Me.cmbTelerisc.Items.Count.ToString("N0")) & postt())


#End Region
#Region "Elettrici"
        generatoriSottoSet = GeneratoriDB.GetGeneratori_EnergiaElettrica(True, Centrale, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti, ValoreMin, ValoreMax)

        If Me.cmbGenElettrico.SelectedIndex >= 0 Then iSelezione = Me.cmbGenElettrico.SelectedIndex Else iSelezione = 0

        Me.cmbGenElettrico.BeginUpdate()
        Me.cmbGenElettrico.Items.Clear()
        Me.cmbGenElettrico.Items.AddRange(generatoriSottoSet.ToArray)
        Me.cmbGenElettrico.DisplayMember = "Text"
        If Me.cmbGenElettrico.Items.Count > 0 Then Me.cmbGenElettrico.SelectedIndex = iSelezione

        Me.cmbGenElettrico.EndUpdate()

        ToolTip1.SetToolTip(Me.cmbGenElettrico, String.Format("Elenco dei {0} generatori elettrici con spunta su 'PREFERITA'", Me.cmbGenElettrico.Items.Count.ToString("N0")) & postt())
#End Region
#Region "Cogenerazione"
        generatoriSottoSet = GeneratoriDB.GetGeneratori_Cogenerazione(True, Centrale, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti, ValoreMin, ValoreMax)

        If Me.cmbCogeneratore.SelectedIndex >= 0 Then iSelezione = Me.cmbCogeneratore.SelectedIndex Else iSelezione = 0

        Me.cmbCogeneratore.BeginUpdate()
        Me.cmbCogeneratore.Items.Clear()
        Me.cmbCogeneratore.Items.AddRange(generatoriSottoSet.ToArray)
        Me.cmbCogeneratore.DisplayMember = "Text"
        If Me.cmbCogeneratore.Items.Count > 0 Then Me.cmbCogeneratore.SelectedIndex = iSelezione

        Me.cmbCogeneratore.EndUpdate()
        ToolTip1.SetToolTip(Me.cmbCogeneratore, String.Format("Elenco dei {0} cogeneratori con spunta su 'PREFERITA'", Me.cmbCogeneratore.Items.Count.ToString("N0")) & postt())
#End Region
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and only builds the collection; no control is touched here, and
    ''' the result is passed to RunWorkerCompleted through e.Result.
    ''' </summary>
    Private Sub BackgroundWorkerGeneratori_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerGeneratori.DoWork
        'Questo caricamento asincrono è rimasto con l'idea che l'FX possa apparire prima del caricamento di tutti i Generatori 

        On Error Resume Next

        Dim generatorcini As Archivi.Elementi.clCollezioneGeneratori = CaricaGeneratoriArchivio()
        e.Result = generatorcini
    End Sub
    ''' <summary>
    ''' BackgroundWorker raises this event on the UI thread, so it is safe to store the collection
    ''' and fill the combos here.
    ''' </summary>
    Private Sub BackgroundWorkerGeneratori_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerGeneratori.RunWorkerCompleted

        On Error Resume Next

        GeneratoriDB = e.Result
        CaricaComboGeneratori()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        On Error Resume Next

        ' The public outputs are written only after validation passes, so a rejected OK leaves
        ' them as they were.
        If Not Controlla() Then Exit Sub
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        On Error Resume Next

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' District heating and cogeneration also reach the shared category handler, which asks for the
    ''' count to be enabled; this handler forces it back to 1 and disabled.
    ''' </summary>
    Private Sub RadioTeleriscaldamento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioTeleriscaldamento.CheckedChanged
        If Me.RadioTeleriscaldamento.Checked Then AbilitaGenIdentici(False)
    End Sub
    Private Sub RadioCogenerazione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioCogenerazione.CheckedChanged
        If Me.RadioCogenerazione.Checked Then AbilitaGenIdentici(False)
    End Sub
    ''' <summary>
    ''' Fires for the radio being unchecked as well as the one being checked, so only the checked
    ''' sender asks for the identical-unit count to be enabled. The chosen category shows its combo
    ''' in place of its label, and every other category shows its label again. The calculation
    ''' method can be chosen only for gas or biomass.
    ''' </summary>
    Private Sub RadioGasCombustibileFossile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioGasCombustibileFossile.CheckedChanged, RadioBiomassa.CheckedChanged, RadioPompaCompressioneVapore.CheckedChanged, RadioPompaAssorbimentoFuocoDiretto.CheckedChanged, RadioTeleriscaldamento.CheckedChanged, RadioEnergiaElettrica.CheckedChanged, RadioCogenerazione.CheckedChanged

        On Error Resume Next
        'abilita la ridondanza solo per radio selezionato
        If DirectCast(sender, DevComponents.DotNetBar.Controls.CheckBoxX).Checked Then
            AbilitaGenIdentici(True)
        End If

        TableLayoutPanel1.SuspendLayout()
        cmbGasCombustibileFossile.Visible = Me.RadioGasCombustibileFossile.Checked
        Me.lblGasCombustibileFossile.Visible = Not Me.RadioGasCombustibileFossile.Checked
        cmbBiomassa.Visible = Me.RadioBiomassa.Checked
        lblBiomassa.Visible = Not Me.RadioBiomassa.Checked

        cmbMetodo.Enabled = Me.RadioGasCombustibileFossile.Checked OrElse Me.RadioBiomassa.Checked
        lblMetodo.Enabled = Me.RadioGasCombustibileFossile.Checked OrElse Me.RadioBiomassa.Checked

        cmbPDC1.Visible = Me.RadioPompaCompressioneVapore.Checked
        Me.lblPDC1.Visible = Not Me.RadioPompaCompressioneVapore.Checked
        cmbPDC2.Visible = Me.RadioPompaAssorbimentoFuocoDiretto.Checked
        Me.lblPDC2.Visible = Not Me.RadioPompaAssorbimentoFuocoDiretto.Checked
        Me.lblTeleriscaldamento.Visible = Not Me.RadioTeleriscaldamento.Checked
        cmbTelerisc.Visible = Me.RadioTeleriscaldamento.Checked

        Me.lblEnergiaElettrica.Visible = Not Me.RadioEnergiaElettrica.Checked
        Me.cmbGenElettrico.Visible = Me.RadioEnergiaElettrica.Checked

        Me.lblCogenerazione.Visible = Not Me.RadioCogenerazione.Checked
        Me.cmbCogeneratore.Visible = Me.RadioCogenerazione.Checked

        TableLayoutPanel1.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Checking the hybrid box enables the backup combo and the cut-off fields. Because Ibrido
    ''' needs a heat pump, compression is selected if neither heat pump radio is checked.
    ''' </summary>
    Private Sub chkIbrido_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIbrido.CheckedChanged

        On Error Resume Next

        TableLayoutPanel1.SuspendLayout()

        Me.lblBackup.Enabled = Me.chkIbrido.Checked
        Me.cmbBackup.Enabled = Me.chkIbrido.Checked

        Me.lblTetaCutOff.Enabled = Me.chkIbrido.Checked
        Me.txtTetaCutOff.Enabled = Me.chkIbrido.Checked
        Me.lblUMTetaCutOff.Enabled = Me.chkIbrido.Checked


        TableLayoutPanel1.ResumeLayout()
        If chkIbrido.Checked Then
            If Not RadioPompaCompressioneVapore.Checked AndAlso Not RadioPompaAssorbimentoFuocoDiretto.Checked Then
                RadioPompaCompressioneVapore.Checked = True
            End If

        End If


    End Sub
    ''' <summary>
    ''' Both the enabled state and the value of the unit count affect the priority combo, so each
    ''' change recomputes it.
    ''' </summary>
    Private Sub NumericUpDown1_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.EnabledChanged
        AbilitaPriorita()
    End Sub
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        AbilitaPriorita()
    End Sub
    ''' <summary>
    ''' Linear search by generator Id; with no match the current selection stays as it is.
    ''' </summary>
    Private Sub TrovaElementoInCombo(ByVal id As Integer, ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)

        On Error Resume Next

        For i As Integer = 0 To combo.Items.Count - 1
            If DirectCast(combo.Items(i), Archivi.Elementi.Generatore).Id = id Then
                combo.SelectedIndex = i
                combo.Refresh()
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' The preference is saved even while Tag is "A", and only the combo reload is skipped.
    ''' </summary>
    Private Sub chkPreferiti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreferiti.CheckedChanged

        On Error Resume Next

        Application.DoEvents()
        Strumenti.Programma.Set_WizardSoloGeneratoriPreferiti(chkPreferiti.Checked)
        If Me.chkPreferiti.Tag = "A" Then Exit Sub
        Call CaricaComboGeneratori()
    End Sub
    ''' <summary>
    ''' Draws a one-pixel silver line along the bottom edge (y = Height - 1) of each of the three
    ''' panels.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint, Panel5.Paint, Panel6.Paint
        Dim pPan As Panel = sender
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, pPan.Height - 1, pPan.Width, pPan.Height - 1)
    End Sub
    ''' <summary>
    ''' With the power filter off, the range becomes 0 to 1000000 kW, which in practice lets every
    ''' generator through.
    ''' </summary>
    Private Function ValoreMin() As Single
        If Me.btnFiltro.Checked Then
            Return Slider1.Value.Min
        Else
            Return 0
        End If
    End Function
    Private Function ValoreMax() As Single
        If Me.btnFiltro.Checked Then
            Return Slider1.Value.Max
        Else
            Return 1000000
        End If
    End Function
    ''' <summary>
    ''' Gives the power-range suffix for labels and tooltips only when the filter is on and the
    ''' slider range has been narrowed; the full slider range gives an empty string.
    ''' </summary>
    Private Function postt() As String
        Dim x As String = ""
        If Me.btnFiltro.Checked Then
            If Not (Slider1.Value.Min = Slider1.Minimum AndAlso Slider1.Value.Max = Slider1.Maximum) Then

                x = String.Format(" con potenza superiore a {0} kW e inferiore a {1} kW", Slider1.Value.Min.ToString("N0"), Slider1.Value.Max.ToString("N0"))

            End If
        End If
        Return x
    End Function
    ''' <summary>
    ''' Refreshes the filter label and the slider tooltip, then reloads every combo with the new
    ''' range.
    ''' </summary>
    Private Sub EstraiPerPotenza()

        On Error Resume Next

        SettaInfoFiltro()
        ToolTip1.SetToolTip(Slider1, String.Format("Mostra generatori con potenza superiore a {0} kW e inferiore a {1} kW", Slider1.Value.Min.ToString("N0"), Slider1.Value.Max.ToString("N0")))

        Me.CaricaComboGeneratori()
    End Sub
    ''' <summary>
    ''' The reload runs once when the drag ends, not on every intermediate slider value.
    ''' </summary>
    Private Sub Slider1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider1.MouseUp
        EstraiPerPotenza()
    End Sub

    Private Sub btnArchivio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivio.Click

        On Error Resume Next

        ' The archive window opens on the type of the checked category; both heat pump radios map
        ' to the same type, and with no radio checked tipo keeps its default enum value.
        Dim tipo As ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE
        Select Case True
            Case Me.RadioGasCombustibileFossile.Checked
                tipo = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE
            Case Me.RadioBiomassa.Checked
                tipo = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE
            Case Me.RadioPompaCompressioneVapore.Checked
                tipo = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
            Case Me.RadioPompaAssorbimentoFuocoDiretto.Checked
                tipo = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
            Case Me.RadioTeleriscaldamento.Checked
                tipo = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TELERISCALDAMENTO
            Case Me.RadioEnergiaElettrica.Checked
                tipo = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TERMOCONVETTORIELETTRICI
            Case Me.RadioCogenerazione.Checked
                tipo = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COGENERATORI
        End Select

        Dim frm As New ArchiviUI.frmGeneratoriNew(True, tipo, E_FLUIDO.TUTTI, False, False, Nothing, False)

        frm.StoSelezionandoGeneratore = True

        frm.ShowDialog()
        ' idSelezione greater than 0 means a generator was chosen in the archive window.
        If frm.idSelezione > 0 Then
            Dim g As New Archivi.Elementi.Generatore
            g.RetrieveFromId(Strumenti.Programma.Nome_db, frm.idSelezione)

            ' AndAlso binds tighter than OrElse, so the test is (favourites only and not a
            ' favourite) or (power filter on, nonzero rated power, and outside the range). For
            ' example, with a 10 to 500 kW filter an 800 kW generator turns both filters off,
            ' while a generator with rated power 0 never triggers the power part.
            If Me.chkPreferiti.Checked AndAlso Not g.Preferito OrElse (Me.btnFiltro.Checked AndAlso g.PotenzaTarga <> 0 AndAlso (g.PotenzaTarga < ValoreMin() OrElse g.PotenzaTarga > ValoreMax())) Then
                ' Tag "A" stops both handlers from reloading, since one synchronous reload
                ' follows; unchecking favourites still saves False as the preference.
                Me.chkPreferiti.Tag = "A"
                Me.chkPreferiti.Checked = False
                Me.chkPreferiti.Tag = ""
                Me.btnFiltro.Tag = "A"
                Me.btnFiltro.Checked = False
                Me.btnFiltro.Tag = ""
            End If

            ' Reloads synchronously so the chosen generator is in the combos before the lookup
            ' below.
            CaricaGeneratoriArchivio(False)
            ' The generator is selected only in the combo of the visible category; the backup
            ' combo is checked by Enabled, because it is enabled only in hybrid mode.
            Select Case g.SistemaGenerazione
                Case E_SISTEMA_GENERAZIONE.BIOMASSA
                    If cmbBiomassa.Visible Then
                        TrovaElementoInCombo(frm.idSelezione, cmbBiomassa)
                    End If
                Case E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    If cmbGasCombustibileFossile.Visible Then
                        TrovaElementoInCombo(frm.idSelezione, cmbGasCombustibileFossile)
                    End If
                    If cmbBackup.Enabled Then
                        TrovaElementoInCombo(frm.idSelezione, cmbBackup)
                    End If
                Case E_SISTEMA_GENERAZIONE.POMPADICALORE
                    If cmbPDC1.Visible Then
                        TrovaElementoInCombo(frm.idSelezione, cmbPDC1)
                    End If
                    If cmbPDC2.Visible Then
                        TrovaElementoInCombo(frm.idSelezione, cmbPDC2)
                    End If

                Case E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO
                    If cmbGenElettrico.Visible Then
                        TrovaElementoInCombo(frm.idSelezione, cmbGenElettrico)
                    End If
                Case E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO
                    If cmbTelerisc.Visible Then
                        TrovaElementoInCombo(frm.idSelezione, cmbTelerisc)
                    End If

                Case E_SISTEMA_GENERAZIONE.COGENERATORE
                    If Me.cmbCogeneratore.Visible Then
                        TrovaElementoInCombo(frm.idSelezione, cmbCogeneratore)
                    End If
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Tag "A" lets btnArchivio turn the filter off without starting a reload of its own.
    ''' </summary>
    Private Sub btnFiltro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltro.CheckedChanged
        Me.Slider1.Enabled = Me.btnFiltro.Checked
        If Me.btnFiltro.Tag = "A" Then Exit Sub
        Call EstraiPerPotenza()
    End Sub
End Class
