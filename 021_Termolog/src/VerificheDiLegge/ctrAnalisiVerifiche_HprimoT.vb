' Shows why the building or a single dwelling unit fails the H'T check, and suggests the most
' likely cause. New_Load fills cmbUI with the units that fail; CaricaUI and CercaSoluzione then
' run for the selected GUID, and they run again whenever the selection changes. CaricaUI fills the
' `dispersioni` field and the per-GUID dictionaries Verifica_HprimoT and VerificaU_Strutture.
' CercaSoluzione depends on both, so CaricaUI must run first. CercaSoluzione opens the database
' connection for the structure and thermal-bridge lookups. It then tries a fixed sequence of
' diagnostic checks and writes the message for the first one that matches.
Imports System.ComponentModel
Imports System.Text
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Strutture
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.DataBase
Imports TERMOLOG.VerificheDiLegge.VerificaUMedia

Namespace VerificheDiLegge
''' <summary>
''' User control for the H'T result. HprimoT is the input set by the caller; the other dictionaries
''' are filled lazily and keyed by unit or building GUID.
''' </summary>
Public Class ctrAnalisiVerifiche_HprimoT

    ''' <summary>
    ''' Returning in design mode skips init_Form, which reads the global project and building
    ''' objects.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta da Progettazione Control.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode Then Return
        ' Builds the static description and hides the panels; the data-dependent parts are filled
        ' later by New_Load.
        init_Form()
    End Sub

#Region "FOTO"

    ''' <summary>
    ''' Verifica di H'T
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HprimoT As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' Verifica di H'T
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Verifica_HprimoT As Dictionary(Of String, VerificaHprimoT)

    ''' <summary>
    ''' Verifica di U media
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property VerificaU_Strutture As Dictionary(Of String, VerificaUMedia)

#End Region

#Region "TESTO VERIFICA"

    ''' <summary>
    ''' {0} is the intervention type as text and {1} is the scope of structures chosen by
    ''' CondizioneForte.
    ''' </summary>
    Private Const TextDescrizione As String = "L’intervento è {0}.<br/>La verifica di H’T riguarda quindi {1}.<br/>La verifica deve essere sempre soddisfatta per singola unità e per intero edificio."
    ''' <summary>
    ''' {0} is the current H'T and {1} the legal limit, both formatted with three decimals in
    ''' CaricaUI.
    ''' </summary>
    Private Const TextValore As String = "La verifica non è superata perché lo scambio termico medio globale H’T<br/>è pari a <b>{0} W/m²K</b> ed è <b>superiore al limite di {1} W/m²K</b>."
    ''' <summary>
    ''' {0} is the limit multiplied by the surface (W/K) and {1} the excess heat transfer to remove,
    ''' both computed in CaricaUI.
    ''' </summary>
    Private Const TextLimite As String = "La <b>dispersione massima</b> per rispettare il limite di legge è <b>{0} W/K</b>.<br/>Devi <b>ridurre</b> le dispersioni termiche di <b>{1} W/K</b>."
    ''' <summary>
    ''' Replaces the value text when the H value for the selected scope is NaN; lblLimite is then
    ''' hidden.
    ''' </summary>
    Private Const TextNaN As String = "Sono presenti <b>errori di modellazione</b> che impediscono il calcolo della verifica.<br/>Leggi le indicazioni riportate sotto per capire cosa correggere.<br/>Riesegui poi il calcolo e la verifica."

#End Region

#Region "DATI"

    ''' <summary>
    ''' Dispersions for the selected scope, set by CaricaUI; SerramentiInVerifica and the
    ''' thermal-bridge checks use it to test whether an element disperses heat.
    ''' </summary>
    Private dispersioni As Edificio.clCollezioneDispersioni_11300

    ''' <summary>
    ''' Strutture già recuperate, per chiave "Tipo-IDStruttura"
    ''' </summary>
    Private dizionarioStrutture As New Dictionary(Of String, clProprietaProgetto.STRUTTURA_STRUTTURE)

    ''' <summary>
    ''' UI selezionata dall'utente nella comboUI
    ''' OPPURE GUID edificio
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            ' No selection (for example, an empty combo) means the whole building is analysed.
            If cmbUI.SelectedItem Is Nothing Then
                Return ClGlobal.edificio.GUID
            Else
                ' Each combo item stores the unit GUID in InfoAggiuntiva; the displayed Text is
                ' only a label.
                Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End If
        End Get
    End Property

    ''' <summary>
    ''' Verifica della UI selezionata in cmbUI o dell'EDIFICIO
    ''' </summary>
    Private ReadOnly Property VerificaHprimoT As VerificaHprimoT
        Get
            ' The key must already be in Verifica_HprimoT; CaricaUI adds it before any caller
            ' reads this property.
            Dim guid As String = GUID_UI
            Return Verifica_HprimoT(guid)
        End Get
    End Property

    ''' <summary>
    ''' True only for the two intervention types listed below; in that case every building structure
    ''' counts toward H'T, not just the ones flagged as part of the intervention.
    ''' </summary>
    Private ReadOnly Property CondizioneForte As Boolean
        Get
            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello, clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

