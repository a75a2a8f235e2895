' Drives the hourly dynamic energy calculation for a zone or room and shows its progress and
' results by wrapping an inner results control. Orario_Calcolo prepares the climate data, shows
' the pre-calculation dialog, computes the effective and reference envelopes and saves the ideal
' profiles. It then calls MotoreOrario_Evaluate, which runs the engine's evaluate on a worker
' thread. The engine's Inizio, SettaDatiZona, StepCalcolo, CalcolaImpianto and Finito events reach
' this control on that thread, and the UI updates are sent back through Invoke. The fields
' involucroOrario, MotoreOrario and threadCalcolo are shared by all these steps. The shared
' methods choose the climate data, check the schedules and build them for any engine instance.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.WORDEXCEL
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports System.IO
Imports System.Data.SqlServerCe


Partial Public Class ctrRisultati_MotoreOrario
    ''' <summary>
    ''' Orario_CalcoloIniziato is raised when a worker run starts. Orario_CalcoloTerminato is raised
    ''' by AggiornaNewLoad after the plant calculation, or by interrompiCalcolo when the run is
    ''' cancelled.
    ''' </summary>
    Public Event Orario_CalcoloTerminato(sender As Object, e As EventArgs)
    Public Event Orario_CalcoloIniziato(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Envelope computed by Orario_Calcolo before the worker starts. SettaDatiZona and
    ''' CalcolaImpiantoOraPerOra read it later on the worker thread, so it must be assigned before
    ''' evaluate begins.
    ''' </summary>
    Dim involucroOrario As clInvolucro_2017


    Public Property NoPrintOrExport As Boolean
        Get
            ' When the inner control is absent, the getter reports False and the setter discards
            ' the value.
            If Me.CtrMotoreOrario_Calcolo1 IsNot Nothing Then
                Return Me.CtrMotoreOrario_Calcolo1.NoPrintOrExport
            End If
            Return False
        End Get
        Set(value As Boolean)
            If Me.CtrMotoreOrario_Calcolo1 IsNot Nothing Then
                Me.CtrMotoreOrario_Calcolo1.NoPrintOrExport = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Forwards to the inner control with no null check. New_Load treats a non-empty value as a
    ''' zone already chosen.
    ''' </summary>
    Public Property UltimaZona() As String
        Get
            Return Me.CtrMotoreOrario_Calcolo1.UltimaZona
        End Get
        Set(ByVal value As String)
            Me.CtrMotoreOrario_Calcolo1.UltimaZona = value
        End Set
    End Property

    Public Property UltimaSonda() As String
        Get
            Return Me.CtrMotoreOrario_Calcolo1.UltimaSonda
        End Get
        Set(ByVal value As String)
            Me.CtrMotoreOrario_Calcolo1.UltimaSonda = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.InitForm()
    End Sub

    Private Sub InitForm()
        ' With On Error Resume Next, a missing inner control or chart skips only the failing
        ' statement. Engine events are ignored by the inner control from construction onward.
        On Error Resume Next
        Me.CtrMotoreOrario_Calcolo1.IgnoraEventiMotore = True
        If Not IsNothing(Me.CtrMotoreOrario_Calcolo1.Chart_comb1) Then Me.CtrMotoreOrario_Calcolo1.Chart_comb1.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_1.html")
        If Not IsNothing(Me.CtrMotoreOrario_Calcolo1.Chart_comb2) Then Me.CtrMotoreOrario_Calcolo1.Chart_comb2.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_2.html")
        If Not IsNothing(Me.CtrMotoreOrario_Calcolo1.Chart_comb3) Then Me.CtrMotoreOrario_Calcolo1.Chart_comb3.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_CALIBRAZIONE_3.html")
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        ' Binds the shared engine and computes daily means, annual values and statistics before
        ' the inner control loads, so the load reads figures that are already derived. Any failing
        ' step is skipped and the later ones still run.
        CtrMotoreOrario_Calcolo1.MotoreOrario = ClGlobal.getMotoreH
        CtrMotoreOrario_Calcolo1.MotoreOrario.MedieGiornaliere()
        CtrMotoreOrario_Calcolo1.MotoreOrario.ValoriAnnuali()
        CtrMotoreOrario_Calcolo1.MotoreOrario.Stat()
        ' Ready stays False during the load and becomes True only when a zone was already
        ' selected, just before the charts are redrawn.
        Me.CtrMotoreOrario_Calcolo1.Ready = False
        Me.CtrMotoreOrario_Calcolo1.New_Load()
        Me.CtrMotoreOrario_Calcolo1.CalibrazioneModello_Visibile = ClGlobal.prog.IsDinamicoOrario AndAlso ClGlobal.prog.isDinamico
        If Me.UltimaZona <> "" Then Me.CtrMotoreOrario_Calcolo1.Ready = True
        Me.CtrMotoreOrario_Calcolo1.RefreshGrafici()
    End Sub

    ''' <summary>
    ''' Refresh run after each finished calculation, called from AggiornaNewLoad. The calibration
    ''' section is visible only when the project is both hourly dynamic and dynamic.
    ''' </summary>
    Public Sub new_load2()
        On Error Resume Next
        If Not IsNothing(Me.CtrMotoreOrario_Calcolo1.ctrFirma1) Then Me.CtrMotoreOrario_Calcolo1.ctrFirma1.sistemaControlli()
        Me.CtrMotoreOrario_Calcolo1.CalibrazioneModello_Visibile = ClGlobal.prog.IsDinamicoOrario AndAlso ClGlobal.prog.isDinamico
        Me.CtrMotoreOrario_Calcolo1.AggiornaNewLoad2()
    End Sub


    Public Function hasStampa() As Boolean
        Return Me.CtrMotoreOrario_Calcolo1.HasStampa
    End Function

    Public Function hasEsporta() As Boolean
        Return Me.CtrMotoreOrario_Calcolo1.HasEsporta
    End Function

    Public Sub Stampa()
        Me.CtrMotoreOrario_Calcolo1.Stampa()
    End Sub

    Public Sub Esporta()
        Me.CtrMotoreOrario_Calcolo1.Esporta()
    End Sub

