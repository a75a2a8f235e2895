' A verification panel that shows, for each building or housing unit with a pending
' plant-efficiency check, which required check failed and what to do about it. New_Load fills the
' unit combo from RendimentoImpianto. CaricaUI fills the check-type combo for the selected unit.
' CaricaTipologia writes the legal requirement text, and CercaSoluzione lists the failing
' generators with advice. The "A" value in each combo's Tag suppresses its change handler while
' the code repopulates it. This stops the requirement text and the solution from being recomputed
' twice.
Imports System.ComponentModel
Imports System.Text

Imports DevComponents.DotNetBar
Imports Termolog.Archivi
Imports Termolog.Strumenti

Namespace VerificheDiLegge

Partial Public Class ctrAnalisiVerifiche_Impianto
    Inherits ctrAnalisiVerifiche_Base

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata InitializeComponent().
        If Me.DesignMode = False Then init_Form()

    End Sub

    ''' <summary>
    ''' Results keyed by the string that GUID_UI returns, either the building GUID or a unit's
    ''' InfoAggiuntiva; the designer neither shows nor serializes it, so it must be assigned in code
    ''' before New_Load runs.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property RendimentoImpianto As Dictionary(Of String, clVerificaRendimentiImpianti)


#Region "Definizione della tipologia"

    ''' <summary>
    ''' With no unit selected, it falls back to the whole building's GUID. Otherwise it returns the
    ''' InfoAggiuntiva stored on the combo item, which New_Load filled from a dictionary key.
    ''' </summary>
    Private ReadOnly Property GUID_UI() As String
        Get
            If cmbUI.SelectedItem Is Nothing Then Return ClGlobal.edificio.GUID
            Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property

    Private Enum TipologiaRendimentoImp
        COPpdc
        Eta
    End Enum

    ''' <summary>
    ''' The enum value travels in the combo item's InfoAggiuntiva and is cast back here; an empty
    ''' selection reads as the heat-pump check.
    ''' </summary>
    Private ReadOnly Property Tipologia() As TipologiaRendimentoImp
        Get
            If cmbTipo.SelectedItem Is Nothing Then Return TipologiaRendimentoImp.COPpdc
            Return DirectCast(cmbTipo.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property

#End Region


    ''' <summary>
    ''' The unit panel starts hidden and is shown by New_Load only when more than one unit still
    ''' needs this check.
    ''' </summary>
    Protected Overrides Sub init_Form()

        ' inizializza la UI
        On Error Resume Next
        MyBase.init_Form()
        PanelUI.Visible = False
        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)

    End Sub

    ''' <summary>
    ''' Builds both combos, then computes the requirement text and the solution once, explicitly.
    ''' When no results were assigned, nothing past the base load runs.
    ''' </summary>
    Public Overrides Sub New_Load()

        On Error Resume Next
        MyBase.New_Load()
        If RendimentoImpianto Is Nothing Then Return

        ' pulisci la combo con le tipologie di verifica da fare
        cmbUI.Tag = "A"
        ' Tag "A" is already set, so setting SelectedIndex below does not trigger CaricaUI through
        ' the handler; CaricaUI is called directly later instead.
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()

        ' Only entries whose check is required and not yet passed become choices. For example,
        ' three units of which one already passed give two items, and the unit panel is shown.
        For Each key As String In RendimentoImpianto.Keys
            If RendimentoImpianto(key).VerificaRichiesta = False Then Continue For
            If RendimentoImpianto(key).Verificata = True Then Continue For
            Dim elem As clElementoComboInfoAggiuntiva = CreaInfoAggiuntivaUI(key)
            cmbUI.Items.Add(elem)
        Next

        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        cmbUI.SelectedIndex = 0
        If cmbUI.Items.Count > 1 Then
            PanelUI.Visible = True
        Else
            lblSeleziona.Text = "Seleziona la tipologia di verifica che devo analizzare"
        End If
        cmbUI.Tag = ""

        ' The same guard for the type combo: CaricaUI's SelectedIndex = 0 must not fire
        ' CaricaTipologia/CercaSoluzione, because they are called right after with the tag
        ' cleared.
        cmbTipo.Tag = "A"
        CaricaUI()
        cmbTipo.Tag = ""
        CaricaTipologia()
        CercaSoluzione()

    End Sub

    ''' <summary>
    ''' Offers a check type only when it is required and still unverified for the selected unit. The
    ''' type panel, the prompt label and the separator appear only when there is a real choice, and
    ''' the prompt text names whichever combos hold more than one item.
    ''' </summary>
    Private Sub CaricaUI()

        On Error Resume Next

        Dim GUID As String = GUID_UI
        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()

        Dim elem As clElementoComboInfoAggiuntiva

        If RendimentoImpianto(GUID).EfficienzaPdc.VerificaRichiesta = True AndAlso
           RendimentoImpianto(GUID).EfficienzaPdc.Verificata = False Then
            elem = New clElementoComboInfoAggiuntiva
            elem.InfoAggiuntiva = TipologiaRendimentoImp.COPpdc
            elem.Text = "COP/GUE/EER pompa di calore"
            cmbTipo.Items.Add(elem)
        End If

        If RendimentoImpianto(GUID).RendimentoCaldaia.VerificaRichiesta = True AndAlso
            RendimentoImpianto(GUID).RendimentoCaldaia.Verificata = False Then
            elem = New clElementoComboInfoAggiuntiva
            elem.InfoAggiuntiva = TipologiaRendimentoImp.Eta
            elem.Text = "Efficienza generatore di calore"
            cmbTipo.Items.Add(elem)
        End If

        cmbTipo.DisplayMember = "Text"
        cmbTipo.EndUpdate()
        ' When called from the unit handler without the "A" guard, this index change fires
        ' cmbTipo's handler, so changing unit refreshes the requirement text and the solution too.
        cmbTipo.SelectedIndex = 0
        PanelTipo.Visible = cmbTipo.Items.Count > 1
        lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1
        Line2.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1
        If cmbTipo.Items.Count > 1 AndAlso cmbUI.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona l’unità immobiliare e la tipologia di verifica che devo analizzare"
        ElseIf cmbTipo.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona la tipologia di verifica che devo analizzare"
        Else
            lblSeleziona.Text = "Seleziona l’unità immobiliare che devo analizzare"
        End If

    End Sub

    ''' <summary>
    ''' Writes the legal requirement for the selected check into lblValore; the wording depends on
    ''' the plant data of the selected unit or building.
    ''' </summary>
    Private Sub CaricaTipologia()

        On Error Resume Next
        Dim Tipo As TipologiaRendimentoImp = Me.Tipologia
        Dim GUID As String = GUID_UI

        Select Case Tipo

            Case TipologiaRendimentoImp.COPpdc

                lblValore.Text =
                    "Il <b>coefficiente di prestazione (COP/GUE/EER)</b> della pompa di " &
                    "calore/macchina frigorifera deve essere maggiore o uguale ai valori minimi " &
                    "fissati nell’appendice B del D.M. Requisiti Minimi 26.06.2015 o analogo dispositivo regionale."
                ' The first argument is True when a specific unit is selected instead of the whole
                ' building.
                Dim leCen As cl_CollezioneCentraleTermica = CaricaCentrali(GUID <> ClGlobal.edificio.GUID, GUID)
                ' The inverter note is added when at least one qualifying heat pump is not on/off.
                If PdcNonOnOff(leCen) = True Then
                    lblValore.Text &= HTML_BreakLine & "Nell’intervento sono installate pompe di calore elettriche dotate di variatore di velocità (inverter). I valori limite di COP/ GUE sono ridotti del 5%."
                End If

            Case TipologiaRendimentoImp.Eta

                lblValore.Text =
                    "I nuovi generatori di calore a combustibile gassoso o liquido devono avere un rendimento termico " &
                "utile nominale maggiore o uguale a 90 + 2 log Pn." & HTML_BreakLine
                ' The partial-load sentence appears only if the results hold entries tagged "30",
                ' so it matches what CercaSoluzioneEta can report.
                Dim EleF30 As List(Of clElementoVerificato) = GetRendimentoCaldaia30(RendimentoImpianto(GUID).RendimentoCaldaia)
                If EleF30.Count > 0 Then
                    lblValore.Text &= "Qualora non fosse possibile rispettare le condizioni al 100%, è richiesto che le caldaie abbiano rendimento termico utile a carico parziale maggiore o uguale a 85 + 3 log Pn." & HTML_BreakLine
                End If
                lblValore.Text &= "Per valori superiori a 400 kW, nel calcolo del logaritmo si applica il limite massimo corrispondente a 400 kW."

        End Select

    End Sub

    ''' <summary>
    ''' Dispatches on the selected type. Any exception is logged rather than shown, and the solution
    ''' label keeps whatever the message setter last wrote.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try

            Select Case Tipologia
                Case TipologiaRendimentoImp.COPpdc
                    CercaSoluzioneCOP()
                Case TipologiaRendimentoImp.Eta
                    CercaSoluzioneEta()
            End Select

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try

    End Sub

