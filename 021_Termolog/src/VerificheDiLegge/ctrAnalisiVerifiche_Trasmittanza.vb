' Shows, for each building unit or the whole building whose required transmittance check failed,
' why the weighted average U of a chosen structure type exceeds its limit, and suggests a remedy.
' New_Load fills the unit combo from Trasmittanza, then CaricaUI computes and caches a
' VerificaUMedia per unit GUID and fills the type combo. CaricaTipologia and CercaSoluzione then
' read that cached result through VerificaU_Struttura, so CaricaUI must run for a unit before
' either is called. CercaSoluzione tries its diagnoses in a fixed order and shows the first that
' applies through SetMessaggio, which can also open an embedded video in the WebView2 control.
Imports System.Text
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Controls
Imports Termolog.Archivi
Imports Termolog.Strumenti

Namespace VerificheDiLegge
    Partial Public Class ctrAnalisiVerifiche_Trasmittanza
        Inherits ctrAnalisiVerifiche_Base

        ''' <summary>
        ''' Values match positions in a unit's ElementiVerificati list, because Tipologia casts the
        ''' stored list index straight to this enum: index 0 reads as OpacheVerticali, 3 as
        ''' Serramenti.
        ''' </summary>
        Private Enum TipologiaStruttureU
            OpacheVerticali = 0
            Pavimenti = 1
            Coperture = 2
            Serramenti = 3
            ZNR = 4
        End Enum

        ''' <summary>
        ''' Placeholders: {0} structure description, {1} optional thermal-bridge suffix, {2}
        ''' weighted U, {3} U limit, both already formatted to three decimals.
        ''' </summary>
        Private Const TextValore As String = "La verifica non è superata perché la trasmittanza media pesata delle {0}{1}<br/>è pari a <b>{2} W/m²K</b> ed è <b>superiore al limite di {3} W/m²K</b>."
        ''' <summary>
        ''' {0} is the maximum allowed U×A in W/K; {1} is how much the current U×A exceeds it.
        ''' </summary>
        Private Const TextLimite As String = "La <b>dispersione massima</b> per rispettare il limite di legge è <b>{0} W/K</b>.<br/>Devi <b>ridurre</b> le dispersioni termiche di <b>{1} W/K</b>."

        ''' <summary>
        ''' VerificaPerDetrazioni is set before InitializeComponent so it is already False when
        ''' init_Form runs; init_Form is skipped in the designer.
        ''' </summary>
        Public Sub New()

            ' Chiamata richiesta da Progettazione componenti.
            Me.VerificaPerDetrazioni = False
            InitializeComponent()

            ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
            If Not DesignMode Then
                init_Form()
            End If
        End Sub

        ''' <summary>
        ''' Last link shown in the WebView; naviga compares against it to decide whether to show or
        ''' hide.
        ''' </summary>
        Private UltimoLinkNavigato As String

        ''' <summary>
        ''' Check results keyed by unit GUID (or the building GUID); New_Load lists only entries
        ''' whose check is required and not passed.
        ''' </summary>
        <Browsable(False)>
        <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property Trasmittanza As Dictionary(Of String, clVerificaTrasmittanza)
        ''' <summary>
        ''' Cache of average-U verifications keyed by GUID, filled lazily by CaricaUI so each unit
        ''' is computed once.
        ''' </summary>
        <Browsable(False)>
        <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property VerificaU_Strutture As Dictionary(Of String, VerificaUMedia)
        <Browsable(False)>
        <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property VerificaPerDetrazioni As Boolean
        ''' <summary>
        ''' Dispersion data for the selected unit, set in CaricaUI and read by SerramentiInVerifica.
        ''' </summary>
        Private dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300
        ''' <summary>
        ''' Thermal bridges by ID, loaded from the database on first use by PreparaPontiPerVerifica
        ''' and then reused.
        ''' </summary>
        Private dictPonti As Dictionary(Of Integer, Archivi.Elementi.PonteTermico)

        ''' <summary>
        ''' With no unit selected the whole-building GUID is used, so the building is the default
        ''' key into both dictionaries.
        ''' </summary>
        Private ReadOnly Property GUID_UI As String
            Get
                If cmbUI.SelectedItem Is Nothing Then
                    Return Archivi.ClGlobal.edificio.GUID
                End If
                Return DirectCast(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End Get
        End Property

        ''' <summary>
        ''' Returns the ElementiVerificati index stored in the selected item, read as the enum; no
        ''' selection gives OpacheVerticali.
        ''' </summary>
        Private ReadOnly Property Tipologia As TipologiaStruttureU
            Get
                If cmbTipo.SelectedItem Is Nothing Then
                    Return TipologiaStruttureU.OpacheVerticali
                End If
                Return CInt(DirectCast(cmbTipo.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva)
            End Get
        End Property

        ''' <summary>
        ''' Looks up the cached verification for the current unit and picks the sub-verification
        ''' matching the selected type. The lookup requires CaricaUI to have already added the
        ''' unit's GUID.
        ''' </summary>
        Private ReadOnly Property VerificaU_Struttura As VerificaUMedia.VerificaU
            Get
                Dim res As VerificaUMedia.VerificaU
                Dim v_Media = VerificaU_Strutture(GUID_UI)
                Select Case Tipologia
                    Case TipologiaStruttureU.OpacheVerticali
                        res = v_Media.Verifica_Verticali_Opache
                    Case TipologiaStruttureU.Pavimenti
                        res = v_Media.Verifica_Orizzontali_Opache_Pavimento
                    Case TipologiaStruttureU.Coperture
                        res = v_Media.Verifica_Verticali_Orizzontali_Opache_Copertura
                    Case TipologiaStruttureU.Serramenti
                        res = v_Media.Verifica_Verticali_Serramenti
                    Case TipologiaStruttureU.ZNR
                        res = v_Media.Verifica_Verticali_Orizzontali_Opache_ZNR
                    Case Else
                        res = Nothing
                End Select
                Return res
            End Get
        End Property

        ''' <summary>
        ''' With On Error Resume Next, a failing step is skipped and the rest of the setup still
        ''' runs.
        ''' </summary>
        Protected Overrides Sub init_Form()
            On Error Resume Next
            MyBase.init_Form()
            PanelUI.Visible = False
            InitLabelAnalisi(lblAnalisi)
            InitLabelSoluzione(lblSoluzione)
            ' The Tag holds the video address that LinkAssociare_LinkClicked passes to naviga.
            LinkSostituire.Tag = "https://www.youtube.com/embed/SNhXQ5dqJsY"
            ' The link stays hidden until SetMessaggio6 shows it.
            LinkSostituire.Visible = False
            LinkSostituire.Image = Archivi.My.Resources.Resources.videocorso_16
            LinkSostituire.ImageAlign = ContentAlignment.MiddleLeft
            ' The leading spaces leave room for the icon drawn on the left.
            LinkSostituire.Text = "     " & LinkSostituire.Text
            ' Started without waiting, so the WebView2 environment may not be ready when init_Form
            ' returns.
            initwv2()
        End Sub

        Public Overrides Sub New_Load()
            On Error Resume Next
            MyBase.New_Load()
            ' Without check results there is nothing to list, so the combos stay empty.
            If Trasmittanza Is Nothing Then Exit Sub
            ' Tag "A" makes cmbUI_SelectedIndexChanged return early while the list is rebuilt and
            ' the first item selected.
            cmbUI.Tag = "A"
            cmbUI.BeginUpdate()
            cmbUI.Items.Clear()
            Dim nuovaUI As Strumenti.clElementoComboInfoAggiuntiva
            ' Only units that need the check and failed it are offered.
            For Each GUID In Trasmittanza.Keys
                If Not Trasmittanza(GUID).VerificaRichiesta Then Continue For
                If Trasmittanza(GUID).Verificata Then Continue For
                nuovaUI = CreaInfoAggiuntivaUI(GUID)
                cmbUI.Items.Add(nuovaUI)
            Next
            cmbUI.DisplayMember = "Text"
            cmbUI.EndUpdate()
            cmbUI.SelectedIndex = 0
            ' The unit panel appears only when there is a real choice; with a single unit the
            ' prompt mentions only the type.
            If cmbUI.Items.Count > 1 Then
                PanelUI.Visible = True
            Else
                lblSeleziona.Text = "Seleziona la tipologia di struttura che devo analizzare"
            End If
            cmbUI.Tag = ""
            ' Zones must be computed before CaricaUI, which reads dispersions and zones from
            ' ZoneRiscaldate.
            CalcolaZoneRiscaldate(True, False)
            ' Blocks cmbTipo's handler while CaricaUI selects the first type, so CaricaTipologia
            ' and CercaSoluzione run once, explicitly, below.
            cmbTipo.Tag = "A"
            CaricaUI()
            cmbTipo.Tag = ""
            CaricaTipologia()
            CercaSoluzione()
        End Sub

        ''' <summary>
        ''' Loads dispersions and the cached average-U verification for the selected unit, then
        ''' refills the type combo. When called from the unit combo's handler, setting
        ''' cmbTipo.SelectedIndex to 0 after Clear raises cmbTipo's SelectedIndexChanged, which
        ''' refreshes the analysis.
        ''' </summary>
        Private Sub CaricaUI()
            On Error Resume Next
            Dim sGUID As String = GUID_UI
            Select Case sGUID
                Case Archivi.ClGlobal.edificio.GUID
                    ' An empty string asks ZoneRiscaldate for the dispersions of the whole
                    ' building.
                    dispersioni = ZoneRiscaldate.GetDispersioni("")
                Case Else
                    dispersioni = ZoneRiscaldate.GetDispersioni(sGUID)
            End Select
            If VerificaU_Strutture Is Nothing Then VerificaU_Strutture = New Dictionary(Of String, VerificaUMedia)
            ' Computed only on the first visit to a GUID. The building uses all heated zones; a
            ' unit uses only the zones extracted for it.
            If Not VerificaU_Strutture.ContainsKey(sGUID) Then
                Select Case sGUID
                    Case Archivi.ClGlobal.edificio.GUID
                        VerificaU_Strutture.Add(sGUID, frmUmedia.Verifica_UMedia(VerificaPerDetrazioni, VerificaPerDetrazioni, False, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, Archivi.ClGlobal.edificio.GUID, ZoneRiscaldate, Nothing))
                    Case Else
                        VerificaU_Strutture.Add(sGUID, frmUmedia.Verifica_UMedia(VerificaPerDetrazioni, VerificaPerDetrazioni, False, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, sGUID, ZoneRiscaldate.Estrai_Zone_DiUI(sGUID), Nothing))
                End Select
            End If
            cmbTipo.BeginUpdate()
            cmbTipo.Items.Clear()
            Dim nuovaTipo As Strumenti.clElementoComboInfoAggiuntiva
            With Trasmittanza(sGUID)
                Dim u As UShort, Size As UShort
                ' Upper bound is Count - 1, so the loop covers every element index.
                Size = CUShort(.ElementiVerificati.Count - 1)
                For u = 0 To Size
                    ' Only failed element types are listed. The stored value is the original list
                    ' index, not the combo position, so Tipologia still maps to the right
                    ' sub-verification.
                    If .ElementiVerificati.Item(u).Verificato Then Continue For
                    nuovaTipo = New Strumenti.clElementoComboInfoAggiuntiva
                    nuovaTipo.InfoAggiuntiva = u
                    nuovaTipo.Text = .ElementiVerificati.Item(u).Descrizione
                    cmbTipo.Items.Add(nuovaTipo)
                Next
            End With
            cmbTipo.DisplayMember = "Text"
            cmbTipo.EndUpdate()
            cmbTipo.SelectedIndex = 0
            PanelTipo.Visible = cmbTipo.Items.Count > 1
            ' The prompt and separator show only when at least one combo offers a choice.
            lblSeleziona.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1
            Line2.Visible = cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1
            If cmbUI.Items.Count > 1 AndAlso cmbTipo.Items.Count > 1 Then
                lblSeleziona.Text = "Seleziona l’unità immobiliare e la tipologia di struttura che devo analizzare"
            ElseIf cmbTipo.Items.Count > 1 Then
                lblSeleziona.Text = "Seleziona la tipologia di struttura che devo analizzare"
            Else
                lblSeleziona.Text = "Seleziona l’unità immobiliare che devo analizzare"
            End If
        End Sub

        ''' <summary>
        ''' Fills the two result labels for the selected type. Example: Ulimite 0.30 W/m²K and
        ''' SommatoriaA 100 m² give a maximum of 30.000 W/K; with UperA 36 the label asks for a
        ''' 6.000 W/K reduction.
        ''' </summary>
        Private Sub CaricaTipologia()
            On Error Resume Next
            Dim Tipo = Tipologia
            Dim StrDesc As String = String.Empty
            Dim StrMore As String = String.Empty
            With VerificaU_Struttura
                StrDesc = .Descrizione
                ' The bridge note is omitted for windows and for the tax-deduction check.
                If Not (VerificaPerDetrazioni OrElse Tipo = TipologiaStruttureU.Serramenti) Then
                    StrMore = " comprensiva dei ponti termici associati"
                End If
                Dim Val As Single = .U
                Dim limU As Single = .Ulimite
                Dim lim_limU As Single = limU * .SommatoriaA
                Dim lim_limU_d As Single = .UperA - lim_limU
                lblValore.Text = String.Format(TextValore, StrDesc, StrMore, Val.ToString("N3"), limU.ToString("N3"))
                lblLimite.Text = String.Format(TextLimite, lim_limU.ToString("N3"), lim_limU_d.ToString("N3"))
            End With
        End Sub

        ''' <summary>
        ''' Diagnoses in priority order and stops at the first that applies: a single structure
        ''' above the limit (1), a window-frame bridge when no windows are involved (2), otherwise
        ''' the largest U×A contributor (3 to 7). If none applies, the label keeps the placeholder
        ''' text set by SetMessaggio(0). The connection opened here is closed in Finally on every
        ''' path.
        ''' </summary>
        Private Sub CercaSoluzione()
            Try
                ApriConnessione()
                Dim verifica As VerificaUMedia.VerificaU = VerificaU_Struttura
                Dim Str_VerificaU As VerificaUMedia.Struttura_VerificaU = Nothing
                SetMessaggio(0)
                If StrutturaMaggioreLimite(verifica, Str_VerificaU) Then
                    If Tipologia = TipologiaStruttureU.Serramenti Then
                        SetMessaggio(1, Str_VerificaU.ToString)
                    Else
                        ' Extra insulation thickness in cm at lambda 0.035 W/mK that brings the
                        ' structure's U down to the limit. Example: limit 0.30, U 0.50 gives
                        ' (3.333 - 2.000) × 0.035 × 100 = 4.67, rounded up to 5 cm.
                        Dim spessoreAggiuntivoIsolante As Single = ((1 / verifica.Ulimite) - (1 / Str_VerificaU.U)) * 0.035 * 100
                        SetMessaggio(1, Str_VerificaU.ToString, CInt(Math.Ceiling(spessoreAggiuntivoIsolante)))
                    End If
                    Exit Sub
                End If
                ' AndAlso evaluates left to right, so the bridge table is loaded only when the
                ' earlier conditions all hold.
                If Not VerificaPerDetrazioni AndAlso ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso Not SerramentiInVerifica() AndAlso PonteDiSerramento(verifica, Str_VerificaU) Then
                    SetMessaggio(2, Str_VerificaU.ToString)
                    Exit Sub
                End If
                ' Nothing is returned only when the verification has no structures and no bridges.
                Str_VerificaU = StrutturaMaggioreUperA(verifica)
                If Not Str_VerificaU Is Nothing Then
                    If Tipologia = TipologiaStruttureU.Serramenti Then
                        SetMessaggio(5, Str_VerificaU.ToString)
                    Else
                        ' The type is compared with the description text of the PONTE enum value,
                        ' not with the enum itself.
                        If Str_VerificaU.Tipo = Archivi.Globale.GetEnumDescription(Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE) Then
                            ' In certification-only mode, the advice depends on whether the bridge
                            ' is the new bridge of a replacement.
                            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                                If PonteSostituito(Str_VerificaU.ID) Then
                                    SetMessaggio(7, Str_VerificaU.ToString)
                                Else
                                    SetMessaggio(6, Str_VerificaU.ToString)
                                End If
                            Else
                                SetMessaggio(3, Str_VerificaU.ToString)
                            End If
                        Else
                            SetMessaggio(4, Str_VerificaU.ToString)
                        End If
                    End If
                    Exit Sub
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ChiudiConnessione()
            End Try
        End Sub

        ''' <summary>
        ''' Returns True with the first structure, in list order, whose own U exceeds the limit; it
        ''' is not necessarily the largest.
        ''' </summary>
        Private Function StrutturaMaggioreLimite(verifica As VerificaUMedia.VerificaU, ByRef struttura As VerificaUMedia.Struttura_VerificaU) As Boolean
            On Error Resume Next
            With verifica
                Dim LimiteUMedia = .Ulimite
                For Each s In .Strutture
                    If s.U > LimiteUMedia Then
                        struttura = s
                        Return True
                    End If
                Next
            End With
            Return False
        End Function

        ''' <summary>
        ''' Returns the element with the largest U×A across structures and bridges. Starting from
        ''' Single.MinValue makes the first element always win its first comparison. The strict &gt;
        ''' keeps the earlier element on a tie, so a structure beats a bridge with equal U×A.
        ''' </summary>
        Private Function StrutturaMaggioreUperA(verifica As VerificaUMedia.VerificaU) As VerificaUMedia.Struttura_VerificaU
            On Error Resume Next
            With verifica
                Dim LimiteUMedia = .Ulimite
                Dim SuperUperA As Single = Single.MinValue
                Dim struttura As VerificaUMedia.Struttura_VerificaU = Nothing
                For Each s In .Strutture
                    If s.UperA > SuperUperA Then
                        SuperUperA = s.UperA
                        struttura = s
                    End If
                Next
                ' Bridges compete on U×A alone, as structures do.
                For Each s In .Ponti
                    If s.UperA > SuperUperA Then
                        SuperUperA = s.UperA
                        struttura = s
                    End If
                Next
                Return struttura
            End With
        End Function

        ''' <summary>
        ''' Finds the first bridge in the verification whose database category matches the window
        ''' category description, compared case-insensitively. Bridges absent from dictPonti are
        ''' skipped.
        ''' </summary>
        Private Function PonteDiSerramento(verifica As VerificaUMedia.VerificaU, ByRef ponte As VerificaUMedia.Struttura_VerificaU) As Boolean
            On Error Resume Next
            PreparaPontiPerVerifica()
            Dim descrSerramento = Archivi.Globale.GetEnumDescription(Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.SERRAMENTI).ToLower
            For Each s In verifica.Ponti
                If dictPonti.ContainsKey(s.ID) Then
                    If dictPonti(s.ID).Categoria.ToLower = descrSerramento Then
                        ponte = s
                        Return True
                    End If
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' In certification-only mode, reports whether the scenario replaces windows. Otherwise it
        ''' returns True when the structure transmittance check is required, or when a window that
        ''' disperses in the current unit's dispersions passes Finestra.Verifica_U.
        ''' </summary>
        Private Function SerramentiInVerifica() As Boolean
            On Error Resume Next
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                Return ScenarioCollettivo.HaSostituzioneDiSerramenti
            Else
                If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture Then Return True
                With ClGlobal.prog.IstanzaProprieta
                    ' Structures are read from index 1 through gb_numStrutture.
                    For i = 1 To .gb_numStrutture
                        With .gb_Strutture(i)
                            If .Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For
                            If Not dispersioni.StrutturaDisperde(.id, .Tipo) Then Continue For
                            If Archivi.Elementi.Finestra.Verifica_U(.id, NomeDB, connection) Then Return True
                        End With
                    Next
                End With
            End If
            Return False
        End Function

        ''' <summary>
        ''' The list is loaded once per control and reused by later calls.
        ''' </summary>
        Private Sub PreparaPontiPerVerifica()
            On Error Resume Next
            If dictPonti Is Nothing Then
                dictPonti = Archivi.Elementi.clCollezionePontiTermici.ElencoElementi(NomeDB, connection, False)
            End If
        End Sub

        ''' <summary>
        ''' True when a replacement of type Sostituzione on a bridge has this ID as its resulting
        ''' (IdDopo) bridge.
        ''' </summary>
        Private Function PonteSostituito(IDponte As Integer) As Boolean
            On Error Resume Next
            For i As Integer = 0 To ScenarioCollettivo.Sostituzioni.Count - 1
                With ScenarioCollettivo.Sostituzioni(i)
                    If .Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.Sostituzione AndAlso .TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                        If IDponte = .IdDopo Then
                            Return True
                        End If
                    End If
                End With
            Next
            Return False
        End Function