#Region "Calcolo Orario e checkSchedule"
    ''' <summary>
    ''' Worker thread that runs MotoreOrario.evaluate. interrompiCalcolo aborts it.
    ''' </summary>
    Private WithEvents threadCalcolo As Threading.Thread
    ''' <summary>
    ''' Filled lazily from ClGlobal.getMotoreH by Orario_Calcolo and Relazione when still Nothing.
    ''' </summary>
    Public WithEvents MotoreOrario As clEN_ISO_DIS_52016

    ''' <summary>
    ''' Returns False only when the pre-calculation dialog closes with a result other than OK. True
    ''' means the worker run was started, not that it finished, because completion arrives later
    ''' through MotoreOrario_Finito.
    ''' </summary>
    Public Function Orario_Calcolo() As Boolean
        On Error Resume Next

        If Me.MotoreOrario Is Nothing Then Me.MotoreOrario = ClGlobal.getMotoreH

        ' usaTempAria is forced on for window replacement only while SettatoAshrae is still False.
        ' The next line sets that flag, so later runs keep whatever value is already there.
        If ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_infissi AndAlso Not Me.MotoreOrario.SettatoAshrae Then
            Me.MotoreOrario.usaTempAria = True
        End If
        Me.MotoreOrario.SettatoAshrae = True

        ' Runs without a prompt. Both normalisation and forced tailored climate follow isDinamico,
        ' so a dynamic project gets the tailored climate when one exists.
        Climate_ImportaDatiTERMOLOG(Me.MotoreOrario, True, ClGlobal.prog.isDinamico, ClGlobal.prog.isDinamico)

        'faccio la finestra di dialogo e calcolo involucro
        Dim frmP As New frmMotoreOrario_PreCalcolo
        frmP.MotoreOrario = ClGlobal.getMotoreH
        ' The municipality's coordinates and time zone are written on the engine before the dialog
        ' opens, so the dialog shows them.
        frmP.MotoreOrario.latitudine = ClGlobal.prog.istanzaComune.Latitudine_sessagesimale
        frmP.MotoreOrario.Longitudine = ClGlobal.prog.istanzaComune.Longitudine_sessagesimale
        frmP.MotoreOrario.TimeZone = ClGlobal.prog.istanzaComune.TimeZone
        If frmP.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return False

        'calcolo l'involucro  (prima il nominale che in effetti confluisce in quello orario che viene successivamente aggiornato)
        Me.involucroOrario = CType(CalcolaInvolucro_Legge90(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, Me.ProgressBar1, Me.lblStato), clInvolucro_2017)
        ' For a building flagged as having no ventilation plant, the reference envelope is a copy
        ' of the effective one. Otherwise it is computed separately.
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            Call CopiaInvolucro_EffettivoRiferimento(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        Else
            Call CalcolaInvolucro_Legge90(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, Me.ProgressBar1, Me.lblStato)
        End If

        'salva profili ideali
        SalvaProfiliIdeali(Me.involucroOrario)

        ' When normalising, the climate is reimported from the municipality and replaces the one
        ' chosen above. This must happen before setupSchedule so the schedule vectors follow the
        ' final climate.
        If ClGlobal.prog.normalizzaDiagnosiDinamica Then
            'modifico con i clima opportuno
            Me.MotoreOrario.ImportaDatiClimatici(ClGlobal.prog.istanzaComune, True)
        End If

        'prepara la vettorializzazione dello schedul
        Me.MotoreOrario.setupSchedule()

        'calcolo
        Call Me.MotoreOrario_Evaluate()

        'ok
        Return True
    End Function


#Region "SchedulingOrario e Pulizie Risultati precedenti"
    ''' <summary>
    ''' Loads the tailored climate file only if it exists. Otherwise m is left untouched, and the
    ''' caller then falls back to the plain climate.
    ''' </summary>
    Public Shared Sub Climate_CaricaDatiCalcolo(ByRef m As clEN_ISO_DIS_52016)
        On Error Resume Next
        Dim nomeFile As String = ClGlobal.File_ClimaTailoredMotoreH
        If File.Exists(nomeFile) Then
            m.CaricaClima(nomeFile)
        End If
    End Sub

    ''' <summary>
    ''' Sets the climate used by motoreOrario from the global engine. Tailored data is chosen only
    ''' when both normalizza and tailoredperforza are True. With normalizza=True and
    ''' tailoredperforza=False, usaTailored becomes False and the standard branch runs. With
    ''' normalizza=False, the standard branch runs whatever the other flag is. Each branch clones an
    ''' array, so the target gets its own array instance.
    ''' </summary>
    Public Shared Sub Climate_ImportaDatiTERMOLOG(ByRef motoreOrario As clEN_ISO_DIS_52016, noQuestion As Boolean, normalizza As Boolean, Optional tailoredperforza As Boolean = False)
        On Error Resume Next
        If motoreOrario Is Nothing Then motoreOrario = ClGlobal.getMotoreH

        ' When noQuestion is False and the user answers No, the method exits before anything is
        ' changed.
        If Not noQuestion AndAlso MsgBox(My.Resources.I_dati_precedenti_saranno_sovr, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        Dim motoreH As clEN_ISO_DIS_52016 = ClGlobal.getMotoreH
        Dim messaggio As String

        ' The global engine's climate is loaded first from its file, or else imported from the
        ' municipality.
        If motoreH.climate Is Nothing Then
            Dim fileClima As String = ClGlobal.File_ClimaMotoreH
            If File.Exists(fileClima) Then
                motoreH.CaricaClima(fileClima)
            Else
                motoreH.ImportaDatiClimatici(ClGlobal.prog.istanzaComune, True)
            End If
        End If

        ' If no climate can be obtained, the target's climate is cleared. setupSchedule and
        ' checkData still run on the empty value.
        If motoreH.climate Is Nothing Then
            motoreOrario.climate = Nothing
        Else
            Dim usaTailored As Boolean = True
            If Not tailoredperforza Then usaTailored = Not normalizza

            ' climateStandard is assigned only while empty, so the first climate seen stays the
            ' standard reference across later calls.
            If motoreOrario.climateStandard Is Nothing Then motoreOrario.climateStandard = motoreH.climate

            If normalizza AndAlso usaTailored Then
                Climate_CaricaDatiCalcolo(motoreH)
                If motoreH.climateTailored IsNot Nothing Then
                    motoreOrario.climate = CType(motoreH.climateTailored.Clone(), clEN_ISO_DIS_52016_Climate())
                Else
                    motoreOrario.climate = CType(motoreH.climate.Clone(), clEN_ISO_DIS_52016_Climate())
                End If
            Else
                If motoreH.climateStandard IsNot Nothing Then
                    motoreOrario.climate = CType(motoreH.climateStandard.Clone(), clEN_ISO_DIS_52016_Climate())
                Else
                    motoreOrario.climate = CType(motoreH.climate.Clone(), clEN_ISO_DIS_52016_Climate())
                End If
            End If

            ' Final fallback when the chosen source produced nothing.
            If motoreOrario.climate Is Nothing Then motoreOrario.climate = CType(motoreH.climate.Clone(), clEN_ISO_DIS_52016_Climate())
        End If

        motoreOrario.setupSchedule()

        messaggio = String.Empty
        ' checkData fills messaggio. A failure is only reported and the imported climate is kept.
        If Not clEN_ISO_DIS_52016_Climate.checkData(motoreOrario.climate, messaggio) Then
            MsgBox(messaggio, MsgBoxStyle.Exclamation, My.Resources.Errore)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when at least one schedule left by the zone/room filter has a calculation item
    ''' of the three listed types whose largest presence value is not zero. The filter is the same
    ''' as in CostruisciSchedule.
    ''' </summary>
    Public Shared Function checkSchedule(ByRef MotoreOrario As clEN_ISO_DIS_52016, SchedTot As clSchedulings) As Boolean
        On Error Resume Next
        ' An explicitly passed collection turns off room-level schedules (see the assignment after
        ' the search).
        Dim schedulingPassato As Boolean = Not IsNothing(SchedTot)
        If SchedTot Is Nothing Then SchedTot = ClGlobal.getScheduling

        Dim schedFiltrato As clSchedulings = CType(SchedTot.Clone, clSchedulings)
        schedFiltrato.Clear()

        Dim scheduleLocale As Boolean = False
        Dim superficieZona As Double = 0
        Dim valore As Double
        Dim trovato As Boolean, trovatoLocale As Boolean
        Dim idZ As Integer, idL As Integer

        ' Searches zones from 1 to gb_numZone and room indexes from 1 for the engine's room GUID.
        ' It reads that room's own-schedule flag and its zone's useful area.
        If MotoreOrario.LastGUIDLocale <> "" Then
            trovatoLocale = False
            For idZ = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                For idL = 1 To ClGlobal.prog.IstanzaProprieta.gb_Zone(idZ).Locali_GUID.Count - 1
                    If ClGlobal.prog.IstanzaProprieta.gb_Zone(idZ).Locali_GUID(idL) = MotoreOrario.LastGUIDLocale Then
                        scheduleLocale = ClGlobal.prog.IstanzaProprieta.gb_Zone(idZ).Locali_ScheduleLocale(idL)
                        superficieZona = ClGlobal.prog.IstanzaProprieta.gb_Zone(idZ).SUtile
                        trovatoLocale = True
                        Exit For
                    End If
                Next
                If trovatoLocale Then Exit For
            Next
        End If

        If schedulingPassato Then scheduleLocale = False

        Dim i As Integer
        ' Filter: unused entries and entries tied to a diagnosis are skipped. With a room that has
        ' its own schedule, only that room's entries are kept. Otherwise, zone entries with no
        ' room GUID are kept. In VB a Nothing string equals "", so a null room GUID also passes.
        For i = 0 To SchedTot.Count - 1
            If Not SchedTot(i).Usato Then Continue For
            If MotoreOrario.LastGUIDLocale <> "" Then
                If scheduleLocale Then
                    If SchedTot(i).GUIDLOCALE = MotoreOrario.LastGUIDLocale And SchedTot(i).GUIDDIAGNOSI = "" Then
                        schedFiltrato.Add(SchedTot(i))
                    End If
                Else
                    If SchedTot(i).GUIDZONA = MotoreOrario.GUIDZona And (IsNothing(SchedTot(i).GUIDLOCALE) OrElse SchedTot(i).GUIDLOCALE = "") And SchedTot(i).GUIDDIAGNOSI = "" Then
                        schedFiltrato.Add(SchedTot(i))
                    End If
                End If
            Else
                If SchedTot(i).GUIDZONA = MotoreOrario.GUIDZona And SchedTot(i).GUIDLOCALE = "" And SchedTot(i).GUIDDIAGNOSI = "" Then
                    schedFiltrato.Add(SchedTot(i))
                End If
            End If
        Next

        trovato = False
        For r As Integer = 0 To schedFiltrato.Count - 1
            For t As Integer = 0 To schedFiltrato(r).ListaCalcolo.Count - 1
                ' Reset for each item, so an item of another type, or one whose Max raises an
                ' error skipped by On Error Resume Next, counts as zero.
                valore = 0
                Select Case schedFiltrato(r).ListaCalcolo(t).Tipo
                    Case CType(7, clSchedulingCalcolo.E_TIPO_CALCOLO)
                        valore = schedFiltrato(r).ListaCalcolo(t).Presenze.Max(Function(p) p.Valore)
                    Case CType(2, clSchedulingCalcolo.E_TIPO_CALCOLO)
                        valore = schedFiltrato(r).ListaCalcolo(t).Presenze.Max(Function(p) p.Valore)
                    Case CType(6, clSchedulingCalcolo.E_TIPO_CALCOLO)
                        valore = schedFiltrato(r).ListaCalcolo(t).Presenze.Max(Function(p) p.Valore)
                End Select
                If valore <> 0 Then
                    trovato = True
                    Exit For
                End If
            Next
            If trovato Then Exit For
        Next

        Return trovato
    End Function

    ''' <summary>
    ''' Builds MotoreOrario.schedule with one entry per hour of HoursCount. Calendar fields are
    ''' copied from the climate array, so climate must hold at least that many hours. The per-area
    ''' values come from the filtered schedules.
    ''' </summary>
    Public Shared Sub CostruisciSchedule(ByRef MotoreOrario As clEN_ISO_DIS_52016, Optional SchedTot As clSchedulings = Nothing)
        On Error Resume Next
        Dim schedulingPassato As Boolean = Not IsNothing(SchedTot)
        If SchedTot Is Nothing Then SchedTot = ClGlobal.getScheduling

        Dim schedFiltrato As clSchedulings = CType(SchedTot.Clone, clSchedulings)
        schedFiltrato.Clear()

        Dim scheduleLocale As Boolean = False
        Dim superficieZona As Double = 0
        Dim data As DateTime
        Dim numOre As Integer, oreGiorno As Integer, idOra As Integer, giornoSettimana As Integer, ora As Integer
        Dim setPointH As Double, setPointC As Double, ventilazione As Double, apportiInterni As Double, umidita As Double, tempAriaImmessa As Double
        Dim flagA As Boolean, flagB As Boolean, flagC As Boolean, occupazione As Boolean, flagD As Boolean, flagE As Boolean
        Dim superficie As Double
        Dim valoriOk As Boolean, trovatoLocale As Boolean
        Dim idZ As Integer, idL As Integer

        If MotoreOrario.LastGUIDLocale <> "" Then
            trovatoLocale = False
            For idZ = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                For idL = 1 To ClGlobal.prog.IstanzaProprieta.gb_Zone(idZ).Locali_GUID.Count - 1
                    If ClGlobal.prog.IstanzaProprieta.gb_Zone(idZ).Locali_GUID(idL) = MotoreOrario.LastGUIDLocale Then
                        scheduleLocale = ClGlobal.prog.IstanzaProprieta.gb_Zone(idZ).Locali_ScheduleLocale(idL)
                        superficieZona = ClGlobal.prog.IstanzaProprieta.gb_Zone(idZ).SUtile
                        trovatoLocale = True
                        Exit For
                    End If
                Next
                If trovatoLocale Then Exit For
            Next
        End If

        If schedulingPassato Then scheduleLocale = False

        Dim i As Integer
        For i = 0 To SchedTot.Count - 1
            If Not SchedTot(i).Usato Then Continue For
            If MotoreOrario.LastGUIDLocale <> "" Then
                If scheduleLocale Then
                    If SchedTot(i).GUIDLOCALE = MotoreOrario.LastGUIDLocale And SchedTot(i).GUIDDIAGNOSI = "" Then
                        schedFiltrato.Add(SchedTot(i))
                    End If
                Else
                    If SchedTot(i).GUIDZONA = MotoreOrario.GUIDZona And (IsNothing(SchedTot(i).GUIDLOCALE) OrElse SchedTot(i).GUIDLOCALE = "") And SchedTot(i).GUIDDIAGNOSI = "" Then
                        schedFiltrato.Add(SchedTot(i))
                    End If
                End If
            Else
                If SchedTot(i).GUIDZONA = MotoreOrario.GUIDZona And SchedTot(i).GUIDLOCALE = "" And SchedTot(i).GUIDDIAGNOSI = "" Then
                    schedFiltrato.Add(SchedTot(i))
                End If
            End If
        Next

        ' Truncates the start to midnight. Loop hour 0 is then the first day's midnight, and data
        ' advances one hour per step in step with idH.
        data = DateTime.Parse(MotoreOrario.DataStart.ToString("dd/MM/yyyy"))
        numOre = MotoreOrario.HoursCount
        MotoreOrario.schedule = New clEN_ISO_DIS_52016_Schedule(numOre - 1) {}
        oreGiorno = 24
        idOra = 0

        superficie = MotoreOrario.general.A_use
        ' Normalisation area: the engine's use area, or the zone's useful area when a room without
        ' its own schedule is being calculated.
        If MotoreOrario.LastGUIDLocale <> "" AndAlso Not scheduleLocale Then superficie = superficieZona

        ' The engine's free-floating values are copied into the filtered collection before the
        ' loop, so case 1 below reads them back from it.
        schedFiltrato.FreeFloatingVent = MotoreOrario.general.FreeFloatingVent
        schedFiltrato.FreeFloatingIGains = MotoreOrario.general.FreeFloatingIGains
        schedFiltrato.FreeFloatingMoisture = MotoreOrario.general.FreeFloatingMoisture

        ' A zero area becomes 1, so the divisions below cannot divide by zero and the raw values
        ' are used as they are.
        If superficie = 0 Then superficie = 1

        data = DateTime.Parse(MotoreOrario.DataStart.ToString("dd/MM/yyyy"))
        For idH As Integer = 0 To numOre - 1
            MotoreOrario.schedule(idH) = New clEN_ISO_DIS_52016_Schedule
            MotoreOrario.schedule(idH).hour = MotoreOrario.climate(idH).hour
            MotoreOrario.schedule(idH).day = MotoreOrario.climate(idH).day
            MotoreOrario.schedule(idH).month = MotoreOrario.climate(idH).month
            MotoreOrario.schedule(idH).year = MotoreOrario.climate(idH).year
            MotoreOrario.schedule(idH).week = MotoreOrario.climate(idH).week

            ' DayOfWeek counts Sunday as 0. The schedule expects Monday=1 through Sunday=7.
            Select Case data.DayOfWeek
                Case DayOfWeek.Monday
                    giornoSettimana = 1
                Case DayOfWeek.Tuesday
                    giornoSettimana = 2
                Case DayOfWeek.Wednesday
                    giornoSettimana = 3
                Case DayOfWeek.Thursday
                    giornoSettimana = 4
                Case DayOfWeek.Friday
                    giornoSettimana = 5
                Case DayOfWeek.Saturday
                    giornoSettimana = 6
                Case DayOfWeek.Sunday
                    giornoSettimana = 7
            End Select

            ora = MotoreOrario.climate(idH).hour
            ' Valori reports whether values were found for this date, weekday and hour, and fills
            ' the ByRef outputs.
            valoriOk = schedFiltrato.Valori(data, giornoSettimana, ora, setPointH, setPointC, ventilazione, apportiInterni, umidita, tempAriaImmessa, flagA, flagB, flagC, occupazione, flagD, flagE)

            ' Calculation type 0 replaces only the set points with the collection's free-floating
            ' ones. Type 1 also replaces ventilation, gains, moisture and inlet temperature. Types
            ' 2 and 3 keep the scheduled values.
            Select Case MotoreOrario.TipoDiCalcolo
                Case CType(0, clEN_ISO_DIS_52016.E_CALCOLO_ORARIO)
                    setPointH = schedFiltrato.FreeFloatingTetaH
                    setPointC = schedFiltrato.FreeFloatingTetaC
                Case CType(1, clEN_ISO_DIS_52016.E_CALCOLO_ORARIO)
                    setPointH = MotoreOrario.general.FreeFloatingTetaH
                    setPointC = MotoreOrario.general.FreeFloatingTetaC
                    ventilazione = schedFiltrato.FreeFloatingVent
                    apportiInterni = schedFiltrato.FreeFloatingIGains
                    umidita = schedFiltrato.FreeFloatingMoisture
                    tempAriaImmessa = schedFiltrato.FreeFloatingInletAirTemp
                Case CType(2, clEN_ISO_DIS_52016.E_CALCOLO_ORARIO)
                Case CType(3, clEN_ISO_DIS_52016.E_CALCOLO_ORARIO)
            End Select

            ' idOra always equals idH. Example with area 100: a ventilation value of 360 becomes
            ' 360/100/3600 = 0.001, and gains of 500 become 5 per unit area.
            MotoreOrario.schedule(idOra).OK = valoriOk
            MotoreOrario.schedule(idOra).vent = ventilazione / superficie / 3600
            MotoreOrario.schedule(idOra).Moisture = umidita / superficie
            MotoreOrario.schedule(idOra).internalGain = apportiInterni / superficie
            MotoreOrario.schedule(idOra).setPointH = setPointH
            MotoreOrario.schedule(idOra).setPointC = setPointC
            MotoreOrario.schedule(idOra).InletAirTemp = tempAriaImmessa
            MotoreOrario.schedule(idOra).occupancy = occupazione

            data = DateAdd(DateInterval.Hour, 1, data)
            idOra += 1
        Next
    End Sub
#End Region



#End Region


    ' ''La procedura originale di calcolo MotoreOrario_Evaluate (non va in thread UI)
    Private Sub MotoreOrario_Evaluate()
        ' The handlers added here are removed by MotoreOrario_Finito or interrompiCalcolo, so a
        ' later run does not get each event twice.
        On Error Resume Next
        'setto gli eventi
        RaiseEvent Orario_CalcoloIniziato(Me, New EventArgs)

        AddHandler Me.MotoreOrario.Inizio, AddressOf Me.MotoreOrario_Inizio
        AddHandler Me.MotoreOrario.StepCalcolo, AddressOf Me.MotoreOrario_StepCalcolo
        AddHandler Me.MotoreOrario.SettaDatiZona, AddressOf Me.MotoreOrario_SettaDatiZona
        AddHandler Me.MotoreOrario.CalcolaImpianto, AddressOf Me.MotoreOrario_CalcolaImpiantoOraPerOra
        AddHandler Me.MotoreOrario.Finito, AddressOf Me.MotoreOrario_Finito

        ' The previous run's hourly folder is deleted recursively. It is recreated only when the
        ' plant is calculated hour by hour.
        If System.IO.Directory.Exists(Programma.Folder_Temp_ORARIO(ClGlobal.folderTemp)) Then
            System.IO.Directory.Delete(Programma.Folder_Temp_ORARIO(ClGlobal.folderTemp), True)
        End If


        If Me.MotoreOrario.CalcolaImpiantoOraPerOra Then
            If Not System.IO.Directory.Exists(Programma.Folder_Temp_ORARIO(ClGlobal.folderTemp)) Then
                System.IO.Directory.CreateDirectory(Programma.Folder_Temp_ORARIO(ClGlobal.folderTemp))
            End If
        End If
        ' The panel is shown and DoEvents lets it paint before the worker starts. From then on,
        ' the engine events come on the worker thread.
        Me.PanelCalcolo.Dock = DockStyle.Fill
        Me.PanelCalcolo.Visible = True
        Me.PanelCalcolo.BringToFront()
        Application.DoEvents()
        Me.threadCalcolo = New Threading.Thread(AddressOf Me.MotoreOrario.evaluate)
        Me.threadCalcolo.Start()

    End Sub

    ''' <summary>
    ''' For each zone with automatic calculation, sums the ventilation flow of the selected service
    ''' type over the direct and indirect flows of each room in the matching envelope zone. It
    ''' stores the flow and internal gains, absolute and per unit, back to the database. Zones
    ''' absent from the envelope are left unchanged. Errors are logged, and the connection is closed
    ''' in every case.
    ''' </summary>
    Public Shared Sub SalvaProfiliIdeali(involucroOrario As clInvolucro_2017)
        If involucroOrario Is Nothing Then Exit Sub

        Dim cn As SqlCeConnection = Nothing
        Try
            clHelperDBSqlCE.ApriConnessione(cn, ClGlobal.File_DB, True)
            Dim zone As New clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
            zone.RetrieveFromDB(cn, CType(3, clCollezione_ZoneRiscaldate.E_FILTRO), ClGlobal.edificio, "", False, False, False)

            For Each zona As clZonaRiscaldata_11300 In zone.Where(Function(x) x.inEN_ISO_DIS_52016.CalcoloAutomatico)
                Dim zonaInv As clZonaRiscaldata_11300 = involucroOrario.ZoneRiscaldate_INV.Find(zona.Id)
                If zonaInv IsNot Nothing Then
                    Dim portata As Double = 0
                    For Each locale As clLocale_11300 In zonaInv.collLocali
                        For Each servizio As clLocale_Ventilazione_Servizio In locale.collVentilazione_Servizi.Where(Function(x) x.QualeServizio = CType(0, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione))
                            If servizio.boolHoPortataDiretta Then portata += servizio.PortataDiretta.outVENT.qvekmn_effettivo_bve1
                            If servizio.boolHoPortateIndirette Then
                                For Each indiretta As clLocale_Ventilazione_PortataIndiretta In servizio.collPortateIndirette
                                    portata += indiretta.outVENT.qvekmn_effettivo_bve1
                                Next
                            End If
                        Next
                    Next
                    ' Example: summed flows of 0.05 become 180. Dividing by a zero VolumeNetto or
                    ' SupUtile gives Infinity or NaN in Double arithmetic and raises no exception.
                    portata *= 3600
                    zona.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = portata
                    zona.inEN_ISO_DIS_52016.FreeFloatingVent_vol = portata / zona.VolumeNetto
                    zona.inEN_ISO_DIS_52016.FreeFloatingIGains_w = zonaInv.outINV.QInt_2013
                    zona.inEN_ISO_DIS_52016.FreeFloatingIGains_wm2 = zonaInv.outINV.QInt_2013 / zona.SupUtile
                    zona.writeOnDB(cn, ClGlobal.File_DB)
                End If
            Next
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            clHelperDBSqlCE.ChiudiDB(cn)
        End Try
        cn = Nothing
    End Sub


    ''' <summary>
    ''' Delegates used with Invoke to run the progress and completion updates on the UI thread.
    ''' </summary>
    Public Delegate Sub setProgressBarcallBack(valore As Integer)
    Public Delegate Sub setNewLoadCallBack(valore As Integer)
    Public Delegate Sub resetProgressBarcallBack(titolo As String)
    Public Delegate Sub setProgressBarcallBackExt(tempoDiCalcolo As Single, lunghezzaCalcolo As Int64)

    ''' <summary>
    ''' max is not used. The relaxed delegate drops stepattuale, and the parameterless
    ''' AggiornaProgress reads time and length from the engine. Invoke is synchronous, so the worker
    ''' waits for the redraw.
    ''' </summary>
    Private Sub MotoreOrario_StepCalcolo(max As Integer, stepattuale As Integer)

        If Me.ProgressBar1.InvokeRequired Then
            Dim d As New setProgressBarcallBack(AddressOf AggiornaProgress)
            Me.Invoke(d, New Object() {stepattuale})
        Else
            Call AggiornaProgress()
        End If

    End Sub

    ''' <summary>
    ''' Passes elapsed time and length directly instead of reading them from the engine.
    ''' </summary>
    Private Sub MotoreOrario_StepCalcolo_ext(max As Integer, stepattuale As Integer, tempoDiCalcolo As Single, lunghezzaCalcolo As Int64)
        If Me.ProgressBar1.InvokeRequired Then
            Dim d As New setProgressBarcallBackExt(AddressOf AggiornaProgress)
            Me.Invoke(d, New Object() {tempoDiCalcolo, lunghezzaCalcolo})
        Else
            Call AggiornaProgress(tempoDiCalcolo, lunghezzaCalcolo)
        End If
    End Sub

    ''' <summary>
    ''' Completion work runs synchronously on the UI thread, and the handlers are detached only
    ''' afterwards, including this one.
    ''' </summary>
    Private Sub MotoreOrario_Finito()
        If Me.InvokeRequired Then
            Dim d As New setNewLoadCallBack(AddressOf AggiornaNewLoad)
            Me.Invoke(d, 0)
        Else
            Call AggiornaNewLoad()
        End If

        'elimino gli eventi
        RemoveHandler Me.MotoreOrario.Inizio, AddressOf Me.MotoreOrario_Inizio
        RemoveHandler Me.MotoreOrario.StepCalcolo, AddressOf Me.MotoreOrario_StepCalcolo
        RemoveHandler Me.MotoreOrario.SettaDatiZona, AddressOf Me.MotoreOrario_SettaDatiZona
        RemoveHandler Me.MotoreOrario.CalcolaImpianto, AddressOf Me.MotoreOrario_CalcolaImpiantoOraPerOra
        RemoveHandler Me.MotoreOrario.Finito, AddressOf Me.MotoreOrario_Finito
    End Sub

    Private Sub MotoreOrario_Inizio(idZona As Integer)
        On Error Resume Next
        ' If the unit lookup fails, On Error Resume Next leaves titolo as Nothing, and the label
        ' then shows only the prefix.
        Dim titolo As String = ClGlobal.edificio.UnitàImmobiliari.Find(ClGlobal.prog.IstanzaProprieta.Zone(idZona).GUIDUI_ZR).Nome & " - " & ClGlobal.prog.IstanzaProprieta.Zone(idZona).Nome

        If Me.ProgressBar1.InvokeRequired Then
            Dim d As New resetProgressBarcallBack(AddressOf ResetProgress)
            Me.Invoke(d, titolo)
        Else
            Call ResetProgress(titolo)
        End If
    End Sub

    ''' <summary>
    ''' Called by the engine for each zone or room. General data and structures are imported into
    ''' motore first, and the schedule is built last from what they set. skipCalcolo is always left
    ''' False.
    ''' </summary>
    Private Sub MotoreOrario_SettaDatiZona(ByRef motore As clEN_ISO_DIS_52016, ByRef skipCalcolo As Boolean, idZona As Integer, GUIDLocale As String)
        On Error Resume Next
        skipCalcolo = False

        'importo dati generali TERMOLOG
        frmMotoreOrario_PreCalcolo.ImportaDatiGeneraliTERMOLOG(motore, idZona, Nothing, GUIDLocale)

        'importo involucro TERMOLOG
        frmMotoreOrario_PreCalcolo.ImportaStruttureTERMOLOG(motore, idZona, Me.involucroOrario, GUIDLocale)

        'costruisco schedulazione dai dati termolog
        CostruisciSchedule(motore)

        'ok
    End Sub

    Private Sub ResetProgress(titolo As String)
        Me.lblStato.Text = My.Resources.Calcolo_in_corso & titolo

        Me.lblTitolo.Visible = False
        ' The bar runs to LunghezzaCalcolo in steps of 100.
        Me.ProgressBar1.Maximum = CInt(Me.MotoreOrario.LunghezzaCalcolo)
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Step = 100
        Me.ProgressBar1.Refresh()
    End Sub

    Private Sub AggiornaProgress()
        ' Engine seconds are turned into ticks, so 90.5 s shows as 00:01:30. Over one day, the
        ' default TimeSpan format with days is used. A zero or negative time leaves the label
        ' unchanged.
        Dim tempo As TimeSpan = New TimeSpan(CLng(Me.MotoreOrario.TempoDiCalcolo * TimeSpan.TicksPerSecond))
        If tempo.TotalSeconds > 0 Then
            If tempo.TotalDays > 1 Then
                Me.lblStato.Text = String.Format(My.Resources.tempo_previsto, tempo.ToString)
            Else
                Me.lblStato.Text = String.Format(My.Resources.tempo_previsto, tempo.ToString("hh\:mm\:ss"))
            End If
        End If


        ' Maximum is resynchronised if the engine's length changed. PerformStep stops at Maximum.
        If Not Me.ProgressBar1.Maximum = Me.MotoreOrario.LunghezzaCalcolo Then Me.ProgressBar1.Maximum = CInt(Me.MotoreOrario.LunghezzaCalcolo)
        Me.ProgressBar1.PerformStep()
        Me.ProgressBar1.Refresh()

    End Sub

    Private Sub AggiornaProgress(tempoDiCalcolo As Single, lunghezzaCalcolo As Int64)
        ' Same as the parameterless overload, but uses the values passed in instead of the
        ' engine's fields.
        Dim tempo As TimeSpan = New TimeSpan(CLng(tempoDiCalcolo * TimeSpan.TicksPerSecond))
        If tempo.TotalSeconds > 0 Then
            If tempo.TotalDays > 1 Then
                Me.lblStato.Text = String.Format(My.Resources.tempo_previsto, tempo.ToString)
            Else
                Me.lblStato.Text = String.Format(My.Resources.tempo_previsto, tempo.ToString("hh\:mm\:ss"))
            End If
        End If


        If Not Me.ProgressBar1.Maximum = lunghezzaCalcolo Then Me.ProgressBar1.Maximum = CInt(lunghezzaCalcolo)
        Me.ProgressBar1.PerformStep()
        Me.ProgressBar1.Refresh()
    End Sub

    Private Sub AggiornaNewLoad()
        On Error Resume Next
        ' Order matters: the plant is calculated first, then the inner control refreshes with its
        ' results, then the panel hides.
        Call MotoreOrario_CalcolaImpianto()
        Call new_load2()
        Me.PanelCalcolo.Visible = False
        ' For whole-building runs, the inner control is moved to the zone and room that were just
        ' calculated.
        If Me.MotoreOrario.CosaCalcolo = clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.Edificio Then
            'faccio uscire la zona l'impianto è stato calcolato
            Me.CtrMotoreOrario_Calcolo1.settaZonaLocaleAppenaCalcolato(ClGlobal.prog.IstanzaProprieta.GetGUIDZona(Me.MotoreOrario.LastZona), Me.MotoreOrario.LastGUIDLocale)
        End If
        RaiseEvent Orario_CalcoloTerminato(Me, New EventArgs)
    End Sub

#Region "MotoreOrario_CalcolaImpianto"
    Private Sub MotoreOrario_CalcolaImpianto()
        On Error Resume Next
        ' With hourly plant calculation, the per-hour results are combined. Otherwise the Legge90
        ' hourly calculation runs once on the finished engine output.
        If Me.MotoreOrario.CalcolaImpiantoOraPerOra Then
            Call CalcolaImpianto_Orario(Me.MotoreOrario, Nothing, Nothing, Nothing)
        Else
            Call Calcola_Legge90_Orario(Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub MotoreOrario_CalcolaImpiantoOraPerOra(ByRef motore As clEN_ISO_DIS_52016, TimeStep As Integer, PrimoTimeStep As Integer)
        On Error Resume Next
        Dim j As Integer

        'correggo giorni dei vari mesi
        For j = 0 To 11
            ' Only the month of the current time step gets 1/24 of a day (one hour); the other
            ' months get 0. The totals are added to on every call and never reset here, so 48
            ' steps raise each total by 2 days.
            If Me.MotoreOrario.output_t(TimeStep).month = j + 1 Then
                ClGlobal.prog.ggMeseRaffrescamento(j) = 1 / 24
                ClGlobal.prog.ggMeseRiscaldamento(j) = ClGlobal.prog.ggMeseRaffrescamento(j)
            Else
                ClGlobal.prog.ggMeseRaffrescamento(j) = 0
                ClGlobal.prog.ggMeseRiscaldamento(j) = 0
            End If
            ClGlobal.prog.ggTotaliRaffrescamento += ClGlobal.prog.ggMeseRaffrescamento(j)
            ClGlobal.prog.ggTotaliRiscaldamento += ClGlobal.prog.ggMeseRiscaldamento(j)
        Next


        ' Evaluates this time step with the envelope computed before the run.
        Call Calcola_Legge90_OrarioOra(motore, TimeStep, PrimoTimeStep, Me.involucroOrario, Nothing, Me.ProgressBar1, Nothing)

        ' With full logging, each step's Risultati folder is renamed with the zone GUID and a
        ' four-digit step, e.g. step 37 gives the suffix _0037, so the next step does not
        ' overwrite it.
        If Me.MotoreOrario.LogCompleto Then
            Dim nomeFolder As String, ext As String
            nomeFolder = System.IO.Path.Combine(ClGlobal.folderTemp, "Risultati")
            ext = String.Format("_{0}_{1}", motore.GUIDZona, TimeStep.ToString("0000"))
            If System.IO.Directory.Exists(nomeFolder) Then
                System.IO.Directory.Move(nomeFolder, nomeFolder + ext)
            End If
        End If

    End Sub

#End Region

#Region "Risultati"
    Public Sub Risultati()
        On Error Resume Next
        Dim risul As New frmMotoreOrario_Risultati
        risul.Text = "Risultati: " & Me.CtrMotoreOrario_Calcolo1.cmbZone.Text
        risul.MotoreOrario = Me.CtrMotoreOrario_Calcolo1.MotoreOrario
        ' The probe index is passed only while the probe tab is selected, otherwise -1.
        If Me.CtrMotoreOrario_Calcolo1.TabControlAdv1.SelectedTab Is Me.CtrMotoreOrario_Calcolo1.TabPageAdvSonda Then
            risul.idSonda = Me.CtrMotoreOrario_Calcolo1.idSonda
        Else
            risul.idSonda = -1
        End If
        risul.ShowDialog()
    End Sub
#End Region

#Region "Relazione"
    Public Sub Relazione()
        On Error Resume Next

        ' The demo version stops here before any form is built.
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        ' The report uses the building GUID when heating is centralised, otherwise the first
        ' unit's GUID.
        Dim frm As New frmStampaProgettoDinamico(IIf(ClGlobal.edificio.CENTRALIZZATO_Riscaldamento, ClGlobal.edificio.GUID, ClGlobal.edificio.UnitàImmobiliari(0).GUID))

        If Me.MotoreOrario Is Nothing Then Me.MotoreOrario = ClGlobal.getMotoreH
        ' Without output_t from a completed dynamic calculation, no report is produced.
        If Me.MotoreOrario.output_t Is Nothing Then
            MsgBox("Devi effettuare il calcolo dinamico prima di poter stampare la relazione", MsgBoxStyle.Information, My.Resources.Attenzione) : Exit Sub
        End If

        frm.MotoreOrario = Me.MotoreOrario
        Dim NomeFile As String = ""
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            NomeFile = Me.GetNomeStampaProgettoDinamico

            If Programma.VersioneDEMO Then
                NomeFile = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "dsgn.doc")
            End If
            'salvo in doc
            Dim settings As New TXTextControl.SaveSettings()
            settings.ImageSaveMode = CType(1, TXTextControl.ImageSaveMode)
            settings.ImageExportFilterIndex = 4

            ' The generated file is copied over any earlier report of the same name and then
            ' opened if the copy exists.
            File.Copy(frm.nomeFileFinale, NomeFile, True)

            If File.Exists(NomeFile) Then
                Call StampaGenerica.ApriFile(NomeFile, True, False)
            End If
        End If

    End Sub

    Public ReadOnly Property GetNomeStampaProgettoDinamico() As String
        Get
            Dim idtmp As Integer = 1
            ' The revision is fixed at 1, giving Analisi_energetica_dinamica_REV001 with .docx or
            ' .doc in the temp folder.
            Return Path.Combine(ClGlobal.folderTemp, String.Format("Analisi_energetica_dinamica_REV{0}" & IIf(Programma.StampaConEstensioneDOCX(), ".docx", ".doc"), idtmp.ToString("000")))
        End Get
    End Property

#End Region

    Private Sub btnAnnullaCalcolo_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaCalcolo.Click
        interrompiCalcolo()
    End Sub

    Public Sub interrompiCalcolo()
        ' Any exception from Abort is swallowed, including when no run was started. The Finally
        ' block always discards the partial zone results, detaches the handlers, hides the panel,
        ' refreshes the zones and raises Orario_CalcoloTerminato.
        Try
            Me.threadCalcolo.Abort()
        Catch ex As Exception
        Finally
            'elimino il calcolo della zona (se il visual C ++ scimp scimp questo thread si blocca)
            clEN_ISO_DIS_52016.EliminaCalcoloZona(Me.MotoreOrario.GUIDZona, Me.MotoreOrario.LastGUIDLocale)
            RemoveHandler Me.MotoreOrario.Inizio, AddressOf Me.MotoreOrario_Inizio
            RemoveHandler Me.MotoreOrario.StepCalcolo, AddressOf Me.MotoreOrario_StepCalcolo
            RemoveHandler Me.MotoreOrario.SettaDatiZona, AddressOf Me.MotoreOrario_SettaDatiZona
            RemoveHandler Me.MotoreOrario.CalcolaImpianto, AddressOf Me.MotoreOrario_CalcolaImpiantoOraPerOra
            RemoveHandler Me.MotoreOrario.Finito, AddressOf Me.MotoreOrario_Finito
            Me.PanelCalcolo.Visible = False
            Me.CtrMotoreOrario_Calcolo1.AggiornaZone()
            RaiseEvent Orario_CalcoloTerminato(Me, New EventArgs)
        End Try
    End Sub


End Class
