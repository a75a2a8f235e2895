' Computes, for each category of envelope element, the area-weighted average thermal transmittance
' U and compares it with a limit, then shows the outcome in a Syncfusion grid and a chart on a
' form. Verifica_UMedia walks the project structures and filters them, then routes each one
' through Calcola_UMedia and Calcola_SommatoriaPonti into VerificaU groups that accumulate area,
' U·A·btr,x and thermal-bridge sums; Verifica then turns those sums into U and a SI/NO/- outcome.
' MostraRisultati runs that calculation for the whole building or for one unit chosen in cmbUI,
' and Grid_Mostra writes the rows through the shared nRiga cursor. Choosing a category in
' cmbTipologia redraws the chart from the result stored in the grid's Tag.
Imports System.IO
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class frmUmedia
    Inherits RensaTra.LogicalForm


#Region " Istanza Maschera "
    ''' <summary>
    ''' Result for the whole building. The constructor may supply it; otherwise MostraRisultati
    ''' computes it once while it is Nothing and reuses it each time the building entry of cmbUI is
    ''' selected again.
    ''' </summary>
    Private VerificaU_Media_Strutture As VerificaUMedia
    ''' <summary>
    ''' When True, Verifica_UMedia applies the rules labelled for deductions: it adds the
    ''' unheated-zone roof group, sums no thermal bridges, forces every structure's btr,x to 1, and
    ''' the grid shows btr,x as '-'.
    ''' </summary>
    Public Property VerificaPerDetrazioni As Boolean = False
    ''' <summary>
    ''' With the default True, Verifica_UMedia treats the legal check as required for every group,
    ''' whatever the project-wide setting says.
    ''' </summary>
    Public Property ForzaVerifica As Boolean = True ' se false e resta false legge90_richiede_verifica nelle strutture
    ''' <summary>
    ''' Applies to windows, opaque, precalculated and ground-facing structures; for PONTE entries
    ''' the flag is never set, so it stays False.
    ''' </summary>
    Public Property ForzaCheckU As Boolean = False ' se true forza la verifica dei valori di U nelle strutture con accoppiamenti, ad esempio una parete con cappotto
    ''' <summary>
    ''' Heated zones used to find dispersions and btr,x factors. CalcolaInvolucro_Btrx fills it the
    ''' first time either branch of MostraRisultati needs it, and later selections reuse the same
    ''' collection.
    ''' </summary>
    Public Property ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' Bridge weights keyed by an integer taken from the bridge's associated id. Nothing in this
    ''' file assigns it, so it reaches Verifica_UMedia as Nothing, and that method derives the
    ''' weights itself on each call when not in deduction mode.
    ''' </summary>
    Private DizioPesiPonti As Dictionary(Of Integer, Double)

    ' fattore di riduzione delle strutture adiacenti
    Private DizionarioBtrx As Dictionary(Of Integer, Double)

    ''' <summary>
    ''' Decides whether a structure enters the average. In deduction mode the result is
    ''' checkTrasmittanza for the vertical, inclined, horizontal and unheated-zone orientations (an
    ''' empty verso counts as vertical) and False for any other; both sides are lowered, so the
    ''' match ignores case. Otherwise the decision is delegated to md_VerificheDiLegge for legal
    ''' checks. Under On Error Resume Next an error skips to the next statement, so a path that
    ''' never assigns a result returns False.
    ''' </summary>
    Public Shared Function STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE, checkTrasmittanza As Boolean, VerificaPerDetrazioni As Boolean) As Boolean
        On Error Resume Next
        If VerificaPerDetrazioni Then
            Dim verso As String = struttura.verso
            If String.IsNullOrEmpty(verso) Then verso = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Verticale)
            Select Case verso.ToLower
                Case Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Verticale).ToLower : Return checkTrasmittanza
                Case Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.INCLINATO_0).ToLower : Return checkTrasmittanza
                Case Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Orizzontale).ToLower : Return checkTrasmittanza
                Case Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower : Return checkTrasmittanza
                Case Else : STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza = False
            End Select
        Else
            STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza = Archivi.md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura, checkTrasmittanza, Archivi.ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge)
        End If
    End Function

    ''' <summary>
    ''' Builds the ULimiteStruttura for a structure into the ByRef argument, passing the label
    ''' "Detrazioni superbonus" in deduction mode and an empty label otherwise. Verifica_UMedia
    ''' keeps one variable for the whole loop and reads it right after each call.
    ''' </summary>
    Public Shared Sub SettaIstanza_ULimite(ByRef ULimiteStrutturaDetrazioni As Archivi.ULimiteStruttura, struttura As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE, VerificaPerDetrazioni As Boolean)
        On Error Resume Next
        If VerificaPerDetrazioni Then
            Archivi.ElencoStrutturePerVerifica.SettaIstanza_ULimite(ULimiteStrutturaDetrazioni, struttura, "Detrazioni superbonus")
        Else
            Archivi.ElencoStrutturePerVerifica.SettaIstanza_ULimite(ULimiteStrutturaDetrazioni, struttura, "")
        End If
    End Sub

    ''' <summary>
    ''' Returns the limit U for a group, or 0 when verificaRichiesta is False. For a roof or ceiling
    ''' facing an unheated zone or sunspace, the computed limit is replaced by the limit of a
    ''' temporary opaque vertical wall, so such roofs are judged against the wall limit. A 0 result
    ''' lets Verifica_UMedia ask again for the next structure of the same group.
    ''' </summary>
    Public Shared Function Get_ULimite(ULimiteStrutturaDetrazioni As Archivi.ULimiteStruttura, verificaRichiesta As Boolean) As Double
        On Error Resume Next
        Dim Ulimite As Double = 0
        If verificaRichiesta Then
            Ulimite = ULimiteStrutturaDetrazioni.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
            If ULimiteStrutturaDetrazioni.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura OrElse ULimiteStrutturaDetrazioni.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto Then
                If ULimiteStrutturaDetrazioni.Verso = Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then
                    ' The temporary structure lives only in this call; type, opaque kind and
                    ' orientation are the fields set to drive SettaIstanza_ULimite.
                    Dim struttura As New Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
                    struttura.Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    struttura.TipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                    struttura.versoEnum = Archivi.ClGlobal.E_VERSO.Verticale
                    struttura.verso = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.Verticale)
                    Dim k_limit_struttura_znr As Archivi.ULimiteStruttura = Nothing
                    ' True forces the deduction label here, whatever mode the caller is running
                    ' in.
                    SettaIstanza_ULimite(k_limit_struttura_znr, struttura, True)
                    Ulimite = k_limit_struttura_znr.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                End If
            End If
        End If
        Return Ulimite
    End Function

    ''' <summary>
    ''' Turns a group's sums into its mean U and its outcome. Example: SommatoriaStrutture 120,
    ''' SommatoriaPonti 6 and SommatoriaA 300 give U = 126 / 300 = 0.420. With the check required
    ''' and Ulimite 0.40 the outcome is NO; with Ulimite 0.45 it is SI. With zero area U stays 0.
    ''' When the check is not required the outcome stays '-' and Ulimite is reset to 0; Grid_Mostra
    ''' and VisualizzaGrafico test for '-' to hide the group.
    ''' </summary>
    Public Shared Sub Verifica(ByRef elementoVerifica_U As VerificaUMedia.VerificaU)
        On Error Resume Next
        ' The ZNR group is Nothing outside deduction mode.
        If elementoVerifica_U Is Nothing Then Exit Sub
        With elementoVerifica_U
            .U = 0
            If .SommatoriaA > 0 Then .U = Math.Round((.SommatoriaStrutture + .SommatoriaPonti) / .SommatoriaA, 3)
            .Verifica = "-"
            ' The limit is rounded to the same three decimals as U, so the comparison matches the
            ' N3 values the grid prints.
            .Ulimite = Math.Round(elementoVerifica_U.Ulimite, 3)
            If .VerificaDiLegge_Richiesta Then
                ' Equal values pass; only a U strictly above the limit fails.
                If .U > .Ulimite Then
                    .Verifica = "NO"
                Else
                    .Verifica = "SI"
                End If
            End If
            If .Verifica = "-" Then .Ulimite = 0
        End With
    End Sub

    ''' <summary>
    ''' The optional result lets a caller that has already run Verifica_UMedia show it without
    ''' recomputing the building-wide case. InitializeComponent must run before Init, because Init
    ''' configures designer controls.
    ''' </summary>
    Public Sub New(Optional VerificaU_Media As VerificaUMedia = Nothing)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Me.VerificaU_Media_Strutture = VerificaU_Media
        Me.VerificaPerDetrazioni = False
        ' Aggiungere qualsiasi inizializzazione dopo la chiamata InitializeComponent().
        Init()
    End Sub

#End Region

#Region "Tipi, Proprietà e variabili private locali alla form"

    ''' <summary>
    ''' Grid column indices. Column 0 is hidden by Grid_Init, so the layout starts at 1. SPAZIO_
    ''' columns are blank spacers that get no borders. In the summary table, the U, Area, Btrx and
    ''' UperA columns hold the value, the limit, the unit and the outcome instead.
    ''' </summary>
    Private Enum E_COLONNA
        SPAZIO_INIZIO = 1
        STRUTTURA = 2
        SPAZIO_1 = 3
        U = 4
        Area = 5
        Btrx = 6
        SPAZIO_2 = 7
        UperA = 8
    End Enum

    ''' <summary>
    ''' Must equal the last E_COLONNA value. The column loops and the merged legend range run from 1
    ''' up to this count.
    ''' </summary>
    Const nColonneTotali As Integer = 8
    ''' <summary>
    ''' Row cursor shared by the Grid_ helpers. Grid_Init resets it to 0; each row writer calls
    ''' Grid_AggiungiRiga first and then writes at nRiga.
    ''' </summary>
    Private nRiga As Integer = 1
    ''' <summary>
    ''' Alternates the light grey fill between consecutive rows; each detail table restarts it at
    ''' False.
    ''' </summary>
    Private rigaGrigia As Boolean