#Region "FUNZIONI LOGICHE"

    ''' <summary>
    ''' Any error in the setup steps below is skipped so that the control still appears.
    ''' </summary>
    Protected Overrides Sub init_Form()
        On Error Resume Next

        MyBase.init_Form()

        '//////////////////////////////////////
        'DESCRIZIONE
        '//////////////////////////////////////
        Dim interventoLegge As String = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(ClGlobal.prog.TipoIntervento_Legge90)
        Dim strutture As String
        ' The scope sentence changes with the intervention type, so that it matches the rule
        ' applied by CondizioneForte.
        If CondizioneForte Then
            strutture = "<b>tutte le strutture</b> dell’edificio"
        Else
            strutture = "<b>solo le strutture oggetto di intervento</b> che nel menu Strutture o nel comando 'Regole' hanno la spunta nella colonna H’T"
        End If

        ' The description uses HTML tags such as <br/> and <b>; GetTesto later removes them with
        ' PulisciTestoHtml.
        lblDescrizione.Text = String.Format(TextDescrizione, interventoLegge, strutture)

        '//////////////////////////////////////
        'PANNELLO UI
        '//////////////////////////////////////
        PanelUI.Visible = False

        '//////////////////////////////////////
        'ANALISI
        '//////////////////////////////////////
        MyClass.InitLabelAnalisi(lblAnalisi)
        MyClass.InitLabelSoluzione(lblSoluzione)

        '//////////////////////////////////////
        'FAQ
        '//////////////////////////////////////
        LinkFAQ.Tag = "https://supporto.example/faq.aspx?faq=1591"
        ' The FAQ link stays hidden unless message 7 is shown.
        LinkFAQ.Visible = False

    End Sub

    ''' <summary>
    ''' Fills the unit selector from the HprimoT results, then computes the heated zones, loads the
    ''' values for the selection and looks for a cause.
    ''' </summary>
    Public Overrides Sub New_Load()

        On Error Resume Next
        MyBase.New_Load()

        ' Without input results the control keeps its initial state.
        If HprimoT Is Nothing Then Return

        ' Tag "A" makes cmbUI_SelectedIndexChanged ignore the index changes caused by clearing,
        ' refilling and selecting below.
        cmbUI.Tag = "A"

        '//////////////////////////////////////
        'COMBO UI
        '//////////////////////////////////////
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()

        ' One result keyed by an empty string or by the building GUID is a building-level result.
        ' In that case the combo lists its failed elements, and each element's Tag is taken as a
        ' unit GUID. Otherwise each failed key of HprimoT becomes an entry.
        If (HprimoT.Count = 1 AndAlso (String.IsNullOrEmpty(HprimoT.Keys(0)) OrElse HprimoT.Keys(0) = ClGlobal.edificio.GUID)) Then
            Dim _Verifica = HprimoT.Values(0)
            ' A building that passes adds nothing, so the combo stays empty and GUID_UI falls back
            ' to the building GUID.
            If Not _Verifica.Verificata Then
                For i = 0 To _Verifica.ElementiVerificati.Count - 1
                    ' Only failing elements are offered, because the control explains failures.
                    If _Verifica.ElementiVerificati(i).Verificato Then Continue For
                    Dim UI As String = _Verifica.ElementiVerificati(i).Tag
                    Dim infoAggiuntiva = CreaInfoAggiuntivaUI(UI)
                    cmbUI.Items.Add(infoAggiuntiva)
                Next
            End If
            _Verifica = Nothing
        Else
            ' With several results, each key is a unit GUID and only failing units are listed.
            For Each UI In HprimoT.Keys
                If HprimoT(UI).Verificata Then Continue For
                Dim infoAggiuntiva = CreaInfoAggiuntivaUI(UI)
                cmbUI.Items.Add(infoAggiuntiva)
            Next
        End If

        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        ' Selecting the first item happens while Tag is still "A", so the handler does not reload;
        ' CaricaUI is called explicitly below.
        cmbUI.SelectedIndex = 0
        ' The selector is shown only when there is a real choice; a single unit or an empty list
        ' keeps it hidden.
        PanelUI.Visible = cmbUI.Items.Count > 1

        ' Re-enables the reload on later user selections.
        cmbUI.Tag = ""

        '//////////////////////////////////////
        'CALCOLO LE ZONE RISCALDATE
        '//////////////////////////////////////
        MyClass.CalcolaZoneRiscaldate(False, False)

        '//////////////////////////////////////
        'DATI UI
        '//////////////////////////////////////
        Me.CaricaUI()

        '//////////////////////////////////////
        'SOLUZIONE
        '//////////////////////////////////////
        Me.CercaSoluzione()

    End Sub

    ''' <summary>
    ''' Loads the dispersions, surface and cached verifications for the GUID chosen in cmbUI, then
    ''' writes the value and limit labels. For example, H'T 0.70, limit 0.55 and surface 100 give a
    ''' maximum of 55 W/K and a reduction of 15 W/K.
    ''' </summary>
    Private Sub CaricaUI()
        On Error Resume Next

        Dim guid As String = Me.GUID_UI

        '//////////////////////////
        'CARICAMENTO DATI UI
        '//////////////////////////
        Dim sup As Double
        ' The building GUID maps to the empty-key dispersions and the building surface. Any other
        ' GUID is looked up as a unit and uses that unit's zones and surface.
        If guid = ClGlobal.edificio.GUID Then
            dispersioni = ZoneRiscaldate.GetDispersioni("")
            sup = ClGlobal.edificio.Superficie_2013
        Else
            dispersioni = ZoneRiscaldate.GetDispersioni(guid)
            sup = ClGlobal.edificio.UnitàImmobiliari.Find(guid).Superficie_2013
        End If

        ' The dictionaries may be set from outside, or be Nothing on the first load, so they are
        ' created on demand.
        If Me.Verifica_HprimoT Is Nothing Then Me.Verifica_HprimoT = New Dictionary(Of String, VerificaHprimoT)

        '//////////////////////////
        'VERIFICA H'T
        '//////////////////////////
        If Not Me.Verifica_HprimoT.ContainsKey(guid) Then
            ' Each GUID is computed once: a later selection of the same unit reuses the stored
            ' verification and skips the recalculation. The building uses all heated zones; a unit
            ' uses only the zones extracted for it.
            If guid = ClGlobal.edificio.GUID Then
                Me.Verifica_HprimoT.Add(guid, FrmHprimoT.Verifica_HprimoT(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, ClGlobal.edificio.GUID, ZoneRiscaldate))
            Else
                Me.Verifica_HprimoT.Add(guid, FrmHprimoT.Verifica_HprimoT(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, guid, ZoneRiscaldate.Estrai_Zone_DiUI(guid)))
            End If
        End If

        '//////////////////////////
        'VERIFICA U MEDIO
        '//////////////////////////
        If VerificaU_Strutture Is Nothing Then Me.VerificaU_Strutture = New Dictionary(Of String, VerificaUMedia)

        ' The mean-U verification is cached in the same way. It is computed with the same scope
        ' rule (CondizioneForte) and is later used by CercaSoluzione to list structures above
        ' their own U limit.
        If Not Me.VerificaU_Strutture.ContainsKey(guid) Then
            If guid = ClGlobal.edificio.GUID Then
                Me.VerificaU_Strutture.Add(guid, frmUmedia.Verifica_UMedia(False, True, CondizioneForte, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, ClGlobal.edificio.GUID, ZoneRiscaldate, Nothing))
            Else
                Me.VerificaU_Strutture.Add(guid, frmUmedia.Verifica_UMedia(False, True, CondizioneForte, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, guid, ZoneRiscaldate.Estrai_Zone_DiUI(guid), Nothing))
            End If
        End If

        '**************************************************************************************
        '//////////////////////////////////////////////////////////////////////////////////////////
        'LABEL
        '//////////////////////////////////////////////////////////////////////////////////////////
        '**************************************************************************************
        Dim HT As Single                'scambio termico esistente
        Dim HTLIM As Single             'scambio termico limite di legge
        Dim DispMAX As Single           'Perdite termiche limite di Legge
        Dim DiffDisp As Single          'Perdite termiche da eliminare per entrare nel limite di legge
        ' Set when the H value is NaN; the labels then show the modelling-error message instead of
        ' numbers.
        Dim uNaN_btrxNaN As Boolean = False

        With Me.VerificaHprimoT

            '""""""""""""""""""""""""""""""""""""""""""""""
            'calcolo dei valori caratteristici della verifica
            '""""""""""""""""""""""""""""""""""""""""""""""
            If guid = ClGlobal.edificio.GUID Then
                'per intero edificio
                HT = .HprimoT
                ' For the building, the values come straight from the verification. For a unit,
                ' they are read from the first entry of Verifica_UI, since a unit verification is
                ' built for that single unit.
                HTLIM = .H_Limite
                uNaN_btrxNaN = Double.IsNaN(.H)
            Else
                'per singola UI
                HT = .Verifica_UI(0).HprimoT
                HTLIM = .Verifica_UI(0).H_Limite
                uNaN_btrxNaN = Double.IsNaN(.Verifica_UI(0).H_UI)
            End If
            ' The maximum allowed heat transfer in W/K is the limit coefficient times the surface.
            DispMAX = HTLIM * sup        '= H_Lim*S
            ' Positive when the limit is exceeded: (H'T − limit) × surface. For example, (0.70 −
            ' 0.55) × 100 = 15 W/K to remove.
            DiffDisp = HT * sup - DispMAX      '= (H-H_Lim)*S

        End With  'Me.VerificaHprimoT

        'caricamento label
        If uNaN_btrxNaN Then
            'ci sono errori di modellazione
            lblValore.Text = TextNaN
            ' A NaN H makes DispMAX and DiffDisp meaningless, so the limit line is hidden.
            lblLimite.Visible = False

        Else
            'calcolo OK
            lblValore.Text = String.Format(TextValore, HT.ToString("N3"), HTLIM.ToString("N3"))
            ' N3 gives three decimals with the current culture's separators.
            lblLimite.Text = String.Format(TextLimite, DispMAX.ToString("N3"), DiffDisp.ToString("N3"))
            lblLimite.Visible = True

        End If

    End Sub

#End Region

#Region "SOLUZIONE"

    ''' <summary>
    ''' Runs the diagnostic checks in a fixed priority order and stops at the first that fires: NaN
    ''' values, opaque structure over the limit, window bridge outside a window intervention,
    ''' thermal bridge over the limit, no opaque structure, and finally the structure type with the
    ''' largest share of heat transfer. If none fires, the placeholder text set by SetMessaggio(0)
    ''' remains.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try

            ' The window and thermal-bridge lookups below read the database through `connection`;
            ' the Finally block closes it on every path.
            ApriConnessione()

            Dim guid As String = Me.GUID_UI
            Dim tag As String = String.Empty
            Dim info As List(Of String) = Nothing
            Dim uNaN As Boolean
            Dim btrxNaN As Boolean

            ' Code 0 matches no message and only resets the answer code, the text and the FAQ link
            ' before the checks run.
            SetMessaggio(0)

            ' Missing values come first, because every later comparison would be meaningless with
            ' NaN.
            If StrutturaNAN(tag, uNaN, btrxNaN) Then
                If uNaN Then
                    SetMessaggio(6, tag)
                ElseIf btrxNaN Then
                    SetMessaggio(7, tag)
                End If
                Return
            End If

            '//////////////////////////////////////////////////////////////////
            'Struttura con trasmittanza termica maggiore del limite di verifica
            '//////////////////////////////////////////////////////////////////
            If StrutturaMaggioreLimite(tag) Then
                ' An opaque structure whose U × Btrx alone exceeds the H'T limit cannot pass, so
                ' it is reported before any global reasoning.
                SetMessaggio(1, tag)
                Return
            End If

            '//////////////////////////////////////////
            'Ponti di serramento con le serramenti esclusi
            '//////////////////////////////////////////
            If Not CondizioneForte Then
                ' The window-bridge advice applies only to partial interventions, with centralised
                ' heating, when no window is part of the check.
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                    If Not SerramentiInVerifica() Then
                        If PonteDiSerramento(tag) Then
                            SetMessaggio(2, tag)
                            Return
                        End If
                    End If
                End If
            End If

            '//////////////////////////////////////////////////////////////////
            'Ponte non in verifica e con trasmittanza termica maggiore del limite di verifica
            '//////////////////////////////////////////////////////////////////
            If PonteMaggioreLimite(tag) Then
                ' A bridge counted in the check whose PsiE exceeds the limit is reported next.
                SetMessaggio(3, tag)
                Return
            End If

            '//////////////////////////////////////////////////////////////////
            'Verifica se sono state inserite delle strutture opache nell'intervento
            '//////////////////////////////////////////////////////////////////
            If Not OpacaInVerifica() Then
                ' Reports the combo text, so for the building with an empty combo the name in the
                ' message is empty.
                SetMessaggio(4, cmbUI.Text)
                Return
            End If


            '//////////////////////////////////////////////////////////////////
            'Cerco lo scambio termico incidente maggiore
            '//////////////////////////////////////////////////////////////////
            Dim HstrutturaMaggiore As Dictionary(Of String, Double) = CalcolaScambioTermico()

            ' The check follows the dictionary entries reported by CalcolaScambioTermico.
            If HstrutturaMaggiore Is Nothing Then Return

            ' For example, Parete 120 and Serramento 80 select "Parete", and the message tag
            ' becomes "PARETE".
            Dim tipoStrutturaMaggiore As String = ScambioTermicoMaggiore(HstrutturaMaggiore)

            If String.IsNullOrEmpty(tipoStrutturaMaggiore) = False Then
                tag = tipoStrutturaMaggiore.ToUpper
                Select Case tipoStrutturaMaggiore
                    ' Each type maps to the matching mean-U group of the selected GUID, and that
                    ' group is filtered for structures above their U limit. Copertura and Soffitto
                    ' share a group, as do Pavimento and Stru. vs terreno.
                    Case "Parete" : info = Me.StruttureMaggioreLimite(VerificaU_Strutture(guid).Verifica_Verticali_Opache)
                    Case "Serramento" : info = Me.StruttureMaggioreLimite(VerificaU_Strutture(guid).Verifica_Verticali_Serramenti)
                    Case "Copertura", "Soffitto" : info = Me.StruttureMaggioreLimite(VerificaU_Strutture(guid).Verifica_Verticali_Orizzontali_Opache_Copertura)
                    Case "Pavimento", "Stru. vs terreno" : info = Me.StruttureMaggioreLimite(VerificaU_Strutture(guid).Verifica_Orizzontali_Opache_Pavimento)
                    Case "Porta" : info = Me.StruttureMaggioreLimite(VerificaU_Strutture(guid).Verifica_Verticali_Chiusure)
                    ' Thermal bridges have no U group, so `info` stays Nothing and message 5 is
                    ' shown without a list.
                    Case "Ponte termico"
                End Select
                ' An empty type skips this block, and no cause message replaces the placeholder.
                SetMessaggio(5, tag, info)
                Return
            End If

        Catch ex As Exception
            ' Exceptions are only logged; the label keeps whatever text was last set.
            LogWriter.Log.WriteException(ex)
        Finally
            ' Runs on every exit, including the early Returns.
            ChiudiConnessione()
        End Try

    End Sub

    ''' <summary> True se esiste una struttura con trasmittanza termica o fattore btr non calcolati (NaN) </summary>
    Private Function StrutturaNAN(ByRef struttura As String, ByRef uNaN As Boolean, ByRef btrxNaN As Boolean) As Boolean
        ' Scans only walls, roofs and floors of every unit and zone. It returns at the first NaN,
        ' reporting the structure name for NaN U, or the Verso value for NaN Btrx.
        On Error Resume Next

        uNaN = False
        btrxNaN = False

        For Each UI In Me.VerificaHprimoT.Verifica_UI
            For Each zona As VerificaHprimoT.ZR_VerificaHprimoT In UI.Zone
                For Each dispersione In zona.Dispersioni
                    Select Case dispersione.Tipo
                        Case E_TIPO_STRUTTURA.PARETE, E_TIPO_STRUTTURA.COPERTURA, E_TIPO_STRUTTURA.PAVIMENTO

                            ' The cache key combines type and ID because IDs alone may repeat
                            ' across structure types.
                            Dim tipoSxIDstruttura As String = $"{dispersione.Tipo}-{dispersione.Dispersione.IDStruttura}"

                            Dim strutt_oggetto As clProprietaProgetto.STRUTTURA_STRUTTURE
                            ' Lookups, including ones returning Nothing, are stored in
                            ' dizionarioStrutture and shared with StrutturaMaggioreLimite, so each
                            ' structure is fetched once per control.
                            If Not dizionarioStrutture.ContainsKey(tipoSxIDstruttura) Then
                                strutt_oggetto = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(dispersione.Tipo, dispersione.Dispersione.IDStruttura, False)
                                dizionarioStrutture.Add(tipoSxIDstruttura, strutt_oggetto)
                            Else
                                strutt_oggetto = dizionarioStrutture(tipoSxIDstruttura)
                            End If
                            ' Dispersions whose structure cannot be found are skipped, not
                            ' reported.
                            If strutt_oggetto Is Nothing Then Continue For

                            ' A NaN U is checked before a NaN Btrx, so one dispersion with both
                            ' gives message 6.
                            If Single.IsNaN(dispersione.U) Then
                                uNaN = True
                                struttura = strutt_oggetto.Nome
                                Return True
                            ElseIf Single.IsNaN(dispersione.Btrx) Then
                                ' Btrx problems are attributed to the Verso value (shown as the
                                ' unheated zone in message 7), not to the structure name.
                                btrxNaN = True
                                struttura = dispersione.Verso
                                Return True
                            End If

                    End Select
                Next
            Next
        Next

        Return False
    End Function


    ''' <summary>
    ''' True se esiste una struttura la cui Trasmittanza termica è maggiore del limite di verifica (H'T)
    ''' </summary>
    Private Function StrutturaMaggioreLimite(ByRef struttura As String) As Boolean

        ' Checks each opaque dispersion on its own. For example, U 0.8 and Btrx 0.5 give 0.4,
        ' which passes a limit of 0.5, while U 1.2 with Btrx 1 fails.
        On Error Resume Next

        ' The limit is read from the verification for the current selection, at its top level even
        ' for a unit.
        Dim HTLim As Single = Me.VerificaHprimoT.H_Limite

        For Each UI In Me.VerificaHprimoT.Verifica_UI
            For Each zona As VerificaHprimoT.ZR_VerificaHprimoT In UI.Zone
                For Each dispersione In zona.Dispersioni
                    Select Case dispersione.Tipo
                        Case E_TIPO_STRUTTURA.PARETE, E_TIPO_STRUTTURA.COPERTURA, E_TIPO_STRUTTURA.PAVIMENTO

                            Dim tipoSxIDstruttura As String = $"{dispersione.Tipo}-{dispersione.Dispersione.IDStruttura}"

                            Dim strutt_oggetto As clProprietaProgetto.STRUTTURA_STRUTTURE
                            If Not dizionarioStrutture.ContainsKey(tipoSxIDstruttura) Then
                                strutt_oggetto = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(dispersione.Tipo, dispersione.Dispersione.IDStruttura, False)
                                dizionarioStrutture.Add(tipoSxIDstruttura, strutt_oggetto)
                            Else
                                strutt_oggetto = dizionarioStrutture(tipoSxIDstruttura)
                            End If
                            If strutt_oggetto Is Nothing Then Continue For

                            ' The reduction factor Btrx lowers the effective transfer of elements
                            ' facing unheated or ground spaces before the comparison.
                            If dispersione.U * dispersione.Btrx > HTLim Then
                                struttura = strutt_oggetto.Nome
                                Return True
                            End If

                    End Select
                Next
            Next
        Next

        Return False
    End Function

    ''' <summary> Calcola lo scambio termico per singolo tipo di struttura(parete, pavimento...) </summary>
    Private Function CalcolaScambioTermico() As Dictionary(Of String, Double)

        ' Groups by Tipologia text, not by the Tipo enum, so the keys match the labels tested in
        ' CercaSoluzione's Select Case.
        On Error Resume Next

        'chiave=Tipologia struttura (parete, serramento, pavimento, ponte termico...)
        'valore=scambio termico calcolato dei tipi di struttura
        Dim AHstrutturaMaggiore As New Dictionary(Of String, Double)
        For Each UI In Me.VerificaHprimoT.Verifica_UI
            For Each zona As VerificaHprimoT.ZR_VerificaHprimoT In UI.Zone
                For Each dispersione In zona.Dispersioni

                    ' Every dispersion of every unit and zone is included, whatever its type,
                    ' including windows and thermal bridges.
                    Dim tipologia = dispersione.Tipologia
                    Dim Hprovisorio = dispersione.Hprovisorio    '= U*S*btr 

                    ' The first occurrence creates the entry at 0, so later ones add to the total.
                    If Not AHstrutturaMaggiore.ContainsKey(tipologia) Then AHstrutturaMaggiore.Add(tipologia, 0)
                    AHstrutturaMaggiore(tipologia) += Hprovisorio

                Next
            Next
        Next

        Return AHstrutturaMaggiore

    End Function

    ''' <summary> Restituisce la tipologia di struttura con lo scambio termico maggiore </summary>
    Private Function ScambioTermicoMaggiore(ByVal struttura As Dictionary(Of String, Double)) As String
        On Error Resume Next

        ' An empty dictionary returns the empty string, which CercaSoluzione treats as no result.
        ScambioTermicoMaggiore = String.Empty
        ' Starting at Double.MinValue lets any value, even a negative one, win the first
        ' comparison.
        Dim valoreMaggiore As Double = Double.MinValue

        For Each tipologia As String In struttura.Keys
            ' The comparison is strict, so on a tie the type enumerated first is kept.
            If struttura(tipologia) > valoreMaggiore Then
                ScambioTermicoMaggiore = tipologia
                valoreMaggiore = struttura(tipologia)
            End If
        Next

    End Function

    ''' <summary> Elenco delle strutture con trasmittanza maggiore della trasmittanza limite </summary>
    Private Function StruttureMaggioreLimite(ByVal verifica As VerificaUMedia.VerificaU) As List(Of String)
        On Error Resume Next

        ' Returns an empty list if the verification has no structures over the limit.
        StruttureMaggioreLimite = New List(Of String)
        Dim uLimite As Single = verifica.Ulimite

        For Each strutturaVerifica In verifica.Strutture
            If strutturaVerifica.U > uLimite Then
                ' Only structures facing outside, the ground, or an unheated zone or sunspace are
                ' listed.
                Select Case strutturaVerifica.Verso
                    Case ClGlobal.E_VERSO.ESTERNO, ClGlobal.E_VERSO.TERRENO, ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        StruttureMaggioreLimite.Add(strutturaVerifica.ToString())
                End Select
            End If
        Next

    End Function

    ''' <summary> Se ci sono serramenti in verifica restituisce true. Altrimenti false </summary>
    Private Function SerramentiInVerifica() As Boolean
        On Error Resume Next

        ' In certification-only mode the answer comes from the collective scenario, not from the
        ' structure table.
        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            Return ScenarioCollettivo.HaSostituzioneDiSerramenti()
        Else
            ' With the strong condition every structure is included, so windows always count.
            If CondizioneForte Then Return True

            'restituisce true se esiste almeno un serramento la cui trasmittanza è settata in verifica
            For IndiceStruttura = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                ' gb_Strutture is read from index 1 to gb_numStrutture, so it is used as 1-based.
                Dim StrutturaElem = ClGlobal.prog.IstanzaProprieta.gb_Strutture(IndiceStruttura)
                If StrutturaElem.Tipo <> E_TIPO_STRUTTURA.FINESTRA Then Continue For
                ' A window counts only if it disperses heat in the current selection and its H'T
                ' flag is set in the database. This needs the connection opened by CercaSoluzione.
                If Me.dispersioni.StrutturaDisperde(StrutturaElem.id, StrutturaElem.Tipo) Then
                    If Finestra.Verifica_Ht(StrutturaElem.id, NomeDB, connection) Then Return True
                End If
                StrutturaElem = Nothing
            Next
        End If

        Return False

    End Function

#End Region

#Region "PONTI"

    ''' <summary>
    ''' Thermal bridges by ID, loaded once and kept for the life of the control, so every selection
    ''' uses the same list.
    ''' </summary>
    Private dictPonti As Dictionary(Of Integer, PonteTermico)

    ''' <summary> Prepara i ponti in Verifica di H'T </summary>
    Private Sub PreparaPontiPerVerifica()
        On Error Resume Next

        ' Later calls reuse the loaded list; the first load needs the connection opened by
        ' CercaSoluzione.
        If dictPonti IsNot Nothing Then Return

        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        'PERIMETRALI DELL'ALL INCLUSI I VERSI TERRENO, GARAGE, BOX
        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        dictPonti = clCollezionePontiTermici.ElencoElementi(NomeDB, connection, False)

    End Sub

    ''' <summary> Se esiste un ponte di serramento tra le strutture in verifica restituisce true. Altrimenti false </summary>
    Private Function PonteDiSerramento(ByRef ponte As String) As Boolean
        On Error Resume Next

        PreparaPontiPerVerifica()
        ' Categories are compared as lowercase enum descriptions, so a difference in case does not
        ' prevent a match.
        Dim cat_PontiDiSerramento As String = Globale.GetEnumDescription(PonteTermico.E_CATEGORIA_14683.SERRAMENTI).ToLower

        For Each id_pt As Integer In dictPonti.Keys
            Dim pt As PonteTermico = dictPonti(id_pt)
            ' A bridge must be part of the intervention, belong to the window category and
            ' disperse heat in the current selection to be reported.
            If pt.StrutturaOggettoIntervento Then
                If pt.Categoria.ToLower = cat_PontiDiSerramento Then
                    If dispersioni.StrutturaDisperde(id_pt, E_TIPO_STRUTTURA.PONTE) Then
                        ponte = pt.Nome
                        Return True
                    End If
                End If
            End If
            pt = Nothing
        Next

        Return False

    End Function

    ''' <summary> Se esiste una struttura in verifica con trasmittanza termica > Ht allora torna true     </summary>
    Private Function PonteMaggioreLimite(ByRef ponte As String) As Boolean
        On Error Resume Next

        PreparaPontiPerVerifica()
        ' Compares each bridge's PsiE directly with the H'T limit coefficient, using the same
        ' limit as StrutturaMaggioreLimite.
        Dim HTLim As Single = Me.VerificaHprimoT.H_Limite

        For Each id_pt As Integer In dictPonti.Keys
            Dim pt As PonteTermico = dictPonti(id_pt)
            If pt.StrutturaOggettoIntervento Then
                If dispersioni.StrutturaDisperde(id_pt, E_TIPO_STRUTTURA.PONTE) Then
                    ' The first matching bridge in dictionary order is reported, even if others
                    ' also exceed the limit.
                    If pt.PsiE > HTLim Then
                        ponte = pt.Nome
                        Return True
                    End If
                End If
            End If
            pt = Nothing
        Next

        Return False

    End Function

#End Region

#Region "OPACA"

    ''' <summary> Verifica se nell'intervento sono presenti strutture opache </summary>
    Private Function OpacaInVerifica() As Boolean
        On Error Resume Next

        For Each UI In Me.VerificaHprimoT.Verifica_UI
            For Each zona As VerificaHprimoT.ZR_VerificaHprimoT In UI.Zone
                For Each dispersione In zona.Dispersioni
                    'verifico se la struttura è opaca e in verifica
                    Select Case dispersione.Tipo
                        ' A single wall, roof or floor in any zone is enough; the dispersions list
                        ' holds only the elements in the check.
                        Case E_TIPO_STRUTTURA.PARETE, E_TIPO_STRUTTURA.COPERTURA, E_TIPO_STRUTTURA.PAVIMENTO : Return True
                    End Select
                Next
            Next
        Next

        Return False

    End Function

#End Region

#Region "MESSAGGIO"

    ''' <summary>
    ''' Code 0 or any unknown code leaves only the placeholder text. The struttura and dispersioni
    ''' arguments are passed to the matching builder.
    ''' </summary>
    Private Sub SetMessaggio(ByVal i As Integer, Optional struttura As String = "", Optional dispersioni As List(Of String) = Nothing)
        On Error Resume Next

        ' CodiceRispostaAnalisi records which cause was found, so it stays in step with the text
        ' shown.
        CodiceRispostaAnalisi = i
        lblTestoSoluzione.Text = "Elaborazione in corso..."
        ' Hidden on every call; only SetMessaggio7 turns it back on.
        LinkFAQ.Visible = False

        Select Case i
            Case 1 : SetMessaggio1(struttura)
            Case 2 : SetMessaggio2(struttura)
            Case 3 : SetMessaggio3(struttura)
            Case 4 : SetMessaggio4(struttura)
            Case 5 : SetMessaggio5(struttura, dispersioni)
            Case 6 : SetMessaggio6(struttura)
            Case 7 : SetMessaggio7(struttura)
        End Select

    End Sub

    ''' <summary> Messaggio per struttura con trasmittanza termica superiore al limite di verifica </summary>
    Private Sub SetMessaggio1(ByVal struttura As String)
        On Error Resume Next

        ' HTML text built from the name found by StrutturaMaggioreLimite or StrutturaNAN.
        lblTestoSoluzione.Text =
        $"Controlla <b>{struttura}</b>:{ControlliStringhe.HTML_BreakLine}" &
        $"ha una <b>trasmittanza termica superiore al limite di verifica</b>.{ControlliStringhe.HTML_BreakLine}" &
        $"Prova ad isolare maggiormente questa struttura."

    End Sub

    ''' <summary> Messaggio per ponte di serramento non in verifica </summary>
    Private Sub SetMessaggio2(ByVal struttura As String)
        On Error Resume Next

        ' Advises removing the window bridge from the check, because the intervention contains
        ' opaque structures only.
        lblTestoSoluzione.Text =
        $"Controlla <b>{struttura}</b>:{ControlliStringhe.HTML_BreakLine}" &
        $"è un ponte termico di serramento, ma l’intervento riguarda solo strutture opache e nessun serramento.{ControlliStringhe.HTML_BreakLine}" &
        $"Ti consiglio di <b>escludere dalla verifica il ponte termico</b>: {ControlliStringhe.HTML_BreakLine}" &
        $"per farlo, premi il pulsante 'Regole' qui sopra e togli la spunta dalla colonna H’T."

    End Sub

    ''' <summary> Messaggio per ponte termico con trasmittanza troppo grande </summary>
    Private Sub SetMessaggio3(ByVal struttura As String)
        On Error Resume Next

        ' Shown for a bridge whose PsiE is above the H'T limit.
        lblTestoSoluzione.Text =
        $"Controlla <b>{struttura}</b>:{ControlliStringhe.HTML_BreakLine}" &
        $"ha una <b>trasmittanza troppo grande</b>.{ControlliStringhe.HTML_BreakLine}" &
        $"Verifica il ponte termico FEM e ricordati che, se hai migliorato le strutture opache, anche i loro ponti termici devono essere ricalcolati."

    End Sub

    Private Sub SetMessaggio4(ByVal ui As String)
        On Error Resume Next

        ' `ui` is the combo text, so it names the unit as shown to the user.
        lblTestoSoluzione.Text =
        $"Per l'unità <b>{ui}</b>{ControlliStringhe.HTML_BreakLine}" &
        $"mi hai chiesto di calcolare H'T usando <b>solamente dei serramenti</b> e <b>nessuna struttura opaca</b>.{ControlliStringhe.HTML_BreakLine}" &
        $"Controlla di aver creato in modo corretto l’intervento con il pulsante 'Regole' qui sopra."

    End Sub

    ''' <summary> Messaggio per tipologia di struttura con incidenza elevata sullo scambio termico </summary>
    Private Sub SetMessaggio5(ByVal struttura As String, dispersioni As List(Of String))
        On Error Resume Next

        ' The base message is always set. The structure list is appended only when at least one
        ' entry is present.
        lblTestoSoluzione.Text =
        $"La <b>tipologia di struttura {struttura}</b> ha un’incidenza elevata sullo scambio termico dell’involucro. " &
        $"{ControlliStringhe.HTML_BreakLine}Controlla il modello e assicurati di aver correttamente modellato le superfici disperdenti."

        ' Nothing (thermal bridges) or an empty list keeps only the base message.
        If dispersioni Is Nothing Then Return
        If dispersioni.Count <= 0 Then Return
        lblTestoSoluzione.Text &=
            $"{ControlliStringhe.HTML_BreakLine}Controlla inoltre la <b>trasmittanza termica delle seguenti strutture</b> che risulta <b>superiore alla trasmittanza limite</b> prevista per l’edificio di riferimento:{ControlliStringhe.HTML_BreakLine}"

        For Each disp In dispersioni
            ' The escaped braces produce the format "{0}  {1}", giving four HTML spaces, the
            ' bullet and then the structure text on each line.
            lblTestoSoluzione.Text &= $"{String.Format($"{ControlliStringhe.HTML_Spaces(4)}{{0}}  {{1}}", ControlliStringhe.ElencoPuntato, disp)}{ControlliStringhe.HTML_BreakLine}"
        Next

    End Sub

    ''' <summary> Messaggio per struttura con trasmittanza termica non calcolata </summary>
    Private Sub SetMessaggio6(ByVal struttura As String)
        On Error Resume Next

        ' Shown when U is NaN, pointing to the layer data as the likely cause.
        lblTestoSoluzione.Text =
        $"Controlla <b>{struttura}</b>:{ControlliStringhe.HTML_BreakLine}" &
        $"ha una <b>trasmittanza termica non calcolata in modo corretto</b>.{ControlliStringhe.HTML_BreakLine}" &
        $"Controlla nel menu Strutture di aver correttamente modellato la stratigrafia e verifica che siano inseriti correttamente i dati di spessore e conducibilità di tutti i materiali."

    End Sub

    Private Sub SetMessaggio7(ByVal znr As String)
        On Error Resume Next

        lblTestoSoluzione.Text =
        $"Controlla la zona non riscaldata <b>{znr}</b>:{ControlliStringhe.HTML_BreakLine}" &
        $"non sono state definite in modo corretto le <b>strutture che la delimitano</b>."

        ' The only message that shows the FAQ link, whose address is kept in LinkFAQ.Tag.
        LinkFAQ.Visible = True

    End Sub

#End Region

#Region "DETTAGLI"

    Private Sub MostraDettagli()
        On Error Resume Next

        ' Opens the detail form for the current heated zones as a modal dialog owned by the parent
        ' form, and disposes it on close.
        Using l As New FrmHprimoT(Nothing, ZoneRiscaldate)
            l.Owner = Me.ParentForm
            l.ShowDialog()
        End Using


    End Sub

#End Region

#End Region

#Region "UTILITY"

    Public Overrides Function GetImmagine() As String

        ' The screenshot goes to a fixed file name in the user's Pictures folder, so each call
        ' overwrites the previous one.
        Dim percorsoFoto As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_HprimoT.jpg")
        FotografaSchermo(percorsoFoto)
        Return percorsoFoto

    End Function

    ''' <summary>
    ''' Builds a plain-text report in the same order as the screen: description, unit name, value,
    ''' limit and suggested fix.
    ''' </summary>
    Public Overrides Function GetTesto() As String
        'DESCRIZIONE
        'VALORE
        'LIMITE
        'SOLUZIONE

        Dim testo As New StringBuilder
        ' The labels contain HTML; PulisciTestoHtml below turns the assembled text into plain
        ' text.
        testo.AppendLine(lblDescrizione.Text)
        testo.AppendLine("")
        testo.AppendLine(cmbUI.Text)
        testo.AppendLine(lblValore.Text)
        testo.AppendLine("")
        testo.AppendLine(lblLimite.Text)
        testo.AppendLine("")
        testo.AppendLine(lblTestoSoluzione.Text)
        testo.AppendLine("")
        ' Blank lines separate the sections of the plain-text report.
        Return PulisciTestoHtml(testo.ToString)

    End Function

#End Region

#Region "EVENTI"

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        ' Tag "A" is set by New_Load while it fills the combo, which prevents repeated reloads
        ' during that process.
        If cmbUI.Tag = "A" Then Return

        Me.UseWaitCursor = True
        ' Values first, then diagnosis, because CercaSoluzione uses the dispersions and
        ' verifications that CaricaUI stores for the new GUID.
        Me.CaricaUI()
        Me.CercaSoluzione()
        Me.UseWaitCursor = False

    End Sub

    Private Sub LinkFAQ_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkFAQ.LinkClicked
        On Error Resume Next
        ' Opens the address held in the link's Tag with the system's default handler; errors are
        ' ignored.
        Process.Start(sender.tag)
    End Sub

    Private Sub LinkDettagli_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkDettagli.LinkClicked
        MostraDettagli()
    End Sub

#End Region


End Class
End Namespace
