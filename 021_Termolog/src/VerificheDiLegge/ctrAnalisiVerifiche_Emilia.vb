' Analyses the efficiency checks that a building, or one of its units, has failed and shows a
' likely cause with advice as HTML text in a label. There are two kinds of check:
' utilisation-subsystem efficiency and generation-subsystem efficiency. New_Load fills the unit
' combo with units that still have a pending check. CaricaUI then lists the pending check kinds
' for the selected unit, CaricaTipologia describes the chosen kind and, for generation, lists the
' unverified generator elements, and CercaSoluzione runs the matching rule chain, which ends in
' SetMessaggioEtaU or SetMessaggioEtaGn. Each combo's Tag is set to "A" while it is being refilled
' so that its SelectedIndexChanged handler ignores those programmatic changes; outside that
' window, changing a selection cascades through the later steps.
Imports System.ComponentModel
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe


Namespace VerificheDiLegge
''' <summary>
''' Works on the unit keys, check results and certification outputs supplied through the three
''' hidden properties, and on combos whose items carry their key in InfoAggiuntiva.
''' </summary>
Public Class ctrAnalisiVerifiche_Emilia
    Inherits ctrAnalisiVerifiche_Base

    ''' <summary>
    ''' The two kinds of check this control can analyse; the value is stored in each cmbTipo item
    ''' and read back by Tipologia.
    ''' </summary>
    Private Enum TipologiaEfficienzaEmilia
        EtaU
        EtaGn
    End Enum