#End Region


#Region "Funzioni Locali alla form"
    ''' <summary>
    ''' Sets up the ribbon, the unit combo, the chart and the progress panel once. cmbUI is filled
    ''' by the archive module and shown only when it has more than one entry. The InfoAggiuntiva of
    ''' each item is passed as a guid to MostraRisultati by cmbUI_SelectedIndexChanged.
    ''' </summary>
    Private Sub Init()
        On Error Resume Next
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarMain)
        ' caricamento in combo demandato al modulo archivi
        Archivi.ClGlobal.edificio.CaricaInCombo_Certificazione_Riscaldamento_2013(Archivi.ClGlobal.prog, cmbUI, True)
        cmbUI.Visible = cmbUI.Items.Count > 1
        ' cmbTipologia holds clElementoComboInfoAggiuntiva objects; the list displays their Text
        ' property.
        cmbTipologia.DisplayMember = "Text"


        ChartJS.Height = 400
        ' The chart is backed by an HTML file in the program's temp folder.
        ChartJS.NomeFile = Path.Combine(Archivi.ClGlobal.folderTemp, "CHART_RISULTATI_Umedia.html")

        ' Progress bar
        StepProgress.Dock = DockStyle.Fill
        StepProgress.Visible = False
        StepProgress.LabelStato.Text = ""
        ' Two steps: 1 while computing and 2 while filling the grid, matching the CurrentStep
        ' values set in MostraRisultati.
        StepProgress.MaxStep = 2
        StepProgress.NomeStep(1) = My.Resources.Caricamento
        StepProgress.NomeStep(2) = My.Resources.Esposizione
    End Sub

    ''' <summary>
    ''' Computes and shows results for one cmbUI entry. A guid equal to the building's GUID selects
    ''' the whole-building check, cached in VerificaU_Media_Strutture. Any other guid is handled as
    ''' a unit and recomputed on every call, using only that unit's zones. The result is stored in
    ''' the grid's Tag so the cmbTipologia handler can draw the chart later without recomputing.
    ''' </summary>
    Private Sub MostraRisultati(guid As String)
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        ' The results panel stays hidden while the progress panel, docked to fill, reports the
        ' work.
        PanelRisultati.Visible = False

        StepProgress.Visible = True
        StepProgress.Progress.Text = My.Resources.Calcolo_e_verifica_U

        StepProgress.CurrentStep = 1

        ' verifica U media
        Dim VerificaU_Media_Per_Tipologia As VerificaUMedia = Nothing
        If guid = ClGlobal.edificio.GUID Then ' blocco di riscaldamento
            If VerificaU_Media_Strutture Is Nothing Then
                If ZoneRiscaldate Is Nothing Then
                    ' The envelope calculation reports progress on the step panel; only its
                    ' heated-zone collection is kept, and the rest is dropped.
                    Dim k As clInvolucro = mdRisultati11300.CalcolaInvolucro_Btrx(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, StepProgress.Progress, StepProgress.LabelStato)
                    ZoneRiscaldate = k.ZoneRiscaldate_INV
                    k = Nothing
                End If
                VerificaU_Media_Strutture = Verifica_UMedia(VerificaPerDetrazioni, ForzaVerifica, ForzaCheckU, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, ClGlobal.edificio.GUID, ZoneRiscaldate, DizioPesiPonti)
            End If
            VerificaU_Media_Per_Tipologia = VerificaU_Media_Strutture
        Else ' unità immobiliare
            If ZoneRiscaldate Is Nothing Then
                Dim k As clInvolucro = mdRisultati11300.CalcolaInvolucro_Btrx(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, StepProgress.Progress, StepProgress.LabelStato)
                ZoneRiscaldate = k.ZoneRiscaldate_INV
                k = Nothing
            End If
            ' ZoneRiscaldate itself is not reassigned here, so the full collection stays available
            ' for the building entry and for other units.
            VerificaU_Media_Per_Tipologia = Verifica_UMedia(VerificaPerDetrazioni, ForzaVerifica, ForzaCheckU, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI, guid, ZoneRiscaldate.Estrai_Zone_DiUI(guid), DizioPesiPonti) ' calcola U media
        End If

        StepProgress.CurrentStep = 2

        ' Grid_Init resets nRiga to 0, so the grid is rebuilt from scratch on each selection.
        ' BeginUpdate and EndUpdate batch the many cell writes of Grid_Mostra into one repaint.
        Grid_Init(GridControlRisultati)
        GridControlRisultati.Tag = VerificaU_Media_Per_Tipologia
        GridControlRisultati.BeginUpdate()
        Grid_Mostra(VerificaU_Media_Per_Tipologia)
        GridControlRisultati.EndUpdate()
        GridControlRisultati.Refresh()

        StepProgress.Visible = False
        PanelRisultati.Visible = True

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Core calculation, independent of the form. It prepares five groups, plus the unheated-zone
    ''' roof group in deduction mode, and loads zones, dispersions and btr,x factors. For each
    ''' project structure it then applies a chain of filters and adds the structure's dispersions to
    ''' the matching group through Calcola_UMedia. The first structure that yields a nonzero limit
    ''' fixes the group's Ulimite. After the connection is closed, Verifica turns each group's sums
    ''' into U and an outcome.
    ''' </summary>
    Public Shared Function Verifica_UMedia(VerificaPerDetrazioni As Boolean, ForzaVerifica As Boolean, ForzaCheckU As Boolean, _CosaCertificazione As ElencoStrutturePerVerifica.E_CERTIFICAZIONE, _GUID As String, ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate, Optional ByVal DizioPesiPonti As Dictionary(Of Integer, Double) = Nothing) As VerificaUMedia
        On Error Resume Next

        Dim VerificaU_Media_Strutture As New VerificaUMedia

        VerificaU_Media_Strutture.Verifica_Verticali_Opache = New VerificaUMedia.VerificaU
        With VerificaU_Media_Strutture.Verifica_Verticali_Opache
            .Descrizione = "Strutture verticali opache"
            .Strutture = New List(Of VerificaUMedia.Struttura_VerificaU)
            .Ponti = New List(Of VerificaUMedia.Struttura_VerificaU)
        End With

        VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento = New VerificaUMedia.VerificaU
        With VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento
            .Descrizione = "Strutture orizzontali opache di pavimento"
            .Strutture = New List(Of VerificaUMedia.Struttura_VerificaU)
            .Ponti = New List(Of VerificaUMedia.Struttura_VerificaU)
        End With

        VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura = New VerificaUMedia.VerificaU
        With VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura
            .Descrizione = "Strutture orizzontali e inclinate di copertura"
            .Strutture = New List(Of VerificaUMedia.Struttura_VerificaU)
            .Ponti = New List(Of VerificaUMedia.Struttura_VerificaU)
        End With

        VerificaU_Media_Strutture.Verifica_Verticali_Serramenti = New VerificaUMedia.VerificaU
        With VerificaU_Media_Strutture.Verifica_Verticali_Serramenti
            .Descrizione = "Strutture trasparenti"
            .Strutture = New List(Of VerificaUMedia.Struttura_VerificaU)
            .Ponti = New List(Of VerificaUMedia.Struttura_VerificaU)
        End With


        VerificaU_Media_Strutture.Verifica_Verticali_Chiusure = New VerificaUMedia.VerificaU
        With VerificaU_Media_Strutture.Verifica_Verticali_Chiusure
            .Descrizione = "Strutture trasparenti"
            .Strutture = New List(Of VerificaUMedia.Struttura_VerificaU)
            .Ponti = New List(Of VerificaUMedia.Struttura_VerificaU)
        End With


        ' The ZNR group exists only in deduction mode; code that reads it tests it for Nothing
        ' first.
        If VerificaPerDetrazioni Then
            VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR = New VerificaUMedia.VerificaU
            With VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR
                .Descrizione = "Strutture di copertura in sottotetti non riscaldati"
                .Strutture = New List(Of VerificaUMedia.Struttura_VerificaU)
                .Ponti = New List(Of VerificaUMedia.Struttura_VerificaU)
            End With
        Else
            VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR = Nothing
        End If

        ' init elenco ponti per verifica detrazioni
        Dim ListPont As List(Of Integer) = Nothing
        ' The bridge id list is built only outside deduction mode and holds the ids of bridges
        ' flagged VerificaDetrazioni. In deduction mode it stays Nothing. Calcola_UMedia copes
        ' with that because its AndAlso chain tests VerificaPerDetrazioni before reading the
        ' list's Count.
        If Not VerificaPerDetrazioni Then
            ListPont = New List(Of Integer)
            Dim collPonti11300 As New Archivi.Elementi.clCollezionePontiTermici()
            ' carica solo i ponti per le verifiche valevoli per le detrazioni
            collPonti11300.RetrieveFromDB(ClGlobal.File_DB,
                                          Archivi.Elementi.clCollezionePontiTermici.E_ORDINA_PONTI.naturale, "", False, False, False)
            For Each pnt As Archivi.Elementi.PonteTermico In collPonti11300
                If pnt.VerificaDetrazioni Then
                    ListPont.Add(pnt.Id)
                End If
            Next
        End If

        ' One SQL CE connection serves zone loading, the per-structure U checks and the unheated
        ' dispersions. It is closed after the structure loop, before Verifica runs.
        Dim cn As SqlServerCe.SqlCeConnection = ClGlobal.ApriConnessioneDB(False)
        ' When the caller supplies no zones, they are read from the database: all zones for the
        ' whole building, or only those of the unit GUID otherwise.
        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
            If _CosaCertificazione = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO Then
                ZoneRiscaldate.RetrieveFromDB(cn, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, True, False)
            Else
                ZoneRiscaldate.RetrieveFromDB(cn, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, ClGlobal.edificio, _GUID, True, True, False)
            End If
        End If

        ' btr,x factors keyed by dispersion id; Calcola_UMedia and Calcola_SommatoriaPonti read
        ' them for each dispersion.
        Dim DizionarioBtrx As Dictionary(Of Integer, Double) = ZoneRiscaldate.GetBtrx("")

        Dim dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300 = ZoneRiscaldate.GetDispersioni("")
        ' DizioPesiPonti is passed ByVal, so filling it here affects only this call. Outside
        ' deduction mode it comes from the bridge usage of the dispersions.
        If DizioPesiPonti Is Nothing Then
            If Not VerificaPerDetrazioni Then DizioPesiPonti = dispersioni.GetUsoPonti
        End If

        ' Dispersions of the unheated zones bordering the heated ones are loaded only when such
        ' neighbours exist; otherwise the collection is left as just constructed.
        Dim dispersioniConfinanti As List(Of Integer) = dispersioni.GetZNRconfinanti()
        Dim dispersioniNonRiscaldate As Archivi.Edificio.clCollezioneDispersioni_11300 = New Archivi.Edificio.clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
        If dispersioniConfinanti.Count > 0 Then
            dispersioniNonRiscaldate.RetrieveFromDB_DispersioniDiZonaNON(cn, dispersioniConfinanti.ToArray())
        End If

        ' verifica strutture
        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE

        Dim ULimiteStrutturaDetrazioni As ULimiteStruttura = Nothing

        Dim VerificaU_OK As Boolean = False

        ' Project-wide flag telling whether the legal transmittance check applies; ForzaVerifica,
        ' True by default, overrides it to True.
        Dim RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture As Boolean = Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture

        If ForzaVerifica Then RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture = True

        ' Structures in gb_Strutture are 1-based.
        For nStruttura As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            struttura = ClGlobal.prog.IstanzaProprieta.gb_Strutture(nStruttura)

            ' controllo sul tipo di struttura
            ' esclude:
            '   struttura interrata verso terreno
            '   struttura verso vano scala (string.IsNullOrEmpty(struttura.TipoOpaca))
            '   struttura verso vano scala (struttura Is Nothing)
            If Not ElencoStrutturePerVerifica.Verifica_UMedia_TipoOK(struttura) Then Continue For

            ' indicatore se ZNR
            Dim isNOTRiscaldato2 As Boolean = (struttura.versoEnum = Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE)

            ' si controlla se la struttura verso ZNR è dispersa
            If isNOTRiscaldato2 AndAlso Not VerificaPerDetrazioni Then Continue For

            ' controlla sulla collezione dispersioni non riscaldate se sono disperdenti
            If isNOTRiscaldato2 Then
                ' una struttura non riscaldata disperde con se stessa
                If Not dispersioniNonRiscaldate.StrutturaDisperde(struttura.id, struttura.Tipo) Then Continue For
            Else
                ' controlla sulla collezione dispersioni riscaldate se sono disperdenti
                If Not dispersioni.StrutturaDisperde(struttura.id, struttura.Tipo) Then Continue For
            End If


            ' check se vale la verifica sulla più stringente delle due
            VerificaU_OK = False

            ' VerificaU_OK tells whether the element's own U check applies. It is read from the
            ' database for each type unless ForzaCheckU forces it to True. PONTE has an empty
            ' case, so bridges keep False, which in deduction mode makes them drop out at the next
            ' test; bridges enter the result only through the bridge sums.
            Select Case struttura.Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    If ForzaCheckU Then
                        VerificaU_OK = True
                    Else
                        VerificaU_OK = Archivi.Elementi.Finestra.Verifica_U(struttura.id, "", cn)
                    End If
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA

                    If ForzaCheckU Then
                        VerificaU_OK = True
                    Else
                        VerificaU_OK = Archivi.Elementi.Opaca.Verifica_U(struttura.id, "", cn)
                    End If
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                    If ForzaCheckU Then
                        VerificaU_OK = True
                    Else
                        VerificaU_OK = Archivi.Elementi.Precalcolata.Verifica_U(struttura.id, "", cn)
                    End If

                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    If ForzaCheckU Then
                        VerificaU_OK = True
                    Else
                        VerificaU_OK = Archivi.Elementi.Pavimento.Verifica_U(struttura.id, "", cn)
                    End If
            End Select

            ' Structures whose check is not required stop here, before any limit instance is built
            ' for them.
            If Not STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura, VerificaU_OK, VerificaPerDetrazioni) Then Continue For

            ' After this call the reused ULimiteStrutturaDetrazioni describes the current
            ' structure and supplies its category. The next test skips partitions unless they face
            ' an unheated zone.
            SettaIstanza_ULimite(ULimiteStrutturaDetrazioni, struttura, VerificaPerDetrazioni)

            ' controllo se partizione della struttura
            If ULimiteStrutturaDetrazioni.E_Una_Partizione_Struttura_Legge90() AndAlso Not isNOTRiscaldato2 Then Continue For

            ' controllo aggiuntivo per le verifiche valevoli per le detrazioni
            If VerificaPerDetrazioni AndAlso isNOTRiscaldato2 Then
                ' In deduction mode a structure facing an unheated zone counts only as a roof or
                ' ceiling; walls and floors toward such zones are skipped.
                If Not (ULimiteStrutturaDetrazioni.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura OrElse
                        ULimiteStrutturaDetrazioni.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto) Then Continue For
            End If

            ' calcolo U media
            Select Case ULimiteStrutturaDetrazioni.CategoriaStruttura
                ' Each category feeds one group. Ulimite is taken only while it is still 0, so the
                ' first structure with a nonzero limit sets it for the whole group.
                ' VerificaDiLegge_Richiesta is rewritten with the same value each time.
                Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                    Calcola_UMedia(VerificaU_Media_Strutture.Verifica_Verticali_Opache, struttura, VerificaPerDetrazioni, ListPont, DizioPesiPonti, DizionarioBtrx, isNOTRiscaldato2, dispersioni, dispersioniNonRiscaldate)

                    If VerificaU_Media_Strutture.Verifica_Verticali_Opache.Ulimite = 0 Then
                        VerificaU_Media_Strutture.Verifica_Verticali_Opache.Ulimite = Get_ULimite(ULimiteStrutturaDetrazioni, RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture)
                    End If
                    VerificaU_Media_Strutture.Verifica_Verticali_Opache.VerificaDiLegge_Richiesta = RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento ' Orizzontali_Opache_Pavimento
                    Calcola_UMedia(VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento, struttura, VerificaPerDetrazioni, ListPont, DizioPesiPonti, DizionarioBtrx, isNOTRiscaldato2, dispersioni, dispersioniNonRiscaldate)

                    If VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Ulimite = 0 Then
                        VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Ulimite = Get_ULimite(ULimiteStrutturaDetrazioni, RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture)
                    End If
                    VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.VerificaDiLegge_Richiesta = RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura, Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto

                    ' Roofs and ceilings toward unheated zones go to the separate ZNR group, which
                    ' happens only in deduction mode; every other roof or ceiling goes to the roof
                    ' group.
                    If VerificaPerDetrazioni AndAlso isNOTRiscaldato2 Then
                        Calcola_UMedia(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR, struttura, VerificaPerDetrazioni, ListPont, DizioPesiPonti, DizionarioBtrx, isNOTRiscaldato2, dispersioni, dispersioniNonRiscaldate)
                        If VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Ulimite = 0 Then
                            VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Ulimite = Get_ULimite(ULimiteStrutturaDetrazioni, RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture)
                        End If
                        VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.VerificaDiLegge_Richiesta = RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                    Else
                        Calcola_UMedia(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura, struttura, VerificaPerDetrazioni, ListPont, DizioPesiPonti, DizionarioBtrx, isNOTRiscaldato2, dispersioni, dispersioniNonRiscaldate)
                        If VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Ulimite = 0 Then
                            VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Ulimite = Get_ULimite(ULimiteStrutturaDetrazioni, RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture)
                        End If
                        VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.VerificaDiLegge_Richiesta = RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                    End If

                ' Glazing in the Vetro_Legge192 category goes into the windows group only, not
                ' into the closures group.
                Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Vetro_Legge192
                    Calcola_UMedia(VerificaU_Media_Strutture.Verifica_Verticali_Serramenti, struttura, VerificaPerDetrazioni, ListPont, DizioPesiPonti, DizionarioBtrx, isNOTRiscaldato2, dispersioni, dispersioniNonRiscaldate)
                    If VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Ulimite = 0 Then
                        VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Ulimite = Get_ULimite(ULimiteStrutturaDetrazioni, RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture)
                    End If
                    VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.VerificaDiLegge_Richiesta = RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture


                ' Windows and doors are added to two groups, so their area and U·A enter both the
                ' Serramenti and the Chiusure sums independently.
                Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Finestra, Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta
                    Calcola_UMedia(VerificaU_Media_Strutture.Verifica_Verticali_Serramenti, struttura, VerificaPerDetrazioni, ListPont, DizioPesiPonti, DizionarioBtrx, isNOTRiscaldato2, dispersioni, dispersioniNonRiscaldate)
                    If VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Ulimite = 0 Then
                        VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Ulimite = Get_ULimite(ULimiteStrutturaDetrazioni, RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture)
                    End If
                    VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.VerificaDiLegge_Richiesta = RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture

                    Calcola_UMedia(VerificaU_Media_Strutture.Verifica_Verticali_Chiusure, struttura, VerificaPerDetrazioni, ListPont, DizioPesiPonti, DizionarioBtrx, isNOTRiscaldato2, dispersioni, dispersioniNonRiscaldate)
                    If VerificaU_Media_Strutture.Verifica_Verticali_Chiusure.Ulimite = 0 Then
                        VerificaU_Media_Strutture.Verifica_Verticali_Chiusure.Ulimite = Get_ULimite(ULimiteStrutturaDetrazioni, RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture)
                    End If
                    VerificaU_Media_Strutture.Verifica_Verticali_Chiusure.VerificaDiLegge_Richiesta = RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture

            End Select


        Next

        struttura = Nothing
        ULimiteStrutturaDetrazioni = Nothing


        ' stato finale
        Archivi.clHelperDBSqlCE.ChiudiDB(cn)
        cn = Nothing


        ' controlli
        Verifica(VerificaU_Media_Strutture.Verifica_Verticali_Opache)
        Verifica(VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento)
        Verifica(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura)
        Verifica(VerificaU_Media_Strutture.Verifica_Verticali_Serramenti)
        Verifica(VerificaU_Media_Strutture.Verifica_Verticali_Chiusure)

        If VerificaPerDetrazioni Then
            Verifica(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR)
        End If

        Return VerificaU_Media_Strutture
    End Function

    ''' <summary>
    ''' Chooses which dispersion collection to search: the unheated-zone dispersions for a ZNR
    ''' structure, the heated ones otherwise. The flag is passed on as ZNR, so the inner overload
    ''' sets btr,x and bridges to match.
    ''' </summary>
    Private Shared Sub Calcola_UMedia(ByRef elementoVerifica As VerificaUMedia.VerificaU, struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, VerificaPerDetrazioni As Boolean, DizioDetrazionePonti As List(Of Integer), DizioPesiPonti As Dictionary(Of Integer, Double), DizionarioBtrx As Dictionary(Of Integer, Double), ZNR As Boolean, dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300, dispersioniNON As Archivi.Edificio.clCollezioneDispersioni_11300)
        On Error Resume Next
        If ZNR Then
            Calcola_UMedia(elementoVerifica, struttura, VerificaPerDetrazioni, DizioDetrazionePonti, DizioPesiPonti, DizionarioBtrx, True, dispersioniNON)
        Else
            Calcola_UMedia(elementoVerifica, struttura, VerificaPerDetrazioni, DizioDetrazionePonti, DizioPesiPonti, DizionarioBtrx, False, dispersioni)
        End If
    End Sub

    ''' <summary>
    ''' Adds one structure's dispersions to a group. Entries are merged by structure id and
    ''' orientation through the group's indexer, so repeated dispersions of one element grow a
    ''' single row, and btr,x is fixed when the entry is created. Each dispersion adds its net area
    ''' to the entry and to SommatoriaA, and area × U × btr,x to SommatoriaStrutture; its bridges
    ''' are then summed where allowed. Example: 10 m² at U 0.30 with btr,x 0.5 adds 10 to
    ''' SommatoriaA and 1.5 to SommatoriaStrutture.
    ''' </summary>
    Private Shared Sub Calcola_UMedia(ByRef elementoVerifica As VerificaUMedia.VerificaU, struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, VerificaPerDetrazioni As Boolean, DizioDetrazionePonti As List(Of Integer), DizioPesiPonti As Dictionary(Of Integer, Double), DizionarioBtrx As Dictionary(Of Integer, Double), ZNR As Boolean, dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300)
        On Error Resume Next
        Dim dispersioni_strutture As List(Of Archivi.Edificio.clDispersione_11300) = dispersioni.GetDispersioniStruttura(struttura.id, struttura.Tipo)

        If dispersioni_strutture.Count > 0 Then

            ' area disperdente
            Dim areaStruttura As Single

            ' Opaque or precalculated structures with Insufflaggio 2 or 3 get the insulated/cavity
            ' treatment. The flag goes to the entry constructor and later divides bridge Ψ by 1.3;
            ' deduction mode turns it off.
            Dim checkConIntercapedineOIsolato As Boolean = ((struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse
                                                             struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA) AndAlso
                                                            (struttura.Insufflaggio = 2 OrElse struttura.Insufflaggio = 3))

            If VerificaPerDetrazioni Then checkConIntercapedineOIsolato = False


            For Each dispStrutt In dispersioni_strutture


                ' The lookup by structure id and orientation returns Nothing when the pair is new.
                Dim elStruttura As VerificaUMedia.Struttura_VerificaU = elementoVerifica(dispStrutt.IDStruttura, dispStrutt.Verso)


                If elStruttura Is Nothing Then

                    elStruttura = New VerificaUMedia.Struttura_VerificaU(struttura, checkConIntercapedineOIsolato)

                    ' Entries facing an unheated zone record the dispersion's own orientation.
                    If elStruttura.VersoZNR Then elStruttura.VersoDisp = dispStrutt.Verso

                    ' lettura fattore di riduzione
                    If DizionarioBtrx.ContainsKey(dispStrutt.IDDispersione) Then
                        If DizionarioBtrx(dispStrutt.IDDispersione) = 0 OrElse VerificaPerDetrazioni Then
                            elStruttura.Btrx = 1 ' setto a 1 per tutte le dispersioni adiacente ad ambienti climatizzati
                        Else
                            elStruttura.Btrx = DizionarioBtrx(dispStrutt.IDDispersione) ' legge il fattore di riduzione effettivo delle dispersioni adiacenti ad ambienti non climatizzati
                        End If
                    Else
                        If ZNR Then
                            elStruttura.Btrx = 1
                        End If
                    End If

                    elementoVerifica.Strutture.Add(elStruttura)

                End If


                ' AreaNetta is narrowed to Single here.
                areaStruttura = dispStrutt.AreaNetta

                elStruttura.Area += areaStruttura ' sommatoria area della stessa struttura
                elementoVerifica.SommatoriaA += areaStruttura ' sommatoria area di tutte le strutture
                ' Uses the btr,x set when the entry was created, so every dispersion merged into
                ' one entry shares it.
                elementoVerifica.SommatoriaStrutture += areaStruttura * elStruttura.U * elStruttura.Btrx ' sommatoria aree strutture

                ' verifica sommatoria ponti
                If Not ZNR AndAlso Not VerificaPerDetrazioni AndAlso DizioDetrazionePonti.Count > 0 Then
                    Calcola_SommatoriaPonti(elementoVerifica, dispStrutt.GUIDStrutturaAssociata, DizioDetrazionePonti, DizioPesiPonti, DizionarioBtrx, checkConIntercapedineOIsolato, dispersioni)
                End If

            Next

        End If
        dispersioni_strutture = Nothing

    End Sub

    ''' <summary>
    ''' Adds the thermal bridges tied to one dispersion. GUIDStrutturaAssociata holds the dispersion
    ''' id followed by '|'-separated numbers. Each number is expanded into candidate ids in two
    ''' formats, and bridge dispersions whose own associated id matches a candidate are summed. Each
    ''' bridge's length is divided by its weight and its Ψ optionally by 1.3; Ψ × length / weight ×
    ''' btr,x then goes into the group. Errors are logged, and the Finally block still adds the
    ''' partial sum.
    ''' </summary>
    Private Shared Sub Calcola_SommatoriaPonti(ByRef elementoVerifica As VerificaUMedia.VerificaU,
                                               GUIDStrutturaAssociata As String,
                                               DizioDetrazionePonti As List(Of Integer),
                                               DizioPesiPonti As Dictionary(Of Integer, Double),
                                               DizionarioBtrx As Dictionary(Of Integer, Double),
                                               conIsolanteOIntercapedine As Boolean,
                                               dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300)

        ' variabile per la somma
        Dim sommatoriaPonti As Double = 0

        Try

            ' verifica che la stringa sia formattata come Dispersione_Associata + separatore + lista_dispersioni_associate
            If GUIDStrutturaAssociata IsNot Nothing AndAlso
                Not String.IsNullOrEmpty(GUIDStrutturaAssociata) AndAlso
                GUIDStrutturaAssociata.Contains("_") Then
                ' Example: "AB_7|2" splits into "AB_7" and "2". The prefix becomes "AB" and the
                ' candidates are "AB_7", "AB_2" and "AB_0002". A part that is not an integer makes
                ' CInt throw, and the outer handler logs it.
                Dim dispAss As String() = GUIDStrutturaAssociata.Split("|"c)
                ' con l'assunzione che il ponte ha 3 numeri per la dispersione associata e 0002 per il ponte
                Dim inizioGuid As String = dispAss(0).Substring(0, dispAss(0).LastIndexOf("_"))
                Dim listDispersioniAssociate As New List(Of String)
                listDispersioniAssociate.Add(String.Format("{0}", dispAss(0)))
                For i As Integer = 1 To dispAss.Length - 1
                    ' formato AAAA_1
                    listDispersioniAssociate.Add(String.Format("{0}_{1}", inizioGuid, dispAss(i)))
                    ' formato AAAA_0001
                    listDispersioniAssociate.Add(String.Format("{0}_{1}", inizioGuid, CInt(dispAss(i)).ToString("0000")))
                Next

                ' GUIDPont	Dispersione associata -- GUIDStruttura LIKE '%_AAAA_0004%',
                Dim dispersioni_ponti As IEnumerable(Of Archivi.Edificio.clDispersione_11300) = Nothing
                Try
                    ' Where is deferred: this Try guards only the building of the query. The
                    ' predicate actually runs during Count and the loop below, inside the outer
                    ' Try.
                    dispersioni_ponti = dispersioni.Where(Function(x) x.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE AndAlso DizioDetrazionePonti.Contains(x.IDStruttura) AndAlso listDispersioniAssociate.Contains(x.GUIDStrutturaAssociata))
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                End Try
                If dispersioni_ponti IsNot Nothing AndAlso dispersioni_ponti.Count > 0 Then
                    For Each dispPon As Archivi.Edificio.clDispersione_11300 In dispersioni_ponti
                        ' Bridges with no btr,x entry for their dispersion are ignored.
                        If DizionarioBtrx.ContainsKey(dispPon.IDDispersione) Then
                            Dim temp As String = dispPon.GUIDStrutturaAssociata
                            ' The third '_'-separated segment of the bridge's associated id is the
                            ' key into the weight table. A missing key makes Item throw, which
                            ' ends the loop through the outer handler.
                            temp = temp.Split("_"c)(2)
                            Dim PesoPonte As Double = DizioPesiPonti.Item(CInt(temp))
                            ' A weight of 0 is treated as 1, so the division keeps the full
                            ' length.
                            If PesoPonte = 0 Then PesoPonte = 1
                            ' Bridges with zero Ψ or zero length add nothing and get no row.
                            If dispPon.U <> 0 AndAlso dispPon.AreaNetta <> 0 Then
                                ' per i ponti di strutture con isolante o intercapedine
                                ' dividere per 1,3 per ripristinare incidenza percentuale del ponte
                                Dim U As Single = dispPon.U
                                ' Example: an insulated Ψ of 0.26 becomes 0.2 after the division
                                ' and rounding.
                                If (conIsolanteOIntercapedine) Then U = U / 1.3

                                U = Math.Round(U, 3)

                                ' Bridges are merged by id, orientation and rounded Ψ, so the same
                                ' bridge with a different Ψ gets its own row.
                                Dim elPonte As VerificaUMedia.Struttura_VerificaU = elementoVerifica.Ponte(dispPon.IDStruttura, dispPon.Verso, U)
                                If elPonte Is Nothing Then
                                    elPonte = New VerificaUMedia.Struttura_VerificaU(ClGlobal.prog.IstanzaProprieta.GetStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, dispPon.IDStruttura, False),
                                                                                     conIsolanteOIntercapedine)
                                    If elPonte.VersoZNR Then elPonte.VersoDisp = dispPon.Verso
                                    elPonte.U = U
                                    ' Here btr,x comes straight from the table, with 0 again
                                    ' meaning 1, and deduction mode does not override it; bridges
                                    ' are not summed in that mode anyway.
                                    elPonte.Btrx = DizionarioBtrx(dispPon.IDDispersione)
                                    If elPonte.Btrx = 0 Then elPonte.Btrx = 1
                                    elementoVerifica.Ponti.Add(elPonte)
                                End If


                                ' Example: a 12 m bridge with weight 3 adds 4 m to its row; with Ψ
                                ' 0.2 and btr,x 1 it adds 0.8 to the sum.
                                elPonte.Area += dispPon.AreaNetta / PesoPonte
                                ' la corretta formula è sotto riportata
                                Dim SommaPonti As Double = elPonte.U * dispPon.AreaNetta / PesoPonte * elPonte.Btrx
                                sommatoriaPonti += SommaPonti

                            End If
                        End If

                    Next

                End If

            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ' Runs even after an exception, so the group gets whatever was summed before the
            ' error.
            elementoVerifica.SommatoriaPonti += sommatoriaPonti
        End Try


    End Sub

