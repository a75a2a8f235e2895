' Base user control for panels that analyse legal checks and tax-bonus checks: two shared lookups
' say which check kinds have an analysis, and instance helpers load the data that derived panels
' show. Derived controls can override init_Form, New_Load, GetImmagine and GetTesto, and they call
' the helpers to read or compute heated zones, load certification output, and pick heat plants and
' solar thermal systems. The heated-zone collection is the shared state: both zone helpers fill it
' only while it is Nothing, and the per-unit filters pass it to ServeUI, so its content at that
' moment decides their result. When ScenarioCollettivo is set, plants and solar systems narrow to
' those named by the scenario's replacements.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports Termolog.BonusFiscali

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_Base

#Region "Metodi Shared"
    ''' <summary>
    ''' Returns True only for the bonus-check kinds listed in the single Case; every other value,
    ''' including any member later added to the enum, falls to Case Else and gives False.
    ''' </summary>
    Shared ReadOnly Property AnalisiDisponibile(Verifica_Detrazioni As clBonusFiscali.VERIFICHE_DETRAZIONE) As Boolean
        Get
            Select Case Verifica_Detrazioni
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte, clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Overload picked by the argument's enum type: the same rule applied to the legal-check
    ''' tables, with True only for the listed tables.
    ''' </summary>
    Shared ReadOnly Property AnalisiDisponibile(Verifica_L90 As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As Boolean
        Get
            Select Case Verifica_L90
                Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Efficienza_Pdc, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep_GL, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

#Region "Campi Protected"
    ''' <summary>
    ''' Fixed Italian text saying the CENED+2.0 engine gives too few calculation details for an
    ''' analysis, for use alongside IsCENED.
    ''' </summary>
    Protected Const MessaggioDettagliCENED As String = "Il motore di calcolo CENED+2.0 non fornisce sufficienti dettagli di calcolo per analizzare il tuo modello."
    ''' <summary>
    ''' Shared by ApriConnessione and ChiudiConnessione; CaricaZoneRiscaldate reads zones through it
    ''' between the two calls.
    ''' </summary>
    Protected connection As SqlCeConnection
    ''' <summary>
    ''' Starts empty and is not set anywhere in this class; CodiceAnalisi exposes it read-only.
    ''' </summary>
    Protected CodiceRispostaAnalisi As String = String.Empty
#End Region

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Proprietà"

    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so the value is only ever set
    ''' at run time, by the caller or by the zone helpers below.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ZoneRiscaldate As clCollezione_ZoneRiscaldate

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ScenarioCollettivo As Certificazione.Scenario

    ''' <summary>
    ''' Reads the global program flag on each access; nothing is cached here.
    ''' </summary>
    Protected ReadOnly Property IsCENED As Boolean
        Get
            Return ClGlobal.prog.IsVerificatoMotoreCENED2
        End Get
    End Property

    Protected ReadOnly Property NomeDB As String
        Get
            Return ClGlobal.File_DB
        End Get
    End Property

    ReadOnly Property CodiceAnalisi As String
        Get
            Return CodiceRispostaAnalisi
        End Get
    End Property
#End Region

#Region "Metodi Sub"

    ''' <summary>
    ''' Sets scrolling and a white background; the constructor does not call it, so each derived
    ''' control decides when it runs.
    ''' </summary>
    Protected Overridable Sub init_Form()

        AutoScroll = True
        BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Sovrascrivere per aggiornare ciò che dovete aggiornare
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub New_Load()
    End Sub

    ''' <summary>
    ''' Styles a header label as a square orange banner with bold white centred text at 14 points
    ''' and 29 pixels high; InitLabelSoluzione differs only in the text and the green background.
    ''' </summary>
    Protected Sub InitLabelAnalisi(ByRef label As LabelX)

        label.Text = "LA MIA ANALISI"
        label.BackColor = Color.White
        label.BackgroundStyle.BackColor = Color.FromArgb(242, 133, 2)
        label.BackgroundStyle.CornerType = eCornerType.Square
        label.Font = clFont.FontStandard(14, False)
        label.FontBold = True
        label.ForeColor = Color.White
        label.TextAlignment = StringAlignment.Center
        label.TextLineAlignment = StringAlignment.Center
        label.Height = 29

    End Sub

    Protected Sub InitLabelSoluzione(ByRef label As LabelX)

        label.Text = "LA MIA SOLUZIONE PER TE"
        label.BackColor = Color.White
        label.BackgroundStyle.BackColor = CostantiColori.VERDE_GAIA
        label.BackgroundStyle.CornerType = eCornerType.Square
        label.Font = clFont.FontStandard(14, False)
        label.FontBold = True
        label.ForeColor = Color.White
        label.TextAlignment = StringAlignment.Center
        label.TextLineAlignment = StringAlignment.Center
        label.Height = 29

    End Sub

    ''' <summary>
    ''' An empty or Nothing guid, or the building's own GUID, gives the whole-building entry; any
    ''' other guid is looked up among the building's units and that unit's name becomes the text.
    ''' </summary>
    Protected Function CreaInfoAggiuntivaUI(guid As String) As clElementoComboInfoAggiuntiva
        Dim infoAgg As New clElementoComboInfoAggiuntiva
        If String.IsNullOrEmpty(guid) OrElse guid = ClGlobal.edificio.GUID Then
            infoAgg.InfoAggiuntiva = ClGlobal.edificio.GUID
            infoAgg.Text = My.Resources.Intero_edificio
        Else
            infoAgg.InfoAggiuntiva = guid
            infoAgg.Text = ClGlobal.edificio.UnitàImmobiliari.Find(guid).Nome
        End If
        Return infoAgg
    End Function

    Protected Function GeneraEmbedded(link As String) As String
        ' The link is inserted unchanged into the iframe src of a fixed 600 by 270 page.
        Return $"<html><head></head><body><iframe width=""600"" height=""270"" src=""{link}"" title=""YouTube video player"" frameborder=""0"" allow=""accelerometer; autoplay; clipboard-write; encrypted-media; gyroscope; picture-in-picture"" allowfullscreen></iframe></body></html>"
    End Function

    Protected Sub ApriConnessione()
        ' Opens the shared connection on the program's database file through the common SQL CE
        ' helper.
        clHelperDBSqlCE.ApriConnessione(connection, NomeDB, False)
    End Sub

    Protected Sub ChiudiConnessione()
        clHelperDBSqlCE.ChiudiDB(connection)
    End Sub

    Protected Sub CaricaZoneRiscaldate()

        ' Any failure skips to the next statement, so a failed open or read can leave
        ' ZoneRiscaldate empty or only partly filled, and ChiudiConnessione still runs.
        On Error Resume Next

        ' An existing collection is kept as is; to reload from the database, set ZoneRiscaldate to
        ' Nothing first.
        If Me.ZoneRiscaldate IsNot Nothing Then Return

        ApriConnessione()

        Me.ZoneRiscaldate = New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp)
        Me.ZoneRiscaldate.RetrieveFromDB(connection, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio)

        ChiudiConnessione()

    End Sub

    ''' <summary>
    ''' Computes zones instead of reading them: soloBtrx picks the reduced envelope calculation over
    ''' the full one, and ancheImpianto adds the plant calculation for the state of fact. For
    ''' example, False and True run the full envelope, then the plant, and take the plant result's
    ''' zones.
    ''' </summary>
    Protected Sub CalcolaZoneRiscaldate(soloBtrx As Boolean, ancheImpianto As Boolean)

        ' If the envelope calculation fails and inv stays Nothing, the property read on it fails
        ' and is skipped, so ZoneRiscaldate stays Nothing.
        On Error Resume Next

        If Me.ZoneRiscaldate IsNot Nothing Then Return

        Dim inv As clInvolucro = Nothing
        If soloBtrx Then
            inv = CalcolaInvolucro_Btrx(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, Nothing, Nothing)
        Else
            inv = CalcolaInvolucro(ClGlobal.edificio.GUID, ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
        End If
        If ancheImpianto Then
            Dim ris11300 As cl11300 = CalcolaImpianto_Legge90(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, inv)
            Me.ZoneRiscaldate = ris11300.ZoneRiscaldate
            ris11300 = Nothing
        Else
            Me.ZoneRiscaldate = inv.ZoneRiscaldate_INV
        End If
        inv = Nothing

    End Sub

    Protected Function CaricaCertificazione(GUID_Certificazione As String) As clCertificazione_OUTPUT
        On Error Resume Next

        Dim GUID_Scenario As String = ""
        If Me.ScenarioCollettivo IsNot Nothing Then GUID_Scenario = Me.ScenarioCollettivo.GUID

        Dim CosaCalcoloImpianto As ClGlobal.E_COSA_CALCOLO
        ' CosaCalcoloImpianto starts at its default enum value and is passed to this call before
        ' going to the constructor.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(CosaCalcoloImpianto)

        Dim certificazione As clCertificazione_OUTPUT
        ' Three cases: in designer-bonus mode, a whole-building GUID or allowed regional
        ' calculation passes "VERIFICHE" as the eighth argument, otherwise an empty string;
        ' outside that mode the scenario GUID is passed, and the sixth argument is True only when
        ' a scenario is set.
        If ClGlobal.prog.SuperBonusProgettista Then
            If ClGlobal.prog.Permetto_CalcoloRegionale OrElse GUID_Certificazione = ClGlobal.edificio.GUID Then
                certificazione = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, GUID_Certificazione, False, False, False, False, "VERIFICHE", CosaCalcoloImpianto)
            Else
                certificazione = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, GUID_Certificazione, False, False, False, False, "", CosaCalcoloImpianto)
            End If
        Else
            certificazione = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, GUID_Certificazione, False, False, GUID_Scenario <> "", False, GUID_Scenario, CosaCalcoloImpianto)
        End If
        ' Because errors are skipped, a failed load still returns the object, possibly without
        ' loaded data.
        certificazione.CaricaDaXML()

        Return certificazione

    End Function

    ''' <summary>
    ''' With no scenario, guidCT stays Nothing and the plants come from the state of fact; with a
    ''' scenario, only the new plants of generator replacements count. checkCT further keeps only
    ''' the plants that serve unit guidUI.
    ''' </summary>
    Protected Function CaricaCentrali(checkCT As Boolean, guidUI As String) As cl_CollezioneCentraleTermica
        On Error Resume Next

        ' Prima devo capire quali centrali utilizzo.
        Dim guidCT As List(Of String) = Nothing

        If Me.ScenarioCollettivo IsNot Nothing Then
            guidCT = New List(Of String)
            ' A scenario without generator replacements leaves guidCT empty rather than Nothing,
            ' which yields an empty collection, not the active plants.
            For i As Integer = 0 To Me.ScenarioCollettivo.Sostituzioni.Count - 1
                If Me.ScenarioCollettivo.Sostituzioni(i).Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                    guidCT.Add(Me.ScenarioCollettivo.Sostituzioni(i).GUIDCentraleNuova)
                End If
            Next
        End If

        If checkCT Then
            ' Devo verificare che serva qualcosa, altrimenti salto
            Dim myCentrali As cl_CollezioneCentraleTermica = GetCentraliUI(guidUI, guidCT)
            Return myCentrali
        Else
            Dim myCentrali As cl_CollezioneCentraleTermica = GetCentrali(guidCT)
            Return myCentrali
        End If

    End Function

    Protected Function GetCentrali(Optional GUIDSCENARIO As List(Of String) = Nothing) As cl_CollezioneCentraleTermica
        Dim myCentrali As cl_CollezioneCentraleTermica

        ' Nothing means the building's active plants; a list keeps building plants whose GUID
        ' appears in it, so duplicate GUIDs in the list add no duplicate plants.
        If GUIDSCENARIO Is Nothing Then
            myCentrali = ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog)
        Else
            myCentrali = New cl_CollezioneCentraleTermica()
            myCentrali.AddRange(ClGlobal.edificio.CentraliTermiche.Where(Function(x) GUIDSCENARIO.Contains(x.GUID)))
        End If

        Return myCentrali
    End Function

    Protected Function GetCentraliUI(GUIDUI As String, Optional GUIDSCENARIO As List(Of String) = Nothing) As cl_CollezioneCentraleTermica
        Dim myCentrali As New cl_CollezioneCentraleTermica
        ' ServeUI receives the current ZoneRiscaldate, so the zones should be loaded or computed
        ' before this filter runs.
        myCentrali.AddRange(GetCentrali(GUIDSCENARIO).Where(Function(x) x.ServeUI(GUIDUI, ZoneRiscaldate)))
        Return myCentrali
    End Function

    ''' <summary>
    ''' Same flow as CaricaCentrali, but only solar/photovoltaic replacements flagged as solar
    ''' thermal add GUIDs.
    ''' </summary>
    Protected Function CaricaSolariTermici(checkCT As Boolean, guidUI As String) As cl_CollezioneSolareTermico
        On Error Resume Next

        ' Prima devo capire quali centrali utilizzo.
        Dim guidCT As List(Of String) = Nothing

        If Me.ScenarioCollettivo IsNot Nothing Then
            guidCT = New List(Of String)
            For i As Integer = 0 To Me.ScenarioCollettivo.Sostituzioni.Count - 1
                If Me.ScenarioCollettivo.Sostituzioni(i).Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO AndAlso Me.ScenarioCollettivo.Sostituzioni(i).isSolareTermico Then
                    guidCT.Add(Me.ScenarioCollettivo.Sostituzioni(i).GUIDSolareTermico)
                End If
            Next
        End If

        If checkCT Then
            Return GetSolariTermiciUI(guidUI, guidCT)
        Else
            Return GetSolariTermici(guidCT)
        End If

    End Function

    Private Function GetSolariTermici(Optional GUIDSCENARIO As List(Of String) = Nothing) As cl_CollezioneSolareTermico
        Dim mysolari As cl_CollezioneSolareTermico

        If GUIDSCENARIO Is Nothing Then
            ' With no scenario list, the active solar systems are taken for the "STATODIFATTO"
            ' case.
            mysolari = ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
        Else
            mysolari = New cl_CollezioneSolareTermico()
            mysolari.AddRange(ClGlobal.edificio.SolariTermici.Where(Function(x) GUIDSCENARIO.Contains(x.GUID)))
        End If

        Return mysolari
    End Function

    Private Function GetSolariTermiciUI(GUIDUI As String, Optional GUIDSCENARIO As List(Of String) = Nothing) As cl_CollezioneSolareTermico
        Dim mySolari As New cl_CollezioneSolareTermico
        ' Filters with the current ZoneRiscaldate, as GetCentraliUI does.
        mySolari.AddRange(GetSolariTermici(GUIDSCENARIO).Where(Function(x) x.ServeUI(GUIDUI, ZoneRiscaldate)))
        Return mySolari
    End Function

    Protected Function CalcolaScambioTermico(dispersioni As clCollezioneDispersioni_11300, soloOggettoIntervento As Boolean) As Dictionary(Of String, List(Of Double?))

        On Error Resume Next

        ' If the calculation fails, the error is skipped and the function returns Nothing.
        Return ctrDISPERSIONI_Fabbisogno.CalcolaScambioTermicoPerStruttura(dispersioni, soloOggettoIntervento)

    End Function

    ''' <summary>
    ''' Default returns an empty string; derived panels override it to supply their own value.
    ''' </summary>
    Public Overridable Function GetImmagine() As String
        Return String.Empty
    End Function

    Protected Sub FotografaSchermo(nomeFile As String)
        ' Captures this control through its window handle, with the "gAIa" label, into nomeFile.
        TERMOLOG.Strumenti.Supporto.FotografaSchermo(Me.Handle, "gAIa", False, nomeFile)
    End Sub

    ''' <summary>
    ''' Default returns an empty string; derived panels override it to supply their text.
    ''' </summary>
    Public Overridable Function GetTesto() As String
        Return String.Empty
    End Function

    Protected Function PulisciTestoHtml(s As String) As String

        ' Tag removal is delegated to the shared string helper.
        Return ControlliStringhe.HTML_RimuoviTag(s)

    End Function

#End Region

End Class
End Namespace