#Region "COP"

    Private Function GeneratoreValore0(elementi As List(Of clElementoVerificato), ByRef generatore As List(Of String)) As Boolean
        ' Prendo gli elementi che hanno dato un valore nullo alla misurazione
        On Error Resume Next
        generatore = New List(Of String)
        For i = 0 To elementi.Count - 1
            If elementi(i).Verificato Then Continue For
            If elementi(i).Valore = 0 Then generatore.Add(elementi(i).Nome)
        Next
        Return generatore.Count > 0
    End Function

    ''' <summary>
    ''' Skips elements already marked verified. An element counts when Valore &lt; Limite: for
    ''' example, Valore 3.2 against Limite 3.5 adds its Nome, and Valore 3.5 does not. The list is
    ''' rebuilt on every call, so the ByRef result never carries names over from a previous call.
    ''' </summary>
    Private Function GeneratoreValoreMinoreLimite(elementi As List(Of clElementoVerificato), ByRef generatore As List(Of String)) As Boolean
        ' Prende gli elementi che hanno dato valore minore al limite
        On Error Resume Next
        generatore = New List(Of String)
        For i = 0 To elementi.Count - 1
            If elementi(i).Verificato Then Continue For
            If elementi(i).Valore < elementi(i).Limite Then generatore.Add(elementi(i).Nome)
        Next
        Return generatore.Count > 0
    End Function

    ''' <summary>
    ''' SetMessaggioCOP(0) first sets code "COP0" and the "in progress" text. Heating entries are
    ''' checked first, and cooling (EER) entries only if no heating entry fails, so one message at
    ''' most is shown. If neither list fails, the code stays "COP0".
    ''' </summary>
    Private Sub CercaSoluzioneCOP()

        Dim GUID As String = GUID_UI
        Dim generatore As List(Of String) = Nothing

        ' cerco le pompe di calore che hanno rilevato un valore minore del limite
        SetMessaggioCOP(0)
        Dim PdcH = GetPdcH(RendimentoImpianto(GUID).EfficienzaPdc)
        If GeneratoreValoreMinoreLimite(PdcH, generatore) Then
            SetMessaggioCOP(1, generatore)
        Else
            Dim PdcC = GetPdcC(RendimentoImpianto(GUID).EfficienzaPdc)
            If GeneratoreValoreMinoreLimite(PdcC, generatore) Then
                SetMessaggioCOP(2, generatore)
            Else
                ' casi non analizzati
            End If
        End If

    End Sub

    ''' <summary>
    ''' Heating entries are the ones whose Tag converts to 0.
    ''' </summary>
    Private Function GetPdcH(verifica As clVerifica) As List(Of clElementoVerificato)
        'RENDIMENTO_PDC_H
        On Error Resume Next
        Dim lista As List(Of clElementoVerificato) = verifica.ElementiVerificati
        Return lista.Where(Function(x) CInt(x.Tag) = 0).ToList()
    End Function

    ''' <summary>
    ''' Cooling entries are the ones whose Tag converts to 2.
    ''' </summary>
    Private Function GetPdcC(verifica As clVerifica) As List(Of clElementoVerificato)
        'RENDIMENTO_PDC_C
        On Error Resume Next
        Dim lista As List(Of clElementoVerificato) = verifica.ElementiVerificati
        Return lista.Where(Function(x) CInt(x.Tag) = 2).ToList()
    End Function

    ''' <summary>
    ''' Returns True at the first heat pump that serves heating and whose operating mode is anything
    ''' other than OnOff. Plants that serve neither heating nor DHW alone are skipped.
    ''' </summary>
    Private Function PdcNonOnOff(leCen As cl_CollezioneCentraleTermica) As Boolean
        On Error Resume Next
        For Each cen As cl_CentraleTermica In leCen
            If cen.Serve_H = False AndAlso cen.Serve_SoloW = False Then Continue For
            ' Generator input is loaded on demand only when the plant has none yet. The loaded
            ' list stays on the plant object for later calls.
            If cen.generatori_XML Is Nothing Then cen.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
            For Each gen As clGeneratoreBase_XML In cen.generatori_XML
                ' Without a collective scenario, only generators that are part of the intervention
                ' are considered; with one, every generator is.
                If gen.OggettoIntervento = False AndAlso ScenarioCollettivo Is Nothing Then Continue For
                If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse
                  gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                    ' Implicit narrowing conversion from the base generator type to the heat-pump
                    ' type.
                    Dim pdc As clPompaDiCalore = gen
                    If pdc.Serve_H = True Then
                        If Not (pdc.TipoFunzionamento = clPompaDiCalore.E_TipoFunzionamento.OnOff) Then
                            Return True
                        End If
                    End If
                End If
            Next
        Next
        Return False
    End Function

