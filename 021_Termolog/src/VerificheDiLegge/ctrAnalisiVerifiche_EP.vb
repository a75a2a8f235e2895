' Shows diagnostic advice for the energy-performance indices EPH,nd, EPC,nd and EPgl,tot that
' failed their legal check, for the whole building or for a selected unit. New_Load fills the unit
' combo from IndiciPrestazioneEP. CaricaUI loads that unit's dispersions, caches its mean-U check
' and lists its failed index elements. CercaSoluzione then opens the database connection and sends
' control to the heating, cooling or global analyser. Each analyser walks a decision tree and ends
' in a SetMessaggio routine, which writes a code such as "H2" into CodiceRispostaAnalisi and fills
' the HTML labels. Tag "A" on the combos blocks their change handlers while they are repopulated.
Imports System.ComponentModel
Imports System.IO
Imports System.Text

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Namespace VerificheDiLegge

  ''' <summary>
  ''' The user control behind the EP analysis. It expects IndiciPrestazioneEP (and EfficienzaEta,
  ''' for the global analysis) to be assigned before New_Load runs, each keyed by building or unit
  ''' GUID.
  ''' </summary>
  Public Class ctrAnalisiVerifiche_EP
    Inherits VerificheDiLegge.ctrAnalisiVerifiche_Base

#Region "Dichiarazioni"

#Region "Messaggi"
    ''' <summary>
    ''' HTML descriptions shown in lblDescrizione. CaricaTipologia picks one from the current
    ''' Tipologia; the &lt;b&gt; and &lt;br/&gt; tags are rendered by the label.
    ''' </summary>
    Private Const TextDescrizioneH As String = "L’indice EPH,nd <b>non dipende dall’impianto</b> ma è il fabbisogno di energia termica utile dell’involucro, nel periodo invernale." &
                                               "<br/>" &
                                               "Il suo valore dipende strettamente dal <b>rapporto apporti-dispersioni dell’edificio</b>."
    Private Const TextDescrizioneC As String = "L’indice EPC,nd <b>non dipende dall’impianto</b> ma è il fabbisogno di energia termica utile dell’involucro, nel periodo estivo." &
                                               "<br/>" &
                                               "Il suo valore dipende strettamente dal <b>rapporto apporti-dispersioni dell’edificio</b>."
    Private Const TextDescrizioneGL As String = "L’indice EPgl,tot <b>dipende sia dall’involucro che dall’impianto</b> ed è l’indice di prestazione energetica globale dell’edificio totale (ovvero sia rinnovabile che non rinnovabile) relativo a tutti i servizi presenti nell’edificio."
#End Region

    ''' <summary>
    ''' Indice di prestazione energetica utilizzati nei successivi calcoli.
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property IndiciPrestazioneEP As Dictionary(Of String, clVerifica)
    ''' <summary>
    ''' Verifiche sulla trasmittanza media delle strutture.
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property VerificaU_Strutture As Dictionary(Of String, VerificaUMedia)
    ''' <summary>
    ''' Verifiche sull'efficienza dell'impianto e sull'energia rinnovabile dell'edificio
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property EfficienzaEta As Dictionary(Of String, clVerifica)

    ''' <summary>
    ''' Dispersions of the building or unit selected in cmbUI. CaricaUI reloads them on every unit
    ''' change, and the H and C analyses and PontiPsiNegativa read them.
    ''' </summary>
    Private dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300
    ''' <summary>
    ''' Thermal bridges keyed by integer ID. They are loaded once through the open connection and
    ''' then reused for every unit.
    ''' </summary>
    Private dictPonti As Dictionary(Of Integer, PonteTermico)
    ''' <summary>
    ''' Heat-exchange table from CalcolaScambioTermico. Rows are named "Limite", "Coefficiente H"
    ''' and "Ponti termici associati", and each row holds seven nullable values indexed like
    ''' TipologiaStrutturaScambioTermico.
    ''' </summary>
    Private ScambioTermico As Dictionary(Of String, List(Of Double?))

#End Region

#Region "Classi"
#Region "Enumeratori"
    ''' <summary>
    ''' The underlying values 0, 1 and 2 match the positions of the heating, cooling and global
    ''' elements in clVerifica.ElementiVerificati. Tipologia relies on this when it casts the stored
    ''' index.
    ''' </summary>
    Private Enum TipologiaEP As Integer
      H
      C
      Gl
    End Enum
#End Region
#End Region

#Region "Properties"

    ''' <summary>
    ''' Falls back to the building GUID when nothing is selected, so callers can always index the
    ''' GUID-keyed dictionaries with it.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
      Get
        If cmbUI.SelectedItem Is Nothing Then Return ClGlobal.edificio.GUID

        Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
      End Get
    End Property

    ''' <summary>
    ''' Maps a column of the heat-exchange table (0 walls through 6 ground structures) to a display
    ''' label. Any other index gives an empty string.
    ''' </summary>
    Private ReadOnly Property TipologiaStrutturaScambioTermico(index As Integer) As String
      Get
        Select Case index
          Case 0
            Return My.Resources.Pareti
          Case 1
            Return My.Resources.Pavimenti
          Case 2
            Return "Coperture e soffitti"
          Case 3
            Return "Porte e cassonetti"
          Case 4
            Return My.Resources.Serramenti
          Case 5
            Return My.Resources.Ponti_termici0
          Case 6
            Return My.Resources.Strutture_verso_terreno
        End Select

        Return String.Empty
      End Get
    End Property

    ''' <summary>
    ''' The selected item stores the ElementiVerificati index, which is cast straight to
    ''' TipologiaEP. For example, a stored 1 gives C; with no selection the result is H.
    ''' </summary>
    Private ReadOnly Property Tipologia As TipologiaEP
      Get
        If cmbTipo.SelectedItem Is Nothing Then Return TipologiaEP.H

        Return CType(CInt(DirectCast(cmbTipo.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva), TipologiaEP)
      End Get
    End Property

#End Region

#Region "New"

    ''' <summary>
    ''' Crea un oggetto di tipo ctrAnalisiVerifiche_EP
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

      ' This call is required by the designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      If Not DesignMode Then
        ' Runs only at run time, so the designer does not execute base initialisation that touches
        ' project data.
        init_Form()
      End If

    End Sub

#End Region

    ''' <summary>
    ''' Inizializza la form componendo la finestra di base.
    ''' </summary>
    Protected Overrides Sub init_Form()
      ' Any error in the following steps is skipped, and the remaining steps still run.
      On Error Resume Next

      MyBase.init_Form()

      ' Hidden until New_Load finds more than one unit to choose from.
      PanelUI.Visible = False

      InitLabelAnalisi(lblAnalisi)
      InitLabelSoluzione(lblSoluzione)

    End Sub
#Region "Load"

    Public Overrides Sub New_Load()
      On Error Resume Next

      'Carico le basi
      MyBase.New_Load()

      ' Without indices there is nothing to analyse, and the combos stay empty.
      If IndiciPrestazioneEP Is Nothing Then Exit Sub

      ' Blocks cmbUI_SelectedIndexChanged while the list is rebuilt and the first item selected,
      ' so CaricaUI runs only once, later in this method.
      cmbUI.Tag = "A"

      cmbUI.BeginUpdate()

      cmbUI.Items.Clear()
      Dim info As clElementoComboInfoAggiuntiva

      ' Only indices whose check is required and not passed become entries; the key is the
      ' building or unit GUID.
      For Each key As String In IndiciPrestazioneEP.Keys
        If Not IndiciPrestazioneEP(key).VerificaRichiesta Then Continue For

        If IndiciPrestazioneEP(key).Verificata Then Continue For 'La verifica è stata pienamente rispettata

        info = CreaInfoAggiuntivaUI(key)
        cmbUI.Items.Add(info)
      Next

      cmbUI.DisplayMember = "Text"

      cmbUI.EndUpdate()

      cmbUI.SelectedIndex = 0

      ' A unit picker appears only when there is a real choice. With a single entry the prompt
      ' text is changed instead.
      If cmbUI.Items.Count > 1 Then
        PanelUI.Visible = True
      Else
        lblSeleziona.Text = "Seleziona l'indice di prestazione da analizzare"
      End If

      ' Clearing the tag lets later user selections reload the unit.
      cmbUI.Tag = ""

      'Forzo caricamento dati
      CalcolaZoneRiscaldate(False, False)

      ' Suppresses the handler that CaricaUI's SelectedIndex = 0 would trigger, so that
      ' CaricaTipologia and CercaSoluzione run exactly once, explicitly, right after.
      cmbTipo.Tag = "A"
      CaricaUI()
      cmbTipo.Tag = ""
      CaricaTipologia()

      'Cerco soluzioni
      CercaSoluzione()


    End Sub

    ''' <summary>
    ''' Rebuilds the state for the selected unit: dispersions, the cached mean-U check and the list
    ''' of failed index elements. Setting cmbTipo.SelectedIndex at the end raises
    ''' cmbTipo_SelectedIndexChanged unless that combo's tag is "A".
    ''' </summary>
    Private Sub CaricaUI()
      On Error Resume Next

      Dim uIGUID As String = GUID_UI
      ' The whole building is requested with an empty GUID, and a unit with its own GUID.
      If uIGUID = ClGlobal.edificio.GUID Then
        dispersioni = ZoneRiscaldate.GetDispersioni("")
      Else
        dispersioni = ZoneRiscaldate.GetDispersioni(uIGUID)
      End If

      ' The mean-U check is computed once per GUID and cached, so switching back to a unit does
      ' not recompute it.
      If VerificaU_Strutture Is Nothing Then VerificaU_Strutture = New Dictionary(Of String, VerificaUMedia)

      If Not VerificaU_Strutture.ContainsKey(uIGUID) Then
        'Eseguo la verifica
        If uIGUID = ClGlobal.edificio.GUID Then
          VerificaU_Strutture.Add(uIGUID, frmUmedia.Verifica_UMedia(False, True, True, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, ClGlobal.edificio.GUID, ZoneRiscaldate, Nothing))
        Else
          VerificaU_Strutture.Add(uIGUID, frmUmedia.Verifica_UMedia(False, True, True, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, uIGUID, ZoneRiscaldate.Estrai_Zone_DiUI(uIGUID), Nothing))
        End If
      End If

      cmbTipo.BeginUpdate()

      cmbTipo.Items.Clear()

      Dim index As UInt16
      Dim info As clElementoComboInfoAggiuntiva

      Dim Verifica As clVerifica = IndiciPrestazioneEP(uIGUID)

      ' Passed elements are skipped. The element index is stored in InfoAggiuntiva and later read
      ' back by Tipologia. For example, if only elements 1 and 2 fail, the combo gets
      ' "Raffrescamento - …" with 1 and "Prestazione globale - …" with 2.
      For index = 0 To Verifica.ElementiVerificati.Count - 1
        If Verifica.ElementiVerificati(index).Verificato Then Continue For

        info = New clElementoComboInfoAggiuntiva
        info.InfoAggiuntiva = index

        Select Case index
          Case 0
            info.Text = String.Format("{0} - {1}", My.Resources.Riscaldamento, Verifica.ElementiVerificati(index).Descrizione)
          Case 1
            info.Text = String.Format("{0} - {1}", My.Resources.Raffrescamento, Verifica.ElementiVerificati(index).Descrizione)
          Case 2
            info.Text = String.Format("{0} - {1}", My.Resources.Prestazione_globale, Verifica.ElementiVerificati(index).Descrizione)
        End Select

        cmbTipo.Items.Add(info)
      Next

      Verifica = Nothing

      cmbTipo.DisplayMember = "Text"

      cmbTipo.EndUpdate()

      cmbTipo.SelectedIndex = 0

      ' The type picker is shown only with more than one failed element. The prompt and separator
      ' appear when either combo offers a choice.
      PanelTipo.Visible = (cmbTipo.Items.Count > 1)
      lblSeleziona.Visible = (cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1)
      Line2.Visible = (cmbUI.Items.Count > 1 OrElse cmbTipo.Items.Count > 1)

    End Sub

    ''' <summary>
    ''' Shows the description that matches the selected index type; no selection falls back to the
    ''' EPH,nd text.
    ''' </summary>
    Private Sub CaricaTipologia()
      On Error Resume Next

      Select Case Tipologia
        Case TipologiaEP.H
          lblDescrizione.Text = TextDescrizioneH
        Case TipologiaEP.C
          lblDescrizione.Text = TextDescrizioneC
        Case TipologiaEP.Gl
          lblDescrizione.Text = TextDescrizioneGL
      End Select

    End Sub

#End Region

#Region "Verifiche di legge"
    ''' <summary>
    ''' The connection stays open for the whole analysis because PreparaPontiPerVerifica reads
    ''' thermal bridges through it. Exceptions are logged, and the connection is closed in Finally
    ''' on every path.
    ''' </summary>
    Private Sub CercaSoluzione()

      Try

        ApriConnessione()

        Select Case Tipologia
          Case TipologiaEP.H
            CercaSoluzioneH()
          Case TipologiaEP.C
            CercaSoluzioneC()
          Case TipologiaEP.Gl
            CercaSoluzioneGL()
        End Select

      Catch ex As Exception
        LogWriter.Log.WriteException(ex)
      Finally
        ChiudiConnessione()
      End Try
    End Sub

    ''' <summary>
    ''' Bridges are loaded only on the first call. Later calls, even for another unit, reuse the
    ''' same dictionary, and PontiPsiNegativa filters it by the current dispersions.
    ''' </summary>
    Private Sub PreparaPontiPerVerifica()
      On Error Resume Next

      If dictPonti IsNot Nothing Then Exit Sub

      dictPonti = clCollezionePontiTermici.ElencoElementi(NomeDB, connection, False)
    End Sub

    ''' <summary>
    ''' Opens the needs form modally on its envelope tab; Using disposes it when the dialog closes.
    ''' </summary>
    Private Sub MostraDettagli()
      On Error Resume Next
      Using frm As New frmFabbisogni
        frm.SelectedTab = frmFabbisogni.E_TAB.INVOLUCRO
        frm.ShowDialog()
      End Using
    End Sub

#Region "EPH,nd"
    ''' <summary>
    ''' Heating decision tree. If no category's H plus bridges exceeds its limit, the result is H5.
    ''' Otherwise the worst category is taken: bridges above 30% of its H give H1. Windows (index 4)
    ''' give H4 when some lack mobile shading and H3 otherwise. Other categories give H2 with their
    ''' over-limit structures. The local dispersioni list hides the field, so the field is read as
    ''' Me.dispersioni.
    ''' </summary>
    Private Sub CercaSoluzioneH()
      'Costruisco lo scambio termico come indicato dall'opuscolo 
      Dim uIGUID As String = GUID_UI

      Dim index As Integer
      Dim tipologiaStruttura As String
      Dim dispersioni As List(Of String) = Nothing

      'Controlli sull'inviluppo

      SetMessaggioH(0)

      ScambioTermico = CalcolaScambioTermico(Me.dispersioni, False)
      If ScambioTermico Is Nothing Then Exit Sub

      If ScambioTermicoMaggioreLimite(ScambioTermico, index) Then
        tipologiaStruttura = TipologiaStrutturaScambioTermico(index).ToUpper

        If ScambioTermicoPonteIncidente(ScambioTermico, index) Then
          SetMessaggioH(1, tipologiaStruttura)
        Else
          ' Index 5 (thermal bridges) has no structure group in the Select below, so H2 is shown
          ' without a structure list. Floors (1) and ground structures (6) share the floor check.
          If index <> 4 Then
            Select Case index
              Case 0
                dispersioni = StruttureMaggioreLimite(VerificaU_Strutture(uIGUID).Verifica_Verticali_Opache)
              Case 1, 6
                dispersioni = StruttureMaggioreLimite(VerificaU_Strutture(uIGUID).Verifica_Orizzontali_Opache_Pavimento)
              Case 2
                dispersioni = StruttureMaggioreLimite(VerificaU_Strutture(uIGUID).Verifica_Verticali_Orizzontali_Opache_Copertura)
              Case 3
                dispersioni = StruttureMaggioreLimite(VerificaU_Strutture(uIGUID).Verifica_Verticali_Chiusure)
            End Select

            SetMessaggioH(2, tipologiaStruttura, dispersioni)
          Else
            If SerramentiSenzaSchermature(VerificaU_Strutture(uIGUID).Verifica_Verticali_Serramenti, dispersioni) Then
              SetMessaggioH(4, tipologiaStruttura, dispersioni)
            Else
              SetMessaggioH(3, tipologiaStruttura)
            End If
          End If
        End If
      Else
        SetMessaggioH(5)
      End If

    End Sub

    ''' <summary>
    ''' Scans the seven columns, skipping any column without a limit or an H value, and adds the
    ''' associated bridges to H. Among the columns exceeding their limit, it keeps the one with the
    ''' largest total. Example: walls H=120, bridges 30, limit 140 give 150; windows H=160, limit
    ''' 150 give 160; index ends at 4. When no column exceeds its limit, index is left untouched and
    ''' the result is False.
    ''' </summary>
    Private Function ScambioTermicoMaggioreLimite(struttura As Dictionary(Of String, List(Of Double?)), ByRef index As Integer) As Boolean
      On Error Resume Next

      Dim limite As Double?
      Dim H As Double?
      Dim ponti As Double?

      Dim valore As Double = Double.MinValue

      For i As UInt16 = 0 To 6
        'Cerco il maggiore tra i valori di scambio termico
        limite = struttura("Limite")(i)

        If Not limite.HasValue Then Continue For

        H = struttura("Coefficiente H")(i)

        If Not H.HasValue Then Continue For

        ponti = struttura("Ponti termici associati")(i)

        If ponti.HasValue Then
          H += ponti.Value
        End If

        If H > limite AndAlso H > valore Then
          index = i
          valore = H.Value
        End If
      Next

      Return valore > Double.MinValue
    End Function

    ''' <summary>
    ''' Compares bridges with 30% of H excluding bridges. Example: H=100 and bridges 35 give 35 &gt;
    ''' 30, so True; with no bridge value the result is False.
    ''' </summary>
    Private Function ScambioTermicoPonteIncidente(struttura As Dictionary(Of String, List(Of Double?)), index As Integer) As Boolean
      On Error Resume Next

      'Il ponte incide se il ponte è maggiore del 30% della superficie disperdente

      Dim H As Double? = struttura("Coefficiente H")(index)
      Dim ponti As Double? = struttura("Ponti termici associati")(index)

      If Not ponti.HasValue Then Return False

      Dim valore As Double? = H * 0.3

      Dim ret As Boolean? = ponti > valore

      Return ret.Value
    End Function

    ''' <summary>
    ''' Collects the text of structures whose U strictly exceeds the group's Ulimite and that face
    ''' outside, an unheated zone or sunspace, or the ground. A U equal to the limit is not listed.
    ''' </summary>
    Private Function StruttureMaggioreLimite(verifica As VerificaUMedia.VerificaU) As List(Of String)
      On Error Resume Next

      Dim ret As New List(Of String)

      Dim limite As Single = verifica.Ulimite

      For Each struttura As VerificaUMedia.Struttura_VerificaU In verifica.Strutture
        If struttura.U > limite Then
          Select Case struttura.Verso
            Case ClGlobal.E_VERSO.Esterno, ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.Terreno
              'EPH,nd considera solo il fabbisogno termico delle strutture verso esterno, isolato o terreno
              ret.Add(struttura.ToString)
          End Select
        End If
      Next

      Return ret
    End Function

    ''' <summary>
    ''' Always replaces the caller's list. It looks up each window's project properties by ID, skips
    ''' windows without properties, and returns True when at least one is flagged as having no
    ''' mobile shading.
    ''' </summary>
    Private Function SerramentiSenzaSchermature(verifica As VerificaUMedia.VerificaU, ByRef senzaSchermatura As List(Of String)) As Boolean
      On Error Resume Next

      senzaSchermatura = New List(Of String)

      Dim proprieta As clProprietaProgetto.STRUTTURA_STRUTTURE

      For Each struttura As VerificaUMedia.Struttura_VerificaU In verifica.Strutture
        proprieta = prog.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, struttura.ID, False)

        If proprieta Is Nothing Then Continue For

        If proprieta.boolNessunaSchermaturaMobile Then
          senzaSchermatura.Add(struttura.ToString)
        End If
      Next

      Return senzaSchermatura.Count > 0
    End Function

    ''' <summary>
    ''' Entry point for all H messages: it stamps "H" plus the state into CodiceRispostaAnalisi and
    ''' clears the list. State 0 leaves only the placeholder, and state 5 means no category exceeded
    ''' its limit.
    ''' </summary>
    Private Sub SetMessaggioH(i As Integer, Optional struttura As String = "", Optional dispersioni As List(Of String) = Nothing)
      On Error Resume Next

      CodiceRispostaAnalisi = "H" & i

      lblTestoSoluzione.Text = "Elaborazione in corso..."
      lblElenco.Text = String.Empty
      lblElenco.Visible = False

      'Macchina a stati
      '0 = nessun controllo
      '1 = elevata incidenza dei ponti termici 
      '2 = elevata incidenza dell'inviluppo
      '3 = strutture serramento con schermature mobili
      '4 = strutture serramento senza schermature mobili

      Select Case i
        Case 1
          SetMessaggioH1(struttura)
        Case 2
          SetMessaggioH2(struttura, dispersioni)
        Case 3
          SetMessaggioH3()
        Case 4
          SetMessaggioH4(dispersioni)
        Case 5
          SetMessaggioH5()
      End Select

    End Sub

    Private Sub SetMessaggioH1(struttura As String)
      On Error Resume Next

      ' The structure category, already upper-cased by CercaSoluzioneH, is placed in {0}.
      lblTestoSoluzione.Text = String.Format("La <b>componente di ponti termici associati alla tipologia di struttura {0}</b> ha un’incidenza elevata sullo scambio termico dell’involucro. " &
                                            HTML_BreakLine &
                                            "Controlla il modello e assicurati di:" &
                                            HTML_BreakLine &
                                            ElencoPuntato &
                                            " aver <b>correttamente suddiviso i vari ponti termici tra le strutture disperdenti</b> che li determinano;" &
                                            HTML_BreakLine &
                                            ElencoPuntato &
                                            " aver correttamente progettato l’isolamento delle strutture e la correzione del ponte termico. Cerca di <b>ridurre il valore di psi del ponte termico</b>: se le strutture sono molto isolate, il flusso termico infatti troverà una via preferenziale nel punto di ponte termico, che quindi assumerà un valore di psi maggiore.", struttura)

    End Sub

    Private Sub SetMessaggioH2(struttura As String, dispersioni As List(Of String))
      On Error Resume Next

      lblTestoSoluzione.Text = String.Format("La <b>tipologia di struttura {0}</b> ha un’incidenza elevata sullo scambio termico dell’involucro. " &
                                             HTML_BreakLine &
                                             "Controlla il modello e assicurati di aver correttamente modellato le superfici disperdenti.", struttura)

      ' The list of over-limit structures is shown only when there is at least one. Each one is
      ' indented four spaces and bulleted.
      If dispersioni IsNot Nothing AndAlso dispersioni.Count > 0 Then
        lblElenco.Text = "Controlla inoltre la <b>trasmittanza termica delle seguenti strutture</b> che risulta <b>superiore alla trasmittanza limite</b> prevista per l’edificio di riferimento:" &
                         HTML_BreakLine

        For Each dispersione As String In dispersioni
          lblElenco.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, dispersione) &
                            HTML_BreakLine
        Next

        lblElenco.Visible = True
      End If

    End Sub

    Private Sub SetMessaggioH3()
      On Error Resume Next

      lblTestoSoluzione.Text = "La <b>tipologia di struttura SERRAMENTI</b> ha un’incidenza elevata sullo scambio termico dell’involucro." &
                              HTML_BreakLine &
                              "Per superare la verifica <b>migliora le caratteristiche delle schermature mobili</b> inserite nei serramenti." &
                              HTML_BreakLine &
                              "<b>Controlla</b> di aver inserito anche le <b>chiusure oscuranti</b>."
    End Sub

    ''' <summary>
    ''' Appends to lblElenco, which SetMessaggioH has just cleared. Also reached from SetMessaggioC
    ''' state 4.
    ''' </summary>
    Private Sub SetMessaggioH4(dispersioni As List(Of String))
      On Error Resume Next

      lblTestoSoluzione.Text = "In alcuni serramenti <b>non sono state inserite le schermature mobili</b>." &
                               HTML_BreakLine &
                               "Torna nel menu Strutture e completa le caratteristiche delle schermature mobili dei seguenti serramenti:"

      For Each dispersione As String In dispersioni
        lblElenco.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, dispersione) &
                          HTML_BreakLine
      Next

      lblElenco.Text &= "<b>Controlla</b> di aver inserito anche le <b>chiusure oscuranti</b>."

      lblElenco.Visible = True

    End Sub

    Private Sub SetMessaggioH5()
      On Error Resume Next
      lblTestoSoluzione.Text = "Per superare la verifica prova a:" &
                               HTML_BreakLine &
                               ElencoPuntato & " controllare il modello e assicurati di aver correttamente modellato le superfici disperdenti;" &
                               HTML_BreakLine &
                               ElencoPuntato & " controllare la <b>trasmittanza delle strutture che non sia superiore alla trasmittanza limite</b>, sia quelle verso esterno che zone confinanti;" &
                               HTML_BreakLine &
                               ElencoPuntato & " controllare di aver <b>correttamente suddiviso i vari ponti termici tra le strutture disperdenti</b> che li determinano e di aver correttamente progettato l’isolamento delle strutture e la correzione del ponte termico."
    End Sub
