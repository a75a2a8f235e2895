' Explains why a renewable-energy or energy-performance check failed for a building or for one of
' its units, and suggests what to change. New_Load fills the unit combo with the GUIDs that have a
' required check that failed. CaricaUI fills the check-type combo for the selected GUID,
' CaricaTipologia writes the failed requirement, and CercaSoluzione runs one diagnostic chain that
' stops at the first cause it finds and shows that advice. The four Dlgs_* dictionaries, keyed by
' GUID, must be assigned before New_Load, and they are indexed with the same keys. While the code
' refills a combo, the Tag value "A" on that combo makes its change handler return at once.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.ControlliStringhe

Namespace VerificheDiLegge
''' <summary>
''' Analysis panel for the Dlgs 199 checks. It receives its results through the Dlgs_* dictionaries
''' and writes its output into lblDescrizione and lblTestoSoluzione, which GetTesto and GetImmagine
''' then export.
''' </summary>
Public Class ctrAnalisiVerifiche_Dlgs199
    Inherits ctrAnalisiVerifiche_Base

    Public Sub New()
        InitializeComponent()
        ' The runtime setup in init_Form is skipped when the control is being hosted by the
        ' designer.
        If Not Me.DesignMode Then init_Form()
    End Sub

    ''' <summary>
    ''' True quando si sta lavorando per il dlgsRinnovabili.
    ''' False quando si sta lavorando per il dlgsEfficienza.
    ''' </summary>    
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Dlgs199 As Boolean = True

    ''' <summary>
    ''' Serve a marcare che stiamo trattando un edificio CENED (visione più ristretta dell'edificio rispetto a quella termolog).
    ''' </summary>    
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property CENED2 As Boolean = False

    ''' <summary>
    ''' Struttura dati relativa al Dlgs Rinnovabili-> quota da rinnovabile per ACS.
    ''' </summary>    
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Dlgs_QrW As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' Struttura dati relativa al Dlgs Rinnovabili-> quota da rinnovabile per ACS+H.
    ''' </summary>    
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Dlgs_QrGL As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' Struttura dati relativa al Dlgs Rinnovabili-> energia elettrica prodotta nelle vicinanze.
    ''' </summary>    
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Dlgs_Phv As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' Struttura dati relativa al Dlgs Efficienza-> Indice di prestazione energetica Globale.
    ''' </summary>    
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Dlgs_Epi As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' GUID whose results are analysed, and the key for every Dlgs_* lookup in this class. With no
    ''' unit selected it is the whole building's GUID, so an empty cmbUI makes every check read the
    ''' building-level entries.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If cmbUI.SelectedItem Is Nothing Then
                Return ClGlobal.edificio.GUID
            Else
                ' Unit items carry their GUID in InfoAggiuntiva, as built by CreaInfoAggiuntivaUI
                ' in New_Load.
                Return CType(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End If
        End Get
    End Property

    ''' <summary>
    ''' The four check kinds, one per Dlgs_* dictionary. CaricaUI stores a value in each cmbTipo
    ''' item, and TipoVerifica reads it back to pick the branch in CaricaTipologia and
    ''' CercaSoluzione.
    ''' </summary>
    Private Enum TipologiaVerifica
        QrW = 0
        QrGL = 1
        Phv = 2
        Epi = 3
    End Enum
    Private ReadOnly Property TipoVerifica As TipologiaVerifica
        Get
            ' With no selection the kind falls back to QrW, so the Select Case blocks still take a
            ' branch.
            If cmbTipo.SelectedItem Is Nothing Then
                Return TipologiaVerifica.QrW
            Else
                Return CType(cmbTipo.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End If
        End Get
    End Property

    ''' <summary>
    ''' Cache of loaded thermal solar models by panel GUID, created on first access. Nothing in this
    ''' class removes entries, so a panel's file is read at most once for the life of the control.
    ''' </summary>
    Private DictSolT As Dictionary(Of String, Archivi.Solare.clSolare)
    ''' <summary>
    ''' Returns the loaded thermal solar model for a panel GUID, reading its file from the temp
    ''' folder on the first request. A GUID not found among the building's thermal panels is cached
    ''' as Nothing, so later requests for it return Nothing without searching again.
    ''' </summary>
    Friend Default ReadOnly Property SolareTer(guid As String) As Archivi.Solare.clSolare
        Get
            If DictSolT Is Nothing Then DictSolT = New Dictionary(Of String, Archivi.Solare.clSolare)
            If Not (DictSolT.ContainsKey(guid)) Then
                Dim vSlr As Archivi.cl_SolareTermico = ClGlobal.edificio.SolariTermici.Find(guid)
                Dim val As Archivi.Solare.clSolare = Nothing
                If vSlr IsNot Nothing Then
                    val = New Archivi.Solare.clSolare(vSlr.nomeFileSlrX(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, False, False, True)
                    ' Loading before caching lets callers such as SolareTermicoHWsud read
                    ' properties like Azimut straight from the cached object.
                    val.Carica(True)
                End If
                DictSolT.Add(guid, val)
            End If
            Return DictSolT(guid)
        End Get
    End Property

    ''' <summary>
    ''' Cache of photovoltaic models, built the same way as DictSolT and filled through SolarePhv.
    ''' </summary>
    Private DictPhv As Dictionary(Of String, Archivi.Solare.clSolarePhv)
    ''' <summary>
    ''' Returns the loaded photovoltaic model for a panel GUID. It uses the same lazy,
    ''' cache-everything scheme as SolareTer, so a GUID that is not found is remembered as Nothing.
    ''' </summary>
    Private ReadOnly Property SolarePhv(guid As String) As Archivi.Solare.clSolarePhv
        Get
            If DictPhv Is Nothing Then DictPhv = New Dictionary(Of String, Archivi.Solare.clSolarePhv)
            If Not (DictPhv.ContainsKey(guid)) Then
                Dim vSlr As Archivi.cl_SolareFotovoltaico = ClGlobal.edificio.SolariFotovoltaici.Find(guid)
                Dim val As Archivi.Solare.clSolarePhv = Nothing
                If vSlr IsNot Nothing Then
                    val = New Archivi.Solare.clSolarePhv(vSlr.nomeFileSlrY(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, True)
                    val.Carica()
                End If
                DictPhv.Add(guid, val)
            End If
            Return DictPhv(guid)
        End Get
    End Property

    ''' <summary>
    ''' True when every required check for the GUID passes. When Epi is required it alone decides,
    ''' and QrW, QrGL and Phv are not consulted. Otherwise each required check among the three
    ''' renewable ones must pass. Example: Epi not required, QrW required and passed, Phv required
    ''' and failed gives False.
    ''' </summary>
    Private ReadOnly Property Verificata(guid As String) As Boolean
        Get
            If Dlgs_Epi(guid).VerificaRichiesta Then
                If Not (Dlgs_Epi(guid).Verificata) Then Return False
            Else
                If Dlgs_QrW(guid).VerificaRichiesta Then
                    If Not (Dlgs_QrW(guid).Verificata) Then Return False
                End If
                If Dlgs_QrGL(guid).VerificaRichiesta Then
                    If Not (Dlgs_QrGL(guid).Verificata) Then Return False
                End If
                If Dlgs_Phv(guid).VerificaRichiesta Then
                    If Not (Dlgs_Phv(guid).Verificata) Then Return False
                End If
            End If
            Return True
        End Get
    End Property


    Protected Overrides Sub init_Form()
        ' With On Error Resume Next, a failing step is skipped and the rest of the setup still
        ' runs.
        On Error Resume Next
        MyBase.init_Form()

        ' The unit selector stays hidden until New_Load finds more than one unit to choose from.
        PanelUI.Visible = False

        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)
    End Sub

    ''' <summary>
    ''' Builds both selectors and runs the first analysis. If the QrW or QrGL dictionary has not
    ''' been assigned, the method returns after the base load and leaves the panel as init_Form set
    ''' it.
    ''' </summary>
    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()

        If Dlgs_QrGL Is Nothing OrElse Dlgs_QrW Is Nothing Then Exit Sub

        ' Tag "A" makes cmbUI_SelectedIndexChanged return at once, so clearing, filling and
        ' selecting the first item do not start CaricaUI before the zones are calculated below.
        cmbUI.Tag = "A"
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        ' The keys come from Dlgs_QrGL and are used to index the other three dictionaries, so all
        ' four must share the same keys. A GUID is listed only if at least one of its checks is
        ' required and Verificata reports an overall failure.
        For Each guids As String In Dlgs_QrGL.Keys
            If Dlgs_QrW(guids).VerificaRichiesta OrElse Dlgs_QrGL(guids).VerificaRichiesta OrElse Dlgs_Phv(guids).VerificaRichiesta OrElse
               Dlgs_Epi(guids).VerificaRichiesta Then

                If Not (Verificata(guids)) Then
                    Dim it As Strumenti.clElementoComboInfoAggiuntiva = CreaInfoAggiuntivaUI(guids)
                    cmbUI.Items.Add(it)
                End If
            End If
        Next

        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        ' On an empty list this assignment raises an error that On Error Resume Next skips. That
        ' leaves no selection, and GUID_UI then falls back to the building GUID.
        cmbUI.SelectedIndex = 0
        ' With a single unit there is nothing to choose, so the panel stays hidden. The prompt
        ' text set here is replaced by CaricaUI a few lines below.
        If cmbUI.Items.Count > 1 Then
            PanelUI.Visible = True
        Else
            lblSeleziona.Text = "Seleziona la tipologia di verifica che devo analizzare"
        End If

        cmbUI.Tag = ""

        'Run-Time dobbiamo Calcolare anche le zone riscaldate modificate (nel caso di edificio CENED)
        CalcolaZoneRiscaldate(False, True)

        ' CaricaUI selects the first check kind. The Tag guard stops that selection from running
        ' the type handler, and the two calls after the guard is cleared do that work once.
        cmbTipo.Tag = "A"
        CaricaUI()
        cmbTipo.Tag = ""
        CaricaTipologia()

        CercaSoluzione()
    End Sub

    ''' <summary>
    ''' Lists, for the selected GUID, only the checks that are required and failed, in enum order,
    ''' then sets the visibility and wording of the selection prompt. When called from cmbUI's
    ''' handler, cmbTipo.Tag is empty. Selecting the first item after the list was cleared then
    ''' raises cmbTipo's handler, which refreshes the description and the advice.
    ''' </summary>
    Private Sub CaricaUI()
        On Error Resume Next
        Dim guid As String = GUID_UI

        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()
        ' Each check is offered only when it is both required and failed. A passed or optional
        ' check never appears as a choice.
        If Dlgs_QrW(guid).VerificaRichiesta AndAlso Not (Dlgs_QrW(guid).Verificata) Then
            Dim it As New Strumenti.clElementoComboInfoAggiuntiva
            it.InfoAggiuntiva = TipologiaVerifica.QrW
            it.Text = "Copertura produzione di ACS da fonte rinnovabile"
            cmbTipo.Items.Add(it)
        End If

        If Dlgs_QrGL(guid).VerificaRichiesta AndAlso Not (Dlgs_QrGL(guid).Verificata) Then
            Dim it As New Strumenti.clElementoComboInfoAggiuntiva
            it.InfoAggiuntiva = TipologiaVerifica.QrGL
            it.Text = "Copertura consumi per W, H e C da fonte rinnovabile"
            cmbTipo.Items.Add(it)
        End If

        If Dlgs_Phv(guid).VerificaRichiesta AndAlso Not (Dlgs_Phv(guid).Verificata) Then
            Dim it As New Strumenti.clElementoComboInfoAggiuntiva
            it.InfoAggiuntiva = TipologiaVerifica.Phv
            it.Text = "Produzione energia elettrica"
            cmbTipo.Items.Add(it)
        End If

        If Dlgs_Epi(guid).VerificaRichiesta AndAlso Not (Dlgs_Epi(guid).Verificata) Then
            Dim it As New Strumenti.clElementoComboInfoAggiuntiva
            it.InfoAggiuntiva = TipologiaVerifica.Epi
            it.Text = "Prestazione limite"
            cmbTipo.Items.Add(it)
        End If

        cmbTipo.DisplayMember = "Text"
        cmbTipo.EndUpdate()
        cmbTipo.SelectedIndex = 0
        ' The type panel is shown only when there is a real choice, meaning two or more failed
        ' checks.
        PanelTipo.Visible = cmbTipo.Items.Count > 1

        ' The prompt and its separator appear when either combo offers a choice.
        lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1
        Line2.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1

        ' Example: two units and one failed check fall through to the unit-only wording in the
        ' Else branch. When neither combo has more than one item the label is hidden, so its text
        ' is not seen.
        If cmbUI.Items.Count > 1 AndAlso cmbTipo.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona l’unità immobiliare e la tipologia di verifica che devo analizzare"
        ElseIf cmbTipo.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona la tipologia di verifica che devo analizzare"
        Else
            lblSeleziona.Text = "Seleziona l’unità immobiliare che devo analizzare"
        End If
    End Sub

    ''' <summary>
    ''' Writes into lblDescrizione, with HTML-like markup, which requirement failed for the selected
    ''' GUID and check kind. For QrW and QrGL the percentage comes from the Limite of the first
    ''' verified element.
    ''' </summary>
    Private Sub CaricaTipologia()
        On Error Resume Next
        Dim guid As String = GUID_UI
        Dim tipo As TipologiaVerifica = TipoVerifica
        Dim strVal As String
        Select Case tipo
            Case TipologiaVerifica.QrW
                ' Under CENED2, Limite is multiplied by 100 before display, so 0.5 shows as 50.
                ' Otherwise the value is shown unchanged, so 50 also shows as 50. N0 rounds to a
                ' whole number using the current culture's grouping.
                If CENED2 Then
                    strVal = (Dlgs_QrW(guid).ElementiVerificati(0).Limite * 100.0).ToString("N0")
                Else
                    strVal = (Dlgs_QrW(guid).ElementiVerificati(0).Limite).ToString("N0")
                End If
                lblDescrizione.Text = $"Il tuo progetto <b>non consente</b> di garantire, tramite il <b>ricorso a fonti rinnovabili</b>, la <b>copertura del {strVal}%</b> dei consumi previsti per la <b>produzione di acqua calda sanitaria</b>."
            Case TipologiaVerifica.QrGL
                If CENED2 Then
                    strVal = (Dlgs_QrGL(guid).ElementiVerificati(0).Limite * 100.0).ToString("N0")
                Else
                    strVal = (Dlgs_QrGL(guid).ElementiVerificati(0).Limite).ToString("N0")
                End If
                lblDescrizione.Text = $"Il tuo progetto <b>non consente</b> di garantire, tramite il <b>ricorso a fonti rinnovabili</b>, la <b>copertura del {strVal}%</b> della somma dei consumi previsti per la <b>produzione di acqua calda sanitaria, la climatizzazione invernale e la climatizzazione estiva</b>."
            Case TipologiaVerifica.Phv
                lblDescrizione.Text = "Il tuo progetto <b>non consente</b> di raggiungere la <b>potenza minima da rinnovabile elettrica</b>."
            Case TipologiaVerifica.Epi
                ' Dlgs199 chooses between the two wordings of the fallback requirement on
                ' non-renewable primary energy.
                If Dlgs199 Then
                    lblDescrizione.Text = "Nei soli casi di <b>impossibilità tecnica</b> di ottemperare agli obblighi di integrazione di fonti rinnovabili (da <b>giustificare in relazione tecnica</b>), è fatto obbligo di ottenere un valore di <b>energia primaria non rinnovabile</b>, calcolato per la somma dei servizi di climatizzazione invernale, climatizzazione estiva e produzione di acqua calda sanitaria (<b>EPH,C,W,nren</b>), <b>inferiore</b> al valore di <b>energia primaria non rinnovabile limite</b> (<b>EPH,C,W,nren,limite</b>) calcolato secondo quanto previsto dal punto 3 dell’Allegato III del D.Lgs 199/2021, in relazione ai servizi effettivamente presenti nell’edificio di progetto."
                Else
                    lblDescrizione.Text = "Nei soli casi di <b>impossibilità tecnica</b> di ottemperare, in tutto o in parte, agli obblighi di integrazione di rinnovabile è fatto obbligo di ottenere un indice di prestazione energetica complessiva dell’edificio (I) che risulti inferiore rispetto al pertinente indice di prestazione energetica complessiva reso obbligatorio ai sensi del Dlgs 192/05 e successivi provvedimenti attuativi (I192)."
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Dispatches to the diagnostic chain for the selected kind. The QrW, QrGL and Phv chains have
    ''' no On Error of their own, so an exception from them lands here and is logged. The
    ''' placeholder text and the code 0 set by their first SetMessaggio call then stay on screen.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try
            Dim t As TipologiaVerifica = TipoVerifica
            Select Case t
                Case TipologiaVerifica.QrW
                    CercaSoluzioneQrW()
                Case TipologiaVerifica.QrGL
                    CercaSoluzioneQrGL()
                Case TipologiaVerifica.Phv
                    CercaSoluzionePhv()
                Case TipologiaVerifica.Epi
                    CercaSoluzioneEpi()
            End Select
        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True as soon as a vapour-compression or direct-fired absorption heat pump in any
    ''' given plant serves heating (when h) or hot water (when w). Plants that have not read their
    ''' generator inputs load them first. Example: h False, w True and only a heating heat pump
    ''' gives False.
    ''' </summary>
    Private Function PdcHW(leCen As Archivi.cl_CollezioneCentraleTermica, h As Boolean, w As Boolean) As Boolean
        On Error Resume Next
        For Each Cen As Archivi.cl_CentraleTermica In leCen
            If Cen.generatori_XML Is Nothing Then
                Cen.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
            End If
            For i As Integer = 0 To Cen.generatori_XML.Count - 1
                Dim genX As Archivi.clGeneratoreBase_XML = Cen.generatori_XML(i)
                ' Only these two heat-pump categories count. Every other generator category is
                ' ignored whatever services it covers.
                If genX.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse genX.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
                    If h Then

                        If genX.Serve_H = True Then Return True

                    End If
                    If w Then

                        If genX.Serve_W = True Then Return True

                    End If
                End If
                genX = Nothing
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Works the opposite way to PdcHW. It returns False as soon as a heat pump serving a requested
    ''' service has a seasonal Qos_POMPE_Stagionale above zero for that service, and True otherwise.
    ''' With no matching heat pump at all it also returns True, and the callers here run it only
    ''' after PdcHW has returned True.
    ''' </summary>
    Private Function PdcHWqosNullo(leCen As Archivi.cl_CollezioneCentraleTermica, h As Boolean, w As Boolean) As Boolean
        On Error Resume Next
        For Each Cen As Archivi.cl_CentraleTermica In leCen
            If Cen.generatori_XML Is Nothing Then
                Cen.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
            End If
            For i As Integer = 0 To Cen.generatori_XML.Count - 1
                Dim genX As Archivi.clGeneratoreBase_XML = Cen.generatori_XML(i)
                If genX.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse genX.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then

                    ' generatori_CALCOLO is read with the same index as generatori_XML, so the two
                    ' lists are treated as parallel: one calculation result per input generator.
                    Dim genCalc As Archivi.clGeneratore_Calcolo_2013 = Cen.generatori_CALCOLO(i)
                    If h Then

                        If genX.Serve_H = True Then
                            ' Exactly 0 counts as no energy extracted. Any positive value ends the
                            ' search with False.
                            If genCalc.outH.Qos_POMPE_Stagionale > 0 Then Return False
                        End If

                    End If
                    If w Then

                        If genX.Serve_W = True Then
                            If genCalc.outW.Qos_POMPE_Stagionale > 0 Then Return False
                        End If

                    End If
                End If
                genX = Nothing
            Next
        Next

        Return True
    End Function


    ''' <summary>
    ''' Returns True when any thermal solar panel in the collection serves heating (with h) or hot
    ''' water (with w). An empty collection gives False.
    ''' </summary>
    Private Function SolareTermicoHW(pannelli As Archivi.cl_CollezioneSolareTermico, h As Boolean, w As Boolean) As Boolean
        On Error Resume Next
        For Each slr As Archivi.cl_SolareTermico In pannelli

            If h Then

                If slr.boolServoH = True Then Return True

            End If
            If w Then

                If slr.boolServoW = True Then Return True

            End If

        Next

        Return False
    End Function

    ''' <summary>
    ''' Among the panels that serve a requested service, returns True when at least one has an
    ''' Azimut between -45 and 45 inclusive. For example -45 and 30 qualify and 60 does not. Panels
    ''' serving no requested service are ignored whatever their orientation.
    ''' </summary>
    Private Function SolareTermicoHWsud(pannelli As Archivi.cl_CollezioneSolareTermico, h As Boolean, w As Boolean) As Boolean
        On Error Resume Next
        For Each slr As Archivi.cl_SolareTermico In pannelli
            Dim boolVal As Boolean = False
            If h Then
                If slr.boolServoH = True Then boolVal = True
            End If

            If w Then
                If slr.boolServoW = True Then boolVal = True
            End If

            If boolVal Then
                ' The orientation is read from the panel's loaded file through the SolareTer
                ' cache, not from the collection item.
                Dim solare As Archivi.Solare.clSolare = SolareTer(slr.GUID)
                If solare.Azimut >= -45 AndAlso solare.Azimut <= 45 Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function


    ''' <summary>
    ''' Finds the first active storage whose Kboll is above 2.5, that serves a requested service,
    ''' and that is linked to the unit's plants or panels. Its name goes into accumulo and the
    ''' result is True. False leaves accumulo unchanged. Example: Kboll 2.5 is skipped and 2.6 is
    ''' examined.
    ''' </summary>
    Private Function AccumuloKbool(leCen As Archivi.cl_CollezioneCentraleTermica, pannelli As Archivi.cl_CollezioneSolareTermico,
                                   accumuli As Archivi.cl_CollezioneAccumulo, h As Boolean, w As Boolean, ByRef accumulo As String) As Boolean
        For Each awz As Archivi.cl_Accumulo In accumuli
            If awz.Kboll <= 2.5 Then Continue For

            Dim ok As Boolean = False
            If h Then
                If awz.Serve_H Then ok = True
            End If
            If w Then
                If awz.Serve_W Then ok = True
            End If
            If Not (ok) Then Continue For

            ' How a storage is tied to the unit depends on its type. Buffers and instantaneous
            ' storages are linked through the heating or hot-water system GUIDs of a plant in
            ' leCen, and plant storages through the plant GUID. Solar storages are linked through
            ' a panel in pannelli that declares them.
            Select Case awz.Tipo
                Case Archivi.cl_Accumulo.E_TIPO.Puffer
                    Dim cen As Archivi.cl_CentraleTermica = Nothing
                    Select Case awz.Servizio
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            cen = leCen.Find_By_GUID_SI_H(awz.GUID_SI_H, "")
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            cen = leCen.Find_By_GUID_SI_W(awz.GUID_SI_W, "")
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            ' For a combined heating and hot-water service, both system GUIDs go
                            ' to a single lookup together with the same "STATODIFATTO" argument
                            ' used for the active-item queries.
                            cen = leCen.Find_By_GUID_SI(awz.GUID_SI_H, awz.GUID_SI_W, "STATODIFATTO")
                    End Select
                    If cen IsNot Nothing Then
                        accumulo = awz.Nome
                        Return True
                    End If
                Case Archivi.cl_Accumulo.E_TIPO.Centrale
                    Dim cen As Archivi.cl_CentraleTermica = leCen.Find(awz.GUIDCentrale)
                    If cen IsNot Nothing Then
                        accumulo = awz.Nome
                        Return True
                    End If
                Case Archivi.cl_Accumulo.E_TIPO.SolareTermico
                    ' A solar storage counts only if some panel of the unit has a storage and
                    ' points to this storage's GUID.
                    If pannelli.Where(Function(x) x.boolHoAccumulo AndAlso x.GUID_ACCUMULO = awz.GUID).Count > 0 Then
                        accumulo = awz.Nome
                        Return True
                    End If
                Case Archivi.cl_Accumulo.E_TIPO.IstantaneoAbbinatoCentrale
                    Dim cen As Archivi.cl_CentraleTermica = Nothing
                    Select Case awz.Servizio
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            cen = leCen.Find_By_GUID_SI_H(awz.GUID_SI_H, "")
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            cen = leCen.Find_By_GUID_SI_W(awz.GUID_SI_W, "")
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            cen = leCen.Find_By_GUID_SI(awz.GUID_SI_H, awz.GUID_SI_W, "STATODIFATTO")
                    End Select
                    If cen IsNot Nothing Then
                        If cen.generatori_XML Is Nothing Then
                            cen.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                        End If
                        ' An instantaneous storage counts only when a generator of the found plant
                        ' declares it as its own storage. The plant's generator inputs are loaded
                        ' first if they are missing.
                        If cen.generatori_XML.Where(Function(x) x.boolHoAccumulo_2013 AndAlso x.GUID_ACCUMULO_2013 = awz.GUID).Count > 0 Then
                            accumulo = awz.Nome
                            Return True
                        End If
                    End If
            End Select

        Next

        Return False
    End Function

    ''' <summary>
    ''' Diagnostic chain for the renewable share of hot water. Each step tests one possible cause,
    ''' and the first one that applies sets its message and ends the method, so the order decides
    ''' which single piece of advice is shown. Steps 2 and 6 are skipped for CENED buildings. When
    ''' no cause is found, the general list QrW8 is shown.
    ''' </summary>
    Private Sub CercaSoluzioneQrW()
        Dim guid As String = GUID_UI
        Dim accumulo As String = String.Empty

        ' Code QrW0 and the placeholder text remain if a later step throws.
        SetMessaggioQrW(0)

        ' The first argument is True when a single unit, not the whole building, is analysed. The
        ' plants returned bound every search below.
        Dim cen As Archivi.cl_CollezioneCentraleTermica = CaricaCentrali(guid <> ClGlobal.edificio.GUID, guid)

        'verifica: almeno 1 generatore PDC per ACS------------------------------------------------------------------------
        'soluzione = QrW1: "L’impianto non è dotato di pompe di calore per ACS".
        If PdcHW(cen, False, True) = False Then
            SetMessaggioQrW(1)
            Exit Sub
        End If

        If Not (IsCENED) Then
            'verifica: almeno 1 generatore PDC per ACS che estragga una quota di energia >0-------------------------------
            'soluzione = QrW2: "L’impianto è dotato di pompe di calore per ACS ma la quota di energia estratta è nulla.
            If PdcHWqosNullo(cen, False, True) Then
                SetMessaggioQrW(2)
                Exit Sub
            End If
        End If


        'verifica almeno 1 solare termico----------------------------------------------------------------------------------
        'soluzione =  QrW3"L'unità non è dotata di un Solare Termico per acqua calda sanitaria".        
        Dim pannelli As Archivi.cl_CollezioneSolareTermico = CaricaSolariTermici(guid <> ClGlobal.edificio.GUID, guid)
        If SolareTermicoHW(pannelli, False, True) = False Then
            SetMessaggioQrW(3)
            Exit Sub
        End If

        'verifica esposizione solare---------------------------------------------------------------------------------------
        ' soluzione=QrW4 "La tua unità immobiliare ha un solare termico ma è esposto verso Nord".
        If SolareTermicoHWsud(pannelli, False, True) = False Then
            SetMessaggioQrW(4)
            Exit Sub
        End If

        'verifica accumulo ad efficienza modesta-------------------------------------------------------------------------
        'soluzione= QrW5 "Il tuo accumulo ha un’elevata dispersione".
        Dim accumuli As Archivi.cl_CollezioneAccumulo = ClGlobal.edificio.Get_Accumuli_Attivi("STATODIFATTO")
        If AccumuloKbool(cen, pannelli, accumuli, False, True, accumulo) Then
            SetMessaggioQrW(5, accumulo)
            Exit Sub
        End If

        If Not (IsCENED) Then
            'verifica rendimenti distribuzione H,W---------------------------------------------------------------------------
            'solozione = QrW6 "Il sistema impiantistico [...] ha un rendimento di distribuzione scadente.
            If EtaURamificazioneW(cen, accumulo) Then
                SetMessaggioQrW(6, accumulo)
                Exit Sub
            End If
        End If

        'verifica solare fotovoltaico------------------------------------------------------------------------------------
        'soluzione = QrW7"L'unità non è servita da un Solare Fotovoltaico"
        Dim fotovoltaici As Archivi.cl_CollezioneSolareFotovoltaico = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
        Dim phv As Archivi.Solare.clSolarePhv = GetPhvVerifica(fotovoltaici)
        If phv Is Nothing Then
            SetMessaggioQrW(7)
            Exit Sub
        End If

        'Soluzione = QrW8
        SetMessaggioQrW(8)
    End Sub

    ''' <summary>
    ''' Walks the active hot-water branches of every heated zone. For branches whose system uses
    ''' analytical distribution and belongs to a plant in leCen, it tests that plant's hot-water
    ''' EtaU. The first value below 0.7 returns True with the system name in si: 0.65 is flagged,
    ''' 0.7 is not.
    ''' </summary>
    Private Function EtaURamificazioneW(leCen As Archivi.cl_CollezioneCentraleTermica, ByRef si As String) As Boolean
        On Error Resume Next
        For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each ram_W As Archivi.cl_Ramificazione_W In zona.Get_Ramificazioni_W_Attive("STATODIFATTO")
                Dim cen As Archivi.cl_CentraleTermica = leCen.Find_By_GUID_SI_W(ram_W.GUID_SI, "")
                ' Branches fed by a plant outside this unit's collection are skipped.
                If cen Is Nothing Then Continue For

                Dim SistImp As Archivi.cl_SistemaImpiantistico_W = ClGlobal.edificio.SistemiImpiantistici_W.Find(ram_W.GUID_SI)
                If SistImp IsNot Nothing AndAlso SistImp.Distribuzione_E_Analitica Then
                    If cen.EtaU(ClGlobal.E_SERVIZIO.W) < 0.7 Then
                        si = SistImp.Nome
                        Return True
                    End If
                End If
            Next
        Next

        Return False
    End Function


    ''' <summary>
    ''' Stores the answer code, for example QrW5, in CodiceRispostaAnalisi and writes the matching
    ''' advice. For 0, or any number not listed, only the placeholder text is left. The optional
    ''' string carries the storage or system name used by cases 5 and 6.
    ''' </summary>
    Private Sub SetMessaggioQrW(i As Integer, Optional centrale As String = "")
        On Error Resume Next
        Me.CodiceRispostaAnalisi = "QrW" & i
        lblTestoSoluzione.Text = "Elaborazione in corso..."
        Select Case i
            Case 1
                SetMessaggioQrW1()
            Case 2
                SetMessaggioQrW2()
            Case 3
                SetMessaggioQrW3()
            Case 4
                SetMessaggioQrW4()
            Case 5
                SetMessaggioQrW5(centrale)
            Case 6
                SetMessaggioQrW6(centrale)
            Case 7
                SetMessaggioQrW7()
            Case 8
                SetMessaggioQrW8()
        End Select
    End Sub

    Private Sub SetMessaggioQrW1()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’impianto <b>non è dotato di pompe di calore per ACS</b>." & HTML_BreakLine &
            "Potresti valutare l’installazione di questi generatori per <b>aumentare la quantità di energia primaria rinnovabile</b>."
    End Sub
    Private Sub SetMessaggioQrW2()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’impianto è dotato di pompe di calore per ACS ma <b>la quota di energia estratta dall’ambiente per ACS è nulla</b>." & HTML_BreakLine &
            "Questo significa che l’impianto non funziona in modo ottimale: potrebbe essere <b>sovradimensionato</b> per il fabbisogno da coprire." & HTML_BreakLine &
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." & HTML_BreakLine &
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>."
    End Sub
    Private Sub SetMessaggioQrW3()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’impianto <b>non è dotato di un solare termico per sola ACS</b>." & HTML_BreakLine &
                                    "Potresti valutare l’installazione di pannelli solari termici per <b>aumentare la quantità di energia primaria rinnovabile</b>."
    End Sub
    Private Sub SetMessaggioQrW4()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’impianto è dotato di un solare termico per sola ACS ma l’<b>esposizione dei pannelli solari non è ottimale</b>." & HTML_BreakLine &
                                    "<b>Controlla</b> accedendo al generatore di aver correttamente indicato <b>orientamento e inclinazione dei pannelli</b>." & HTML_BreakLine &
                                    "L'orientamento migliore dei pannelli solari è <b>verso sud, sud-ovest, con un'inclinazione tra i 25° e i 35°</b>, evitando il più possibile gli ombreggiamenti."
    End Sub

    Private Sub SetMessaggioQrW5(accumulo As String)
        On Error Resume Next
        lblTestoSoluzione.Text = $"Il sistema di <b>accumulo [{accumulo}]</b> ha un’<b>elevata dispersione termica</b>." & HTML_BreakLine &
            "<b>Controlla</b> accedendo al menu Impianto di aver correttamente indicato le <b>caratteristiche di dispersione termica dell’accumulo</b>." & HTML_BreakLine &
            "Nel caso i dati siano corretti <b>scegli un modello che abbia una dispersione termica inferiore o cambia tecnologia di impianto</b>."
    End Sub
    Private Sub SetMessaggioQrW6(si As String)
        On Error Resume Next
        lblTestoSoluzione.Text = $"Il <b>sistema</b> impiantistico <b>[{si}]</b> ha un <b>rendimento di distribuzione scadente</b>." & HTML_BreakLine &
            "Controlla la <b>lunghezza dei tratti di rete</b> e il <b>diametro delle tubazioni</b> che hai inserito."
    End Sub
    Private Sub SetMessaggioQrW7()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’unità <b>non è servita da un impianto solare fotovoltaico</b>." & HTML_BreakLine &
                                    "Potresti valutare l’installazione di pannelli solari fotovoltaici per <b>aumentare la quantità di energia primaria rinnovabile</b>."
    End Sub
    Private Sub SetMessaggioQrW8()
        On Error Resume Next
        lblTestoSoluzione.Text = "Per superare la verifica puoi:" & HTML_BreakLine &
            ElencoPuntato & " <b>aumentare la quantità di energia rinnovabile</b>, ad esempio ricorrendo all’uso di una <b>pompa di calore per ACS</b>" & HTML_BreakLine &
            ElencoPuntato & " inserire un <b>solare termico per ACS</b>" & HTML_BreakLine &
            ElencoPuntato & " controllare l’<b>inclinazione e l’orientamento</b> del <b>pannello fotovoltaico o termico</b>" & HTML_BreakLine &
            ElencoPuntato & " <b>ridurre la dispersione termica dell’accumulo di ACS</b>" & HTML_BreakLine &
            ElencoPuntato & " <b>ridurre la dispersione nei tratti di distribuzione analitica di ACS</b>"
        ' For CENED buildings the details message is placed above the list of suggestions.
        If IsCENED Then lblTestoSoluzione.Text = MessaggioDettagliCENED & HTML_BreakLine & lblTestoSoluzione.Text
    End Sub

    ''' <summary>
    ''' Diagnostic chain for the renewable share of hot water, heating and cooling. It is built like
    ''' CercaSoluzioneQrW, but it asks for both heating and hot water, places the solar checks
    ''' before the heat-pump checks, and is gated first on the QrW result.
    ''' </summary>
    Private Sub CercaSoluzioneQrGL()
        Dim guid As String = GUID_UI
        Dim accumulo As String = String.Empty

        SetMessaggioQrGL(0)

        Dim cen As Archivi.cl_CollezioneCentraleTermica = CaricaCentrali(guid <> ClGlobal.edificio.GUID, guid)

        'Questa verifica può essere analizzata solo se la verifica QrW è richiesta e superata.
        If Dlgs_QrW(guid).VerificaRichiesta = False OrElse Dlgs_QrW(guid).Verificata = False Then
            SetMessaggioQrGL(1)
            Exit Sub
        End If

        'verifica almeno 1 solare termico----------------------------------------------------------------------------------
        'soluzione =  QrGL2"L'unità non è dotata di un Solare Termico per acqua calda sanitaria e/o riscaldamento".       
        Dim pannelli As Archivi.cl_CollezioneSolareTermico = CaricaSolariTermici(guid <> ClGlobal.edificio.GUID, guid)
        If SolareTermicoHW(pannelli, True, True) = False Then
            SetMessaggioQrGL(2)
            Exit Sub
        End If

        'verifica esposizione solare---------------------------------------------------------------------------------------
        ' soluzione=QrGL3 "La tua unità immobiliare ha un solare termico ma è esposto verso Nord".
        If SolareTermicoHWsud(pannelli, True, True) = False Then
            SetMessaggioQrGL(3)
            Exit Sub
        End If

        'verifica accumulo ad efficienza modesta-------------------------------------------------------------------------
        'soluzione= QrGL4 "Il tuo accumulo ha un’elevata dispersione".
        Dim accumuli As Archivi.cl_CollezioneAccumulo = ClGlobal.edificio.Get_Accumuli_Attivi("STATODIFATTO")
        ' With h and w both True, a storage serving either heating or hot water can be reported.
        If AccumuloKbool(cen, pannelli, accumuli, True, True, accumulo) Then
            SetMessaggioQrGL(4, accumulo)
            Exit Sub
        End If

        If Not (IsCENED) Then
            'verifica rendimenti distribuzione H,W---------------------------------------------------------------------------
            'solozione = QrGL5 "Il sistema impiantistico [...] ha un rendimento di distribuzione scadente.
            If EtaURamificazioneW(cen, accumulo) Then
                SetMessaggioQrGL(5, accumulo)
                Exit Sub
            End If
        End If

        'verifica almeno 1 generatore PDC-----------------------------------------------------------------------------------
        'soluzione = QrGL6: "L’impianto non è dotato di pompe di calore".
        If PdcHW(cen, True, True) = False Then
            SetMessaggioQrGL(6)
            Exit Sub
        End If

        If Not (IsCENED) Then
            'verifica almeno 1 generatore PDC che estragga una %QnRinnovabile>0---------------------------------------------
            'soluzione = QrGL7: "L’impianto è dotato di pompe di calore ma la quota di energia rinnovabile estratta è nulla.
            If PdcHWqosNullo(cen, True, True) Then
                SetMessaggioQrGL(7)
                Exit Sub
            End If
        End If

        'verifica solare fotovoltaico------------------------------------------------------------------------------------
        'soluzione = QrGL8 "L'unità non è servita da un Solare Fotovoltaivo"
        Dim fotovoltaici As Archivi.cl_CollezioneSolareFotovoltaico = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
        Dim phv As Archivi.Solare.clSolarePhv = GetPhvVerifica(fotovoltaici)
        If phv Is Nothing Then
            SetMessaggioQrGL(8)
            Exit Sub
        End If

        'Soluzione = QrGL9
        SetMessaggioQrGL(9)
    End Sub

    ''' <summary>
    ''' Uses the same scheme as SetMessaggioQrW. Cases 3, 4, 5 and 8 reuse the QrW texts, while the
    ''' stored code still starts with QrGL.
    ''' </summary>
    Private Sub SetMessaggioQrGL(i As Integer, Optional centrale As String = "")
        On Error Resume Next
        Me.CodiceRispostaAnalisi = "QrGL" & i
        lblTestoSoluzione.Text = "Elaborazione in corso..."
        Select Case i
            Case 1
                SetMessaggioQrGL1()
            Case 2
                SetMessaggioQrGL2()
            Case 3
                SetMessaggioQrGL3()
            Case 4
                SetMessaggioQrGL4(centrale)
            Case 5
                SetMessaggioQrGL5(centrale)
            Case 6
                SetMessaggioQrGL6()
            Case 7
                SetMessaggioQrGL7()
            Case 8
                SetMessaggioQrGL8()
            Case 9
                SetMessaggioQrGL9()
        End Select
    End Sub

    Private Sub SetMessaggioQrGL1()
        On Error Resume Next
        lblTestoSoluzione.Text = "La <b>verifica</b> relativa alla <b>quantità minima di quota rinnovabile per sola ACS è negativa</b>." & HTML_BreakLine &
            "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di copertura percentuale per la produzione di ACS da fonte rinnovabile</b>."
        ' Non-residential projects get an extra reminder that zero hot-water demand makes both
        ' hot-water indices zero, whatever plant is modelled.
        If ClGlobal.prog.E_Residenziale = False Then

            lblTestoSoluzione.Text &= HTML_BreakLine &
                "<b>Controlla</b> di aver correttamente inserito nel menu Zone i dati necessari al calcolo del fabbisogno termico di ACS." & HTML_BreakLine &
                "Se il <b>fabbisogno di ACS è nullo</b>, infatti, sono <b>nulli anche l'EPWren e l’EPWnren</b> qualsiasi sia l'impianto modellato."

        End If
    End Sub

    Private Sub SetMessaggioQrGL2()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’impianto <b>non è dotato di un solare termico per ACS e/o riscaldamento</b>." & HTML_BreakLine &
                                    "Potresti valutare l’installazione di pannelli solari termici per <b>aumentare la quantità di energia primaria rinnovabile</b>."
    End Sub
    Private Sub SetMessaggioQrGL3()
        On Error Resume Next
        SetMessaggioQrW4()
    End Sub

    Private Sub SetMessaggioQrGL4(accumulo As String)
        On Error Resume Next
        SetMessaggioQrW5(accumulo)
    End Sub

    Private Sub SetMessaggioQrGL5(si As String)
        On Error Resume Next
        SetMessaggioQrW6(si)
    End Sub

    Private Sub SetMessaggioQrGL6()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’impianto <b>non è dotato di pompe di calore per ACS e/o riscaldamento</b>." & HTML_BreakLine &
            "Potresti valutare l’installazione di questi generatori per <b>aumentare la quantità di energia primaria rinnovabile</b>."
    End Sub

    Private Sub SetMessaggioQrGL7()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’impianto è dotato di pompe di calore ma <b>la quota di energia estratta dall’ambiente è nulla</b>." & HTML_BreakLine &
            "Questo significa che l’impianto non funziona in modo ottimale: potrebbe essere <b>sovradimensionato</b> per il fabbisogno da coprire." & HTML_BreakLine &
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." & HTML_BreakLine &
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>."
    End Sub

    Private Sub SetMessaggioQrGL8()
        On Error Resume Next
        SetMessaggioQrW7()
    End Sub

    Private Sub SetMessaggioQrGL9()
        On Error Resume Next
        lblTestoSoluzione.Text = "Per superare la verifica puoi:" & HTML_BreakLine &
            ElencoPuntato & " <b>aumentare la quantità di energia rinnovabile</b>, ad esempio ricorrendo all’uso di una <b>pompa di calore per ACS</b>" & HTML_BreakLine &
            ElencoPuntato & " inserire un <b>solare termico per ACS e/o riscaldamento</b>" & HTML_BreakLine &
            ElencoPuntato & " inserire un <b>impianto fotovoltaico</b>" & HTML_BreakLine &
            ElencoPuntato & " controllare l’<b>inclinazione e l’orientamento</b> del <b>pannello fotovoltaico o termico</b>" & HTML_BreakLine &
            ElencoPuntato & " <b>ridurre la dispersione termica dell’accumulo di ACS</b>" & HTML_BreakLine &
            ElencoPuntato & " <b>ridurre la dispersione nei tratti di distribuzione analitica</b>, in particolare di ACS"
        If IsCENED Then lblTestoSoluzione.Text = MessaggioDettagliCENED & HTML_BreakLine & lblTestoSoluzione.Text
    End Sub

    Private Sub CercaSoluzionePhv()
        Dim guid As String = GUID_UI
        ' There is no On Error here. If there are no elements, the exception reaches the Catch in
        ' CercaSoluzione. The label then stays at the placeholder text with code "Phv0".
        Dim vrf As clElementoVerificato = Dlgs_Phv(guid).ElementiVerificati(0)

        ' The placeholder is set only after the first verified element has been read, so a missing
        ' element leaves the code from the previous analysis.
        SetMessaggioPhv(0)

        Dim kpv As Single
        Dim fotovoltaici As Archivi.cl_CollezioneSolareFotovoltaico = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
        Dim phv As Archivi.Solare.clSolarePhv = GetPhvVerifica(fotovoltaici)
        If phv Is Nothing Then
            SetMessaggioPhv(4)
            Exit Sub
        End If

        ' kpv is the limit divided by panel efficiency, and spi is the limit divided by the total
        ' collecting area. For example, Limite 3, dblEffPannello 0.2 and area 20 give kpv 15 and
        ' spi 0.15. They are passed as the first and second message values, shown as the area in
        ' mq and as the minimum kpv.
        kpv = vrf.Limite / phv.dblEffPannello

        Dim spi As Single = vrf.Limite / phv.AreaTotaleCaptazione

        ' The shared-split explanation is used only when heating is not centralised and every unit
        ' has one panel with the same Slorda. It takes precedence over the zero-limit case below.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False Then

            If PhvIdentici(fotovoltaici, Nothing) Then
                SetMessaggioPhv(3, kpv, spi, phv.Slorda, phv.AreaTotaleCaptazione)
                Exit Sub
            End If
        End If

        ' A zero limit gets Phv2, which points to the ground-surface value missing from the panel
        ' data. Any other limit gets the Phv1 targets.
        If vrf.Limite = 0 Then
            SetMessaggioPhv(2)
            Exit Sub
        Else
            SetMessaggioPhv(1, kpv, spi, phv.Slorda, phv.AreaTotaleCaptazione)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Returns True when every unit of the building has exactly one panel in pannelli and all those
    ''' panels share the same Slorda. sup starts at Single.MinValue to mean "not set yet" and ends
    ''' holding the common Slorda. Example: three units with one 40 panel each give True. A unit
    ''' with two panels, or with none, gives False, and a building with no units gives True.
    ''' </summary>
    Private Function PhvIdentici(pannelli As Archivi.cl_CollezioneSolareFotovoltaico, ByRef sup As Single) As Boolean
        On Error Resume Next
        sup = Single.MinValue
        For Each ui As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            Dim nrPnl As Boolean = False
            For Each pnl As Archivi.cl_SolareFotovoltaico In pannelli.PannelliDiUI(ui.GUID)
                ' A second panel for the same unit ends the check at once.
                If nrPnl Then Return False
                nrPnl = True
                Dim itP As Archivi.Solare.clSolarePhv = SolarePhv(pnl.GUID)
                If sup = Single.MinValue Then
                    sup = itP.Slorda
                Else
                    If sup <> itP.Slorda Then Return False
                End If
            Next
            If nrPnl = False Then Return False
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns the loaded model of the last panel that serves the selected unit, or of the last
    ''' panel overall when the whole building is selected. Returns Nothing when no panel matches.
    ''' The loop does not stop early, so with several matches only the final one is used.
    ''' </summary>
    Private Function GetPhvVerifica(pannelli As Archivi.cl_CollezioneSolareFotovoltaico) As Archivi.Solare.clSolarePhv
        On Error Resume Next
        Dim val As Archivi.Solare.clSolarePhv = Nothing

        For Each slr As Archivi.cl_SolareFotovoltaico In pannelli
            If GUID_UI = ClGlobal.edificio.GUID OrElse slr.ServeUI(GUID_UI) Then
                val = SolarePhv(slr.GUID)
            End If
        Next

        Return val
    End Function

    ''' <summary>
    ''' Stores code Phv0 to Phv4. The optional values are read only by cases 1 and 3, and case 3
    ''' also passes the number of units in the building.
    ''' </summary>
    Private Sub SetMessaggioPhv(i As Integer, Optional superficie As Single = 0, Optional potenza As Single = 0, Optional SLorda As Single = 0, Optional area As Single = 0)
        On Error Resume Next
        Me.CodiceRispostaAnalisi = "Phv" & i

        lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggioPhv1(superficie, potenza, SLorda, area)
            Case 2
                SetMessaggioPhv2()
            Case 3
                SetMessaggioPhv3(superficie, potenza, SLorda, area, ClGlobal.edificio.UnitàImmobiliari.Count)
            Case 4
                ' No photovoltaic panel serves the unit: the same text as QrW7.
                SetMessaggioQrW7()
        End Select
    End Sub
    Private Sub SetMessaggioPhv1(superficie As Single, potenza As Single, SLorda As Single, area As Single)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Per superare la verifica puoi:" & HTML_BreakLine &
            ElencoPuntato & " <b>aumentare la superficie</b> di pannelli fotovoltaici installati portandola ad almeno <b>{0} mq</b>",
                                               superficie.ToString("N2"))

        ' The kpv hint appears only when the second value is below 1: 0.15 shows it, 1.2 does not.
        ' The two areas are printed with one decimal.
        If potenza < 1 Then lblTestoSoluzione.Text &= String.Format(HTML_BreakLine &
                                                  ElencoPuntato & " scegliere una tipologia di <b>pannello</b> con un valore di <b>potenza di picco kpv superiore</b>. <br/> Per la superficie in pianta indicata ({1} mq) e per i mq di pannelli installabili ({2} mq), devi scegliere un modello di pannello che abbia un fattore di potenza di picco <b>kpv pari ad almeno {0}</b>",
                                               potenza.ToString("N2"), SLorda.ToString("N1"), area.ToString("N1"))

        lblTestoSoluzione.Text &= HTML_BreakLine &
                        ElencoPuntato & " <b>controllare</b> la corretta indicazione della <b>superficie in pianta del fabbricato</b> richiesta all’interno dei dati del pannello solare"
    End Sub

    Private Sub SetMessaggioPhv2()
        On Error Resume Next
        lblTestoSoluzione.Text = "La verifica non è rispettata perché <b>non hai indicato</b> il valore di <b>superficie in pianta del fabbricato</b> richiesta all’interno dei dati del pannello solare"
    End Sub

    ''' <summary>
    ''' Gives the same advice as SetMessaggioPhv1, preceded by the unit count and the note that the
    ''' minimum power is split evenly among the units.
    ''' </summary>
    Private Sub SetMessaggioPhv3(superficie As Single, potenza As Single, SLorda As Single, area As Single, nrUI As Integer)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("L’edificio oggetto di verifica è composto da {0} immobiliari termo autonome." & HTML_BreakLine &
            "La <b>potenza minima</b> di pannelli fotovoltaici da installare va quindi <b>ripartita in egual modo</b> tra le diverse unità immobiliari." & HTML_BreakLine,
                                               nrUI)

        lblTestoSoluzione.Text &= String.Format("Se hai già ripartito in modo corretto la superficie in pianta tra le diverse unità, per superare la verifica puoi:" & HTML_BreakLine &
            ElencoPuntato & " <b>aumentare la superficie</b> di pannelli fotovoltaici installati portandola ad almeno <b>{0} mq</b>",
                                               superficie.ToString("N2"))

        If potenza < 1 Then lblTestoSoluzione.Text &= String.Format(HTML_BreakLine &
                                                  ElencoPuntato & " scegliere una tipologia di <b>pannello</b> con un valore di <b>potenza di picco kpv superiore</b>. <br/> Per la superficie in pianta indicata ({1} mq) e per i mq di pannelli installabili ({2} mq), devi scegliere un modello di pannello che abbia un fattore di potenza di picco <b>kpv pari ad almeno {0}</b>",
                                               potenza.ToString("N2"), SLorda.ToString("N1"), area.ToString("N1"))

        lblTestoSoluzione.Text &= HTML_BreakLine &
                        ElencoPuntato & " <b>controllare</b> la corretta indicazione della <b>superficie in pianta del fabbricato</b> richiesta all’interno dei dati del pannello solare"
    End Sub

    ''' <summary>
    ''' The Epi analysis runs no tests and always shows the generic list under code Ep1.
    ''' </summary>
    Private Sub CercaSoluzioneEpi()
        SetMessaggioEpi(1)
    End Sub

    Private Sub SetMessaggioEpi(i As Integer)
        On Error Resume Next
        ' The stored prefix is "Ep", so the codes read Ep1 and not Epi1.
        Me.CodiceRispostaAnalisi = "Ep" & i

        lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggioEpi1()
        End Select
    End Sub

    Private Sub SetMessaggioEpi1()
        On Error Resume Next
        lblTestoSoluzione.Text = "Per superare la verifica devi ridurre la quota di energia primaria non rinnovabile. Puoi:" & HTML_BreakLine &
            ElencoPuntato & " valutare l’<b>installazione di una pompa di calore</b>" & HTML_BreakLine &
            ElencoPuntato & " adottare tipologie di <b>generatori alimentati da fonte rinnovabile</b> (es. biomassa)" & HTML_BreakLine &
            ElencoPuntato & " installare un <b>impianto fotovoltaico</b> adeguato" & HTML_BreakLine &
            ElencoPuntato & " <b>ridurre il fabbisogno termico dell’edificio</b>" & HTML_BreakLine &
            ElencoPuntato & " allacciare l'edificio ad una <b>rete di teleriscaldamento</b> o teleraffrescamento <b>efficiente</b>"
    End Sub
    ''' <summary>
    ''' Captures the control with FotografaSchermo into a fixed file name in the user's Pictures
    ''' folder and returns that path, so every call targets the same file.
    ''' </summary>
    Public Overrides Function GetImmagine() As String
        Dim fileImmagine As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_DlgsRinnovabili.jpg")

        FotografaSchermo(fileImmagine)

        Return fileImmagine
    End Function

    ''' <summary>
    ''' Plain-text export of the unit, the check kind, the requirement and the advice, separated by
    ''' blank lines. PulisciTestoHtml then deals with the markup used in the labels.
    ''' </summary>
    Public Overrides Function GetTesto() As String
        Dim sb As New Text.StringBuilder

        sb.AppendLine(cmbUI.Text)
        sb.AppendLine(cmbTipo.Text)
        sb.AppendLine("")
        sb.AppendLine("")
        sb.AppendLine(lblDescrizione.Text)
        sb.AppendLine("")
        sb.AppendLine(lblTestoSoluzione.Text)
        sb.AppendLine("")

        Return PulisciTestoHtml(sb.ToString)
    End Function

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        ' The guard skips the reload while New_Load is refilling the list.
        If cmbUI.Tag = "A" Then Exit Sub

        ' Only the check list is rebuilt here. The analysis reruns through cmbTipo's handler,
        ' which CaricaUI raises when it selects the first kind.
        CaricaUI()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        ' The guard skips the analysis while CaricaUI is running from New_Load, which then calls
        ' both steps itself.
        If cmbTipo.Tag = "A" Then Exit Sub

        ' The wait cursor stays on while the description is rewritten and the diagnostic chain
        ' runs.
        Me.UseWaitCursor = True
        CaricaTipologia()
        CercaSoluzione()
        Me.UseWaitCursor = False
    End Sub

End Class
End Namespace