#Region "Funzioni griglia"

    ''' <summary>
    ''' Resets the grid for a new output: base style, no grid lines, and right alignment except for
    ''' the left-aligned structure column, which trims with an ellipsis. It also hides header row
    ''' and column, sets eight static columns and leaves zero rows. Resetting nRiga to 0 is what
    ''' lets Grid_Mostra append rows from the top.
    ''' </summary>
    Private Sub Grid_Init(GridRisultati As GridControl)
        On Error Resume Next
        GridRisultati.BeginUpdate()
        Griglia.initGriglia(GridRisultati, BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(GridRisultati)

        ' Disattiva le righe e le colonne rigate sullo sfondo
        GridRisultati.Properties.DisplayHorzLines = False
        GridRisultati.Properties.DisplayVertLines = False


        ' Allineamento a destra
        Termolog.Strumenti.Griglia.GrigliaDefaultAlignRight(GridRisultati)
        GridRisultati.ColStyles(E_COLONNA.STRUTTURA).HorizontalAlignment = GridHorizontalAlignment.Left
        GridRisultati.ColStyles(E_COLONNA.STRUTTURA).Trimming = Drawing.StringTrimming.EllipsisCharacter


        ' Blocca e nasconde la 0
        GridRisultati.HideCols(0) = True
        GridRisultati.HideRows(0) = True

        GridRisultati.ColCount = nColonneTotali

        nRiga = 0

        GridRisultati.RowCount = nRiga

        For nColo As Integer = 1 To nColonneTotali
            ' Static cells display text without an editor.
            GridRisultati.Model.ColStyles(nColo).CellType = "Static"
        Next

        Grid_ResizeColonne(GridRisultati)

        GridRisultati.EndUpdate()
    End Sub

    Private Sub Grid_ResizeColonne(GridRisultati As GridControl)
        On Error Resume Next
        ' Usable width is capped at 930 and otherwise leaves a 22-pixel margin. Example: a grid
        ' 800 wide gives 778. The spacers (8 + 10 + 10) and the four 100-wide value columns use
        ' 428, leaving 350 for the structure column.
        Dim larghezzaDisponibile As Single = IIf(GridRisultati.Width > 950, 930, GridRisultati.Width - 22)


        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.SPAZIO_INIZIO, 8)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.STRUTTURA, 50)

        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.SPAZIO_1, 10)

        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.SPAZIO_2, 10)


        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.U, 20 * 5)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Area, 20 * 5)

        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Btrx, 20 * 5)

        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.UperA, 20 * 5)

        For nColo As Integer = 1 To GridRisultati.ColCount
            ' The structure column is left out, so its temporary width of 50 is not subtracted
            ' from the remainder it will receive.
            If (Not GridRisultati.HideCols(nColo)) And (Not nColo = E_COLONNA.STRUTTURA) Then larghezzaDisponibile -= GridRisultati.ColWidths(nColo)
        Next

        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.STRUTTURA, larghezzaDisponibile)
    End Sub