#Region "Gestione Messaggio Soluzione"
        ''' <summary>
        ''' Stores the code in CodiceRispostaAnalisi, resets the text, hides the video link and
        ''' closes the web view before writing the chosen message. Code 0 matches no case and leaves
        ''' only the reset.
        ''' </summary>
        Private Sub SetMessaggio(ByVal i As Integer, Optional ByVal struttura As String = "", Optional ByVal spessore As String = "")
            On Error Resume Next
            CodiceRispostaAnalisi = i
            lblTestoSoluzione.Text = "Elaborazione in corso..."
            LinkSostituire.Visible = False
            naviga(String.Empty)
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
                Case 6
                    SetMessaggio6(struttura)
                Case 7
                    SetMessaggio7(struttura)
            End Select
        End Sub

        Private Sub SetMessaggio1(struttura As String, spessore As String)
            On Error Resume Next
            lblTestoSoluzione.Text = String.Format("<b>{0}</b>{1}ha una <b>trasmittanza termica superiore al limite di verifica</b>.{2}Riduci la trasmittanza termica della struttura.", struttura, ControlliStringhe.HTML_BreakLine, ControlliStringhe.HTML_BreakLine)
            ' The thickness hint is added only when a thickness was passed; CercaSoluzione omits
            ' it for windows.
            If Not String.IsNullOrEmpty(spessore) Then
                lblTestoSoluzione.Text &= String.Format("{0}{0}Potresti <b>aggiungere {1} cm di isolante</b> con lambda pari a 0,035 W/mK per rientrare nei limiti di legge.{0}Ricordati di ricalcolare anche i ponti termici associati a questa struttura.", ControlliStringhe.HTML_BreakLine, spessore)
            End If
        End Sub

        Private Sub SetMessaggio2(struttura As String)
            On Error Resume Next
            lblTestoSoluzione.Text = String.Format("<b>{0}</b>{1}è un ponte termico di serramento, ma l’intervento riguarda solo strutture opache e nessun serramento.{1}Ti consiglio di <b>escludere dalla verifica il ponte termico</b>: {1}per farlo, premi il pulsante 'Regole' qui sopra e togli la spunta dalla colonna U.", struttura, ControlliStringhe.HTML_BreakLine)
        End Sub

        Private Sub SetMessaggio3(struttura As String)
            On Error Resume Next
            lblTestoSoluzione.Text = String.Format("Controlla il ponte termico <b>{0}</b>: ha una incidenza troppo alta.{1}Verifica la sua <b>lunghezza</b> nel modello in Involucro e la percentuale di ripartizione del ponte rispetto alle strutture disperdenti che lo determinano.{1}Se lunghezza e ripartizione sono corrette, <b>riduci la trasmittanza del ponte</b> inserito negli interventi migliorativi.", struttura, ControlliStringhe.HTML_BreakLine)
        End Sub

        Private Sub SetMessaggio4(struttura As String)
            On Error Resume Next
            lblTestoSoluzione.Text = String.Format("La struttura <b>{0}</b> ha una incidenza troppo alta.{1}Controlla l'<b>area su cui sei intervenuto</b>.{1}Se è corretta <b>riduci la trasmittanza</b> della struttura aggiungendo uno strato maggiore di isolante.{1}Ricordati di ricalcolare anche i ponti termici associati a questa struttura.", struttura, ControlliStringhe.HTML_BreakLine)
        End Sub

        Private Sub SetMessaggio5(struttura As String)
            On Error Resume Next
            lblTestoSoluzione.Text = String.Format("La struttura <b>{0}</b> ha una incidenza troppo alta.{1}Controlla l'<b>area su cui sei intervenuto</b>.{1}Se è corretta <b>riduci la trasmittanza</b> della struttura controllando di aver inserito correttamente le <b>caratteristiche di vetro, telaio e distanziatore</b>.", struttura, ControlliStringhe.HTML_BreakLine)
        End Sub

        Private Sub SetMessaggio6(struttura As String)
            On Error Resume Next
            lblTestoSoluzione.Text = String.Format("Il ponte termico <b>{0}</b> ha una incidenza troppo alta e <b>non è stato sostituito negli interventi</b> con un nuovo ponte termico.{1}Se fai un isolamento delle strutture opache devi inserire nell’intervento anche la sostituzione dei ponti termici con dei ponti termici calcolati agli elementi finiti. <b>Crea nel menu Strutture dei ponti termici calcolati con il modulo Ponti termici FEM</b> e aggiungi nell’intervento anche la <b>sostituzione dei ponti termici</b>.", struttura, ControlliStringhe.HTML_BreakLine)
            ' Only this message offers the video link.
            LinkSostituire.Visible = True
        End Sub

        Private Sub SetMessaggio7(struttura As String)
            On Error Resume Next
            lblTestoSoluzione.Text = String.Format("Controlla il ponte termico <b>{0}</b>: ha una incidenza troppo alta.{1}Verifica la sua <b>lunghezza</b> nel modello in Involucro e la percentuale di ripartizione del ponte rispetto alle strutture disperdenti che lo determinano.{1}Se lunghezza e ripartizione sono corrette, <b>riduci la trasmittanza del ponte</b> inserito negli interventi migliorativi.", struttura, ControlliStringhe.HTML_BreakLine)
        End Sub
#End Region

#Region "Gestione Link"

        ''' <summary>
        ''' Opens the average-U detail form modally, owned by the parent form, with the same
        ''' deduction flag and zones; Using disposes it on close.
        ''' </summary>
        Private Sub MostraDettagli()
            On Error Resume Next
            Using frm As New frmUmedia(Nothing)
                frm.Owner = Me.ParentForm
                frm.VerificaPerDetrazioni = VerificaPerDetrazioni
                frm.ZoneRiscaldate = ZoneRiscaldate
                frm.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' Toggles the web view. A non-empty link is loaded when the view is hidden or showing a
        ''' different link. Otherwise, including a second click on the same link or an empty link,
        ''' the view is hidden and blanked.
        ''' </summary>
        Private Sub naviga(ByVal link As String)
            If (Not WebView21.Visible OrElse UltimoLinkNavigato <> link) AndAlso Not String.IsNullOrEmpty(link) Then
                WebView21.Visible = True
                WebView21.NavigateToString(GeneraEmbedded(link))
                UltimoLinkNavigato = link
            Else
                WebView21.Visible = False
                WebView21.NavigateToString("")
                UltimoLinkNavigato = ""
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Captures the control into a fixed file name in the user's Pictures folder and returns
        ''' that path.
        ''' </summary>
        Public Overrides Function GetImmagine() As String
            Dim path As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_trasmittanza.jpg")
            FotografaSchermo(path)
            Return path
        End Function

        ''' <summary>
        ''' Joins the selections, result labels, solution and calculation text in a fixed order,
        ''' then passes the result through PulisciTestoHtml, since the labels contain HTML markup.
        ''' </summary>
        Public Overrides Function GetTesto() As String
            Dim sb As New StringBuilder
            sb.AppendLine(cmbUI.Text)
            sb.AppendLine(cmbTipo.Text)
            sb.AppendLine("")
            sb.AppendLine("")
            sb.AppendLine(lblValore.Text)
            sb.AppendLine("")
            sb.AppendLine(lblLimite.Text)
            sb.AppendLine("")
            sb.AppendLine("")
            sb.AppendLine(lblTestoSoluzione.Text)
            sb.AppendLine("")
            sb.AppendLine(lblCalcola.Text)
            Return PulisciTestoHtml(sb.ToString)
        End Function

        Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
            ' Ignores changes made while New_Load fills the combo.
            If cmbUI.Tag = "A" Then Exit Sub
            CaricaUI()
        End Sub

        Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
            ' Ignores changes made while CaricaUI is called from New_Load.
            If cmbTipo.Tag = "A" Then Exit Sub
            UseWaitCursor = True
            CaricaTipologia()
            CercaSoluzione()
            UseWaitCursor = False
        End Sub

        Private Sub LinkDettagli_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkDettagli.LinkClicked
            MostraDettagli()
        End Sub

        Private Sub LinkAssociare_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSostituire.LinkClicked
            On Error Resume Next
            ' Sender is the link label, whose Tag holds the address set in init_Form.
            naviga(sender.tag)
        End Sub

        ''' <summary>
        ''' Creates a WebView2 environment whose user data folder is the local application data
        ''' folder, then starts initialising the control with it without awaiting that step.
        ''' </summary>
        Private Async Sub initwv2()
            Dim cartellaDati As Object = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Dim ambiente As Object = Await Microsoft.Web.WebView2.Core.CoreWebView2Environment.CreateAsync(Nothing, CStr(cartellaDati))
            WebView21.EnsureCoreWebView2Async(CType(ambiente, Microsoft.Web.WebView2.Core.CoreWebView2Environment))
        End Sub

    End Class

End Namespace