#End Region

#Region "EPC,nd"
    ''' <summary>
    ''' Cooling decision tree, driven by the heating element (index 0) of the same index. If heating
    ''' is well under its limit, the building is treated as very insulated: strongly negative psi
    ''' bridges give C2, otherwise C1. If not, windows without mobile shading give C4 and the rest
    ''' give C3. ponti holds bridge names in one branch and window names in the other.
    ''' </summary>
    Private Sub CercaSoluzioneC()
      Dim uIGUID As String = GUID_UI

      Dim ponti As List(Of String) = Nothing

      'Controlli sull'inviluppo

      SetMessaggioC(0)

      ' The table is still computed here, and an early exit on Nothing leaves state C0.
      ScambioTermico = CalcolaScambioTermico(Me.dispersioni, False)
      If ScambioTermico Is Nothing Then Exit Sub

      If EPHMinoreLimite(IndiciPrestazioneEP(uIGUID).ElementiVerificati(0)) Then
        If PontiPsiNegativa(ponti) Then
          SetMessaggioC(2, ponti)
        Else
          SetMessaggioC(1)
        End If
      Else
        'Controllo sui serramenti (se aumento la trasmittanza non dovrei avere problemi in estate)
        If SerramentiSenzaSchermature(VerificaU_Strutture(uIGUID).Verifica_Verticali_Serramenti, ponti) Then
          SetMessaggioC(4, ponti)
        Else
          SetMessaggioC(3)
        End If
      End If

    End Sub

    ''' <summary>
    ''' True when the value is under 80% of the limit. Example: a limit of 50 gives a threshold of
    ''' 40, so 38 is True and 45 is False.
    ''' </summary>
    Private Function EPHMinoreLimite(verifica As clElementoVerificato) As Boolean
      On Error Resume Next
      Dim valore As Double = verifica.Valore
      Dim limite As Double = verifica.Limite

      Return valore < (limite * 0.8)
    End Function

    ''' <summary>
    ''' Loads bridges if needed, which needs the connection opened by CercaSoluzione. It keeps those
    ''' that disperse in the current unit's dispersions and have PsiE strictly below -2; for example
    ''' -2.5 is kept and -2 is not.
    ''' </summary>
    Private Function PontiPsiNegativa(ByRef ponti As List(Of String)) As Boolean
      On Error Resume Next

      PreparaPontiPerVerifica()

      ponti = New List(Of String)

      For Each key As Integer In dictPonti.Keys
        If dispersioni.StrutturaDisperde(key, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE) Then
          If dictPonti(key).PsiE < -2 Then
            ponti.Add(dictPonti(key).Nome)
          End If
        End If
      Next

      Return ponti.Count > 0
    End Function

    ''' <summary>
    ''' State 4 delegates to SetMessaggioH, which overwrites the code with "H4" and reuses the
    ''' window-shading text. State 0 leaves the placeholder.
    ''' </summary>
    Private Sub SetMessaggioC(i As Integer, Optional dispersioni As List(Of String) = Nothing)
      On Error Resume Next

      CodiceRispostaAnalisi = "C" & i

      lblTestoSoluzione.Text = "Elaborazione in corso..."
      lblElenco.Text = String.Empty
      lblElenco.Visible = False

      'Macchina a stati
      '0 = nessun controllo
      '1 = edificio molto isolato
      '2 = ponti termici con trasmittanza lineica molto negativa
      '3 = strutture serramento con schermature mobili
      '4 = strutture serramento senza schermature mobili

      Select Case i
        Case 1
          SetMessaggioC1()
        Case 2
          SetMessaggioC2(dispersioni)
        Case 3
          SetMessaggioC3()
        Case 4
          SetMessaggioH(4, String.Empty, dispersioni)
      End Select
    End Sub

    Private Sub SetMessaggioC1()
      On Error Resume Next

      lblTestoSoluzione.Text = "L’<b>edificio risulta molto isolato</b>: quanto più è isolato l'edificio, tanto più alta sarà la richiesta di raffrescare." &
                               HTML_BreakLine &
                               "Cerca di <b>aumentare le dispersioni</b> rivedendo:" &
                               HTML_BreakLine &
                               ElencoPuntato & " le <b>stratigrafie, diminuendone quanto possibile l’isolamento</b> senza compromettere la verifica di EPH,nd;" &
                               HTML_BreakLine &
                               ElencoPuntato & " i <b>ponti termici</b> associati alle strutture disperdenti, facendo attenzione di aver correttamente modellato <b>tutte le configurazioni possibili</b> per l’edificio, in particolare inserisci tutti i ponti di angolo che solitamente sono i più disperdenti;" &
                               HTML_BreakLine &
                               ElencoPuntato & " la <b>trasmittanza dei serramenti, aumentandola</b> se molto inferiore al limite di legge."

    End Sub

    ''' <summary>
    ''' The bridge names are appended to the list cleared by SetMessaggioC, followed by a pointer to
    ''' the Structures menu.
    ''' </summary>
    Private Sub SetMessaggioC2(dispersioni As List(Of String))
      On Error Resume Next

      lblTestoSoluzione.Text = "L’<b>edificio risulta molto isolato</b>: quanto più è isolato l'edificio, tanto più alta sarà la richiesta di raffrescare." &
                              HTML_BreakLine &
                              "In particolare i seguenti ponti hanno una <b>trasmittanza lineica molto negativa</b> che riduce quindi le dispersioni dell’edificio:"

      For Each dispersione As String In dispersioni
        lblElenco.Text &= String.Format(HTML_Spaces(4) & "{0}  {1}", ElencoPuntato, dispersione) &
                          HTML_BreakLine
      Next

      lblElenco.Text &= HTML_BreakLine & "Rivedi nel menu Strutture il modello del ponte termico"
      lblElenco.Visible = True

    End Sub

    Private Sub SetMessaggioC3()
      On Error Resume Next

      lblTestoSoluzione.Text = "Per superare la verifica <b>migliora le caratteristiche delle schermature mobili</b> prevista per i serramenti." &
                              HTML_BreakLine &
                              "Scegli colori chiari e riflettenti."

    End Sub
#End Region

#Region "EPgl,tot"
    ''' <summary>
    ''' Global decision tree. When prog.EdificioNonDotatoDiImpianto_VENT_2013 holds, a failed
    ''' heating or cooling element is reported first (GL1, GL2). Otherwise the efficiencies for
    ''' heating, hot water and cooling are checked in that order, and the first failure stops with
    ''' GL3 to GL5. If none fails, GL6 gives general advice.
    ''' </summary>
    Private Sub CercaSoluzioneGL()
      Dim uIGUID As String = GUID_UI

      SetMessaggioGL(0)

      Dim verifica As clVerifica = IndiciPrestazioneEP(uIGUID)

      Dim elem As clElementoVerificato

      If prog.EdificioNonDotatoDiImpianto_VENT_2013 AndAlso Not verifica.ElementiVerificati(0).Verificato Then
        SetMessaggioGL(1)

      ElseIf prog.EdificioNonDotatoDiImpianto_VENT_2013 AndAlso Not verifica.ElementiVerificati(1).Verificato Then
        SetMessaggioGL(2)

      Else
        verifica = Nothing
        elem = Nothing

        'Verifica eta
        elem = GetEta(EfficienzaEta(uIGUID), ClGlobal.E_SERVIZIO.H)

        ' An efficiency element that is not found counts as passing, so a service without one
        ' never blocks the next check.
        If elem IsNot Nothing Then
          If Not elem.Verificato Then
            SetMessaggioGL(3)
            Exit Sub
          End If
        End If

        elem = GetEta(EfficienzaEta(uIGUID), ClGlobal.E_SERVIZIO.W)

        If elem IsNot Nothing Then
          If Not elem.Verificato Then
            SetMessaggioGL(4)
            Exit Sub
          End If
        End If

        elem = GetEta(EfficienzaEta(uIGUID), ClGlobal.E_SERVIZIO.C)

        If elem IsNot Nothing Then
          If Not elem.Verificato Then
            SetMessaggioGL(5)
            Exit Sub
          End If
        End If

        SetMessaggioGL(6)
      End If

    End Sub

    ''' <summary>
    ''' Returns the first element whose Tag starts with the service value followed by "|", or
    ''' Nothing when no element matches.
    ''' </summary>
    Private Function GetEta(verificaEta As clVerifica, servizio As Archivi.ClGlobal.E_SERVIZIO) As clElementoVerificato
      On Error Resume Next

      Dim key As String = servizio & "|"

      For index As Integer = 0 To verificaEta.ElementiVerificati.Count - 1
        If verificaEta.ElementiVerificati(index).Tag.StartsWith(key) Then Return verificaEta.ElementiVerificati(index)
      Next

      Return Nothing
    End Function

    ''' <summary>
    ''' Stamps "GL" plus the state and resets the labels. State 0 leaves the placeholder shown.
    ''' </summary>
    Private Sub SetMessaggioGL(i As Integer)
      On Error Resume Next

      CodiceRispostaAnalisi = "GL" & i

      lblTestoSoluzione.Text = "Elaborazione in corso..."
      lblElenco.Text = String.Empty
      lblElenco.Visible = False

      'Macchina a stati
      '0 = nessun controllo
      '1 = Verifica EPH,nd
      '2 = Verifica EPC,nd
      '3 = Verifica etaH,gn
      '4 = VerificaetaH2O
      '5 = Verifica eta C
      '6 = EPgl,tot

      Select Case i
        Case 1
          SetMessaggioGL1()
        Case 2
          SetMessaggioGL2()
        Case 3
          SetMessaggioGL3()
        Case 4
          SetMessaggioGL4()
        Case 5
          SetMessaggioGL5()
        Case 6
          SetMessaggioGL6()
      End Select

    End Sub

    Private Sub SetMessaggioGL1()
      On Error Resume Next
      lblTestoSoluzione.Text = "L’<b>involucro</b> dell’edificio nel <b>periodo invernale</b> ha una <b>prestazione peggiore</b> rispetto all’edificio di riferimento." &
                               HTML_BreakLine &
                               "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di EPH,nd</b>."
    End Sub

    Private Sub SetMessaggioGL2()
      On Error Resume Next
      lblTestoSoluzione.Text = "L’<b>involucro</b> dell’edificio nel <b>periodo estivo</b> ha una <b>prestazione peggiore</b> rispetto all’edificio di riferimento." &
                               HTML_BreakLine &
                               "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di EPC,nd</b>."
    End Sub

    Private Sub SetMessaggioGL3()
      On Error Resume Next
      ' Eta comes from the base class and is joined with the service letter in the message.
      lblTestoSoluzione.Text = "L’<b>efficienza globale media stagionale</b> dell’edificio per il <b>servizio di riscaldamento</b> risulta inferiore rispetto al limite previsto per l’edificio di riferimento." &
                               HTML_BreakLine &
                               "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di " & Eta & "H</b>."
    End Sub

    Private Sub SetMessaggioGL4()
      On Error Resume Next
      lblTestoSoluzione.Text = "L’<b>efficienza globale media stagionale</b> dell’edificio per il <b>servizio di acqua calda sanitaria</b> risulta inferiore rispetto al limite previsto per l’edificio di riferimento." &
                               HTML_BreakLine &
                               "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di " & Eta & "W</b>."
    End Sub

    Private Sub SetMessaggioGL5()
      On Error Resume Next
      lblTestoSoluzione.Text = "L’<b>efficienza globale media stagionale</b> dell’edificio per il <b>servizio di raffrescamento</b> risulta inferiore rispetto al limite previsto per l’edificio di riferimento." &
                              HTML_BreakLine &
                              "Prima di analizzare questa verifica <b>controlla e risolvi la verifica di " & Eta & "C</b>."
    End Sub

    Private Sub SetMessaggioGL6()
      On Error Resume Next
      lblTestoSoluzione.Text = "Per risolvere la verifica analizza quale servizio dell’edificio reale più si discosta dall’edificio di riferimento e:" &
                               HTML_BreakLine &
                               ElencoPuntato & " cerca di <b>ridurre la quantità di energia rinnovabile</b>" &
                               HTML_BreakLine &
                               ElencoPuntato & " cerca di <b>ridurre il fabbisogno termico dell’edificio</b>"

    End Sub