#Region "PROPRIETA'"
    ''' <summary>
    ''' Per-unit utilisation check results, keyed by the same GUID that GUID_UI returns; New_Load
    ''' does nothing when this is Nothing.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property EfficienzaEtaU As Dictionary(Of String, clVerifica)
    ''' <summary>
    ''' Per-unit generation check results; New_Load iterates these keys and looks each one up in
    ''' EfficienzaEtaU as well, so both dictionaries are expected to share keys.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property EfficienzaEtaGn As Dictionary(Of String, clVerifica)
    ''' <summary>
    ''' Lazy per-unit cache of certification output: CaricaUI adds a unit's entry the first time
    ''' that unit is loaded, and CercaSoluzioneEtaU reads it for the envelope limits.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property RisultatiCertificazione As Dictionary(Of String, clCertificazione_OUTPUT)
    ''' <summary>
    ''' Key of the unit being analysed; with no selection it falls back to the building GUID, which
    ''' CercaSoluzioneEtaU uses to tell a single unit from the whole building.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If cmbUI.SelectedItem Is Nothing Then Return ClGlobal.edificio.GUID Else Return (CType((CType((cmbUI.SelectedItem), clElementoComboInfoAggiuntiva)).InfoAggiuntiva, String))
        End Get
    End Property
    ''' <summary>
    ''' Kind of check selected in cmbTipo, defaulting to EtaU when nothing is selected, so an empty
    ''' list leads to the utilisation path.
    ''' </summary>
    Private ReadOnly Property Tipologia As TipologiaEfficienzaEmilia
        Get
            If cmbTipo.SelectedItem Is Nothing Then Return TipologiaEfficienzaEmilia.EtaU Else Return (CType((CType((cmbTipo.SelectedItem), clElementoComboInfoAggiuntiva)).InfoAggiuntiva, TipologiaEfficienzaEmilia))
        End Get
    End Property
    ''' <summary>
    ''' Tag of the selected generator element, in the form service|plant GUID|generator GUID as
    ''' parsed by GetInfoGeneratore; empty when nothing is selected, which makes CercaSoluzioneEtaGn
    ''' stop after resetting the message.
    ''' </summary>
    Private ReadOnly Property InfoGeneratore As String
        Get
            If cmbGen.SelectedItem Is Nothing Then Return String.Empty Else Return (CType((CType((cmbGen.SelectedItem), clElementoComboInfoAggiuntiva)).InfoAggiuntiva, String))
        End Get
    End Property
#End Region


#Region "COSTRUTTORI"
    ''' <summary>
    ''' Form set-up runs only at run time, so the Windows Forms designer never executes init_Form.
    ''' </summary>
    Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then init_Form()
    End Sub

    ''' <summary>
    ''' On Error Resume Next means any runtime error here is ignored and the next statement runs;
    ''' the base set-up comes first, then the unit panel stays hidden until New_Load finds more than
    ''' one unit.
    ''' </summary>
    Protected Overrides Sub init_Form()
        On Error Resume Next
        MyBase.init_Form()
        PanelUI.Visible = False
        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)
        ' The FAQ address is kept in the link's Tag; only SetMessaggioEtaU1 makes the link
        ' visible.
        LinkFAQ.Tag = "https://www.faq-termico.example/faq.aspx?faq=1451"
    End Sub

    ''' <summary>
    ''' Load sequence: fill units, then check kinds, then description and generators, then search.
    ''' Each step reads the selection that the step before it set.
    ''' </summary>
    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()
        'se non ci sono verifiche pendenti o non dovute non devo fare nulla
        If EfficienzaEtaU Is Nothing OrElse EfficienzaEtaGn Is Nothing Then Exit Sub

        ' The "A" Tag makes cmbUI_SelectedIndexChanged exit while the list is rebuilt and index 0
        ' is set, so CaricaUI is not run early; it is called explicitly below.
        cmbUI.Tag = "A"
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()

        Dim voce As clElementoComboInfoAggiuntiva
        For Each key As String In EfficienzaEtaGn.Keys
            ' A unit is listed only if at least one check is required and not both are already
            ' verified. For example, Gn required and unverified with U not required gives one
            ' entry.
            If Not EfficienzaEtaGn(key).VerificaRichiesta AndAlso
                Not EfficienzaEtaU(key).VerificaRichiesta Then Continue For
            'controllo se almeno una delle verifiche per la ui key è da fare
            If EfficienzaEtaGn(key).Verificata AndAlso
                EfficienzaEtaU(key).Verificata Then Continue For

            voce = CreaInfoAggiuntivaUI(key)
            cmbUI.Items.Add(voce)
        Next

        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        'setto l'inidice che mostrerà
        cmbUI.SelectedIndex = 0
        ' The unit picker is shown only when there is a real choice; with a single unit the prompt
        ' speaks only of the check kind.
        If cmbUI.Items.Count > 1 Then
            PanelUI.Visible = True
        Else
            lblSeleziona.Text = "Seleziona il tipo di verifica da analizzare"
        End If
        cmbUI.Tag = ""

        ' Called once per load, before any search below, because the emission and distribution
        ' rules iterate ZoneRiscaldate.
        CalcolaZoneRiscaldate(False, True)

        'carico le prescrizioni per la uid i
        cmbTipo.Tag = "A"
        CaricaUI()
        cmbTipo.Tag = ""

        ' Likewise, cmbGen is silenced while CaricaTipologia refills it, and then CercaSoluzione
        ' is called once at the end.
        cmbGen.Tag = "A"
        CaricaTipologia()
        cmbGen.Tag = ""
        CaricaGeneratore()

        CercaSoluzione()
    End Sub


#End Region

#Region "GESTIONE DATI"
    ''' <summary>
    ''' Rebuilds cmbTipo for the current unit. Setting SelectedIndex to 0 here is not guarded, so
    ''' when called from the unit handler it fires cmbTipo_SelectedIndexChanged, which carries the
    ''' cascade on to the description and the search.
    ''' </summary>
    Private Sub CaricaUI()
        On Error Resume Next

        Dim tag = GUID_UI
        ' Certification output is loaded only once per unit key; a unit that is selected again
        ' reuses the cached object.
        If RisultatiCertificazione Is Nothing Then RisultatiCertificazione = New Dictionary(Of String, clCertificazione_OUTPUT)
        If Not RisultatiCertificazione.ContainsKey(tag) Then
            RisultatiCertificazione.Add(tag, CaricaCertificazione(tag))
        End If
        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()
        Dim voce As clElementoComboInfoAggiuntiva
        With EfficienzaEtaU(tag)
            ' A check kind is offered only if it is required and still unverified, so the list
            ' holds zero, one or two entries, with EtaU first when both are present.
            If .VerificaRichiesta AndAlso Not .Verificata Then
                voce = New clElementoComboInfoAggiuntiva()
                voce.InfoAggiuntiva = TipologiaEfficienzaEmilia.EtaU
                voce.Text = "Efficienza dei sottosistemi di utilizzazione ηu"
                cmbTipo.Items.Add(voce)
            End If
        End With
        With EfficienzaEtaGn(tag)
            If .VerificaRichiesta AndAlso Not .Verificata Then
                voce = New clElementoComboInfoAggiuntiva()
                voce.InfoAggiuntiva = TipologiaEfficienzaEmilia.EtaGn
                voce.Text = "Efficienze media ηgn dei sottosistemi di generazione"
                cmbTipo.Items.Add(voce)
            End If
        End With

        cmbTipo.DisplayMember = "Text"
        cmbTipo.EndUpdate()
        'setto l'inidice che mostrerà
        cmbTipo.SelectedIndex = 0
        ' The type panel, prompt and divider appear only when some combo offers more than one
        ' choice.
        PanelTipo.Visible = cmbTipo.Items.Count > 1
        lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse
                            cmbTipo.Items.Count > 1
        Line2.Visible = cmbUI.Items.Count > 1 OrElse
                            cmbTipo.Items.Count > 1
    End Sub

    ''' <summary>
    ''' Sets the explanatory text for the chosen check kind. For EtaGn it also lists the unverified
    ''' generation elements of the current unit; the utilisation path hides the generator panel.
    ''' </summary>
    Private Sub CaricaTipologia()
        On Error Resume Next

        Select Case Tipologia
            Case TipologiaEfficienzaEmilia.EtaU
                lblDescrizione.Text = "Per l’intervento realizzato è richiesta la <b>verifica dell'efficienza dei sottosistemi di utilizzazione</b>, ovvero emissione/erogazione, regolazione, distribuzione e dell’eventuale accumulo per i servizi di riscaldamento, raffrescamento e produzione di acqua calda sanitaria, rispetto a quelli dell’edificio di riferimento."
                PanelGen.Visible = False
            Case TipologiaEfficienzaEmilia.EtaGn
                lblDescrizione.Text = "Per l’intervento realizzato è richiesta la <b>verifica dell'efficienza dei sottosistemi di generazione rispetto a quelli dell’edificio di riferimento</b> per i servizi di riscaldamento, raffrescamento e produzione di acqua calda sanitaria."
                Dim tag = GUID_UI
                cmbGen.BeginUpdate()
                cmbGen.Items.Clear()
                Dim voce As clElementoComboInfoAggiuntiva
                With EfficienzaEtaGn(tag)
                    ' Each listed item keeps the element's Tag, which GetVerificaGn later matches
                    ' exactly and GetInfoGeneratore splits on the pipe.
                    For i As UShort = 0 To .ElementiVerificati.Count - 1
                        If .ElementiVerificati(i).Verificato Then Continue For
                        voce = New clElementoComboInfoAggiuntiva()
                        voce.InfoAggiuntiva = .ElementiVerificati(i).Tag
                        voce.Text = .ElementiVerificati(i).Descrizione
                        cmbGen.Items.Add(voce)
                    Next
                End With
                cmbGen.DisplayMember = "Text"
                cmbGen.EndUpdate()
                'setto l'inidice che mostrerà
                cmbGen.SelectedIndex = 0
                PanelGen.Visible = cmbGen.Items.Count > 1
                lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse
                                    cmbGen.Items.Count > 1 OrElse
                                    cmbTipo.Items.Count > 1
                Line2.Visible = cmbUI.Items.Count > 1 OrElse
                                    cmbGen.Items.Count > 1 OrElse
                                    cmbTipo.Items.Count > 1
                ' Prompt choice, for example with 2 units, 1 generator and 2 types: the first
                ' branch asks for unit and type; with 1 unit and 2 generators it asks for the type
                ' only; otherwise it asks for the unit.
                If cmbUI.Items.Count > 1 AndAlso (cmbGen.Items.Count > 1 OrElse cmbTipo.Items.Count > 1) Then
                    lblSeleziona.Text = "Seleziona l’unità immobiliare e tipo di verifica che devo analizzare"
                ElseIf cmbGen.Items.Count > 1 OrElse cmbTipo.Items.Count > 1 Then
                    lblSeleziona.Text = "Seleziona il tipo di verifica da analizzare"
                Else
                    lblSeleziona.Text = "Seleziona l’unità immobiliare che devo analizzare"
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Dispatches on Tipologia but takes no action for either kind; it is called before
    ''' CercaSoluzione on load and on generator change.
    ''' </summary>
    Private Sub CaricaGeneratore()
        On Error Resume Next

        Select Case Tipologia
            Case TipologiaEfficienzaEmilia.EtaGn

        End Select
    End Sub

