' Explains to the user why an energy-efficiency check on heat generators failed and what to do
' about it. The check results come from three dictionaries keyed by unit GUID: heat pump COP,
' boiler efficiency and hybrid-system power ratio. New_Load fills the unit combo with units that
' still have a failed check. CaricaUI fills the check-type combo for the selected unit.
' CaricaTipologia then writes the rule text, and CercaSoluzione writes a tailored suggestion and
' sets CodiceRispostaAnalisi. The "A" tag on each combo silences its SelectedIndexChanged handler
' while that combo is being repopulated.
Imports System.Runtime.CompilerServices
Imports System.Text
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_EfficienzaGen
    Inherits ctrAnalisiVerifiche_Base

    ''' <summary>
    ''' The integer value of each member is stored in the InfoAggiuntiva of a cmbTipo item. The
    ''' Tipologia property casts it back from there.
    ''' </summary>
    Private Enum TipologiaEfficienzaGen
        COPpdc = 0
        Eta100 = 1
        EtaS = 2
        Ibrido = 3
    End Enum

    ''' <summary>
    ''' init_Form is skipped in design mode so the designer can build the control without touching
    ''' the building data.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        If Not Me.DesignMode Then init_Form()
    End Sub

    ''' <summary>
    ''' Check results for heat pump efficiency, keyed by unit GUID. New_Load takes its unit list
    ''' from these keys, so RendimentoCaldaia and SistemaIbrido must hold an entry for every key
    ''' here.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property EfficienzaPdc As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' Boiler efficiency results per unit GUID. Each result holds two groups of elements, separated
    ''' by Tag "100" (full-load efficiency) and Tag "S" (seasonal efficiency).
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property RendimentoCaldaia As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' Hybrid-system results per unit GUID. The Tag of each element names the central plant it
    ''' refers to, and CercaSoluzioneIbrido looks that plant up.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property SistemaIbrido As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' GUID of the unit chosen in cmbUI. With nothing selected it falls back to the building GUID,
    ''' so the dictionaries must also accept that key when the unit combo is empty.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If cmbUI.SelectedItem Is Nothing Then Return ClGlobal.edificio.GUID

            Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property

    ''' <summary>
    ''' Reads back the enum value stored as an integer in the selected cmbTipo item. It defaults to
    ''' COPpdc when nothing is selected.
    ''' </summary>
    Private ReadOnly Property Tipologia As TipologiaEfficienzaGen
        Get
            If cmbTipo.SelectedItem Is Nothing Then Return TipologiaEfficienzaGen.COPpdc

            Return CType(CInt(DirectCast(cmbTipo.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva), TipologiaEfficienzaGen)
        End Get
    End Property

    ''' <summary>
    ''' Errors are ignored so the base initialisation and label setup always finish.
    ''' </summary>
    Protected Overrides Sub init_Form()
        On Error Resume Next
        MyBase.init_Form()

        'Ricerca e testo soluzione combo opevlarix
        PanelUI.Visible = False

        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)
    End Sub


    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()

        ' The form cannot work without all three result sets, so it stays empty if any is missing.
        If EfficienzaPdc Is Nothing OrElse RendimentoCaldaia Is Nothing OrElse SistemaIbrido Is Nothing Then Exit Sub

        'Carica la lista delle UI che soddisfano i requisiti
        cmbUI.Tag = "A"
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        For Each GUID In EfficienzaPdc.Keys
            ' A unit is left out when none of its three checks is required.
            If EfficienzaPdc(GUID).VerificaRichiesta = False AndAlso RendimentoCaldaia(GUID).VerificaRichiesta = False AndAlso SistemaIbrido(GUID).VerificaRichiesta = False Then
                Continue For
            End If
            ' A unit is also left out when all three checks passed. What remains are units with at
            ' least one required check that failed.
            If EfficienzaPdc(GUID).Verificata AndAlso RendimentoCaldaia(GUID).Verificata AndAlso SistemaIbrido(GUID).Verificata Then
                Continue For
            End If

            cmbUI.Items.Add(CreaInfoAggiuntivaUI(GUID))
        Next
        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        ' Selecting the first unit makes GUID_UI return a real unit before CaricaUI runs. Under On
        ' Error Resume Next, an empty list simply leaves the selection unset.
        cmbUI.SelectedIndex = 0
        If cmbUI.Items.Count > 1 Then
            PanelUI.Visible = True
        Else
            lblSeleziona.Text = "Seleziona la tipologia di verifica che devo analizzare"
        End If
        cmbUI.Tag = ""

        ' CaricaUI selects the first check type. The "A" tag keeps that selection from triggering
        ' the analysis here, because the analysis is run explicitly just below.
        cmbTipo.Tag = "A"
        'Carica la lista delle verifiche per la prima UI
        CaricaUI()
        cmbTipo.Tag = ""

        'Carica la spiegazione della prima verifica
        CaricaTipologia()

        'Cerca una soluzione per la prima analisi
        CercaSoluzione()
    End Sub

    ''' <summary>
    ''' Rebuilds cmbTipo with one item for each failed check of the selected unit, then updates the
    ''' prompt labels. When called from cmbUI_SelectedIndexChanged, the final SelectedIndex = 0
    ''' fires cmbTipo_SelectedIndexChanged, which reloads the rule text and the solution.
    ''' </summary>
    Private Sub CaricaUI()
        On Error Resume Next
        Dim gu As String = GUID_UI
        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()

        Dim infoA As clElementoComboInfoAggiuntiva

        'controllo la verifica del COP/GUE
        If EfficienzaPdc(gu).Verificata = False Then
            infoA = New clElementoComboInfoAggiuntiva
            infoA.InfoAggiuntiva = CInt(TipologiaEfficienzaGen.COPpdc)
            infoA.Text = "Efficienza minima pompa di calore"
            cmbTipo.Items.Add(infoA)
        End If

        'Controllo la verifica del rendimento della caldaia
        If RendimentoCaldaia(gu).Verificata = False Then
            'controllo le caldaie al 100%
            Dim el As List(Of clElementoVerificato) = GetRendimentoCaldaia100(RendimentoCaldaia(gu))
            ' The Count > 0 guard keeps the UShort loop bound from becoming -1. Exit For makes
            ' sure the full-load entry is added at most once, however many elements fail.
            If el.Count > 0 Then
                For i As UShort = 0 To el.Count - 1
                    If el(i).Verificato = False Then
                        infoA = New clElementoComboInfoAggiuntiva
                        infoA.InfoAggiuntiva = CInt(TipologiaEfficienzaGen.Eta100)
                        infoA.Text = "Efficienza generatore di calore"
                        cmbTipo.Items.Add(infoA)
                        Exit For
                    End If
                Next
            End If

            'controllo le caldaie stagionali
            el = GetRendimentoCaldaiaS(RendimentoCaldaia(gu))
            ' Same scan for the seasonal-efficiency elements, adding at most one EtaS entry.
            If el.Count > 0 Then
                For i As UShort = 0 To el.Count - 1
                    If el(i).Verificato = False Then
                        infoA = New clElementoComboInfoAggiuntiva
                        infoA.InfoAggiuntiva = CInt(TipologiaEfficienzaGen.EtaS)
                        infoA.Text = "Efficienza energetica stagionale"
                        cmbTipo.Items.Add(infoA)
                        Exit For
                    End If
                Next
            End If
        End If

        'Controllo la verifica sugli impianti ibridi
        If SistemaIbrido(gu).Verificata = False Then
            infoA = New clElementoComboInfoAggiuntiva
            infoA.InfoAggiuntiva = CInt(TipologiaEfficienzaGen.Ibrido)
            infoA.Text = "Sistema ibrido - Rapporto potenza PDC/caldaia"
            cmbTipo.Items.Add(infoA)
        End If

        cmbTipo.DisplayMember = "Text"
        cmbTipo.EndUpdate()
        cmbTipo.SelectedIndex = 0

        'Gestione testo soluzione
        PanelTipo.Visible = cmbTipo.Items.Count > 1
        lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1
        Line2.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1

        ' The prompt text names the combos that actually offer a choice.
        If cmbUI.Items.Count > 1 AndAlso cmbTipo.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona l’unità immobiliare e la tipologia di verifica che devo analizzare"
        ElseIf cmbTipo.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona la tipologia di verifica che devo analizzare"
        Else
            lblSeleziona.Text = "Seleziona l’unità immobiliare che devo analizzare"
        End If
    End Sub


    ''' <summary>
    ''' Writes the rule for the selected check type into lblValore as HTML. For heat pumps it
    ''' appends notes on inverter units and DHW-only units, based on the plants of the current
    ''' selection.
    ''' </summary>
    Private Sub CaricaTipologia()
        On Error Resume Next

        Dim tip As TipologiaEfficienzaGen = Tipologia

        Select Case tip
            Case TipologiaEfficienzaGen.COPpdc
                lblValore.Text = "Il <b>coefficiente di prestazione (COP/GUE)</b> della pompa di calore deve essere maggiore o uguale ai valori minimi fissati nell’allegato F al D.M. 6.08.2020."
                Dim GUID_UI = Me.GUID_UI

                ' The first argument is True when a specific unit is selected, and False when
                ' GUID_UI has fallen back to the building GUID.
                Dim CenTer = CaricaCentrali(GUID_UI <> ClGlobal.edificio.GUID, GUID_UI)
                If PdcNonOnOff(CenTer) Then lblValore.Text &= HTML_BreakLine & "Nell’intervento sono installate pompe di calore elettriche dotate di variatore di velocità (inverter). I valori limite di COP/ GUE sono ridotti del 5%."
                If PdcACS(CenTer) Then lblValore.Text &= HTML_BreakLine & "Nell’intervento è prevista la sostituzione di scaldacqua tradizionali con scaldacqua a pompa di calore" & HTML_BreakLine & "dedicate alla sola produzione di acqua calda sanitaria: in questo caso è richiesto un valore di COP > 2,6."

            Case TipologiaEfficienzaGen.Eta100
                lblValore.Text = "La caldaia nel sistema ibrido deve essere del tipo a condensazione e il rendimento termico utile, a carico pari al 100% della potenza termica utile nominale, deve essere ≥ 93 + 2 log Pn." & HTML_BreakLine &
                  "Per valori superiori a 400 kW, nel calcolo del logaritmo si applica il limite massimo corrispondente a 400 kW."

            Case TipologiaEfficienzaGen.EtaS
                lblValore.Text = "L’intervento di sostituzione dell'impianto di climatizzazione invernale con impianti dotati di <b>caldaie a condensazione</b> prevede la <b>verifica dell'efficienza stagionale</b> e del rendimento termico utile a pieno carico (rif. par. 4 Allegato A del DEE 06/08/2020)."

            Case TipologiaEfficienzaGen.Ibrido
                lblValore.Text = "In caso di installazione di un <b>sistema ibrido</b> è richiesto che il rapporto tra la potenza termica utile nominale della pompa di calore e la potenza termica utile nominale della caldaia sia minore o uguale a 0,5."
        End Select
    End Sub

    ''' <summary>
    ''' Sends the selected check type to its solution finder. Exceptions are logged rather than
    ''' shown, so the placeholder message stays on screen if a finder fails.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try
            Select Case Tipologia
                Case TipologiaEfficienzaGen.COPpdc
                    CercaSoluzioneCOP()

                Case TipologiaEfficienzaGen.Eta100
                    CercaSoluzioneEta100()

                Case TipologiaEfficienzaGen.EtaS
                    CercaSoluzioneEtaS()

                Case TipologiaEfficienzaGen.Ibrido
                    CercaSoluzioneIbrido()
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the names of unverified elements whose Valore is exactly 0, meaning the value was
    ''' never entered. The ByRef list is always replaced with a new one. Verified elements are
    ''' ignored even if their value is 0.
    ''' </summary>
    Private Function GeneratoreValore0(elementi As List(Of clElementoVerificato), ByRef generatore As List(Of String)) As Boolean
        On Error Resume Next
        generatore = New List(Of String)

        For i As UShort = 0 To elementi.Count - 1
            If elementi(i).Verificato Then Continue For

            If elementi(i).Valore = 0 Then generatore.Add(elementi(i).Nome)
        Next

        Return generatore.Count > 0
    End Function

    ''' <summary>
    ''' Gathers the names of unverified elements whose Valore is strictly below Limite. For example,
    ''' Valore 90 with Limite 93 is listed, while Valore 93 with Limite 93 is not.
    ''' </summary>
    Private Function GeneratoreValoreMinoreLimite(elementi As List(Of clElementoVerificato), ByRef generatore As List(Of String)) As Boolean
        On Error Resume Next
        generatore = New List(Of String)

        For i As UShort = 0 To elementi.Count - 1
            If elementi(i).Verificato Then Continue For

            If elementi(i).Valore < elementi(i).Limite Then generatore.Add(elementi(i).Nome)
        Next

        Return generatore.Count > 0
    End Function

    ''' <summary>
    ''' Shows the COP0 placeholder first. It is replaced by the COP1 list only when at least one
    ''' unverified heat pump is below its limit.
    ''' </summary>
    Private Sub CercaSoluzioneCOP()
        Dim gu As String = GUID_UI
        Dim gen As List(Of String) = Nothing

        SetMessaggioCOP(0)

        Dim elementi As List(Of clElementoVerificato) = EfficienzaPdc(gu).ElementiVerificati

        If GeneratoreValoreMinoreLimite(elementi, gen) Then
            SetMessaggioCOP(1, gen)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first heat pump in the intervention that serves heating and has
    ''' TipoFunzionamento other than 0. Plants serving neither heating nor DHW only are skipped.
    ''' When ScenarioCollettivo is set, generators outside the intervention are also considered.
    ''' </summary>
    Private Function PdcNonOnOff(leCen As cl_CollezioneCentraleTermica) As Boolean
        On Error Resume Next

        For Each CenTer In leCen
            If CenTer.Serve_H = False AndAlso CenTer.Serve_SoloW = False Then Continue For

            ' Generators are loaded on demand, so the loop always has a generator list to scan.
            If CenTer.generatori_XML Is Nothing Then CenTer.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
            For Each Gen In CenTer.generatori_XML
                If Gen.OggettoIntervento = False AndAlso ScenarioCollettivo Is Nothing Then Continue For

                If Gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse Gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                    Dim pdc As clPompaDiCalore = Gen

                    ' TipoFunzionamento 0 is treated as on/off. Any other value triggers the
                    ' inverter note about the 5% reduction.
                    If pdc.Serve_H = True AndAlso pdc.TipoFunzionamento <> 0 Then Return True
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Same scan as PdcNonOnOff. It returns True at the first heat pump whose Servizio is W, which
    ''' triggers the note on DHW-only heat pumps.
    ''' </summary>
    Private Function PdcACS(leCen As cl_CollezioneCentraleTermica) As Boolean
        On Error Resume Next

        For Each CenTer In leCen
            If CenTer.Serve_H = False AndAlso CenTer.Serve_SoloW = False Then Continue For

            If CenTer.generatori_XML Is Nothing Then CenTer.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
            For Each Gen In CenTer.generatori_XML
                If Gen.OggettoIntervento = False AndAlso ScenarioCollettivo Is Nothing Then Continue For

                If Gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse Gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                    If Gen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then Return True
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Sets the response code from the message number, for example "COP1". It shows a placeholder
    ''' text that remains for message 0.
    ''' </summary>
    Private Sub SetMessaggioCOP(i As Integer,
                           Optional generatore As List(Of String) = Nothing)
        On Error Resume Next
        CodiceRispostaAnalisi = "COP" & i.ToString
        lblTestoSoluzione.Text = "Elaborazione in corso..."
        Select Case i
            Case 1
                SetMessaggioCOP1(generatore)
        End Select
    End Sub

    ''' <summary>
    ''' Builds an indented bulleted HTML list of the failing generator names, followed by the advice
    ''' to check the data sheet.
    ''' </summary>
    Private Sub SetMessaggioCOP1(gen As List(Of String))
        On Error Resume Next
        lblTestoSoluzione.Text = "Il valore di COP nominale dichiarato dal produttore è inferiore al limite previsto per i seguenti generatori:" & HTML_BreakLine

        For Each g As String In gen
            lblTestoSoluzione.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, g) & HTML_BreakLine
        Next

        lblTestoSoluzione.Text &= "<b>Controlla</b> accedendo al comando REGOLE del menu Verifica di aver correttamente indicato <b>il dato da scheda tecnica</b> e nel caso sia corretto <b>scegli un modello che rispetti i requisiti di legge</b>."
    End Sub

    ''' <summary>
    ''' Only the elements tagged "100" are checked. A failure shows the list with code Eta1,
    ''' otherwise Eta0 remains.
    ''' </summary>
    Private Sub CercaSoluzioneEta100()
        Dim gu As String = GUID_UI
        Dim gen As List(Of String) = Nothing

        SetMessaggioEta100(0)

        Dim elementi = GetRendimentoCaldaia100(RendimentoCaldaia(gu))

        If GeneratoreValoreMinoreLimite(elementi, gen) Then
            SetMessaggioEta100(1, gen)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the elements tagged "100" from the boiler check. CaricaUI and CercaSoluzioneEta100
    ''' both rely on this split.
    ''' </summary>
    Private Function GetRendimentoCaldaia100(verifica As clVerifica) As List(Of clElementoVerificato)
        On Error Resume Next
        Dim elementi As List(Of clElementoVerificato) = verifica.ElementiVerificati

        Return (From x In elementi Where x.Tag = "100").ToList
    End Function

    Private Sub SetMessaggioEta100(i As Integer,
                           Optional generatore As List(Of String) = Nothing)
        On Error Resume Next
        ' The code prefix "Eta" is reserved for full-load efficiency, while seasonal efficiency
        ' uses "EtaS".
        CodiceRispostaAnalisi = "Eta" & i.ToString
        lblTestoSoluzione.Text = "Elaborazione in corso..."
        Select Case i
            Case 1
                SetMessaggioEta1001(generatore)
        End Select
    End Sub

    Private Sub SetMessaggioEta1001(gen As List(Of String))
        On Error Resume Next
        lblTestoSoluzione.Text = "Il valore di rendimento dichiarato dal produttore è inferiore al limite previsto per i seguenti generatori:" & HTML_BreakLine

        For Each g As String In gen
            lblTestoSoluzione.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, g) & HTML_BreakLine
        Next

        lblTestoSoluzione.Text &= "<b>Controlla</b> accedendo al comando REGOLE del menu Verifica di aver correttamente indicato <b>il dato da scheda tecnica</b> e nel caso sia corretto <b>scegli un modello che rispetti i requisiti di legge</b>."
    End Sub

    ''' <summary>
    ''' Missing values take priority over low ones. If one boiler has ηs 0 and another is below its
    ''' limit, only the missing one is reported, with code EtaS1. EtaS2 appears only once every
    ''' unverified value has been entered.
    ''' </summary>
    Private Sub CercaSoluzioneEtaS()
        Dim gu As String = GUID_UI
        Dim gen As List(Of String) = Nothing

        SetMessaggioEtaS(0)

        Dim elementi As List(Of clElementoVerificato) = GetRendimentoCaldaiaS(RendimentoCaldaia(gu))

        If GeneratoreValore0(elementi, gen) Then
            SetMessaggioEtaS(1, gen)
        Else
            If GeneratoreValoreMinoreLimite(elementi, gen) Then
                SetMessaggioEtaS(2, gen)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the elements tagged "S" from the boiler check.
    ''' </summary>
    Private Function GetRendimentoCaldaiaS(verifica As clVerifica) As List(Of clElementoVerificato)
        On Error Resume Next
        Dim elementi As List(Of clElementoVerificato) = verifica.ElementiVerificati

        Return (From x In elementi Where x.Tag = "S").ToList
    End Function

    Private Sub SetMessaggioEtaS(i As Integer,
                           Optional generatore As List(Of String) = Nothing)
        On Error Resume Next
        CodiceRispostaAnalisi = "EtaS" & i.ToString
        lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggioEtaS1(generatore)
            Case 2
                SetMessaggioEtaS2(generatore)
        End Select
    End Sub

    ''' <summary>
    ''' Lists the generators that still need a seasonal-efficiency value. No further advice is
    ''' appended because the missing data is the only problem.
    ''' </summary>
    Private Sub SetMessaggioEtaS1(gen As List(Of String))
        On Error Resume Next
        lblTestoSoluzione.Text = "<b>Inserisci il valore di efficienza stagionale ηs</b> dichiarato dal produttore accedendo al comando REGOLE del menu Verifica." & HTML_BreakLine

        For Each g As String In gen
            lblTestoSoluzione.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, g) & HTML_BreakLine
        Next

    End Sub

    Private Sub SetMessaggioEtaS2(gen As List(Of String))
        On Error Resume Next
        lblTestoSoluzione.Text = "Il valore di efficienza stagionale ηs dichiarato dal produttore è inferiore al limite previsto per i seguenti generatori:" & HTML_BreakLine

        For Each g As String In gen
            lblTestoSoluzione.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, g) & HTML_BreakLine
        Next

        lblTestoSoluzione.Text &= "<b>Controlla</b> accedendo al comando REGOLE del menu Verifica di aver correttamente indicato il <b>dato da scheda tecnica</b> e nel caso sia corretto <b>scegli un modello che rispetti i requisiti di legge</b>."
    End Sub

    ''' <summary>
    ''' Finds the central plant of the first failing hybrid element and the heat pump on it. It then
    ''' suggests the smallest boiler power that satisfies the PDC/boiler ratio of at most 0.5. When
    ''' no plant or heat pump is found, the Ibr0 placeholder remains.
    ''' </summary>
    Private Sub CercaSoluzioneIbrido()
        Dim gu As String = GUID_UI
        Dim centr As String = String.Empty

        SetMessaggioIbrido(0)

        Dim elementi As List(Of clElementoVerificato) = SistemaIbrido(gu).ElementiVerificati

        'cerco il primo errore
        For i As UShort = 0 To elementi.Count - 1
            If elementi(i).Verificato = False Then
                centr = elementi(i).Tag
                Exit For
            End If
        Next

        If String.IsNullOrEmpty(centr) Then Exit Sub

        'recupero centrale e PN
        Dim ct As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(centr)

        If ct Is Nothing Then Exit Sub

        Dim nomeGen As String = String.Empty
        Dim pn As Double = 0

        If ct.generatori_XML Is Nothing Then ct.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
        ' When several heat pumps qualify, the last one in the list sets nomeGen and pn.
        For Each gen In ct.generatori_XML
            If gen.OggettoIntervento = False AndAlso ScenarioCollettivo Is Nothing Then Continue For

            If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                nomeGen = gen.NomeGeneratore
                pn = gen.Pn(False, False)
            End If
        Next

        If String.IsNullOrEmpty(nomeGen) Then Exit Sub

        ' Dividing by 0.5 gives the boiler power that makes the ratio exactly 0.5, rounded up to
        ' whole kW. For example, a 7.2 kW heat pump gives 14.4, so 15 kW is suggested.
        pn = Math.Ceiling(pn / 0.5)

        ' After Ceiling the value is already whole, so "N0" only adds the group separator.
        SetMessaggioIbrido(1, nomeGen, ct.Nome, pn.ToString("N0"))
    End Sub

    ''' <summary>
    ''' Sets code "Ibr" plus the number. Only message 1 uses the generator, plant and power
    ''' arguments.
    ''' </summary>
    Private Sub SetMessaggioIbrido(i As Integer,
                           Optional generatore As String = "",
                           Optional centrale As String = "",
                           Optional potenza As String = "")
        On Error Resume Next
        CodiceRispostaAnalisi = "Ibr" & i.ToString
        lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggioIbrido1(generatore, centrale, potenza)
        End Select
    End Sub

    Private Sub SetMessaggioIbrido1(gen As String, ct As String, pn As String)
        On Error Resume Next
        lblTestoSoluzione.Text = "Per rispettare questo requisito, per la pompa di calore <b>[" & gen & "]</b> " &
        "della centrale <b>[" & ct & "]</b> devi <b>installare una caldaia</b> che abbia almeno una potenza termica utile nominale pari a <b>" & pn & " kW</b>."
    End Sub


    ''' <summary>
    ''' Captures the control to a fixed file name in the user's Pictures folder and returns its
    ''' path.
    ''' </summary>
    Public Overrides Function GetImmagine() As String
        Dim nome As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_EfficienzaGeneratori.jpg")
        FotografaSchermo(nome)
        Return nome
    End Function

    ''' <summary>
    ''' Joins the selected unit and check type, the rule, the suggested solution and lblCalcola into
    ''' plain text, with the HTML markup removed.
    ''' </summary>
    Public Overrides Function GetTesto() As String
        Dim str As New StringBuilder
        str.AppendLine(cmbUI.Text)
        str.AppendLine(cmbTipo.Text)
        str.AppendLine("")
        str.AppendLine("")
        str.AppendLine(lblValore.Text)
        str.AppendLine("")
        str.AppendLine(lblTestoSoluzione.Text)
        str.AppendLine("")
        str.AppendLine(lblCalcola.Text)
        Return PulisciTestoHtml(str.ToString)
    End Function

    ''' <summary>
    ''' Ignored while New_Load is filling cmbUI. Otherwise it rebuilds the check types, which in
    ''' turn refreshes the analysis through cmbTipo's handler.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        If cmbUI.Tag = "A" Then Exit Sub

        CaricaUI()
    End Sub


    ''' <summary>
    ''' Ignored while cmbTipo is being filled during New_Load. Otherwise it reloads the rule text
    ''' and the solution for the new type, showing a wait cursor meanwhile.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        If cmbTipo.Tag = "A" Then Exit Sub

        Me.UseWaitCursor = True

        CaricaTipologia()
        CercaSoluzione()

        Me.UseWaitCursor = False
    End Sub
End Class
End Namespace