#End Region
#End Region

#Region "Output"
    ''' <summary>
    ''' Captures the control into a fixed file name in the user's Pictures folder and returns that
    ''' path.
    ''' </summary>
    Public Overrides Function GetImmagine() As String
      Dim nome As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_EP.jpg")
      FotografaSchermo(nome)
      Return nome
    End Function

    ''' <summary>
    ''' Joins the selections, description, advice, list and lblCalcola text in display order, with
    ''' blank lines between the sections, then passes the result through PulisciTestoHtml.
    ''' </summary>
    Public Overrides Function GetTesto() As String
      Dim sb As New StringBuilder

      sb.AppendLine(cmbUI.Text)
      sb.AppendLine(cmbTipo.Text)
      sb.AppendLine(lblDescrizione.Text)
      sb.AppendLine("")
      sb.AppendLine(lblTestoSoluzione.Text)
      sb.AppendLine("")
      sb.AppendLine(lblElenco.Text)
      sb.AppendLine(lblCalcola.Text)

      Return PulisciTestoHtml(sb.ToString)
    End Function
#End Region

#Region "Eventi"

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
      ' Skipped while New_Load is rebuilding the list. CaricaUI's reselection of cmbTipo then
      ' triggers the analysis through the handler below.
      If cmbUI.Tag = "A" Then Exit Sub

      CaricaUI()

    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
      If cmbTipo.Tag = "A" Then Exit Sub

      ' The wait cursor covers the description update and the database-backed search.
      Me.UseWaitCursor = True

      CaricaTipologia()

      CercaSoluzione()

      Me.UseWaitCursor = False
    End Sub

    Private Sub LinkDettagli_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkDettagli.LinkClicked
      MostraDettagli()
    End Sub

#End Region

  End Class
End Namespace