#End Region

#Region "TROVA SOLUZIONE"
    ''' <summary>
    ''' Routes to the rule chain for the selected kind; unlike the helpers, exceptions here are
    ''' caught and written to LogWriter rather than skipped line by line.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try
            Select Case Tipologia
                Case TipologiaEfficienzaEmilia.EtaU
                    CercaSoluzioneEtaU()
                Case TipologiaEfficienzaEmilia.EtaGn
                    CercaSoluzioneEtaGn()
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

#Region "EFFICIENZA MEDIA STAGIONALE"
    ''' <summary>
    ''' Utilisation rule chain, checked in order with the first hit winning: poor floor-panel
    ''' emission, then poor winter or summer envelope when the building-level flag is set, then
    ''' analytic distribution, and finally generic advice (code 5). Code 0 is set first so an early
    ''' error leaves the placeholder text showing.
    ''' </summary>
    Private Sub CercaSoluzioneEtaU()
        Dim tag = GUID_UI
        Dim infoOggetto As String = String.Empty
        SetMessaggioEtaU(0)
        ' The first argument is True only when a specific unit, not the building key, is being
        ' analysed.
        Dim leCen As cl_CollezioneCentraleTermica = CaricaCentrali(tag <> ClGlobal.edificio.GUID, tag)
        Dim verifica As clVerifica = EfficienzaEtaU(tag)
        'VA FATTO PRIMA PIÙ BASILARE DEGL ALTRI
        If EtaeRamificazioneH(leCen, infoOggetto) Then
            SetMessaggioEtaU(1, infoOggetto)
            Exit Sub
        End If
        ' The envelope rules apply only under this project flag and require both that the envelope
        ' energy exceeds its limit and that an unverified element exists for the same service.
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            With RisultatiCertificazione(tag)
                If .Ep_invol_H > .Ep_invol_H_limite_PRO AndAlso
                    EtaUServizioNegativo(verifica, ClGlobal.E_SERVIZIO.H) Then
                    SetMessaggioEtaU(2)
                    Exit Sub
                End If
                If .Ep_invol_C > .Ep_invol_C_limite_PRO AndAlso
                    EtaUServizioNegativo(verifica, ClGlobal.E_SERVIZIO.C) Then
                    SetMessaggioEtaU(3)
                    Exit Sub
                End If
            End With
        End If
        If EtaUDistribuzione_E_Analitica(leCen, infoOggetto) Then
            SetMessaggioEtaU(4, infoOggetto)
            Exit Sub
        End If
        SetMessaggioEtaU(5)
    End Sub

    ''' <summary>
    ''' Returns True with the system name for the first active as-built floor-panel heating branch
    ''' whose system belongs to one of the given plants and whose emission efficiency is below 0.7.
    ''' For example, Eta_e 0.65 makes it return True, while 0.72 lets the search continue.
    ''' </summary>
    Private Function EtaeRamificazioneH(ByVal leCen As cl_CollezioneCentraleTermica, ByRef si As String) As Boolean
        On Error Resume Next

        Dim SI_H As cl_SistemaImpiantistico_H

        'questo loop parte con le zone riscaldate per non mettere i piu stringenti
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each ramificazione As cl_Ramificazione_H In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                ' Branches whose system is not served by any plant in leCen are ignored.
                If leCen.Find_By_GUID_SI_H(ramificazione.GUID_SI, "") Is Nothing Then Continue For
                If Not ramificazione.PannelliPavimento Then Continue For      'prima di caricare l'SI controllo è un pannello e non emissione ad aria
                'per ogni sistema impiantistico confronto le emissioni
                SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Find(ramificazione.GUID_SI)
                If SI_H Is Nothing Then Continue For
                ' Mixed air-water aeraulic systems are skipped, as the existing note explains.
                If SI_H.IsAeraulico AndAlso SI_H.Aeraulico_bool_ImpiantoMistoAriaAcqua Then Continue For      'impianto misto abbiam giu controllato l'emissione e potrebbè essere un porbelam della portata
                If ramificazione.outEMI.Eta_e < 0.7 Then
                    si = SI_H.Nome
                    Return True
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Builds the prefix from the service's numeric value followed by "|" and reports True if any
    ''' unverified element's Tag starts with it; verified elements never count.
    ''' </summary>
    Private Function EtaUServizioNegativo(ByVal verifica As clVerifica, ByVal servizio As ClGlobal.E_SERVIZIO) As Boolean
        On Error Resume Next
        Dim tag = CType(servizio, String) & "|"
        For i As UShort = 0 To verifica.ElementiVerificati.Count - 1
            If verifica.ElementiVerificati(i).Verificato Then Continue For
            If verifica.ElementiVerificati(i).Tag.StartsWith(tag) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Walks the plants and, within each, the heating, hot water and cooling services in that
    ''' order; the first served system set to analytic distribution returns True with its name, so
    ''' later matches are never reported.
    ''' </summary>
    Private Function EtaUDistribuzione_E_Analitica(ByVal leCen As cl_CollezioneCentraleTermica, ByRef si As String) As Boolean
        On Error Resume Next

        Dim SI_H As cl_SistemaImpiantistico_H
        Dim SI_W As cl_SistemaImpiantistico_W
        Dim SI_C As cl_SistemaImpiantistico_C
        For Each centrale As cl_CentraleTermica In leCen
            If centrale.Serve_H Then
                SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Find(centrale.GUID_SI_H)
                If Not SI_H Is Nothing AndAlso SI_H.Distribuzione_E_Analitica Then
                    si = SI_H.Nome
                    Return True
                End If
            End If
            If centrale.Serve_W Then
                SI_W = ClGlobal.edificio.SistemiImpiantistici_W.Find(centrale.GUID_SI_W)
                If Not SI_W Is Nothing AndAlso SI_W.Distribuzione_E_Analitica Then
                    si = SI_W.Nome
                    Return True
                End If
            End If
            If centrale.Serve_C Then
                SI_C = ClGlobal.edificio.SistemiImpiantistici_C.Find(centrale.GUID_SI_C)
                If Not SI_C Is Nothing AndAlso SI_C.Distribuzione_E_Analitica Then
                    si = SI_C.Nome
                    Return True
                End If
            End If
        Next
        Return False
    End Function
#End Region

#Region "EFFICIENZA MEDIA IN ESERCIZIO GENERATORE"
    ''' <summary>
    ''' Generation rule chain: it resets to code 0, stops if no generator is selected, answers code
    ''' 10 (the photovoltaic message) for the tag "El", and otherwise parses the tag and dispatches
    ''' on the service it contains.
    ''' </summary>
    Private Sub CercaSoluzioneEtaGn()
        Dim tag = GUID_UI
        'setto nonne verificato

        SetMessaggioEtaGn(0)
        Dim infoGen = InfoGeneratore
        If String.IsNullOrEmpty(infoGen) Then Exit Sub
        If infoGen = "El" Then
            SetMessaggioEtaGn(10)
            Exit Sub
        End If

        'leggo la verifica
        Dim elementoVerificato = GetVerificaGn(infoGen)
        Dim servizio As ClGlobal.E_SERVIZIO
        Dim CT As cl_CentraleTermica = Nothing
        Dim gen As clGeneratoreBase_XML = Nothing
        GetInfoGeneratore(infoGen, servizio, CT, gen)
        ' If either the plant or the generator cannot be resolved from the tag, only the code 0
        ' placeholder remains.
        If CT Is Nothing OrElse gen Is Nothing Then Exit Sub

        Select Case servizio
            Case ClGlobal.E_SERVIZIO.H
                CercaSoluzioneH(CT, gen, elementoVerificato)
            Case ClGlobal.E_SERVIZIO.W
                CercaSoluzioneW(CT, gen, elementoVerificato)
            Case ClGlobal.E_SERVIZIO.C
                CercaSoluzioneC(CT, gen)
        End Select
    End Sub
    ''' <summary>
    ''' Splits a tag such as "1|abc|def": the service becomes 1, the plant is found by "abc" and the
    ''' generator by "def" in that plant. A tag without a pipe leaves every ByRef output as the
    ''' caller set it.
    ''' </summary>
    Private Sub GetInfoGeneratore(ByVal tag As String, ByRef servizio As ClGlobal.E_SERVIZIO, ByRef CT As cl_CentraleTermica, ByRef gen As clGeneratoreBase_XML)
        On Error Resume Next
        If Not tag.Contains("|") Then Exit Sub
        Dim elements = tag.Split("|"c)
        If elements.Count > 0 Then servizio = CInt(elements(0))
        If elements.Count > 1 Then
            CT = ClGlobal.edificio.CentraliTermiche.Find(elements(1))
            If elements.Count > 2 AndAlso Not CT Is Nothing Then
                ' Generators are loaded on demand, only when the plant has none in memory yet,
                ' before searching by XML GUID.
                If CT.generatori_XML Is Nothing Then CT.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                gen = CT.generatori_XML.FindByGUID_XML(elements(2))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exact linear match on Tag among the current unit's generation elements; returns Nothing when
    ''' there is no match.
    ''' </summary>
    Private Function GetVerificaGn(ByVal tag As String) As clElementoVerificato
        On Error Resume Next

        Dim tagUI = GUID_UI
        With EfficienzaEtaGn(tagUI)
            For i As UShort = 0 To .ElementiVerificati.Count - 1
                If .ElementiVerificati(i).Tag = tag Then Return .ElementiVerificati(i)
            Next
        End With
        Return Nothing
    End Function
    ''' <summary>
    ''' Heating rules in order: poor floor-panel emission on this plant's system (code 1); then the
    ''' generator's own threshold, 3.0 for heat pumps and hybrid boilers (code 2) or 0.8 for every
    ''' other category (code 3); otherwise code 4. For example, a heat pump at 2.6 gives code 2 and
    ''' a boiler at 0.85 gives code 4.
    ''' </summary>
    Private Sub CercaSoluzioneH(ByVal CT As cl_CentraleTermica, ByVal gen As clGeneratoreBase_XML, ByVal verifica As clElementoVerificato)
        Dim infoOggetto As String = String.Empty

        'VA FATTO PRIMA PIÙ BASILARE DEGL ALTRI
        If EtaeRamificazioneH(CT, infoOggetto) Then
            SetMessaggioEtaGn(1, infoOggetto)
            Exit Sub
        End If
        If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse
            gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
            If verifica.Valore < 3.0# Then
                SetMessaggioEtaGn(2, gen.NomeGeneratore)
                Exit Sub
            End If
        End If
        ' This condition is the exact complement of the one above, so exactly one threshold
        ' applies to each generator.
        If gen.categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE AndAlso
            gen.categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
            If verifica.Valore < 0.8 Then
                SetMessaggioEtaGn(3, gen.NomeGeneratore)
                Exit Sub
            End If
        End If
        'NEGATIVO GENERICO
        SetMessaggioEtaGn(4, gen.NomeGeneratore)

    End Sub
    ''' <summary>
    ''' Same emission test as the collection overload, but a branch qualifies only if its system is
    ''' this plant's heating system.
    ''' </summary>
    Private Function EtaeRamificazioneH(ByVal CT As cl_CentraleTermica, ByRef si As String) As Boolean
        On Error Resume Next

        Dim SI_H As cl_SistemaImpiantistico_H

        'questo loop parte con le zone riscaldate per non mettere i piu stringenti
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each ramificazione As cl_Ramificazione_H In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                If CT.GUID_SI_H <> ramificazione.GUID_SI Then Continue For
                If Not ramificazione.PannelliPavimento Then Continue For      'prima di caricare l'SI controllo è un pannello e non emissione ad aria
                'per ogni sistema impiantistico confronto le emissioni
                SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Find(ramificazione.GUID_SI)
                If SI_H Is Nothing Then Continue For
                If SI_H.IsAeraulico AndAlso SI_H.Aeraulico_bool_ImpiantoMistoAriaAcqua Then Continue For      'impianto misto abbiam giu controllato l'emissione e potrebbè essere un porbelam della portata
                If ramificazione.outEMI.Eta_e < 0.7 Then
                    si = SI_H.Nome
                    Return True
                End If
            Next
        Next

        Return False
    End Function
    ''' <summary>
    ''' Hot water mirrors the heating chain with codes 5 to 8; the first step tests distribution
    ''' through EtaURamificazioneW instead of emission.
    ''' </summary>
    Private Sub CercaSoluzioneW(ByVal CT As cl_CentraleTermica, ByVal gen As clGeneratoreBase_XML, ByVal verifica As clElementoVerificato)
        Dim infoOggetto As String = String.Empty

        'VA FATTO PRIMA PIÙ BASILARE DEGL ALTRI
        If EtaURamificazioneW(CT, infoOggetto) Then
            SetMessaggioEtaGn(5, infoOggetto)
            Exit Sub
        End If
        If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE OrElse
            gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
            If verifica.Valore < 3.0# Then
                SetMessaggioEtaGn(6, gen.NomeGeneratore)
                Exit Sub
            End If
        End If
        If gen.categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE AndAlso
            gen.categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA Then
            If verifica.Valore < 0.8 Then
                SetMessaggioEtaGn(7, gen.NomeGeneratore)
                Exit Sub
            End If
        End If
        'NEGATIVO GENERICO
        SetMessaggioEtaGn(8, gen.NomeGeneratore)

    End Sub
    ''' <summary>
    ''' Looks for a hot water branch of this plant whose system uses analytic distribution and
    ''' returns True with its name when the plant's hot water EtaU is below 0.7. The efficiency is
    ''' per plant, so the first qualifying branch decides the result.
    ''' </summary>
    Private Function EtaURamificazioneW(ByVal CT As cl_CentraleTermica, ByRef si As String) As Boolean
        On Error Resume Next

        Dim SI_W As cl_SistemaImpiantistico_W

        'questo loop parte con le zone riscaldate per non mettere i piu stringenti
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each ramificazione As cl_Ramificazione_W In zona.Get_Ramificazioni_W_Attive("STATODIFATTO")
                If CT.GUID_SI_W <> ramificazione.GUID_SI Then Continue For
                'per ogni sistema impiantistico confronto le emissioni
                SI_W = ClGlobal.edificio.SistemiImpiantistici_W.Find(ramificazione.GUID_SI)
                If Not SI_W Is Nothing AndAlso SI_W.Distribuzione_E_Analitica Then         'ho accumuli nella rete non solo pdc o pe
                    If CT.EtaU(ClGlobal.E_SERVIZIO.W) < 0.7 Then
                        si = SI_W.Nome
                        Return True
                    End If
                End If
            Next
        Next

        Return False
    End Function
    ''' <summary>
    ''' Cooling has no threshold test: it always reports code 9 with the generator name.
    ''' </summary>
    Private Sub CercaSoluzioneC(ByVal CT As cl_CentraleTermica, ByVal gen As clGeneratoreBase_XML)
        SetMessaggioEtaGn(9, gen.NomeGeneratore)
    End Sub
#End Region
#Region "MESSAGGI"
    ''' <summary>
    ''' Records the answer code as "EtaU" plus the number (for example "EtaU4"), shows a placeholder
    ''' and hides the FAQ link; code 0 matches no case, so the placeholder stays.
    ''' </summary>
    Private Sub SetMessaggioEtaU(ByVal i As Integer, Optional ByVal centrale As String = "")
        On Error Resume Next
        CodiceRispostaAnalisi = "EtaU" & i
        lblTestoSoluzione.Text = "Elaborazione in corso..."
        LinkFAQ.Visible = False
        Select Case i
            Case 1 : SetMessaggioEtaU1(centrale)
            Case 2 : SetMessaggioEtaU2()
            Case 3 : SetMessaggioEtaU3()
            Case 4 : SetMessaggioEtaU4(centrale)
            Case 5 : SetMessaggioEtaU5()
        End Select
    End Sub
    Private Sub SetMessaggioEtaU1(ByVal si As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il <b>sistema impiantistico [{0}]</b> ha un <b>rendimento di emissione scadente</b>." + HTML_BreakLine +
            "Se hai impostato un sistema di <b>emissione a pannelli radianti</b> controlla gli strati della struttura o la profondità di posa del pannello: il <b>pannello è immerso in uno strato isolante</b> quindi la sua <b>resa</b> può essere <b>molto bassa</b>.", si)

        ' Only this message shows the FAQ link; every other code leaves it hidden.
        LinkFAQ.Visible = True
    End Sub
    Private Sub SetMessaggioEtaU2()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’<b>involucro</b> del tuo edificio nel <b>periodo invernale</b> ha una <b>prestazione scadente</b>." + HTML_BreakLine +
            "Per poter rientrare nella verifica <b>controlla di aver correttamente modellato l’involucro</b> e nel caso <b>valuta degli interventi di isolamento</b> per ridurre il fabbisogno termico."
    End Sub
    Private Sub SetMessaggioEtaU3()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’<b>involucro</b> del tuo edificio nel <b>periodo estivo</b> ha una <b>prestazione scadente</b>." + HTML_BreakLine +
            "Per poter rientrare nella verifica <b>controlla di aver correttamente modellato l’involucro</b> e nel caso <b>valuta degli interventi di isolamento</b> per aumentare il fabbisogno termico."
    End Sub
    Private Sub SetMessaggioEtaU4(ByVal si As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il <b>sistema impiantistico [{0}]</b> potrebbe avere un <b>rendimento di distribuzione scadente</b>." + HTML_BreakLine +
            "Controlla la <b>lunghezza dei tratti di rete, il diametro delle tubazioni e la dispersione termica degli accumuli</b> che hai inserito.", si)
    End Sub
    Private Sub SetMessaggioEtaU5()
        On Error Resume Next
        lblTestoSoluzione.Text = "Per superare la verifica puoi:" + HTML_BreakLine +
            ElencoPuntato + "  <b>diminuire le dispersioni</b> riducendo il fabbisogno termico" + HTML_BreakLine +
            ElencoPuntato + "  <b>ridurre i tratti di distribuzione analitica</b>" + HTML_BreakLine +
            ElencoPuntato + "  controllare la <b>potenza termica e le caratteristiche del sistema di emissione</b> (es. struttura in cui sono annegati eventuali pannelli radianti)" + HTML_BreakLine +
            ElencoPuntato + "  controllare il <b>tipo di regolazione</b> impostata sulla zona termica"
    End Sub

    ''' <summary>
    ''' Records the answer code as "EtaGn" plus the number and maps each code to its text; codes 1,
    ''' 2, 3, 5, 6 and 7 reuse H- and W-named texts, and code 0 keeps the placeholder.
    ''' </summary>
    Private Sub SetMessaggioEtaGn(ByVal i As Integer, Optional ByVal centrale As String = "")
        On Error Resume Next
        CodiceRispostaAnalisi = "EtaGn" & i
        lblTestoSoluzione.Text = "Elaborazione in corso..."
        LinkFAQ.Visible = False
        Select Case i
            Case 1 : SetMessaggioH2(centrale)
            Case 2 : SetMessaggioH3(centrale)
            Case 3 : SetMessaggioH4(centrale)
            Case 4 : SetMessaggioEtaGn4(centrale)
            Case 5 : SetMessaggioW1(centrale)
            Case 6 : SetMessaggioW4(centrale)
            Case 7 : SetMessaggioW5(centrale)
            Case 8 : SetMessaggioEtaGn8(centrale)
            Case 9 : SetMessaggioC2(centrale)
            Case 10 : SetMessaggioEtaGn10()
        End Select
    End Sub
    ''' <summary>
    ''' Same wording as SetMessaggioEtaU1, but reached through the generation path, where the FAQ
    ''' link stays hidden.
    ''' </summary>
    Private Sub SetMessaggioH2(ByVal si As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il <b>sistema impiantistico [{0}]</b> ha un <b>rendimento di emissione scadente</b>." + HTML_BreakLine +
            "Se hai impostato un sistema di <b>emissione a pannelli radianti</b> controlla gli strati della struttura o la profondità di posa del pannello: il <b>pannello è immerso in uno strato isolante</b> quindi la sua <b>resa</b> può essere <b>molto bassa</b>.", si)
    End Sub
    Private Sub SetMessaggioH3(ByVal pdc As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." + HTML_BreakLine +
            "La pompa di calore ha un <b>COP medio in esercizio inferiore a 3</b>." + HTML_BreakLine +
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." + HTML_BreakLine +
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>." + HTML_BreakLine +
            "Ricorda che nel calcolo dei generatori di tipo pompa di calore è necessario conoscere i dati di COP/GUE e di Potenza nominale del generatore a differenti temperature di pozzo freddo e di pozzo caldo." + HTML_BreakLine, pdc)
    End Sub
    Private Sub SetMessaggioH4(ByVal gen As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." + HTML_BreakLine +
            "Il generatore di calore ha un <b>rendimento in esercizio inferiore all’80%</b>." + HTML_BreakLine +
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." + HTML_BreakLine +
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>.", gen)
    End Sub
    Private Sub SetMessaggioEtaGn4(ByVal gen As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." + HTML_BreakLine +
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." + HTML_BreakLine +
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>.", gen)
    End Sub
    Private Sub SetMessaggioW1(ByVal si As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il <b>sistema impiantistico [{0}]</b> ha un <b>rendimento di distribuzione scadente</b>." + HTML_BreakLine +
            "Controlla la <b>lunghezza dei tratti di rete, il diametro delle tubazioni e la dispersione termica degli accumuli</b> che hai inserito.", si)
    End Sub
    Private Sub SetMessaggioW4(ByVal pdc As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." + HTML_BreakLine +
            "La pompa di calore ha un <b>COP medio in esercizio inferiore a 3</b>." + HTML_BreakLine +
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." + HTML_BreakLine +
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>." + HTML_BreakLine +
            "Ricorda che nel calcolo dei generatori di tipo pompa di calore è necessario conoscere i dati di COP/GUE e di Potenza nominale del generatore a differenti temperature di pozzo freddo e di pozzo caldo.", pdc)
    End Sub
    Private Sub SetMessaggioW5(ByVal gen As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." + HTML_BreakLine +
            "Il generatore di calore ha un <b>rendimento in esercizio inferiore all’80%</b>." + HTML_BreakLine +
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." + HTML_BreakLine +
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>.", gen)
    End Sub
    Private Sub SetMessaggioEtaGn8(ByVal gen As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." + HTML_BreakLine +
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." + HTML_BreakLine +
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio o <b>cambia tecnologia di impianto</b>.", gen)
    End Sub
    Private Sub SetMessaggioC2(ByVal pdc As String)
        On Error Resume Next
        lblTestoSoluzione.Text = String.Format("Il generatore <b>[{0}]</b> ha un <b>rendimento scadente</b>." + HTML_BreakLine +
            "La macchina frigorifera ha un <b>EER medio in esercizio inferiore a 3</b>." + HTML_BreakLine +
            "<b>Controlla</b> accedendo al generatore di aver correttamente indicato le <b>caratteristiche di efficienza e potenza</b>." + HTML_BreakLine +
            "Nel caso i dati siano corretti <b>scegli un modello che risulti correttamente dimensionato</b> per il tuo edificio", pdc)
    End Sub
    Private Sub SetMessaggioEtaGn10()
        On Error Resume Next
        lblTestoSoluzione.Text = "L’<b>impianto fotovoltaico</b> ha un <b>rendimento scadente</b>." + HTML_BreakLine +
            "<b>Controlla</b> di aver correttamente indicato le <b>caratteristiche del pannello e il suo orientamento</b>." + HTML_BreakLine +
            "L'orientamento migliore dei pannelli solari è <b>verso sud, sud-ovest, con un'inclinazione tra i 25° e i 35°</b>, evitando il più possibile gli ombreggiamenti."
    End Sub

    ''' <summary>
    ''' Always targets the same file name in the user's Pictures folder and returns that path after
    ''' FotografaSchermo.
    ''' </summary>
    Public Overrides Function GetImmagine() As String
        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_Emilia.jpg")
        FotografaSchermo(nomeFile)
        Return nomeFile
    End Function
    ''' <summary>
    ''' Text export: the three combo selections, the check description and the solution text,
    ''' separated by blank lines and passed through PulisciTestoHtml.
    ''' </summary>
    Public Overrides Function GetTesto() As String
        Dim descrizione As New System.Text.StringBuilder
        descrizione.AppendLine(cmbUI.Text)
        descrizione.AppendLine(cmbTipo.Text)
        descrizione.AppendLine(cmbGen.Text)
        descrizione.AppendLine("")
        descrizione.AppendLine("")
        descrizione.AppendLine(lblDescrizione.Text)
        descrizione.AppendLine("")
        descrizione.AppendLine(lblTestoSoluzione.Text)
        descrizione.AppendLine("")
        Return PulisciTestoHtml(descrizione.ToString)
    End Function
#End Region

#End Region

#Region "GESTIONE EVENTI"
    ''' <summary>
    ''' Skipped while New_Load refills the list; otherwise rebuilding the check kinds starts the
    ''' cascade through the type and generator handlers.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        If cmbUI.Tag = "A" Then Exit Sub
        CaricaUI()

    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        If cmbTipo.Tag = "A" Then Exit Sub
        CaricaTipologia()
        ' Only the utilisation kind is searched here; for the generation kind the search comes
        ' from the generator combo's handler, which the refill in CaricaTipologia triggers.
        If Tipologia = TipologiaEfficienzaEmilia.EtaU Then
            Me.UseWaitCursor = True
            CercaSoluzione()
            Me.UseWaitCursor = False

        End If
    End Sub
    ''' <summary>
    ''' A wait cursor is shown while the search for the newly selected generator runs.
    ''' </summary>
    Private Sub cmbGen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGen.SelectedIndexChanged
        If cmbGen.Tag = "A" Then Exit Sub
        Me.UseWaitCursor = True
        CaricaGeneratore()
        CercaSoluzione()
        Me.UseWaitCursor = False
    End Sub

#End Region



End Class
End Namespace