#Region "Messaggio"

    ''' <summary>
    ''' Records the outcome code, for example "COP1" for failing heating COP and "COP2" for failing
    ''' EER. Index 0 only resets the label, because no case handles it.
    ''' </summary>
    Private Sub SetMessaggioCOP(i As Integer, Optional generatore As List(Of String) = Nothing)

        On Error Resume Next
        CodiceRispostaAnalisi = "COP" & i
        lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggioCOP1(generatore)
            Case 2
                SetMessaggioCOP2(generatore)
        End Select

    End Sub

    ''' <summary>
    ''' Builds an HTML list: a header, then one indented bullet line per failing generator name,
    ''' then the advice to check the datasheet value under REGOLE.
    ''' </summary>
    Private Sub SetMessaggioCOP1(gen As List(Of String))

        On Error Resume Next
        lblTestoSoluzione.Text =
            "Il valore di COP/GUE nominale dichiarato dal produttore è inferiore al limite previsto per i seguenti generatori:" & HTML_BreakLine
        For Each g In gen
            lblTestoSoluzione.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, g) & HTML_BreakLine
        Next
        lblTestoSoluzione.Text &=
            "<b>Controlla</b> accedendo al comando REGOLE del menu Verifica di aver correttamente indicato " &
            "<b>il dato da scheda tecnica</b> e nel caso sia corretto <b>scegli un modello che rispetti i requisiti di legge</b>."

    End Sub

    ''' <summary>
    ''' Same layout as SetMessaggioCOP1, with a header that refers to EER for the cooling entries.
    ''' </summary>
    Private Sub SetMessaggioCOP2(gen As List(Of String))

        On Error Resume Next
        lblTestoSoluzione.Text =
            "Il valore di EER dichiarato dal produttore è inferiore al limite previsto per i seguenti generatori:" & HTML_BreakLine
        For Each g In gen
            lblTestoSoluzione.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, g) & HTML_BreakLine
        Next
        lblTestoSoluzione.Text &=
            "<b>Controlla</b> accedendo al comando REGOLE del menu Verifica di aver correttamente indicato " &
            "<b>il dato da scheda tecnica</b> e nel caso sia corretto <b>scegli un modello che rispetti i requisiti di legge</b>."

    End Sub

#End Region

#End Region

#Region "RENDIMENTO_TERMICO_UTILE"

    ''' <summary>
    ''' Full-load results are checked first and partial-load ones only when every full-load entry
    ''' passes. Both cases produce the same message, so "Eta1" does not tell which load failed. When
    ''' neither fails, the code stays "Eta0".
    ''' </summary>
    Private Sub CercaSoluzioneEta()

        Dim GUID As String = GUID_UI
        Dim generatore As List(Of String) = Nothing

        ' cerco le caldaie che hanno rilevato un valore minore del limite
        SetMessaggioEta(0)
        Dim CaldaiaPieno = GetRendimentoCaldaia100(RendimentoImpianto(GUID).RendimentoCaldaia)
        If GeneratoreValoreMinoreLimite(CaldaiaPieno, generatore) Then
            SetMessaggioEta(1, generatore)
        Else
            Dim CaldaiaParziale = GetRendimentoCaldaia30(RendimentoImpianto(GUID).RendimentoCaldaia)
            If GeneratoreValoreMinoreLimite(CaldaiaParziale, generatore) Then
                SetMessaggioEta(1, generatore)
            Else
                ' casi non analizzati
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the heat-pump filters, this matches the Tag by string, "100" for full load.
    ''' </summary>
    Private Function GetRendimentoCaldaia100(verifica As clVerifica) As List(Of clElementoVerificato)
        'RENDIMENTO_TERMICO_UTILE_100
        On Error Resume Next
        Dim lista As List(Of clElementoVerificato) = verifica.ElementiVerificati
        Return lista.Where(Function(x) x.Tag = "100").ToList()
    End Function

    ''' <summary>
    ''' Partial-load entries carry Tag "30"; CaricaTipologia also uses this list to decide whether
    ''' to mention the 85 + 3 log Pn limit.
    ''' </summary>
    Private Function GetRendimentoCaldaia30(verifica As clVerifica) As List(Of clElementoVerificato)
        'RENDIMENTO_TERMICO_UTILE_30
        On Error Resume Next
        Dim lista As List(Of clElementoVerificato) = verifica.ElementiVerificati
        Return lista.Where(Function(x) x.Tag = "30").ToList()
    End Function


#Region "Messaggio"

    ''' <summary>
    ''' Only index 1 fills in a message; 0 just sets code "Eta0" and the "in progress" text.
    ''' </summary>
    Private Sub SetMessaggioEta(i As Integer, Optional generatore As List(Of String) = Nothing)

        On Error Resume Next
        CodiceRispostaAnalisi = "Eta" & i
        lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggioEta1(generatore)
        End Select

    End Sub

    Private Sub SetMessaggioEta1(gen As List(Of String))

        On Error Resume Next
        lblTestoSoluzione.Text =
            "Il valore di rendimento dichiarato dal produttore è inferiore al limite previsto per i seguenti generatori:" & HTML_BreakLine
        For Each g In gen
            lblTestoSoluzione.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, g) & HTML_BreakLine
        Next
        lblTestoSoluzione.Text &=
            "<b>Controlla</b> accedendo al comando REGOLE del menu Verifica di aver correttamente indicato " &
            "<b>il dato da scheda tecnica</b> e nel caso sia corretto <b>scegli un modello che rispetti i requisiti di legge</b>."

    End Sub