#Region "Funzioni griglie"

    ''' <summary>
    ''' Row writers write at nRiga right after this call, so they depend on nRiga naming the new row
    ''' when it returns.
    ''' </summary>
    Private Sub Grid_AggiungiRiga()
        ' Cerca una riga libera

        Griglia.AggiungiRiga(GridControlRisultati, nRiga)
    End Sub

    ''' <summary>
    ''' The title helpers span from the structure column to the last column at the current nRiga.
    ''' </summary>
    Private Sub Grid_TitoloVerde(titolo As String)
        Griglia.Titolo_Verde(GridControlRisultati, titolo, nRiga, E_COLONNA.STRUTTURA, nColonneTotali, True)
    End Sub

    Private Sub Grid_TitoloParagrafo(paragrafo As String, Optional aggiungiSpazio As Boolean = True)
        Griglia.Titolo_ConRettangolo(GridControlRisultati, paragrafo, nRiga, E_COLONNA.STRUTTURA, nColonneTotali, aggiungiSpazio)
    End Sub

    Private Sub Grid_TitoloTabella(tabella As String)
        Griglia.Titolo_SenzaRettangolo(GridControlRisultati, tabella, nRiga, E_COLONNA.STRUTTURA, nColonneTotali, True)
    End Sub

    Private Sub Grid_Commento(commento As String)
        Griglia.Commento_Libero(GridControlRisultati, commento, nRiga, E_COLONNA.STRUTTURA, nColonneTotali, True)
    End Sub

#End Region

    ''' <summary>
    ''' Borders one data row. Dark left borders open the structure, U and U·A blocks; every
    ''' non-spacer cell gets a dark right border, a light bottom border and the optional light fill.
    ''' Spacer columns stay blank to separate the blocks.
    ''' </summary>
    Private Sub Grid_ChiudiRiga(Grid As GridControl, nrRiga As Integer, backColor_Grigio As Boolean)
        On Error Resume Next
        For nColo As Integer = 1 To nColonneTotali

            If nColo = E_COLONNA.STRUTTURA OrElse nColo = E_COLONNA.U OrElse nColo = E_COLONNA.UperA Then Griglia.RigaSinistraGrigioScuro(Grid, nrRiga, nColo)

            If Not (nColo = E_COLONNA.SPAZIO_INIZIO OrElse nColo = E_COLONNA.SPAZIO_1 OrElse nColo = E_COLONNA.SPAZIO_2) Then
                Griglia.RigaDestraGrigioScuro(Grid, nrRiga, nColo)

                Griglia.RigaSottoGrigia(Grid, nrRiga, nColo)

                If backColor_Grigio Then Griglia.RiempimentoGrigioChiaro(Grid, nrRiga, nColo)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as Grid_ChiudiRiga but with a dark bottom border, used on the last row of a table.
    ''' </summary>
    Private Sub Grid_ChiudiTabella(Grid As GridControl, nrRiga As Integer, backColor_Grigio As Boolean)
        On Error Resume Next
        For nColo As Integer = 1 To nColonneTotali

            If nColo = E_COLONNA.STRUTTURA OrElse nColo = E_COLONNA.U OrElse nColo = E_COLONNA.UperA Then Griglia.RigaSinistraGrigioScuro(Grid, nrRiga, nColo)

            If Not (nColo = E_COLONNA.SPAZIO_INIZIO OrElse nColo = E_COLONNA.SPAZIO_1 OrElse nColo = E_COLONNA.SPAZIO_2) Then
                Griglia.RigaDestraGrigioScuro(Grid, nrRiga, nColo)
                Griglia.RigaSottoGrigioScuro(Grid, nrRiga, nColo)
                If backColor_Grigio Then Griglia.RiempimentoGrigioChiaro(Grid, nrRiga, nColo)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the grid from a result in a fixed order: the summary table, a detail table for each
    ''' group whose outcome is not '-', then the legend. Each detail table also adds an item to
    ''' cmbTipologia whose InfoAggiuntiva, 1 to 5, matches a case in
    ''' cmbTipologia_SelectedIndexChanged. The seven progress increments match the Maximum of 7.
    ''' </summary>
    Private Sub Grid_Mostra(VerificaU_Media_Strutture As VerificaUMedia)
        On Error Resume Next

        If VerificaU_Media_Strutture Is Nothing Then Exit Sub

        ' progress bar
        StepProgress.Progress.Value = 0
        StepProgress.Progress.Maximum = 7

        ' The Tag guard stays set while items are added and is cleared just before the first item
        ' is selected, so that selection draws the chart.
        cmbTipologia.Tag = "A" ' evita la chiamata dell'evento SelectedIndexChanged
        cmbTipologia.Items.Clear()

        Grid_TitoloVerde("TRASMITTANZA STRUTTURE: VERIFICA TRASMITTANZA MEDIA PER TIPOLOGIA di STRUTTURA")

        Grid_Intestazione_Verifiche()


        ' Summary rows alternate their fill; after the last one, rigaGrigia still holds that row's
        ' flag for the closing border.
        rigaGrigia = False
        Grid_Riga_Verifiche(VerificaU_Media_Strutture.Verifica_Verticali_Opache, rigaGrigia)
        rigaGrigia = Not rigaGrigia
        Grid_Riga_Verifiche(VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento, rigaGrigia)

        rigaGrigia = Not rigaGrigia
        Grid_Riga_Verifiche(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura, rigaGrigia)

        rigaGrigia = Not rigaGrigia
        Grid_Riga_Verifiche(VerificaU_Media_Strutture.Verifica_Verticali_Serramenti, rigaGrigia)

        If Not VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR Is Nothing Then
            rigaGrigia = Not rigaGrigia
            Grid_Riga_Verifiche(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR, rigaGrigia)
        End If

        ' nRiga is still the last summary row here, so the table's bottom border lands on it.
        Grid_ChiudiTabella(GridControlRisultati, nRiga, rigaGrigia)

        Grid_AggiungiRiga()

        ' progress bar
        StepProgress.Progress.Value += 1

        Grid_TitoloVerde("DETTAGLIO DELLE VERIFICHE")
        ' The note on recalculated bridge lengths appears only when bridges are included.
        If Not VerificaPerDetrazioni Then
            Grid_Commento("la lunghezza dei ponti termici è stata ricalcolata in base al numero di dispersioni associate")
        End If

        ' Groups with outcome '-' get no detail table, no combo item and no chart.
        If VerificaU_Media_Strutture.Verifica_Verticali_Opache.Verifica <> "-" Then
            cmbTipologia.Items.Add(New Strumenti.clElementoComboInfoAggiuntiva(VerificaU_Media_Strutture.Verifica_Verticali_Opache.Descrizione, CStr(1)))
            Grid_Intestazione_Dettagli(VerificaU_Media_Strutture.Verifica_Verticali_Opache.Descrizione, Not VerificaPerDetrazioni)
            rigaGrigia = False
            For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Verticali_Opache.Strutture
                Grid_Riga_Dettagli(struttura, rigaGrigia)
                rigaGrigia = Not rigaGrigia
            Next

            ' Bridge rows follow the structure rows without restarting the alternation.
            If Not VerificaPerDetrazioni Then
                For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Verticali_Opache.Ponti
                    Grid_Riga_Dettagli(struttura, rigaGrigia, True)
                    rigaGrigia = Not rigaGrigia
                Next
            End If

            ' The total row shows SommatoriaA and the group's UperA, and takes the next fill flag
            ' in the alternation.
            Grid_Riga_Dettagli_Totale(VerificaU_Media_Strutture.Verifica_Verticali_Opache, rigaGrigia)
            Grid_AggiungiRiga()
        End If

        ' progress bar
        StepProgress.Progress.Value += 1

        If VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Verifica <> "-" Then
            cmbTipologia.Items.Add(New Strumenti.clElementoComboInfoAggiuntiva(VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Descrizione, CStr(2)))
            Grid_Intestazione_Dettagli(VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Descrizione, Not VerificaPerDetrazioni)

            rigaGrigia = False
            For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Strutture
                Grid_Riga_Dettagli(struttura, rigaGrigia)
                rigaGrigia = Not rigaGrigia
            Next

            If Not VerificaPerDetrazioni Then
                For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Ponti
                    Grid_Riga_Dettagli(struttura, rigaGrigia, True)
                    rigaGrigia = Not rigaGrigia
                Next
            End If

            Grid_Riga_Dettagli_Totale(VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento, rigaGrigia)
            Grid_AggiungiRiga()
        End If


        ' progress bar
        StepProgress.Progress.Value += 1

        If VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Verifica <> "-" Then
            cmbTipologia.Items.Add(New Strumenti.clElementoComboInfoAggiuntiva(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Descrizione, CStr(3)))

            Grid_Intestazione_Dettagli(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Descrizione, Not VerificaPerDetrazioni)

            rigaGrigia = False
            For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Strutture
                Grid_Riga_Dettagli(struttura, rigaGrigia)
                rigaGrigia = Not rigaGrigia
            Next
            If Not VerificaPerDetrazioni Then
                For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Ponti
                    Grid_Riga_Dettagli(struttura, rigaGrigia, True)
                    rigaGrigia = Not rigaGrigia
                Next
            End If
            Grid_Riga_Dettagli_Totale(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura, rigaGrigia)
            Grid_AggiungiRiga()
        End If

        ' progress bar
        StepProgress.Progress.Value += 1

        If VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Verifica <> "-" Then
            cmbTipologia.Items.Add(New Strumenti.clElementoComboInfoAggiuntiva(VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Descrizione, CStr(4)))

            ' The windows group lists no bridge rows, so its header shows plain U and A.
            Grid_Intestazione_Dettagli(VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Descrizione, False)

            rigaGrigia = False
            For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Strutture
                Grid_Riga_Dettagli(struttura, rigaGrigia)
                rigaGrigia = Not rigaGrigia
            Next
            Grid_Riga_Dettagli_Totale(VerificaU_Media_Strutture.Verifica_Verticali_Serramenti, rigaGrigia)
            Grid_AggiungiRiga()
        End If


        ' progress bar
        StepProgress.Progress.Value += 1

        ' The ZNR group exists only in deduction mode, so its header never includes bridges.
        If Not VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR Is Nothing Then
            If VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Verifica <> "-" Then
                cmbTipologia.Items.Add(New Strumenti.clElementoComboInfoAggiuntiva(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Descrizione, CStr(5)))

                Grid_Intestazione_Dettagli(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Descrizione, Not VerificaPerDetrazioni)

                rigaGrigia = False
                For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Strutture
                    Grid_Riga_Dettagli(struttura, rigaGrigia)
                    rigaGrigia = Not rigaGrigia
                Next

                If Not VerificaPerDetrazioni Then
                    For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Ponti
                        Grid_Riga_Dettagli(struttura, rigaGrigia, True)
                        rigaGrigia = Not rigaGrigia
                    Next
                End If

                Grid_Riga_Dettagli_Totale(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR, rigaGrigia)
                Grid_AggiungiRiga()
            End If
        End If


        ' progress bar
        StepProgress.Progress.Value += 1

        Grid_TitoloParagrafo(My.Resources.LEGENDA,
                                  False)

        Grid_Riga_Legenda("U o Ψ", My.Resources._trasmittanza_per_le_strutture)
        Grid_Riga_Legenda(My.Resources.A_o_l_lorde, My.Resources._area_delle_strutture_al_lordo)
        ' The last legend row is closed with the dark bottom border.
        Grid_Riga_Legenda("btr,x", My.Resources._fattore_di_riduzione_equivale, True)

        ' progress bar
        StepProgress.Progress.Value += 1

        ' Wrapping is turned off so each output row stays one line high; long text is cut at a
        ' character.
        For j As Integer = 1 To GridControlRisultati.ColCount
            GridControlRisultati.ColStyles.Item(j).WrapText = False
            GridControlRisultati.ColStyles.Item(j).Trimming = System.Drawing.StringTrimming.Character
        Next

        cmbTipologia.Tag = ""

        ' carica il primo
        If cmbTipologia.Items.Count > 0 Then
            cmbTipologia.SelectedIndex = 0
        End If

        ' The chart selector is shown only when more than one group has details.
        cmbTipologia.Visible = cmbTipologia.Items.Count > 1
    End Sub

    ''' <summary>
    ''' Header of the summary table. The value columns are relabelled as value, limit, unit and
    ''' outcome, centred, with full dark borders and light fill.
    ''' </summary>
    Private Sub Grid_Intestazione_Verifiche()
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati.Item(nRiga, E_COLONNA.STRUTTURA).Text = "Tipologia di struttura"
        GridControlRisultati.Item(nRiga, E_COLONNA.U).Text = My.Resources.Valore
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = My.Resources.Limite
        GridControlRisultati.Item(nRiga, E_COLONNA.Btrx).Text = My.Resources.Um
        GridControlRisultati.Item(nRiga, E_COLONNA.UperA).Text = My.Resources.Verificato


        For nColo As Integer = 1 To nColonneTotali

            If Not nColo = E_COLONNA.STRUTTURA Then GridControlRisultati.Item(nRiga, nColo).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

            If nColo = E_COLONNA.STRUTTURA OrElse nColo = E_COLONNA.U OrElse nColo = E_COLONNA.UperA Then Griglia.RigaSinistraGrigioScuro(GridControlRisultati, nRiga, nColo)

            If Not (nColo = E_COLONNA.SPAZIO_INIZIO OrElse nColo = E_COLONNA.SPAZIO_1 OrElse nColo = E_COLONNA.SPAZIO_2) Then
                Griglia.RigaDestraGrigioScuro(GridControlRisultati, nRiga, nColo)

                Griglia.RigaSopraGrigioScuro(GridControlRisultati, nRiga, nColo)

                Griglia.RigaSottoGrigioScuro(GridControlRisultati, nRiga, nColo)

                Griglia.RiempimentoGrigioChiaro(GridControlRisultati, nRiga, nColo)
            End If
        Next
    End Sub

    ''' <summary>
    ''' One summary row: mean U and limit with three decimals, the fixed unit in the btr,x column,
    ''' and the outcome in the U·A column, shown bold in its colour for SI or NO.
    ''' </summary>
    Private Sub Grid_Riga_Verifiche(verifica As VerificaUMedia.VerificaU, backColor_Grigio As Boolean)
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati.Item(nRiga, E_COLONNA.STRUTTURA).Text = verifica.Descrizione.ToUpper
        GridControlRisultati.Item(nRiga, E_COLONNA.U).Text = verifica.U.ToString("N3")
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = verifica.Ulimite.ToString("N3")
        GridControlRisultati.Item(nRiga, E_COLONNA.Btrx).Text = "W/(m²K)"
        GridControlRisultati.Item(nRiga, E_COLONNA.Btrx).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        GridControlRisultati.Item(nRiga, E_COLONNA.UperA).Text = verifica.Verifica
        GridControlRisultati.Item(nRiga, E_COLONNA.UperA).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Select Case verifica.Verifica
            Case "SI" : GridControlRisultati.Item(nRiga, E_COLONNA.UperA).Font.Bold = True : GridControlRisultati.Item(nRiga, E_COLONNA.UperA).TextColor = clGriglia_Base.colore_SI
            Case "NO" : GridControlRisultati.Item(nRiga, E_COLONNA.UperA).Font.Bold = True : GridControlRisultati.Item(nRiga, E_COLONNA.UperA).TextColor = clGriglia_Base.colore_NO
            Case "-"
        End Select


        Grid_ChiudiRiga(GridControlRisultati, nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Header of a detail table. conPonti switches the labels to include Ψ and bridge length, and
    ''' the last column says whether btr,x enters the product.
    ''' </summary>
    Private Sub Grid_Intestazione_Dettagli(descrizione As String, conPonti As Boolean)
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati.Item(nRiga, E_COLONNA.STRUTTURA).Text = descrizione.ToUpper
        GridControlRisultati.Item(nRiga, E_COLONNA.U).Text = IIf(conPonti, "U o Ψ", "U")
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = IIf(conPonti, My.Resources.A_o_l_lorde, "A")
        GridControlRisultati.Item(nRiga, E_COLONNA.Btrx).Text = "btr,x"
        GridControlRisultati.Item(nRiga, E_COLONNA.UperA).Text = IIf(VerificaPerDetrazioni, "U*A", "U*A*btr,x")

        For nColo As Integer = 1 To nColonneTotali

            If Not nColo = E_COLONNA.STRUTTURA Then GridControlRisultati.Item(nRiga, nColo).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

            If nColo = E_COLONNA.STRUTTURA OrElse nColo = E_COLONNA.U OrElse nColo = E_COLONNA.UperA Then Griglia.RigaSinistraGrigioScuro(GridControlRisultati, nRiga, nColo)

            If Not (nColo = E_COLONNA.SPAZIO_INIZIO OrElse nColo = E_COLONNA.SPAZIO_1 OrElse nColo = E_COLONNA.SPAZIO_2) Then
                Griglia.RigaDestraGrigioScuro(GridControlRisultati, nRiga, nColo)

                Griglia.RigaSopraGrigioScuro(GridControlRisultati, nRiga, nColo)

                Griglia.RigaSottoGrigioScuro(GridControlRisultati, nRiga, nColo)

                Griglia.RiempimentoGrigioChiaro(GridControlRisultati, nRiga, nColo)
            End If
        Next
    End Sub

    ''' <summary>
    ''' One structure or bridge row. The entry's own formatting methods give the U and area text;
    ''' btr,x shows one decimal, or '-' in deduction mode, and U·A shows two.
    ''' </summary>
    Private Sub Grid_Riga_Dettagli(verifica As VerificaUMedia.Struttura_VerificaU, backColor_Grigio As Boolean, Optional ponte As Boolean = False)
        On Error Resume Next
        Grid_AggiungiRiga()

        GridControlRisultati.Item(nRiga, E_COLONNA.STRUTTURA).Text = verifica.ToString

        GridControlRisultati.Item(nRiga, E_COLONNA.U).Text = verifica.U_ToString
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = verifica.Area_ToString
        GridControlRisultati.Item(nRiga, E_COLONNA.Btrx).Text = IIf(VerificaPerDetrazioni, "-", verifica.Btrx.ToString("N1"))

        GridControlRisultati.Item(nRiga, E_COLONNA.UperA).Text = verifica.UperA.ToString("N2")

        Grid_ChiudiRiga(GridControlRisultati, nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Totals row with the summed area and the group's UperA in bold, closed with the table border.
    ''' </summary>
    Private Sub Grid_Riga_Dettagli_Totale(verifica As VerificaUMedia.VerificaU, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        GridControlRisultati.Item(nRiga, E_COLONNA.STRUTTURA).Text = My.Resources.Totale.ToUpper
        GridControlRisultati.Item(nRiga, E_COLONNA.U).Text = ""
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = verifica.SommatoriaA.ToString("N2")
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Font.Bold = True
        GridControlRisultati.Item(nRiga, E_COLONNA.Btrx).Text = ""
        GridControlRisultati.Item(nRiga, E_COLONNA.UperA).Text = verifica.UperA.ToString("N2")
        GridControlRisultati.Item(nRiga, E_COLONNA.UperA).Font.Bold = True

        Grid_ChiudiTabella(GridControlRisultati, nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Legend row merged from the structure column to the last column; chiudi gives it the dark
    ''' bottom border used on the final row.
    ''' </summary>
    Private Sub Grid_Riga_Legenda(simbolo As String, legenda As String, Optional chiudi As Boolean = False)
        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, E_COLONNA.STRUTTURA, nRiga, nColonneTotali))
        GridControlRisultati.Item(nRiga, E_COLONNA.STRUTTURA).Text = simbolo & " - " & legenda
        Griglia.RigaSinistraGrigioScuro(GridControlRisultati, nRiga, E_COLONNA.STRUTTURA)
        Griglia.RigaDestraGrigioScuro(GridControlRisultati, nRiga, E_COLONNA.STRUTTURA)
        If chiudi Then Griglia.RigaSottoGrigioScuro(GridControlRisultati, nRiga, E_COLONNA.STRUTTURA) Else Griglia.RigaSottoGrigia(GridControlRisultati, nRiga, E_COLONNA.STRUTTURA)
    End Sub
