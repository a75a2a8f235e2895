' Analyses the Piedmont-rule checks that failed for the building or for one selected unit, and
' shows the cause and a suggested remedy in HTML labels. New_Load fills three cascading combos in
' order: the unit (cmbUI), the check type (cmbPiemonte) and the failed structure type (cmbTipo).
' It then calls CaricaTipologia to write the weighted-U figures and CercaSoluzione to pick one
' message. While a combo is refilled its Tag is "A", which keeps its SelectedIndexChanged handler
' silent; at other times a change in one combo refills the next. The caller must assign the
' Trasmittanza and Copertura dictionaries, keyed by unit GUID, before loading, while
' VerificaU_Strutture, dispersioni and dictPonti are built and cached here.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace VerificheDiLegge
Partial Public Class ctrAnalisiVerifiche_Piemonte

#Region "Variabili per costruzione stringa"

    ''' <summary>
    ''' Prima parte della stringa che indica la verifica non superata.
    ''' </summary>
    Private Const TextValore As String = "La verifica non è superata perché la trasmittanza media pesata delle {0}{1}<br/>è pari a <b>{2} W/m²K</b> ed è <b>superiore al limite di {3} W/m²K</b>."

    ''' <summary>
    ''' Testo con la dispersione massima per rispettare il limite.
    ''' </summary>
    Private Const TextLimite As String = "La <b>dispersione massima</b> per rispettare il limite di legge è <b>{0} W/K</b>.<br/>Devi <b>ridurre</b> le dispersioni termiche di <b>{1} W/K</b>."

#End Region

    ''' <summary>
    ''' init_Form runs only at run time, not when the designer hosts the control.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not DesignMode Then init_Form()
    End Sub