#End Region

#End Region

#Region "Gestione Immagine e testo"

    ''' <summary>
    ''' Captures the control to a fixed file name in the user's Pictures folder, so each call
    ''' overwrites the previous capture, and returns that path.
    ''' </summary>
    Public Overrides Function GetImmagine() As String
        Dim file As String
        file = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_RendimentoImpianto.jpg")
        FotografaSchermo(file)
        GetImmagine = file
    End Function

    ''' <summary>
    ''' Joins the unit, type, requirement, solution and lblCalcola texts with blank lines between
    ''' them, then strips the HTML markup used in the labels.
    ''' </summary>
    Public Overrides Function GetTesto() As String

        Dim s As New StringBuilder
        s.AppendLine(cmbUI.Text)
        s.AppendLine(cmbTipo.Text)
        s.AppendLine("")
        s.AppendLine("")
        s.AppendLine(lblValore.Text)
        s.AppendLine("")
        s.AppendLine(lblTestoSoluzione.Text)
        s.AppendLine("")
        s.AppendLine(lblCalcola.Text)
        Return PulisciTestoHtml(s.ToString)

    End Function

#End Region

    ''' <summary>
    ''' Ignored while New_Load is repopulating the combo; otherwise it rebuilds the type combo for
    ''' the newly chosen unit.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        If cmbUI.Tag = "A" Then Exit Sub
        CaricaUI()
    End Sub

    ''' <summary>
    ''' Ignored while CaricaUI is repopulating; otherwise it recomputes the requirement text and the
    ''' solution, with a wait cursor shown during the work.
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