#End Region

    Private Sub EsportaImmagineGrafico()
        On Error Resume Next
        ChartJS.EsportaGrafico()
    End Sub

    ''' <summary>
    ''' Draws two series: the U·A of each group that has details, and, for the chosen group, the U·A
    ''' of each structure and the absolute U·A of each bridge, so bridge bars are never negative.
    ''' The chart is cleared first, so a Nothing result leaves it empty.
    ''' </summary>
    Private Sub VisualizzaGrafico(VerificaU_Media_Strutture As VerificaUMedia, VerificaPerTipo As VerificaUMedia.VerificaU)
        On Error Resume Next


        ChartJS.SvuotaGrafico()

        If VerificaU_Media_Strutture Is Nothing Then Exit Sub


        Dim dizioDatiTipologie As New List(Of KeyValuePair(Of String, Single))

        If VerificaU_Media_Strutture.Verifica_Verticali_Opache.Verifica <> "-" Then dizioDatiTipologie.Add(New KeyValuePair(Of String, Single)(VerificaU_Media_Strutture.Verifica_Verticali_Opache.Descrizione, VerificaU_Media_Strutture.Verifica_Verticali_Opache.UperA))

        If VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Verifica <> "-" Then dizioDatiTipologie.Add(New KeyValuePair(Of String, Single)(VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.Descrizione, VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento.UperA))

        If VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Verifica <> "-" Then dizioDatiTipologie.Add(New KeyValuePair(Of String, Single)(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.Descrizione, VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura.UperA))

        If VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Verifica <> "-" Then dizioDatiTipologie.Add(New KeyValuePair(Of String, Single)(VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.Descrizione, VerificaU_Media_Strutture.Verifica_Verticali_Serramenti.UperA))

        If Not VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR Is Nothing Then
            If VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Verifica <> "-" Then dizioDatiTipologie.Add(New KeyValuePair(Of String, Single)(VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.Descrizione, VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR.UperA))
        End If

        Dim dizioDatiVerifica As New List(Of KeyValuePair(Of String, Single))

        For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaPerTipo.Strutture
            dizioDatiVerifica.Add(New KeyValuePair(Of String, Single)(struttura.ToString, struttura.UperA))
        Next

        For Each struttura As VerificaUMedia.Struttura_VerificaU In VerificaPerTipo.Ponti
            dizioDatiVerifica.Add(New KeyValuePair(Of String, Single)(struttura.ToString, Math.Abs(struttura.UperA)))
        Next

        ' carica il grafico
        ChartJS.SetGrafico_RisultatiUmedia(VerificaPerTipo.Descrizione, dizioDatiTipologie, dizioDatiVerifica)
        ChartJS.CaricaGrafico(False, "", ChartJS.Width - 25)
        dizioDatiTipologie.Clear()
        dizioDatiTipologie = Nothing
        dizioDatiVerifica.Clear()
        dizioDatiVerifica = Nothing


    End Sub

    ''' <summary>
    ''' Writes the grid to an XLS file in the projects folder and places the chart five rows below
    ''' the last grid row (nRiga + 5).
    ''' </summary>
    Private Sub Esporta_XLS()
        On Error Resume Next


        Cursor = Cursors.WaitCursor

        Dim NomeFileXLS As String = Path.Combine(Strumenti.Programma.Folder_Progetti(), "Esportazione_Umedia.xls")


        Strumenti.Griglia.EsportaXLS_conGrafico(Me.GridControlRisultati, NomeFileXLS, ChartJS, nRiga + 5, 1, False)

        Cursor = Cursors.Arrow
    End Sub

    Private Sub Esporta_Word()
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Prints the grid scaled to page width through a preview dialog with printer selection, in
    ''' portrait with normal margins.
    ''' </summary>
    Private Sub Stampa()
        On Error Resume Next
        GridControlRisultati.Model.Properties.PrintFrame = False
        Dim printDoc As New GridPrintDocumentAdv(GridControlRisultati)
        printDoc.ScaleColumnsToFitPage = True

        Using GridPrintPreview As New PrintPreviewDialogSelectPrinter()

            GridPrintPreview.Document = printDoc
            GridPrintPreview.OrientamentoDocumento = PrintPreviewDialogSelectPrinter.Orientamento.Verticale
            GridPrintPreview.MarginiDocumento = PrintPreviewDialogSelectPrinter.Margini.Normale
            GridPrintPreview.ShowDialog()
        End Using
    End Sub

#End Region

#Region "Eventi form"
    ''' <summary>
    ''' Moves to the previous unit. At the first item the selection is cleared to -1; the change
    ''' handler then reads a Nothing item, and its error is ignored.
    ''' </summary>
    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        On Error Resume Next
        If cmbUI.SelectedIndex > 0 Then
            cmbUI.SelectedIndex -= 1
        Else
            cmbUI.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Past the last item the assignment raises, and On Error Resume Next leaves the selection as
    ''' it was.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        On Error Resume Next
        cmbUI.SelectedIndex += 1
    End Sub

    ''' <summary>
    ''' Selects the last cmbUI item, the same one frmUmedia_Shown selects when the form opens.
    ''' </summary>
    Private Sub btnTop_Click(sender As Object, e As EventArgs) Handles btnTop.Click
        cmbUI.SelectedIndex = cmbUI.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Set while the handler reads a cell's text, since that read can query cell info again; the
    ''' nested call then returns at once.
    ''' </summary>
    Private norecurs As Boolean
    ''' <summary>
    ''' Gives each structure-column cell below the hidden row a tooltip equal to its text, so
    ''' descriptions cut by the ellipsis can be read in full.
    ''' </summary>
    Private Sub GridControlRisultati_QueryCellInfo(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridQueryCellInfoEventArgs) Handles GridControlRisultati.QueryCellInfo
        On Error Resume Next
        If norecurs Then Return
        If e.RowIndex > 0 Then
            If e.ColIndex = E_COLONNA.STRUTTURA Then
                norecurs = True
                e.Style.CellTipText = GridControlRisultati.Item(e.RowIndex, e.ColIndex).Text
                norecurs = False
            End If
        End If
    End Sub

    Private Sub btnEsportaXLS_Click(sender As Object, e As EventArgs) Handles btnEsportaXLS.Click
        EsportaImmagineGrafico()
        Esporta_XLS()
    End Sub

    Private Sub btnEsportaDOC_Click(sender As Object, e As EventArgs) Handles btnEsportaDOC.Click
        EsportaImmagineGrafico()
        Esporta_Word()

    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Stampa()
    End Sub

    ''' <summary>
    ''' Each selection recomputes, or re-shows from cache, the results for the chosen entry; a
    ''' cleared selection fails on Nothing and is ignored.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next
        MostraRisultati(DirectCast(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva)
    End Sub

    ''' <summary>
    ''' Draws the chart for the chosen group after scrolling the chart into view; DoEvents lets the
    ''' scroll repaint before the chart loads.
    ''' </summary>
    Private Sub cmbTipologia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipologia.SelectedIndexChanged
        On Error Resume Next
        If cmbTipologia.Tag = "A" Then
            ' Disattiva la verifica durante l'aggiornamento della griglia
            Exit Sub
        End If


        PanelRisultati.ScrollControlIntoView(ChartJS)
        Application.DoEvents()


        If cmbTipologia.SelectedIndex = -1 Then
        Else
            Dim VerificaU_Media_Strutture As VerificaUMedia = DirectCast(GridControlRisultati.Tag, VerificaUMedia)

            ' Maps the combo item's InfoAggiuntiva, 1 to 5 as set by Grid_Mostra, back to its
            ' group in the stored result.
            Select Case CInt(DirectCast(cmbTipologia.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva)
                Case 1 : VisualizzaGrafico(VerificaU_Media_Strutture, VerificaU_Media_Strutture.Verifica_Verticali_Opache)
                Case 2 : VisualizzaGrafico(VerificaU_Media_Strutture, VerificaU_Media_Strutture.Verifica_Orizzontali_Opache_Pavimento)
                Case 3 : VisualizzaGrafico(VerificaU_Media_Strutture, VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_Copertura)
                Case 4 : VisualizzaGrafico(VerificaU_Media_Strutture, VerificaU_Media_Strutture.Verifica_Verticali_Serramenti)
                Case 5 : VisualizzaGrafico(VerificaU_Media_Strutture, VerificaU_Media_Strutture.Verifica_Verticali_Orizzontali_Opache_ZNR)
            End Select

            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Marks as handled, and so discards, any key that IsKeyPermesso rejects.
    ''' </summary>
    Private Sub GridControlRisultati_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridControlRisultati.KeyDown
        On Error Resume Next
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' Selecting the last cmbUI item fires SelectedIndexChanged and produces the first results;
    ''' DoEvents first lets the form finish painting.
    ''' </summary>
    Private Sub frmUmedia_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        On Error Resume Next
        Application.DoEvents()
        cmbUI.SelectedIndex = cmbUI.Items.Count - 1
    End Sub


#End Region

End Class