#Region "Variabili di verifica"

    ''' <summary>
    ''' Dizionario riguardante le verifiche di trasmittanza: 
    ''' la chiave è il guid dell'unità immobiliare,
    ''' il valore è l'istanza della classe clVerificaTrasmittanza 
    ''' relativo a un'unità immobiliare.
    ''' </summary>
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Trasmittanza As Generic.Dictionary(Of String, clVerificaTrasmittanza)

    ''' <summary>
    ''' Dizionario che raccoglie tutte le verifiche delle strutture e delle tipologie di strutture.
    ''' </summary>
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property VerificaU_Strutture As Generic.Dictionary(Of String, VerificaUMedia)

    ''' <summary>
    ''' Dizionario riguardante le verifiche dell'obbligo della posa del manto di copertura: 
    ''' la chiave è il guid dell'unità immobiliare,
    ''' il valore è l'istanza della classe clVerifica 
    ''' relativo a un'unità immobiliare.
    ''' </summary>
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Copertura As Generic.Dictionary(Of String, clVerifica)

#End Region

#Region "Proprietà delle Combo"

    ''' <summary>
    ''' L'Identificativo dell'unità immobiliare selezionata.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            ' With nothing selected, for example when no unit was listed, the building's own GUID
            ' is used, and CaricaPiemonte then treats the request as the whole building.
            If cmbUI.SelectedItem Is Nothing Then Return ClGlobal.edificio.GUID
            Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property

    ''' <summary>
    ''' La tipologia di verifica selezionata.
    ''' </summary>
    Private ReadOnly Property TipoVerifica As TipologiaVerifica
        Get
            ' With no selection the transmittance check is assumed.
            If cmbPiemonte.SelectedItem Is Nothing Then Return TipologiaVerifica.Trasmittanza

            ' InfoAggiuntiva holds the enum value stored by CaricaUI (0 for Trasmittanza, 1 for
            ' Copertura), and CInt followed by CType turns it back into the enum.
            Return CType(CInt(DirectCast(cmbPiemonte.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva), TipologiaVerifica)
        End Get
    End Property

    ''' <summary>
    ''' La tipologia di struttura su cui si verifica la trasmittanza.
    ''' </summary>
    Private ReadOnly Property Tipologia As TipologiaStruttureU
        Get
            If cmbTipo.SelectedItem Is Nothing Then Return TipologiaStruttureU.OpacheVerticali

            ' InfoAggiuntiva here is the position of the element in ElementiVerificati, as stored
            ' by CaricaPiemonte, so the cast assumes that list runs in this enum's order: 0 opaque
            ' walls, 1 floors, 2 roofs, 3 windows, 4 ZNR.
            Return CType(CInt(DirectCast(cmbTipo.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva), TipologiaStruttureU)
        End Get
    End Property

    ''' <summary>
    ''' La verifica riguardante la struttura o la tipologia selezionata.
    ''' </summary>
    Private ReadOnly Property VerificaU_Struttura As VerificaUMedia.VerificaU
        Get
            ' VerificaU_Strutture must already hold an entry for GUID_UI, which CaricaPiemonte
            ' adds; Item throws KeyNotFoundException otherwise.
            Dim verifica = VerificaU_Strutture.Item(GUID_UI)
            Select Case Tipologia
                Case TipologiaStruttureU.OpacheVerticali
                    Return verifica.Verifica_Verticali_Opache
                Case TipologiaStruttureU.Pavimenti
                    Return verifica.Verifica_Orizzontali_Opache_Pavimento
                Case TipologiaStruttureU.Coperture
                    Return verifica.Verifica_Verticali_Orizzontali_Opache_Copertura
                Case TipologiaStruttureU.Serramenti
                    Return verifica.Verifica_Verticali_Serramenti
                Case TipologiaStruttureU.ZNR
                    Return verifica.Verifica_Verticali_Orizzontali_Opache_ZNR
                Case Else
                    verifica = Nothing
                    Return Nothing
            End Select
        End Get
    End Property

#End Region

    Protected Overrides Sub init_Form()
        ' On Error Resume Next lets each following step run even if an earlier one raises.
        On Error Resume Next
        MyBase.init_Form()
        ' The unit panel starts hidden, and New_Load shows it only when more than one unit is
        ' listed.
        Me.PanelUI.Visible = False

        'Riscrivo i label per il titolo della verifica e la soluzione con "Layout per verifica OK"
        InitLabelAnalisi(Me.lblAnalisi)
        InitLabelSoluzione(Me.lblSoluzione)
    End Sub

#Region "LOAD"

    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()
        ' Nothing is analysed until the caller has assigned both dictionaries, and in that case
        ' the combos keep their previous contents.
        If Me.Trasmittanza Is Nothing OrElse Me.Copertura Is Nothing Then Return

        'UI
        cmbUI.Tag = "A"
        ' Tag "A", set just above, mutes cmbUI_SelectedIndexChanged while the list is rebuilt and
        ' index 0 is selected.
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()

        Dim aggiuntiva As clElementoComboInfoAggiuntiva

        For Each key As String In Trasmittanza.Keys
            ' A unit is listed when at least one of the two checks is required and the two do not
            ' both pass. Copertura is indexed with every key taken from Trasmittanza, so it must
            ' hold the same keys.
            If Not Trasmittanza.Item(key).VerificaRichiesta AndAlso Not Copertura.Item(key).VerificaRichiesta Then Continue For
            If Trasmittanza.Item(key).Verificata AndAlso Copertura.Item(key).Verificata Then Continue For

            aggiuntiva = CreaInfoAggiuntivaUI(key)
            cmbUI.Items.Add(aggiuntiva)
        Next

        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        ' With an empty list this assignment raises an error that On Error Resume Next skips, and
        ' GUID_UI then falls back to the building GUID.
        cmbUI.SelectedIndex = 0

        If cmbUI.Items.Count > 1 Then
            Me.PanelUI.Visible = True
        Else
            lblSeleziona.Text = "Seleziona la tipologia di struttura che devo analizzare"
        End If
        cmbUI.Tag = ""

        ' Runs before CaricaPiemonte, which reads ZoneRiscaldate to get the dispersions and to
        ' build the U-average checks.
        CalcolaZoneRiscaldate(True, False)

        ' Each muted combo is the one its loader fills: CaricaUI fills cmbPiemonte and
        ' CaricaPiemonte fills cmbTipo. Because the chain of handlers stays silent during load,
        ' the last two steps are called directly below.
        cmbPiemonte.Tag = "A"
        CaricaUI()
        cmbPiemonte.Tag = ""

        cmbTipo.Tag = "A"
        CaricaPiemonte()
        cmbTipo.Tag = ""

        ' The figures and the message are produced once, for the first item of each combo.
        CaricaTipologia()
        CercaSoluzione()
    End Sub

    ''' <summary>
    ''' Lists the check types that are still failing for the selected unit, storing each
    ''' TipologiaVerifica value in InfoAggiuntiva. It also sets the prompt text to match which
    ''' combos offer a real choice.
    ''' </summary>
    Private Sub CaricaUI()
        On Error Resume Next
        Dim guiUI As String = GUID_UI

        cmbPiemonte.BeginUpdate()
        cmbPiemonte.Items.Clear()

        Dim aggiuntiva As clElementoComboInfoAggiuntiva

        ' A check is offered only when it is required and not passed. Trasmittanza is added first,
        ' so when both fail it is the default at index 0.
        If Trasmittanza.Item(guiUI).VerificaRichiesta AndAlso Not Trasmittanza.Item(guiUI).Verificata Then
            aggiuntiva = New clElementoComboInfoAggiuntiva() With {.InfoAggiuntiva = TipologiaVerifica.Trasmittanza, .Text = "Trasmittanza media per tipologia di struttura"}
            cmbPiemonte.Items.Add(aggiuntiva)
        End If

        If Copertura.Item(guiUI).VerificaRichiesta AndAlso Not Copertura.Item(guiUI).Verificata Then
            aggiuntiva = New clElementoComboInfoAggiuntiva() With {.InfoAggiuntiva = TipologiaVerifica.Copertura, .Text = "Sostituzione manto copertura"}
            cmbPiemonte.Items.Add(aggiuntiva)
        End If

        cmbPiemonte.DisplayMember = "Text"
        cmbPiemonte.EndUpdate()
        ' Outside loading, this raises cmbPiemonte_SelectedIndexChanged, which carries the change
        ' on to CaricaPiemonte.
        cmbPiemonte.SelectedIndex = 0

        ' A combo with a single item offers nothing to choose, so its panel stays hidden; the
        ' prompt label and the line show when any combo has two or more items.
        Me.PanelPiemonte.Visible = cmbPiemonte.Items.Count > 1

        Me.lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse cmbPiemonte.Items.Count > 1
        Me.Line2.Visible = cmbUI.Items.Count > 1 OrElse cmbPiemonte.Items.Count > 1

        ' Example: two units and only one check type fall through to the unit-only prompt.
        If cmbUI.Items.Count > 1 AndAlso cmbPiemonte.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona l’unità immobiliare e la tipologia di struttura che devo analizzare"
        ElseIf cmbPiemonte.Items.Count > 1 Then
            lblSeleziona.Text = "Seleziona la tipologia di struttura che devo analizzare"
        Else
            lblSeleziona.Text = "Seleziona l’unità immobiliare che devo analizzare"
        End If

    End Sub

    ''' <summary>
    ''' For Trasmittanza, gathers the dispersions, builds and caches the U-average check for the
    ''' unit, and fills cmbTipo with the failed structure types. For Copertura, writes fixed text
    ''' about the roof-covering rule instead.
    ''' </summary>
    Private Sub CaricaPiemonte()
        On Error Resume Next
        Select Case TipoVerifica

            Case TipologiaVerifica.Trasmittanza

                ' GetDispersioni is asked for the whole building with an empty string rather than
                ' the building GUID. The result stays in the dispersioni field, where
                ' SerramentiInVerifica reads it.
                Dim guidUI As String = GUID_UI

                'Prendo tutte le dispersioni dell'Involucro
                dispersioni = Me.ZoneRiscaldate.GetDispersioni(If(guidUI = ClGlobal.edificio.GUID, "", guidUI))

                ' The dictionary is created on first use, so the caller need not set this
                ' property.
                If Me.VerificaU_Strutture Is Nothing Then Me.VerificaU_Strutture = New Generic.Dictionary(Of String, VerificaUMedia)

                ' The check is computed once per unit and reused from the dictionary on later
                ' selections of the same unit.
                If Not Me.VerificaU_Strutture.ContainsKey(guidUI) Then
                    ' The whole building passes all heated zones with INTERO_EDIFICIO, while a
                    ' unit passes only the zones returned by Estrai_Zone_DiUI, with mode UI.
                    If guidUI = ClGlobal.edificio.GUID Then
                        Me.VerificaU_Strutture.Add(guidUI, frmUmedia.Verifica_UMedia(False, False, False, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, ClGlobal.edificio.GUID, Me.ZoneRiscaldate, Nothing))
                    Else
                        Me.VerificaU_Strutture.Add(guidUI, frmUmedia.Verifica_UMedia(False, False, False, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, guidUI, Me.ZoneRiscaldate.Estrai_Zone_DiUI(guidUI), Nothing))
                    End If

                    ' The legal limits for walls, floors, roofs and windows depend on the
                    ' project's PrimoLivello_Piemonte and Manutenzione_Piemonte flags, and they
                    ' replace any Ulimite already held by the cached check.
                    Me.VerificaU_Strutture.Item(guidUI).Verifica_Verticali_Opache.Ulimite = LIMITE_Legge90_Piemonte_U_Opache(ClGlobal.prog.PrimoLivello_Piemonte, ClGlobal.prog.Manutenzione_Piemonte)
                    Me.VerificaU_Strutture.Item(guidUI).Verifica_Orizzontali_Opache_Pavimento.Ulimite = LIMITE_Legge90_Piemonte_U_Pavimento(ClGlobal.prog.PrimoLivello_Piemonte, ClGlobal.prog.Manutenzione_Piemonte)
                    Me.VerificaU_Strutture.Item(guidUI).Verifica_Verticali_Orizzontali_Opache_Copertura.Ulimite = LIMITE_Legge90_Piemonte_U_Copertura(ClGlobal.prog.PrimoLivello_Piemonte, ClGlobal.prog.Manutenzione_Piemonte)
                    Me.VerificaU_Strutture.Item(guidUI).Verifica_Verticali_Serramenti.Ulimite = LIMITE_Legge90_Piemonte_U_Serramenti(ClGlobal.prog.PrimoLivello_Piemonte, ClGlobal.prog.Manutenzione_Piemonte)
                End If

                cmbTipo.BeginUpdate()
                cmbTipo.Items.Clear()

                Dim aggiuntiva As clElementoComboInfoAggiuntiva
                Dim verifica = Me.Trasmittanza.Item(guidUI)
                ' Only failed elements are listed, but each item keeps its original index i, so
                ' Tipologia maps back to the right structure type even when earlier elements
                ' passed. Example: if elements 0 and 1 pass and element 2 fails, the single item
                ' carries 2 and selects Coperture.
                For i As UInt16 = 0 To CType(verifica.ElementiVerificati.Count - 1, UInt16)
                    If verifica.ElementiVerificati(i).Verificato Then Continue For

                    aggiuntiva = New clElementoComboInfoAggiuntiva() With {.InfoAggiuntiva = i, .Text = verifica.ElementiVerificati(i).Descrizione}
                    cmbTipo.Items.Add(aggiuntiva)
                Next
                verifica = Nothing

                cmbTipo.DisplayMember = "Text"
                cmbTipo.EndUpdate()
                ' Outside loading, this raises cmbTipo_SelectedIndexChanged, which recomputes the
                ' figures and the solution.
                cmbTipo.SelectedIndex = 0

                Me.PanelTipo.Visible = cmbTipo.Items.Count > 1

                Me.lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse cmbPiemonte.Items.Count > 1 OrElse cmbTipo.Items.Count > 1
                Me.Line2.Visible = cmbUI.Items.Count > 1 OrElse cmbPiemonte.Items.Count > 1 OrElse cmbTipo.Items.Count > 1

                ' The combined prompt appears only when there are several units and a further
                ' choice of check or structure type.
                If cmbUI.Items.Count > 1 AndAlso (cmbPiemonte.Items.Count > 1 OrElse cmbTipo.Items.Count > 1) Then
                    lblSeleziona.Text = "Seleziona l’unità immobiliare e la tipologia di struttura che devo analizzare"
                ElseIf cmbPiemonte.Items.Count > 1 OrElse cmbTipo.Items.Count > 1 Then
                    lblSeleziona.Text = "Seleziona la tipologia di struttura che devo analizzare"
                Else
                    lblSeleziona.Text = "Seleziona l’unità immobiliare che devo analizzare"
                End If

            ' cmbTipo plays no part in the roof-covering check, so its panel is hidden and both
            ' labels receive fixed text about the U limit.
            Case TipologiaVerifica.Copertura
                Me.PanelTipo.Visible = False

                lblValore.Text = "L’intervento prevede la <b>sostituzione o la rimozione ed il riposizionamento del manto di copertura</b>." & ControlliStringhe.HTML_BreakLine &
                                 "È richiesta quindi la realizzazione di una struttura con trasmittanza termica non superiore a 0,30 W/m²K."

                ' The extra periodic-transmittance requirement is appended only when the
                ' climate-zone index equals 4, which the text reports as zone E.
                If ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE = 4 Then
                    lblValore.Text &= ControlliStringhe.HTML_BreakLine & "L’edificio si trova in <b>zona climatica E</b>." & ControlliStringhe.HTML_BreakLine &
                                      "La struttura di copertura deve avere anche un valore del modulo della trasmittanza periodica YIE inferiore a 0,20 W/m²K."
                End If

                lblLimite.Text = "Tale <b>obbligo decade</b> qualora sia già stata realizzata la medesima trasmittanza <b>U sulla soletta dell’ultimo piano riscaldato</b>."

        End Select

    End Sub

    ''' <summary>
    ''' Fills lblValore and lblLimite for the selected structure type. The roof-covering check gets
    ''' its labels from CaricaPiemonte, so this method exits for it.
    ''' </summary>
    Private Sub CaricaTipologia()
        On Error Resume Next
        If Not TipoVerifica = TipologiaVerifica.Trasmittanza Then Exit Sub

        Dim tipo As TipologiaStruttureU = Me.Tipologia

        Dim struttura As String = String.Empty
        Dim dettaglio As String = String.Empty
        Dim uValore As Single
        Dim uLimite As Single
        Dim dispersione As Single
        Dim riduzione As Single

        With VerificaU_Struttura

            struttura = .Descrizione

            ' Windows get no thermal-bridge wording, because the detail suffix stays empty for
            ' them.
            If Not tipo = TipologiaStruttureU.Serramenti Then dettaglio = " comprensiva dei ponti termici associati"

            uValore = .U
            uLimite = .Ulimite

            ' The allowed loss is the limit times the total area, and the reduction needed is the
            ' current U·A sum minus that loss. Example: Ulimite 0.30 W/m²K, SommatoriaA 120 m² and
            ' UperA 42 W/K give 36 W/K allowed and 6 W/K to remove.
            dispersione = uLimite * .SommatoriaA
            riduzione = .UperA - dispersione

        End With

        ' N3 formats with three decimals in the current culture, so 0.3 shows as 0,300 on an
        ' Italian system.
        lblValore.Text = String.Format(TextValore, struttura, dettaglio, uValore.ToString("N3"), uLimite.ToString("N3"))
        lblLimite.Text = String.Format(TextLimite, dispersione.ToString("N3"), riduzione.ToString("N3"))
    End Sub

#End Region

#Region "CALCOLA"

    ''' <summary>
    ''' Opens the database connection that the window and bridge lookups use, dispatches on the
    ''' check type, and closes the connection in Finally. Any exception is written to the log rather
    ''' than shown.
    ''' </summary>
    Private Sub CercaSoluzione()
        Try
            ApriConnessione()

            Select Case TipoVerifica
                Case TipologiaVerifica.Trasmittanza
                    CercaSoluzioneTrasmittanza()
                Case TipologiaVerifica.Copertura
                    CercaSoluzioneCopertura()
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ChiudiConnessione()
        End Try
    End Sub

#Region "CASO TRASMITTANZA"

    ''' <summary>
    ''' The checks run in a fixed order and the first match wins. First comes a single structure
    ''' over the limit; then, with central heating only, a window bridge when no window is under
    ''' check; then the structure or bridge with the largest U·A.
    ''' </summary>
    Private Sub CercaSoluzioneTrasmittanza()
        Dim verifica = VerificaU_Struttura
        Dim strutturaU As VerificaUMedia.Struttura_VerificaU = Nothing

        ' Resets the answer code to U0 and the label to the in-progress text, and both stay that
        ' way if no later step finds a cause.
        SetMessaggio(0)

        ' StrutturaMaggioreLimite returns the first structure above the limit in list order, which
        ' need not be the one with the highest U.
        If StrutturaMaggioreLimite(verifica, strutturaU) Then
            ' A window's U cannot be lowered by adding insulation, so no thickness is suggested
            ' and the message leaves out that paragraph.
            If Tipologia = TipologiaStruttureU.Serramenti Then
                SetMessaggio(1, strutturaU.ToString)
            Else
                ' The added thickness is the gap in thermal resistance times lambda 0.035 W/mK,
                ' converted to cm. Example: Ulimite 0.30 and U 0.50 give (3.333 − 2) × 0.035 × 100
                ' = 4.67, shown as 5 after Math.Ceiling.
                Dim spessore As Single = CSng(((1 / verifica.Ulimite) - (1 / strutturaU.U)) * 0.035 * 100)
                SetMessaggio(1, strutturaU.ToString, CStr(CInt(Math.Ceiling(spessore))))
            End If
            Exit Sub
        End If

        'Controllo centralizzato
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            'Se ci sono serramenti lascio che sia il controllo a trovare la U maggiore tra quelle dell'elenco
            If Not SerramentiInVerifica() Then
                'Se non ci sono serramenti controllo che non ci siano ponti di serramento maggiori del limite
                If PonteDiSerramento(verifica, strutturaU) Then
                    SetMessaggio(2, strutturaU.ToString)
                    Exit Sub
                End If
            End If
        End If

        ' Reached only when every structure is within the limit and no window-bridge case applied.
        strutturaU = StrutturaMaggioreUperA(verifica)
        If strutturaU IsNot Nothing Then
            'Messaggio per i serramenti
            If Tipologia = TipologiaStruttureU.Serramenti Then
                SetMessaggio(5, strutturaU.ToString)
            Else
                ' Types are compared through the text description of E_TIPO_STRUTTURA.Ponte, so a
                ' bridge gets message 3 and any other structure gets message 4.
                If strutturaU.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Ponte.GetEnumDescription Then
                    SetMessaggio(3, strutturaU.ToString)
                Else
                    SetMessaggio(4, strutturaU.ToString)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cerca se è presente una struttura maggiore dell'Ulimite.
    ''' </summary>
    ''' <param name="verifica">L'istanza della verifica su trasmittanza.</param>
    ''' <param name="struttura">La struttura con il U maggiore.</param>
    ''' <returns>True se disperde, altrimenti False.</returns>
    Private Function StrutturaMaggioreLimite(verifica As VerificaUMedia.VerificaU, ByRef struttura As VerificaUMedia.Struttura_VerificaU) As Boolean
        ' Each U is compared strictly with Ulimite, so a U equal to the limit passes, and
        ' struttura is left unchanged when nothing exceeds the limit.
        On Error Resume Next
        Dim limite As Single = verifica.Ulimite

        'Cerco la struttura con il loro U maggiore del limite
        For Each strutturaU In verifica.Strutture
            If Not strutturaU.U > limite Then Continue For
            struttura = strutturaU
            Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Cerca la struttura con il rapporto UperA maggiore.
    ''' </summary>
    ''' <param name="verifica">La verifica in esma.</param>
    ''' <returns>La struttura cercata, altrimenti Nothing.</returns>
    Private Function StrutturaMaggioreUperA(verifica As VerificaUMedia.VerificaU) As VerificaUMedia.Struttura_VerificaU
        On Error Resume Next
        Dim limite As Single = verifica.Ulimite
        ' Starting from Single.MinValue lets the first element with a finite UperA take the lead.
        ' The strict comparison keeps the earlier element on ties, so a structure beats a bridge
        ' with an equal UperA.
        Dim UA As Single = Single.MinValue

        Dim struttura As VerificaUMedia.Struttura_VerificaU = Nothing

        For Each strutturaU In verifica.Strutture
            If Not strutturaU.UperA > UA Then Continue For

            UA = strutturaU.UperA
            struttura = strutturaU
        Next

        'Se il U maggiore è su PONTE mi fermo.
        For Each strutturaU In verifica.Ponti
            ' Bridges compete on UperA alone, as structures do. A bridge with a larger UperA
            ' replaces any structure found above.
            If Not strutturaU.UperA > UA Then Continue For

            UA = strutturaU.UperA
            struttura = strutturaU
        Next

        Return struttura
    End Function

    ''' <summary>
    ''' Controlla tutti i ponti di serramento dell'Involucro.
    ''' </summary>
    ''' <param name="verifica">La verifica in analisi.</param>
    ''' <param name="ponte">Il ponte riguardante il serramento.</param>
    ''' <returns>True se è presente almeno un ponte di serramento, diversamente False.</returns>
    Private Function PonteDiSerramento(verifica As VerificaUMedia.VerificaU, ByRef ponte As VerificaUMedia.Struttura_VerificaU) As Boolean
        On Error Resume Next
        ' The bridge archive is loaded into dictPonti once, and bridges in the check whose ID is
        ' absent from it are skipped.
        PreparaPontiPerVerifica()

        ' Categories are compared in lower case, so differences in case between the archive and
        ' the enum description do not matter.
        Dim categoria As String = Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.SERRAMENTI.GetEnumDescription.ToLower

        'Cerco la categoria
        For Each ponteInVerifica In verifica.Ponti
            ' The first match in verifica.Ponti order is returned, and ponte stays unchanged when
            ' no match is found.
            If Not dictPonti.ContainsKey(ponteInVerifica.ID) Then Continue For
            If Not dictPonti.Item(ponteInVerifica.ID).Categoria.ToLower = categoria Then Continue For

            'E' un ponte di tipo serramento
            ponte = ponteInVerifica
            Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Controlla se c'è almeno un serramento attivo da essere verificato.
    ''' </summary>
    Private Function SerramentiInVerifica() As Boolean
        On Error Resume Next
        ' In certification-only projects the answer comes from ScenarioCollettivo instead of from
        ' the project's structures.
        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            Return ScenarioCollettivo.HaSostituzioneDiSerramenti()
        End If

        ' If the general structure-transmittance check is required, windows count as under check
        ' without any scan.
        Dim attivo As Boolean = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
        If attivo Then Return True

        ' gb_Strutture is read from index 1 to gb_numStrutture. A window counts when the
        ' dispersions gathered in CaricaPiemonte include it and Finestra.Verifica_U returns True
        ' for it, using the connection opened by CercaSoluzione.
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)
                If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Finestra Then
                    If dispersioni.StrutturaDisperde(.id, .Tipo) Then
                        If Archivi.Elementi.Finestra.Verifica_U(.id, NomeDB, connection) Then Return True
                    End If
                End If
            End With
        Next

        Return False
    End Function

    ''' <summary>
    ''' Bridge archive keyed by bridge ID. It is loaded once by PreparaPontiPerVerifica and kept for
    ''' the life of the control.
    ''' </summary>
    Private dictPonti As Generic.Dictionary(Of Integer, Archivi.Elementi.PonteTermico)
    ''' <summary>
    ''' Dispersions of the selected unit or of the whole building, replaced each time CaricaPiemonte
    ''' runs its Trasmittanza case.
    ''' </summary>
    Private dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300

    Private Sub PreparaPontiPerVerifica()
        On Error Resume Next

        'Controllo se ho già acquisito i ponti
        If dictPonti IsNot Nothing Then Exit Sub

        dictPonti = Archivi.Elementi.clCollezionePontiTermici.ElencoElementi(NomeDB, connection, False)
    End Sub

    ''' <summary>
    ''' CodiceRispostaAnalisi gets "U" plus the case number, for example "U4", recording which
    ''' advice was given. Case 0 and any unknown number leave only the in-progress text.
    ''' </summary>
    Private Sub SetMessaggio(i As Integer, Optional struttura As String = "", Optional spessore As String = "")
        On Error Resume Next
        Me.CodiceRispostaAnalisi = "U" & i
        Me.lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                SetMessaggio1(struttura, spessore)
            Case 2
                SetMessaggio2(struttura)
            Case 3
                SetMessaggio3(struttura)
            Case 4
                SetMessaggio4(struttura)
            Case 5
                SetMessaggio5(struttura)
            Case Else
                'Non mostro nessun messaggio.
        End Select
    End Sub

    ''' <summary>
    ''' La struttura è superiore al limite.
    ''' </summary>
    Private Sub SetMessaggio1(struttura As String, spessore As String)
        On Error Resume Next
        Me.lblTestoSoluzione.Text = String.Format("<b>{0}</b>" & ControlliStringhe.HTML_BreakLine &
                                                   "ha una <b>trasmittanza termica superiore al limite di verifica</b>." & ControlliStringhe.HTML_BreakLine &
                                                   "Riduci la trasmittanza termica della struttura.", struttura)
        ' An empty thickness, as passed for windows, shows only the first paragraph.
        If Not String.IsNullOrEmpty(spessore) Then
            Me.lblTestoSoluzione.Text &= String.Format(ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine &
                                                       "Potresti <b>aggiungere {0} cm di isolante</b> con lambda pari a 0,035 W/mK per rientrare nei limiti di legge." & ControlliStringhe.HTML_BreakLine &
                                                       "Ricordati di ricalcolare anche i ponti termici associati a questa struttura.",
                                                       spessore)
        End If
    End Sub

    ''' <summary>
    ''' Ponte di serramento con centralizzato.
    ''' </summary>
    Private Sub SetMessaggio2(struttura As String)
        ' Chosen only with central heating, when no window is under check and a window-category
        ' bridge is in the verification.
        On Error Resume Next
        Me.lblTestoSoluzione.Text = String.Format("<b>{0}</b>" & ControlliStringhe.HTML_BreakLine &
                                                  "è un ponte termico di serramento, ma l’intervento riguarda solo strutture opache e nessun serramento." & ControlliStringhe.HTML_BreakLine &
                                                  "Ti consiglio di <b>escludere dalla verifica il ponte termico</b>: " & ControlliStringhe.HTML_BreakLine &
                                                  "per farlo, premi il pulsante 'Regole' qui sopra e togli la spunta dalla colonna U.",
                                                  struttura)
    End Sub

    ''' <summary>
    ''' Ponte termico con Incidenza maggiore del limite.
    ''' </summary>
    Private Sub SetMessaggio3(struttura As String)
        On Error Resume Next
        Me.lblTestoSoluzione.Text = String.Format("Controlla il ponte termico <b>{0}</b>: ha una incidenza troppo alta." & ControlliStringhe.HTML_BreakLine &
                                                  "Verifica la sua <b>lunghezza</b> nel modello in Involucro e la percentuale di ripartizione del ponte rispetto alle strutture disperdenti che lo determinano." & ControlliStringhe.HTML_BreakLine &
                                                  "Se lunghezza e ripartizione sono corrette, <b>riduci la trasmittanza del ponte</b> inserito negli interventi migliorativi.",
                                                  struttura)
    End Sub

    ''' <summary>
    ''' Struttura con Incidenza maggiore del limite.
    ''' </summary>
    Private Sub SetMessaggio4(struttura As String)
        On Error Resume Next
        Me.lblTestoSoluzione.Text = String.Format("La struttura <b>{0}</b> ha una incidenza troppo alta." & ControlliStringhe.HTML_BreakLine &
                                                  "Controlla l'<b>area su cui sei intervenuto</b>." & ControlliStringhe.HTML_BreakLine &
                                                  "Se è corretta <b>riduci la trasmittanza</b> della struttura aggiungendo uno strato maggiore di isolante." & ControlliStringhe.HTML_BreakLine &
                                                  "Ricordati di ricalcolare anche i ponti termici associati a questa struttura.",
                                                  struttura)
    End Sub

    ''' <summary>
    ''' Serramento con Incidenza maggiore del limite.
    ''' </summary>
    Private Sub SetMessaggio5(struttura As String)
        On Error Resume Next
        Me.lblTestoSoluzione.Text = String.Format("La struttura <b>{0}</b> ha una incidenza troppo alta." & ControlliStringhe.HTML_BreakLine &
                                                  "Controlla l'<b>area su cui sei intervenuto</b>." & ControlliStringhe.HTML_BreakLine &
                                                  "Se è corretta <b>riduci la trasmittanza</b> della struttura controllando di aver inserito correttamente le <b>caratteristiche di vetro, telaio e distanziatore</b>.",
                                                  struttura)
    End Sub

#End Region

#Region "CASO COPERTURA"

    ''' <summary>
    ''' U is checked first, and the Yie result is reported only when every U entry passes. Message 1
    ''' names only the first failing U entry.
    ''' </summary>
    Private Sub CercaSoluzioneCopertura()
        Dim guid As String = GUID_UI
        Dim struttura As clElementoVerificato = Nothing
        Dim strutture As Generic.List(Of String) = Nothing

        SetMessaggioCopertura(0)

        Dim listaU As List(Of clElementoVerificato) = GetCoperturaU(Copertura.Item(guid))
        If StrutturaMaggioreLimite(listaU, struttura) Then
            ' Uses the same insulation estimate as the transmittance case, taking the element's
            ' Limite and Valore. Example: Limite 0.30 and Valore 0.40 give (3.333 − 2.5) × 0.035 ×
            ' 100 = 2.92, shown as 3 cm.
            Dim spessore As Single = CSng((1 / struttura.Limite - 1 / struttura.Valore) * 0.035 * 100)
            SetMessaggioCopertura(1, New List(Of String) From {struttura.Nome}, CStr(CInt(Math.Ceiling(spessore))))
        Else
            listaU = GetCoperturaYie(Copertura.Item(guid))
            If StrutturaMaggioreLimiteYie(listaU, strutture) Then
                SetMessaggioCopertura(2, strutture)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Tutte le verifiche della Traniettanza U.
    ''' </summary>
    ''' <param name="verifica">La verifica alla quale estrarre le U.</param>
    ''' <returns>L'elenco delle sole verifiche U.</returns>
    Private Function GetCoperturaU(verifica As clVerifica) As List(Of clElementoVerificato)
        On Error Resume Next
        ' Entries are split by the suffix of their description, so an element whose description
        ' ends in neither " - U" nor " - Yie" is ignored by both checks.
        Return verifica.ElementiVerificati.Where(Function(x) x.Descrizione.EndsWith(" - U")).ToList
    End Function

    ''' <summary>
    ''' Tutte le verifiche della Traniettanza Yie.
    ''' </summary>
    ''' <param name="verifica">La verifica alla quale estrarre le Yie.</param>
    ''' <returns>L'elenco delle sole verifiche Yie.</returns>
    Private Function GetCoperturaYie(verifica As clVerifica) As List(Of clElementoVerificato)
        On Error Resume Next
        Return verifica.ElementiVerificati.Where(Function(x) x.Descrizione.EndsWith(" - Yie")).ToList
    End Function

    ''' <summary>
    ''' Cerca se è presente una struttura maggiore dell'Ulimite.
    ''' </summary>
    ''' <param name="verifica">L'istanza della verifica su trasmittanza.</param>
    ''' <param name="struttura">La struttura con il U maggiore.</param>
    ''' <returns>True se disperde, altrimenti False.</returns>
    Private Function StrutturaMaggioreLimite(verifica As List(Of clElementoVerificato), ByRef struttura As clElementoVerificato) As Boolean
        On Error Resume Next
        ' Unlike the overload for VerificaU, this one compares no values: it returns the first
        ' element whose Verificato flag is False.
        For i As Integer = 0 To verifica.Count - 1
            If Not verifica(i).Verificato Then
                struttura = verifica(i)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Cerca se è presente una struttura maggiore dell'Ulimite.
    ''' </summary>
    ''' <param name="verifica">L'istanza della verifica su trasmittanza.</param>
    ''' <param name="struttura">La struttura con il U maggiore.</param>
    ''' <returns>True se disperde, altrimenti False.</returns>
    Private Function StrutturaMaggioreLimiteYie(verifica As List(Of clElementoVerificato), ByRef struttura As Generic.List(Of String)) As Boolean
        On Error Resume Next
        ' The list is always replaced, so when everything passes the caller gets an empty list
        ' rather than Nothing.
        struttura = New Generic.List(Of String)
        For i As UInt16 = 0 To CType(verifica.Count - 1, UInt16)
            'Se non è stato verificato allora lo aggiungo alla lista delle strutture non verificate
            If Not verifica(i).Verificato Then struttura.Add(verifica(i).Nome)
        Next

        Return struttura.Count > 0
    End Function

    Private Sub SetMessaggioCopertura(i As Integer, Optional struttura As Generic.List(Of String) = Nothing, Optional spessore As String = "")
        On Error Resume Next
        ' The answer code is "Cop" plus the case number, for example "Cop2".
        Me.CodiceRispostaAnalisi = "Cop" & i
        Me.lblTestoSoluzione.Text = "Elaborazione in corso..."

        Select Case i
            Case 1
                ' Case 1 needs a list with at least one name, and only its first entry is shown.
                SetMessaggioCopertura1(struttura(0), spessore)
            Case 2
                SetMessaggioCopertura2(struttura)
            Case Else
                'Non mostro nessun messaggio.
        End Select
    End Sub

    ''' <summary>
    ''' La struttura è superiore al limite.
    ''' </summary>
    Private Sub SetMessaggioCopertura1(struttura As String, spessore As String)
        On Error Resume Next
        Me.lblTestoSoluzione.Text = String.Format("<b>{0}</b>" & ControlliStringhe.HTML_BreakLine &
                                                   "ha una <b>trasmittanza termica superiore al limite di verifica</b>." & ControlliStringhe.HTML_BreakLine &
                                                   "Riduci la trasmittanza termica della struttura.", struttura)
        If Not String.IsNullOrEmpty(spessore) Then
            Me.lblTestoSoluzione.Text &= String.Format(ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine &
                                                       "Potresti <b>aggiungere {0} cm di isolante</b> con lambda pari a 0,035 W/mK per rientrare nei limiti di legge." & ControlliStringhe.HTML_BreakLine &
                                                       "Ricordati di ricalcolare anche i ponti termici associati a questa struttura.",
                                                       spessore)
        End If
    End Sub

    ''' <summary>
    ''' I casi in cui c'è la barriera al vapore non conforme ed esistono elementi opachi orizzontali.
    ''' </summary>
    Private Sub SetMessaggioCopertura2(struttura As Generic.List(Of String))
        On Error Resume Next
        ' Each failing name goes on its own indented, bulleted line, and the fixed list of
        ' remedies follows.
        Me.lblTestoSoluzione.Text = "Le seguenti strutture non superano la verifica:" & ControlliStringhe.HTML_BreakLine

        For Each strut In struttura
            Me.lblTestoSoluzione.Text &= String.Format(ControlliStringhe.HTML_Spaces(4) & "{0}  {1}", ControlliStringhe.ElencoPuntato, strut) & ControlliStringhe.HTML_BreakLine
        Next

        Me.lblTestoSoluzione.Text &= "Per superare la verifica puoi: " & ControlliStringhe.HTML_BreakLine &
                                     ControlliStringhe.ElencoPuntato & "  inserire una <b>barriera al vapore sul lato interno dello strato isolante</b>" & ControlliStringhe.HTML_BreakLine &
                                     ControlliStringhe.ElencoPuntato & "  <b>spostare lo strato isolante verso l’esterno</b> della struttura" & ControlliStringhe.HTML_BreakLine &
                                     ControlliStringhe.ElencoPuntato & "  disporre gli strati di <b>materiale in ordine crescente di resistenza termica dall’interno all’esterno</b>" & ControlliStringhe.HTML_BreakLine &
                                     ControlliStringhe.ElencoPuntato & "  disporre gli strati di <b>materiale in ordine decrescente di resistenza al vapore dall’interno all’esterno</b>"
    End Sub

#End Region

#End Region

#Region "M.B.V."

    Public Overrides Function GetImmagine() As String
        ' The screenshot goes to a fixed file name in the user's Pictures folder, and its path is
        ' returned.
        Dim img As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_Piemonte.jpg")
        FotografaSchermo(img)
        Return img
    End Function

    Public Overrides Function GetTesto() As String
        ' Builds a text report from the three combo captions, then the value, limit, solution and
        ' lblCalcola texts separated by blank lines, and passes it through PulisciTestoHtml.
        Dim str As New Text.StringBuilder()

        str.AppendLine(cmbUI.Text)
        str.AppendLine(cmbPiemonte.Text)
        str.AppendLine(cmbTipo.Text)
        str.AppendLine("")
        str.AppendLine("")
        str.AppendLine(lblValore.Text)
        str.AppendLine("")
        str.AppendLine(lblLimite.Text)
        str.AppendLine("")
        str.AppendLine("")
        str.AppendLine(lblTestoSoluzione.Text)
        str.AppendLine("")
        str.AppendLine(lblCalcola.Text)

        Return PulisciTestoHtml(str.ToString)
    End Function

#End Region

#Region "Controllo delle combo"

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        ' Tag "A" marks a refill in progress (see New_Load), and the event is ignored while it is
        ' set.
        If cmbUI.Tag = "A" Then Exit Sub

        ' Only CaricaUI is called here; the rest of the cascade follows from the index changes it
        ' makes in cmbPiemonte and, through that combo, in cmbTipo.
        CaricaUI()
    End Sub

    Private Sub cmbPiemonte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPiemonte.SelectedIndexChanged
        If cmbPiemonte.Tag = "A" Then Exit Sub

        CaricaPiemonte()
        ' For Trasmittanza, the search is left to cmbTipo_SelectedIndexChanged, which is raised
        ' when CaricaPiemonte reselects cmbTipo. The roof-covering check has no cmbTipo step, so
        ' it searches here.
        If TipoVerifica = TipologiaVerifica.Copertura Then
            Me.UseWaitCursor = True
            CercaSoluzione()
            Me.UseWaitCursor = False
        End If

    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        If cmbTipo.Tag = "A" Then Exit Sub
        Me.UseWaitCursor = True
        CaricaTipologia()
        CercaSoluzione()
        Me.UseWaitCursor = False
    End Sub

#End Region

#Region "Enum"

    ''' <summary>
    ''' Values 0 and 1 are stored in InfoAggiuntiva by CaricaUI and read back by TipoVerifica.
    ''' </summary>
    Private Enum TipologiaVerifica
        Trasmittanza
        Copertura
    End Enum

    ''' <summary>
    ''' The order must match the element order of ElementiVerificati in clVerificaTrasmittanza,
    ''' because CaricaPiemonte stores list positions that Tipologia casts to this enum.
    ''' </summary>
    Private Enum TipologiaStruttureU
        OpacheVerticali
        Pavimenti
        Coperture
        Serramenti
        ZNR
    End Enum

#End Region

End Class
End Namespace
