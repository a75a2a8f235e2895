' Keeps program-wide shared state for the current project: calculation and boundary enumerations,
' handles to the project, building, plant, clEN_ISO_DIS_52016 engine and schedulings, and
' working-file paths built under folderTemp. ProgettoAperto, ProgettoSalvato, ProgettoCalcolato
' and DBApertoInScrittura record times that ProgettoModificato and CalcoloAggiornato compare with
' file write times, so ProgettoAperto must run when a project opens. SqlCe routines copy
' structures, windows, thermal bridges, layers and materials between an archive database and the
' report database. They rebuild each INSERT column by column and remap keys through @@IDENTITY.
' The rest are lookup tables, season day counts, string checks and combo fillers.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Elementi

Imports System
Imports System.IO
Imports System.Text
Imports System.Data.SqlServerCe

''' <summary>
''' All fields, properties and methods are Shared, so there is one set of state per application
''' domain: whatever one caller assigns to prog, edificio or folderTemp is what every other method
''' here reads.
''' </summary>
Public Class ClGlobal
    Public Const ctxtAttenzione As String = "Attenzione"
    Public Const DEFAULT_Stato As String = "STATODIFATTO"
    Public Const SENZAIMPIANTO_Stato As String = "SENZAIMPIANTO"

    ''' <summary>
    ''' Numbered explicitly 0 to 3, so each member's numeric value is fixed by the declaration and
    ''' not by its position.
    ''' </summary>
    Public Enum E_COME_CALCOLO_INVOLUCRO
        RIFERIMENTO = 0
        EFFETTIVO = 1
        ' named by part 012 (heat accounting: the import of a project)
        UNIFICATO = 2
        ' used by CAM/ctrCAM.vb
        Scenario_PDC = 3
    End Enum
    ''' <summary>
    ''' Every member has an explicit number, and they are not listed in numeric order (3 appears
    ''' after 5); 18, 27 and 43 are unused. Pick an unused number when adding a member, because two
    ''' members with the same number compare equal.
    ''' </summary>
    Public Enum E_COSA_CALCOLO
        Legge90_STATO_DI_FATTO = 0
        Legge90_EDIFICIO_RIFERIMENTO_PROGETTO = 1
        Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE = 2
        ORARIO = 4
        Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199 = 5
        Legge90_EDIFICIO_RIFERIMENTO_Legge90 = 3
        ' named by part 012 (heat accounting)
        PREVENTIVO = 6
        ' named by 021's UNI/TS 11300 calculation
        STANDARD = 7
        validazione = 8
        ScenarioMigliorato = 9
        verifiche = 10
        DlgRegionale199Calabria = 11
        energetico = 12
        richiestaflusso = 13
        richiestaservizio = 14
        eseguiCalcolo_libero = 15
        AREA_MINIMA_NECESSARIA = 16
        SOLO_INVOLUCRO = 17
        ANALISI = 19
        CONDIZIONI_DI_RIFERIMENTO_TERMOAUTNOMA = 20
        CLIMATIZZAZIONE_ESTIVA_CERTIFICAZIONE = 21
        CLIMATIZZAZIONE_ESTIVA = 22
        DOMANDASTANDARD_e_ECOBONUS = 23
        ASHRAE11300 = 24
        _0_Verifica = 25
        CONSUMI_GLOBALI = 26
        SOLO_ED_RIFERIMENTO = 28
        SOLO_ED_PROGETTO = 29
        INVOLUCRO_2013 = 30
        NienteDasaCalcolare = 31
        RELAMPING_DI_ILLUMINAZIONE = 32
        DIAGNOSI = 33
        NeutraAgnostica = 34
        ClasseProgetto = 35
        Certificazione_AE = 36
        Certificazione_Conforme = 37
        Certificazione_Statico = 38
        RelazioneTecnica = 39
        PianoManutenzione = 40
        immobile_ambiente = 41
        Tutto = 42
        CALCOLO_DI_VERIFICA = 44
        CALCOLO_DI_PROGETTO = 45
        CERTIFICAZIONE_ENERGETICA_CLIMA = 46
        DIAGNOSI_ENERGETICA = 47
        ' named by 021's structure window (frm_Progetta): the limit of U for the report and for the tax deductions
        CALCOLO_NORMALE = 48
        DetrazioniSuperBonus = 49
        ' used by CAM/ctrCAM.vb
        EdificioCorrente = 50
        ' used by Elementi/Attestato.vb
        PDC_INV = 51
    End Enum

    ''' <summary>
    ''' The first three members take 0, 1 and 2 implicitly; invernale = 3 continues that sequence,
    ''' and the explicit numbers run on to 13 without gaps.
    ''' </summary>
    Public Enum E_QUANTO_CALCOLO
        Tutto
        Una_Zona_Riscaldata
        Una_Unita_Immobiliare
        ' named by part 017 (the plant window)
        invernale = 3
        ' named by 021's UNI/TS 11300 calculation
        EpiX = 4
        INVOLUCRO = 5
        NUMERICO = 6
        RESIDENZIALE = 7
        CERTIFICAZIONE = 8
        None = 9
        AMBIENTE_MULTIPLO = 10
        LEGGE_90 = 11
        PER_UI_NO_LOCALE_RESIDENZIALE = 12
        ' named by part 012 (heat accounting: the import of a project)
        SINGOLO_RADIATORE = 13
    End Enum



    ''' <summary>
    ''' The first ten members take 0 to 9 implicitly; from N = 10 on the values are explicit.
    ''' Nessuno reuses ESTERNO's value, 11 is unused, and the rest run from 12 to 42 without gaps.
    ''' </summary>
    Public Enum E_VERSO
        ESTERNO
        TERRENO
        ZONA_NON_RISCALDATA_o_SERRA_SOLARE
        EDIFICIO_CONFINANTE_RISCALDATO
        DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
        LOCALE_INTERNO_ALLA_ZONA
        SERRA_SOLARE
        altro
        NON_DEFINITO
        trasparente
        ' named by part 016 (IG)
        N = 10
        ''' <summary>
        ''' Because Nessuno and ESTERNO are the same number, an E_VERSO value cannot record which of
        ''' the two was meant: equality tests, Select Case and VERSO_DaEnumAStringa treat Nessuno
        ''' exactly as ESTERNO.
        ''' </summary>
        Nessuno = ESTERNO ' the IG's side of a wall to outside (Dispersioni_GetStruttura keeps an archived Esterno as Nessuno)
        Piano = 12
        Verso_est = 13
        Verso_esterno = 14
        Verso_locale = 15
        Verticale = 16
        ZNRDanno = 17
        ZNRDissipazione = 18
        ZNRSolare = 19
        ' orientations named by part 021
        EST = 20
        NORD = 21
        OVEST = 22
        SUD = 23
        ORIZZONTALE = 24
        ' named by 021's UNI/TS 11300 calculation
        SCALA_CONDOMINIALE = 25
        GARAGE = 26
        ' named by 021's structure window (frm_Progetta)
        SCELTO_DALLUTENTE = 27
        VERSO_ADIACENTE = 28
        VERSO_PAV_ORDINARIO = 29
        ZNR_Riscaldata = 30
        ' named by 021's renovation-share check (clCongruitàIntervento)
        VERTICALE_N = 31
        VERTICALE_S = 32
        ' named by 021's envelope report (clXLS_Involucro)
        INCLINATO_0 = 33
        FRONTALE = 34
        VERSO_FALDA = 35
        ' intercardinal exposures named by 021's dispersion tree (ctrDispersioni)
        NORD_EST = 36
        NORD_OVEST = 37
        SUD_EST = 38
        SUD_OVEST = 39
        ' used by CASACLIMA_PRO/clCASACLIMA_PRO_Controlli.vb
        AltriAmbienti = 40
        ' used by CASACLIMA_PRO/clCASACLIMA_PRO_Porte.vb
        ALTRI_SPAZI = 41
        Provenienza = 42
    End Enum

    Public Enum E_SERVIZIO
        H
        W
        C
    End Enum

    ''' <summary>
    ''' ZR and UI are 0 and 1, INTERO_EDIFICIO is 3; no member has the value 2.
    ''' </summary>
    Public Enum E_COSA_Umedie
        ZR = 0
        UI = 1
        INTERO_EDIFICIO = 3
    End Enum
    ''' <summary>
    ''' RELAZIONE through ADEMPIMENTI take 0 to 7 implicitly, and the explicit numbers continue from
    ''' 8 to 13 without gaps.
    ''' </summary>
    Public Enum E_COSA_STAMPO
        RELAZIONE
        CONTABILIZZAZIONE
        STAMPA_CLASSICA
        RELAZIONE_MODELLO
        MODELLO2_15459
        PONTETERMICO
        DIAGNOSI_DINAMICA
        ADEMPIMENTI
        ' named by 021's automatic print (CtrStampaAutomatica)
        AllegatoI_Modello_6 = 8
        RelazioneEN = 9
        RelazioneENREAL = 10
        RelazioneENAlt = 11
        InvioMail = 12
        ' named by 021's automatic print: the sworn statements (asseverazione) of the tax-bonus works
        ASSEVERAZIONE = 13
    End Enum


    ''' <summary>
    ''' Shared handles to the current plant and project. getStatFileCorrente dereferences prog
    ''' together with edificio, so both must be assigned before it is called; otherwise its
    ''' statements fail silently and an empty or partial string comes back.
    ''' </summary>
    Public Shared impi As clImpianto2
    Public Shared prog As clProgetto
    ''' <summary>
    ''' Working folder of the open project. Every File_* property and the parameterless getMotoreH
    ''' and getSchedulingFresh combine paths with it; while it is the empty string, Path.Combine
    ''' yields bare file names, resolved against the process's current directory.
    ''' </summary>
    Public Shared folderTemp As String = ""


    Public Shared edificio As TERMOLOG.Archivi.Edificio.Edificio
    ''' <summary>
    ''' Cached engine filled lazily by getMotoreH; it stays in place until something assigns Nothing
    ''' to it.
    ''' </summary>
    Public Shared motoreh As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016

    Public Shared Function getMotoreH() As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
        ' On Error Resume Next, used here and in many methods below, skips any statement that
        ' throws and continues with the next one, so these methods do not raise errors to the
        ' caller and may return partially built results.
        On Error Resume Next
        ' Reads folderTemp at call time; the folder only matters on the first call, when the
        ' engine is created.
        Return getMotoreH(folderTemp)
    End Function

    Public Shared Function getMotoreH(folderOrName As String) As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
        On Error Resume Next
        ' Create-once: the engine is built, initialised by init and loaded by Carica from
        ' folderOrName only while motoreh is Nothing. Later calls return the same object and
        ' ignore the argument, so loading another folder needs motoreh set to Nothing first.
        If motoreh Is Nothing Then
            motoreh = New TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
            motoreh.init()
            motoreh.Carica(folderOrName)
        End If
        Return motoreh
    End Function

    ''' <summary>
    ''' sched is rebuilt by each getScheduling call; schedFresh is cached and reloaded only when the
    ''' file's write time changes.
    ''' </summary>
    Public Shared sched As TERMOLOG.Archivi.DIAGNOSI.clSchedulings
    Public Shared schedFresh As TERMOLOG.Archivi.DIAGNOSI.clSchedulings
    ''' <summary>
    ''' OADate of the scheduling file's write time at the last check; it starts at 0, and the first
    ''' call that finds the file compares the file's time against that 0.
    ''' </summary>
    Private Shared lastwritetimeSchedFresh As Double
    Public Shared Function getScheduling() As TERMOLOG.Archivi.DIAGNOSI.clSchedulings
        On Error Resume Next
        ' Builds a new instance and reloads File_Scheduling on every call, replacing sched, so
        ' callers holding an earlier result keep the old object.
        sched = New TERMOLOG.Archivi.DIAGNOSI.clSchedulings
        Dim fileScheduling = File_Scheduling
        sched.Load(fileScheduling)
        Return sched
    End Function

    Public Shared Function getSchedulingFresh() As TERMOLOG.Archivi.DIAGNOSI.clSchedulings
        On Error Resume Next
        Return getSchedulingFresh(folderTemp)
    End Function

    Public Shared Function getSchedulingFresh(folder As String) As TERMOLOG.Archivi.DIAGNOSI.clSchedulings
        On Error Resume Next
        ' Reads scheduling.xml from the given folder rather than through File_Scheduling, so a
        ' folder other than folderTemp can be checked.
        Dim fileScheduling = Path.Combine(folder, "scheduling.xml")
        ' Creating an empty set up front means an object, not Nothing, is returned while the file
        ' does not exist yet.
        If schedFresh Is Nothing Then
            schedFresh = New TERMOLOG.Archivi.DIAGNOSI.clSchedulings
        End If
        If File.Exists(fileScheduling) Then
            ' Reload only when the write time differs from the remembered one. Example: a file
            ' last written at OADate 45000.25 is loaded on the first call (stamp 0); a second call
            ' with the same time returns the cached object without reading the file.
            If lastwritetimeSchedFresh <> My.Computer.FileSystem.GetFileInfo(fileScheduling).LastWriteTime.ToOADate Then
                schedFresh = New TERMOLOG.Archivi.DIAGNOSI.clSchedulings
                schedFresh.Load(fileScheduling)
            End If
        End If
        ' The stamp is refreshed after the check; if the file has disappeared, the previous stamp
        ' and the previously loaded schedFresh are kept.
        If File.Exists(fileScheduling) Then
            lastwritetimeSchedFresh = My.Computer.FileSystem.GetFileInfo(fileScheduling).LastWriteTime.ToOADate
        End If
        Return schedFresh
    End Function

    ''' <summary>
    ''' Public, so assigning Nothing to it makes the next read of Compenso fetch the results again.
    ''' </summary>
    Public Shared infoCompensi As TERMOLOG.Archivi.Compensi.ClassInfoPerc
    Public Shared ReadOnly Property Compenso As TERMOLOG.Archivi.Compensi.ClassInfoPerc
        Get
            ' Lazy load: HelperCompensi.GetRisultati is called with HelperCompensi.FileRisultati
            ' once, and the same object is returned from then on.
            If infoCompensi Is Nothing Then
                infoCompensi = TERMOLOG.Archivi.Compensi.HelperCompensi.GetRisultati(TERMOLOG.Archivi.Compensi.HelperCompensi.FileRisultati)
            End If
            Return infoCompensi
        End Get
    End Property

    ''' <summary>
    ''' Builds a short signature of the current plant setup: one letter for each of the RISC, ACS
    ''' and RAFF plants the project has, upper case when centralized and lower case otherwise, then
    ''' the number of units and the number of zones, joined by dashes. Example: centralized heating,
    ''' autonomous ACS, no cooling plant, 4 units and 2 zones give "Hw-4-2".
    ''' </summary>
    Public Shared Function getStatFileCorrente() As String
        On Error Resume Next
        Dim Cadena As String = ""
        ' A service gets a letter only when its EdificioNonDotatoDiImpianto_*_2013 flag is False;
        ' with all three flags True the signature starts with the dash, for example "-1-1".
        If prog.EdificioNonDotatoDiImpianto_RISC_2013 = False Then
            If edificio.CENTRALIZZATO_Riscaldamento Then Cadena = "H" Else Cadena = "h"
        End If
        If prog.EdificioNonDotatoDiImpianto_ACS_2013 = False Then
            If edificio.CENTRALIZZATO_ACS Then Cadena &= "W" Else Cadena &= "w"
        End If
        If prog.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            If edificio.CENTRALIZZATO_Raffrescamento Then Cadena &= "C" Else Cadena &= "c"
        End If
        Cadena = Cadena & "-" & edificio.UnitàImmobiliari.Count.ToString
        Cadena = Cadena & "-" & prog.IstanzaProprieta.gb_numZone.ToString
        Return Cadena
    End Function

    ''' <summary>
    ''' Returns Date's default value (Nothing, 1 January of year 1) for an empty or missing path, so
    ''' such a file is never later than a real time in the comparisons below.
    ''' </summary>
    Public Shared Function GetLastSave(ByVal file As String) As Date
        On Error Resume Next
        GetLastSave = Nothing
        If Not String.IsNullOrEmpty(file) AndAlso IO.File.Exists(file) Then
            GetLastSave = IO.File.GetLastWriteTime(file)
        End If
    End Function
    ''' <summary>
    ''' True only when the newest of the project file, DB write stamp and IG file is later than both
    ''' the opening time and the last ProgettoSalvato call. Example: opened at 10:00, saved at
    ''' 10:30, DB written at 10:40 gives True; with nothing written after 10:30 it gives False.
    ''' </summary>
    Public Shared ReadOnly Property ProgettoModificato() As Boolean
        Get
            Dim last = DataLastSave_FileFondamentali
            Return (last > DataAperturaProgetto) AndAlso (last > DataLastSaveProgetto)
        End Get
    End Property

    ''' <summary>
    ''' Like ProgettoModificato but ignores saves: anything written after the opening counts, even
    ''' if the project was saved since.
    ''' </summary>
    Public Shared ReadOnly Property ProgettoModificatoApertura() As Boolean
        Get
            Dim last = DataLastSave_FileFondamentali
            Return (last > DataAperturaProgetto)
        End Get
    End Property


    ''' <summary>
    ''' Read-only to callers; the class writes them through the generated backing fields
    ''' _DataAperturaProgetto and _DataLastSaveProgetto. Both hold Date's default until
    ''' ProgettoAperto runs, which makes every existing file look newer than the opening.
    ''' </summary>
    Public Shared ReadOnly Property DataAperturaProgetto As Date = Nothing
    Public Shared ReadOnly Property DataLastSaveProgetto As Date = Nothing

    ''' <summary>
    ''' Call when a project is opened: stamps the opening time and clears the save, calculation and
    ''' DB-write stamps and the DispersioniSalvate flag, so later comparisons only see activity
    ''' after this moment.
    ''' </summary>
    Public Shared Sub ProgettoAperto()
        On Error Resume Next
        _DataAperturaProgetto = Now
        _DataLastSaveProgetto = Nothing
        _DataLastCalcolo = Nothing
        DataLastScritturaDB = Nothing
        DispersioniSalvate = False
    End Sub
    ''' <summary>
    ''' Funzione da richiamare quando acade l'evento Salva Progetto
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub ProgettoSalvato()
        ' Stamps Now; ProgettoModificato then stays False until a tracked file or DB write is
        ' newer than this time.
        On Error Resume Next
        _DataLastSaveProgetto = Now
    End Sub

    ''' <summary>
    ''' la prima data di calcolo viene memorizzata su una variabile interna e non salvata
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property DataLastCalcolo As Date = Nothing
    ''' <summary>
    ''' Stamps Now as the time of the last calculation, which CalcoloAggiornato compares against the
    ''' newest tracked write; ProgettoAperto clears it.
    ''' </summary>
    Public Shared Sub ProgettoCalcolato()
        On Error Resume Next
        _DataLastCalcolo = Now
    End Sub
    ''' <summary>
    ''' True when the last calculation is not older than the newest tracked write; equal times count
    ''' as up to date. Before any ProgettoCalcolato the stamp is Date's default, so the result is
    ''' True only if no project file, IG file or DB write exists either.
    ''' </summary>
    Public Shared ReadOnly Property CalcoloAggiornato As Boolean
        Get
            Dim last As Date = DataLastSave_FileFondamentali
            Return (DataLastCalcolo >= last)
        End Get
    End Property

    ''' <summary>
    ''' In-memory time of the last write-mode DB access reported through DBApertoInScrittura. Unlike
    ''' the other sources it is not a file time, so ProgettoAperto clearing it hides DB writes made
    ''' before the opening.
    ''' </summary>
    Private Shared Property DataLastScritturaDB As Date = Nothing
    ''' <summary>
    ''' Set to True around DB writes that must not mark the project as modified; while True,
    ''' DBApertoInScrittura leaves the stamp unchanged. Callers have to set it back to False
    ''' themselves.
    ''' </summary>
    Public Shared Property SospendiRegistrazioneScritturaDB As Boolean = False
    Public Shared Sub DBApertoInScrittura()
        On Error Resume Next
        If SospendiRegistrazioneScritturaDB Then Exit Sub
        DataLastScritturaDB = Now
    End Sub

    ''' <summary>
    ''' Reset to False by ProgettoAperto; nothing else in this class sets it.
    ''' </summary>
    Public Shared Property DispersioniSalvate As Boolean = False


    ''' <summary>
    ''' Newest of the three tracked times: project file write time, in-memory DB write stamp and IG
    ''' file write time. Missing files contribute Date's default, so with none present and no DB
    ''' write the result is that default.
    ''' </summary>
    Public Shared ReadOnly Property DataLastSave_FileFondamentali As Date
        Get
            Dim dates As New List(Of Date)
            dates.Add(DataLastSave_Progetto)
            dates.Add(DataLastSave_DB)
            dates.Add(DataLastSave_IG)

            ' Plain maximum scan over the list; tracking another source only needs another
            ' dates.Add above.
            Dim max = dates(0)
            For i = 1 To dates.Count - 1
                If max < dates(i) Then max = dates(i)
            Next
            Return max
        End Get

    End Property
    Public Shared ReadOnly Property DataLastSave_Progetto As Date
        Get
            Return GetLastSave(File_Progetto)
        End Get
    End Property

    Public Shared ReadOnly Property DataLastSave_DB As Date
        Get
            Return DataLastScritturaDB
        End Get
    End Property

    Public Shared ReadOnly Property DataLastSave_IG As Date
        Get
            Return GetLastSave(File_IG)
        End Get
    End Property

    ''' <summary>
    ''' The working-file names below are fixed and all sit directly in folderTemp; changing
    ''' folderTemp moves every path at once.
    ''' </summary>
    Public Shared ReadOnly Property File_Progetto As String
        Get
            Return Path.Combine(folderTemp, "ProgettoCorrente.xml")
        End Get
    End Property

    ''' <summary>
    ''' The report database name comes from Strumenti.Programma.Nome_dbRelazioneCorrente, so it
    ''' follows the same folderTemp as the XML files.
    ''' </summary>
    Public Shared ReadOnly Property File_DB As String
        Get
            Return Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
        End Get
    End Property

    Public Shared ReadOnly Property File_IG As String
        Get
            Return Path.Combine(folderTemp, "ignew.xml")
        End Get
    End Property

    Public Shared ReadOnly Property File_MotoreH As String
        Get
            Return Path.Combine(folderTemp, "MotoreOrario.xml")
        End Get
    End Property

    Public Shared ReadOnly Property File_ClimaMotoreH As String
        Get
            Return Path.Combine(folderTemp, "motoreOrario_climaStandard.xml")
        End Get
    End Property

    Public Shared ReadOnly Property File_ClimaTailoredMotoreH As String
        Get
            Return Path.Combine(folderTemp, "motoreOrario_daticlima.xml")
        End Get
    End Property

    Public Shared ReadOnly Property File_Scheduling As String
        Get
            Return Path.Combine(folderTemp, "scheduling.xml")
        End Get
    End Property

    ''' <summary>
    ''' Opens File_DB through clHelperDBSqlCE, using the write variant when Scrivi is True. It does
    ''' not call DBApertoInScrittura, so a caller whose write should count as a modification must
    ''' report it separately.
    ''' </summary>
    Public Shared Function ApriConnessioneDB(Optional Scrivi As Boolean = False) As SqlCeConnection
        On Error Resume Next
        If Scrivi Then
            Return clHelperDBSqlCE.getConnectionWrite(File_DB)
        Else
            Return clHelperDBSqlCE.getConnection(File_DB)
        End If
    End Function

    ''' <summary>
    ''' Creates the four standard subfolders of a project folder and leaves existing ones untouched;
    ''' Directory.CreateDirectory also creates cartella itself when it is missing.
    ''' </summary>
    Public Shared Sub IO_CreaSubDirectories(cartella As String)
        On Error Resume Next
        Dim lstSub As New List(Of String)
        lstSub.AddRange({"documentazionefotografica", "allegati", "immagini", "archivi"})
        For Each sub1 In lstSub
            Dim c1 As String = Path.Combine(cartella, sub1)
            If Not IO.Directory.Exists(c1) Then
                IO.Directory.CreateDirectory(c1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resets the ByRef argument to the default calculation mode before a plant XML output.
    ''' </summary>
    Public Shared Sub OutputXML_IMPIANTO_ParametriDefault(ByRef CosaCalcolo As E_COSA_CALCOLO)
        On Error Resume Next
        CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
    End Sub
    ''' <summary>
    ''' Resets the three ByRef arguments to the envelope defaults: Tutto, EFFETTIVO and
    ''' Legge90_STATO_DI_FATTO.
    ''' </summary>
    Public Shared Sub OutputXML_INVOLUCRO_ParametriDefault(ByRef QuantoCalcolo As E_QUANTO_CALCOLO, ByRef CosaCalcolo As E_COSA_CALCOLO, ByRef CosaCalcoloInvolucro As E_COME_CALCOLO_INVOLUCRO)
        On Error Resume Next
        QuantoCalcolo = E_QUANTO_CALCOLO.Tutto
        CosaCalcoloInvolucro = E_COME_CALCOLO_INVOLUCRO.EFFETTIVO
        CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
    End Sub
    ''' <summary>
    ''' Chooses the heating plant name for a unit: with one unit that unit's name, with several
    ''' either "Intero edificio" or the name of the unit whose GUID is passed.
    ''' </summary>
    Public Shared Function nome_Impianto_RISCALDAMENTO_2013(Edificio As TERMOLOG.Archivi.Edificio.Edificio, GUID_UI As String) As String
        On Error Resume Next
        'se una unita immobiliare non centralizzata il nome è quello dell'unita
        'se non n unita immobiliare non centralizzata il nome è Intero edificio"
        Select Case Edificio.UnitàImmobiliari.Count
            Case 1
                nome_Impianto_RISCALDAMENTO_2013 = Edificio.UnitàImmobiliari.Item(0).Nome
            Case Is > 1
                ' Yields "Intero edificio" when heating is centralized, when GUID_UI equals the
                ' building's own GUID, or when GUID_UI is empty; only an autonomous plant asked
                ' for a specific unit GUID gets that unit's name. If Find returns no unit, the
                ' failing statement is skipped and Nothing is returned.
                If Not (Edificio.CENTRALIZZATO_Riscaldamento = False AndAlso GUID_UI <> Edificio.GUID) OrElse String.IsNullOrEmpty(GUID_UI) Then
                    nome_Impianto_RISCALDAMENTO_2013 = "Intero edificio"
                Else
                    nome_Impianto_RISCALDAMENTO_2013 = Edificio.UnitàImmobiliari.Find(GUID_UI).Nome
                End If
            ' With no units the result is never assigned, so the function returns Nothing.
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' Sets the heating (TRISC) and cooling (TRAFF) setpoints from the classification. Heating:
    ''' E_6_1 gives 28, E_6_2 and E_8 give 18, any other 20. Cooling depends on the classification
    ''' only when boolZR is True.
    ''' </summary>
    Public Shared Sub TemperatureRISC_RAFF_RispettoClassificazione(ByRef TRISC As Double, ByRef TRAFF As Double, classificazione As clProgetto.E_CLASSIFICAZIONE, boolZR As Boolean)
        On Error Resume Next
        Select Case classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                TRISC = 28
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_8
                TRISC = 18
            Case Else
                TRISC = 20
        End Select
        ' With boolZR True: E_6_1 gives 28, E_6_2 gives 24, the others (E_8 included) 26; with
        ' boolZR False TRAFF is 26 for every classification.
        If boolZR Then
            Select Case classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                    TRAFF = 28
                Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                    TRAFF = 24
                Case Else
                    TRAFF = 26
            End Select
        Else
            TRAFF = 26
        End If

    End Sub


    ''' <summary>
    ''' Both humidity values are 90 for E_6_1 and 50 for every other classification; winter and
    ''' summer are the same in both cases.
    ''' </summary>
    Public Shared Sub UmiditaINV_EST_RispettoClassificazione(ByRef UmiditaInvernale As Double, ByRef UmiditaEstiva As Double, classificazione As clProgetto.E_CLASSIFICAZIONE)
        On Error Resume Next
        Select Case classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                UmiditaInvernale = 90
                UmiditaEstiva = 90
            Case Else
                UmiditaInvernale = 50
                UmiditaEstiva = 50
        End Select
    End Sub

    ''' <summary>
    ''' Maps an E_AMBIENTE_ESTERNO index to a fixed BTRX value. An index without a Case leaves the
    ''' Double result at 0, the same value CAVEDIO_SENZA_BASAMENTO and ESTERNO return, so a 0 does
    ''' not tell a match from an unknown index.
    ''' </summary>
    Public Shared Function DammiValoreBTRX(indiceAmbienteEsterno As Integer) As Double
        On Error Resume Next
        Select Case indiceAmbienteEsterno
            Case clProgetto.E_AMBIENTE_ESTERNO.CAVEDIO_SENZA_BASAMENTO
                DammiValoreBTRX = 0
            Case clProgetto.E_AMBIENTE_ESTERNO.CAVEDIO_SU_BASAMENTO
                DammiValoreBTRX = 0.4
            Case clProgetto.E_AMBIENTE_ESTERNO.VANO_ASCENSORE
                DammiValoreBTRX = 0.5
            Case clProgetto.E_AMBIENTE_ESTERNO.ESTERNO_PORTE
                DammiValoreBTRX = 0.6
            Case clProgetto.E_AMBIENTE_ESTERNO.ESTERNO_CASSONETTO
                DammiValoreBTRX = 0.8
            Case clProgetto.E_AMBIENTE_ESTERNO.ESTERNO_NON_PORTICATO_A
                DammiValoreBTRX = 0.5
            Case clProgetto.E_AMBIENTE_ESTERNO.ESTERNO_SOFFITTO_PORTICATO
                DammiValoreBTRX = 0.8
            Case clProgetto.E_AMBIENTE_ESTERNO.LOCALE_INTERNO_Alla_ZONA
                DammiValoreBTRX = 1
            Case clProgetto.E_AMBIENTE_ESTERNO.LOCALE_TERRENO_NON_CONTROTERRA
                DammiValoreBTRX = 0.9
            Case clProgetto.E_AMBIENTE_ESTERNO.LOCALE_CONFINANTE_RISCALDATO
                DammiValoreBTRX = 0.7
            Case clProgetto.E_AMBIENTE_ESTERNO.ESTERNO
                DammiValoreBTRX = 0
            Case clProgetto.E_AMBIENTE_ESTERNO.TERRENO
                DammiValoreBTRX = 1
        End Select
    End Function
    ''' <summary>
    ''' Looks up a fixed limit by type index (0 to 2) and exchange index (0 to 5). Example: type 1
    ''' with exchange 4 returns 1.6. Combinations without a Case, such as type 2 with exchange 3 or
    ''' any type above 2, fall out of the Select and return 0.
    ''' </summary>
    Public Shared Function Cop_Limite_CENED_8745(cmbPompaTipoIndex As Integer, cmbPompaScambioIndex As Integer) As Double
        Select Case cmbPompaTipoIndex
            Case 0
                Select Case cmbPompaScambioIndex
                    Case 0 '2113
                        Return 3
                    Case 1 'gshp
                        Return 4
                    Case 2 'w2w
                        Return 4.5
                    Case 3 'w2A
                        Return 4
                    Case 4 'water
                        Return 4.7
                    Case 5 'air
                        Return 4
                End Select
            Case 1
                Select Case cmbPompaScambioIndex
                    Case 0 '2113
                        Return 1.38
                    Case 1 'gshp
                        Return 1.47
                    Case 2 'w2w
                        Return 1.56
                    Case 3 'w2A
                        Return 1.59
                    Case 4 'water
                        Return 1.6
                    Case 5 'air
                        Return 1.46
                End Select
            Case 2
                Select Case cmbPompaScambioIndex
                    Case 0 '2113
                        Return 1.3
                    Case 1 'gshp
                        Return 1.25
                    Case 2 'w2w
                        Return 1.4
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Decides whether the condensate of one homogeneous layer is acceptable. qmax is computed from
    ''' the layer type, divided by 1000, capped at 0.5 and handed back through ByRef, so the caller
    ''' also receives the limit that was applied.
    ''' </summary>
    Public Shared Function CondensaAccettabile(ByVal q As Single, ByRef qmax As Single, ByVal Densità As Single, ByVal Lambda As Single, ByVal Tipo As Integer, ByVal Spessore As Single, ByVal legge90 As Boolean, ByVal lombardia As Boolean) As Boolean
        On Error Resume Next

        ' controllo verifica formazione condensa
        ' qmax è la massima quantità condensabile accettabile / m2
        ' q è la quantità effettivamente condensata / m2
        ' i dati che perdiamo da varibili sono:
        ' Densità indica "Ro"
        ' Lambda è la conducibilità
        ' Tipo indica il tipo unità omogenea
        ' Spessore indica il valore che nella videata del materiale viene chiamato con la L (spessore dell'unica unità omogenea che compone il materiale)

        Select Case Tipo
            Case 9  'vuoto
                qmax = 500
            Case 8 ' intercapedine areata di parete +-
                qmax = 500
            Case 4 ' malta
                ' Types 1 and 4 share 30 × Densità × Spessore / 1000. Example: Densità 1800 and
                ' Spessore 0.3 give 16.2, which becomes 0.0162 after the division below.
                qmax = 30 * Densità * Spessore / 1000
            Case 1 ' muratura
                qmax = 30 * Densità * Spessore / 1000
            Case 12, 17
                qmax = 5 * Densità * Spessore / 1000
            Case 5, 6
                ' Types 5 and 6 scale with Lambda / (1 − 1.7 × Lambda). Example: Densità 30,
                ' Spessore 0.1, Lambda 0.04 give 15 × 0.0429 ≈ 0.644, then 0.000644 after the
                ' division. As Lambda nears 1/1.7 the factor grows without bound (the cap then
                ' applies); above it the factor is negative, so any positive q fails.
                qmax = 5000 * Densità * Spessore / 1000 * (Lambda / (1 - (1.7 * Lambda)))
            Case Else
                qmax = 500
        End Select

        ' Every branch's value is divided by 1000 here, so the 500 of the vacuum, air-gap and
        ' default cases becomes 0.5.
        qmax = qmax / 1000 ' per passare da kg/m2 a g/m2
        Dim boolverificato = True
        If (Not boolverificato) AndAlso (legge90) AndAlso (Not lombardia) Then
            qmax = 0
        End If
        ' The cap makes 0.5 the largest limit any layer can have.
        If qmax > 0.5 Then
            qmax = 0.5
        End If
        ' q of zero or below is always acceptable; otherwise q must be strictly below qmax, so q
        ' equal to 0.5 fails even in the 500 cases.
        If q > 0 Then
            CondensaAccettabile = q < qmax
        Else
            CondensaAccettabile = True
        End If
    End Function


    ''' <summary>
    ''' Uses the non-leap year 2014, so February always has 28 days; a month outside 1 to 12 yields
    ''' 0, which the season counters then add as zero days.
    ''' </summary>
    Public Shared Function GiorniDiUnMese(ByVal mese As Integer) As Integer
        If mese > 0 And mese < 13 Then
            GiorniDiUnMese = Date.DaysInMonth(2014, mese)
        Else
            GiorniDiUnMese = 0
        End If
    End Function


    ''' <summary>
    ''' Picks a tabulated coefficient from the ratio Uim / Uem and the band index Pindex. Each band
    ''' has three values: ratio below 2, from 2 up to but not including 3, and 3 or more. Example:
    ''' Uim 1.5 and Uem 0.5 give ratio 3, so band 2 returns 0.11. Pindex outside 0 to 9 returns
    ''' Nothing; with no declared return type the result is an Object.
    ''' </summary>
    Public Shared Function Calcolab_Appartamento_DaTabellina(ByVal Uim As Double, ByVal Uem As Double, ByVal Pindex As Integer)
        On Error Resume Next
        Dim rapporto As Double
        ' Double division does not throw: Uem of 0 gives infinity or NaN, and both fail the < 2
        ' and < 3 tests, landing in the third value of the band.
        rapporto = Uim / Uem
        Select Case Pindex
            Case 0 'temp esterna di progetto da -15 a 10
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.08
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.05
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.03
                    End If
                End If
            Case 1 'da -10 a 0
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.15
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.1
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.05
                    End If
                End If
            Case 2 'da -5 a 5
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.22
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.16
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.11
                    End If
                End If
            Case 3 ' da 0 a 10
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.3
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.22
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.16
                    End If
                End If

            Case 4 'da 5 a 10
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.4
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.28
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.22
                    End If
                End If
            Case 5 'da 10 a 15
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.5
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.4
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.3
                    End If
                End If
            Case 6 'da 15 a 20
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.6
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.5
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.4
                    End If
                End If

            Case 7 'da 20 a 25
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.74
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.63
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.53
                    End If
                End If
            ' Bands 8 and 9 share the same three values.
            Case 8, 9 ' alta e altissima
                If rapporto < 2 Then
                    Calcolab_Appartamento_DaTabellina = 0.86
                Else
                    If rapporto >= 2 And rapporto < 3 Then
                        Calcolab_Appartamento_DaTabellina = 0.78
                    Else
                        Calcolab_Appartamento_DaTabellina = 0.72
                    End If
                End If
        End Select
    End Function


#Region "Copia da Archivio a Relazione e Viceversa"

    'Carico in Memoria la tabella delle Opache
    Public Shared Sub CopiaDaArchivioARelazione_Tabella_STRUTTURE(folder As String, Tabella As String, idRecord As Long, nomeDBArchivio As String, Optional SkipIfPresent As Boolean = False, Optional ByRef IDNuovo As Integer = 0, Optional Percorso As String = "", Optional Verso As String = "", Optional ByVal cnnRelazione As SqlCeConnection = Nothing)
        ' Tabella è la tabella ke ospita il Record specificato da idRecord
        On Error Resume Next

        ' Copies one record of Tabella (finestre, struttura, pavimenti, pontitermici or
        ' precalcolate) from the archive database into the report database of folder, with its
        ' dependent rows: glass structure, layers and associations for windows, acoustic rows and
        ' layers for opaque structures, the linked structure for thermal bridges. A record whose
        ' description already exists is not copied; one whose ID is taken gets the next free ID
        ' unless SkipIfPresent is True. IDNuovo returns the ID used, and layer materials are then
        ' reconciled with the report's Materiali.
        Dim i, j As Integer
        Dim sChiave As String
        Dim boolStratigrafia As Boolean
        Dim IDNuovoRecord As Integer
        Dim lstIDMaterialiArchivio As New List(Of Integer)
        Dim lstDescrivoneArchivio As New List(Of String)
        Dim lstGUIDArchivio As New List(Of String)
        Dim lstIDSottoristruttureRelazione As New List(Of Integer)
        Dim boolNuovoRecord As Boolean = False
        Dim nomeCampoID As String = ""
        Dim nomeCampoDescrizione As String = "Descrizione"

        ' Key and description columns per table; windows are matched on DescrizioneS instead of
        ' Descrizione.
        Select Case Tabella.ToLower
            Case "finestre"
                nomeCampoID = "IDFinestra"
                nomeCampoDescrizione = "DescrizioneS"
            Case "struttura"
                nomeCampoID = "idStruttura"
            Case "pavimenti"
                nomeCampoID = "IDPavimento"
            Case "pontitermici"
                nomeCampoID = "Idponte"
            Case "precalcolate"
                nomeCampoID = "id"
            Case Else
        End Select

        ' The archive connection is always opened and closed by this method; the report connection
        ' may come from the caller.
        Dim cnnArchivio As SqlCeConnection
        clHelperDBSqlCE.ApriConnessione(cnnArchivio, nomeDBArchivio, False)

        ' ricavo i dati del record da copiare
        Dim cmdArchivio As SqlCeCommand
        cmdArchivio = cnnArchivio.CreateCommand
        ' IDs are formatted straight into the SQL text; only the description lookups use
        ' parameters.
        sChiave = String.Format("SELECT * FROM {0} WHERE {1}={2}", Tabella, nomeCampoID, idRecord.ToString)
        cmdArchivio.CommandText = sChiave
        Dim rsArchivio As SqlCeDataReader
        rsArchivio = cmdArchivio.ExecuteReader()

        ' Ownership rule: the report connection is closed at the end only when this method opened
        ' it, so a caller-supplied cnnRelazione stays open for the caller's further work.
        Dim CnnrelazioneChiudi As Boolean = cnnRelazione Is Nothing
        If cnnRelazione Is Nothing Then
            clHelperDBSqlCE.ApriConnessione(cnnRelazione, Strumenti.Programma.Nome_dbRelazioneCorrente(folder), True)
        End If

        'apro il recordset
        If rsArchivio.Read = False Then
            'non dovrebbe mai accadere
        Else

            ' controllo se esiste giù un elemento con lo stesso nome, se è cosi non faccio nulla
            ' mentre se non esiste lo creo
            Dim cmdRelazione As SqlCeCommand
            cmdRelazione = cnnRelazione.CreateCommand
            ' Duplicate test by description, with the value bound as a parameter; a match abandons
            ' the copy.
            sChiave = String.Format("SELECT {1} FROM {0} WHERE {1}=@descrizione", Tabella, nomeCampoDescrizione)
            cmdRelazione.CommandText = sChiave
            cmdRelazione.Parameters.AddWithValue("@descrizione", rsArchivio.Item(nomeCampoDescrizione).ToString)
            Dim rsRelazione As SqlCeDataReader = cmdRelazione.ExecuteReader()
            cmdRelazione.Parameters.Clear()
            'apro il recordset
            If rsRelazione.Read Then
                ' The early exits return before IDNuovo is set, so the caller's IDNuovo keeps
                ' whatever it held on entry.
                If SkipIfPresent = False Then MsgBox(My.Resources.Resources.La_struttura_selezionata_è_già, vbInformation, My.Resources.Resources.Attenzione)
                rsRelazione.Close()
                rsArchivio.Close()
                If CnnrelazioneChiudi Then clHelperDBSqlCE.ChiudiDB(cnnRelazione)
                clHelperDBSqlCE.ChiudiDB(cnnArchivio)
                Exit Sub
            Else
                rsRelazione.Close()
                ' Second test: the same ID already used in the report by a record with another
                ' description.
                sChiave = String.Format("SELECT * FROM {0} WHERE {1}={2}", Tabella, nomeCampoID, idRecord)
                cmdRelazione.CommandText = sChiave
                rsRelazione = cmdRelazione.ExecuteReader()
                If rsRelazione.Read Then
                    'esiste un record con lo stesso Id
                    If Not SkipIfPresent Then
                        'ordino la chiave 
                        sChiave = String.Format("SELECT {1} FROM {0} ORDER BY {1} DESC", Tabella, nomeCampoID)
                        ' The next free ID is the highest existing ID plus one, read from the
                        ' first row of a descending sort. Example: IDs 3, 8 and 12 in the report
                        ' give 13.
                        cmdRelazione.CommandText = sChiave
                        Dim rsglobal As SqlCeDataReader = cmdRelazione.ExecuteReader(CommandBehavior.SingleRow)
                        If rsglobal.Read() Then IDNuovoRecord = CInt(rsglobal.Item(nomeCampoID)) + 1
                        rsglobal.Close()
                        rsglobal = Nothing
                        boolNuovoRecord = True
                    Else
                        'esiste già, e skip è true quindi esco
                        rsRelazione.Close()
                        rsArchivio.Close()
                        If CnnrelazioneChiudi Then clHelperDBSqlCE.ChiudiDB(cnnRelazione)
                        clHelperDBSqlCE.ChiudiDB(cnnArchivio)
                        Exit Sub
                    End If

                End If
            End If

            Dim IDStrutturaPonte As Integer = 0
            Dim NomeVetro As String = ""
            Dim sCampiStruttura As New System.Text.StringBuilder
            Dim sCampiData As New System.Text.StringBuilder
            ' pmsC is the command's own parameter collection, so the parameters added in the loop
            ' become the INSERT's; the earlier Parameters.Clear keeps @descrizione out of it.
            Dim pmsC As SqlCeParameterCollection = cmdRelazione.Parameters

            'aggiungo un record alla tabella attuale partendo dal Record sul DB Archivio passato in cmdA
            sCampiStruttura.Append("INSERT INTO " & Tabella & " (")
            Dim boolPercorso As Boolean
            ' Builds the INSERT from the columns present in both tables, matched
            ' case-insensitively: archive columns the report lacks are dropped, report columns the
            ' archive lacks get their defaults. rsRelazione is used only for its column names
            ' here, which it has even when the ID lookup returned no row.
            For i = 0 To rsArchivio.FieldCount - 1
                sChiave = rsArchivio.GetName(i)
                For j = 0 To rsRelazione.FieldCount - 1
                    If rsRelazione.GetName(j).ToLower = "percorso" Then boolPercorso = True
                    If sChiave.ToLower = rsRelazione.GetName(j).ToLower Then
                        'stessa colonna
                        Dim rndcolor As New System.Random
                        'aggiungo nei campi della query di update
                        sCampiStruttura.Append(sChiave)
                        ' When a new ID was assigned, the key column gets IDNuovoRecord instead of
                        ' the archive value.
                        If boolNuovoRecord = True And rsRelazione.GetName(j).ToLower = nomeCampoID.ToLower Then
                            pmsC.Add("@_" & sChiave, IDNuovoRecord)
                        Else

                            pmsC.Add("@_" & sChiave, rsArchivio.Item(sChiave))
                            ' A colorefill that is null, 0 or -1 is replaced by a random colour
                            ' with alpha 255.
                            If rsRelazione.GetName(j).ToLower = "colorefill" AndAlso (IsDBNull(rsArchivio.Item(sChiave)) OrElse rsArchivio.Item(sChiave) = 0 OrElse rsArchivio.Item(sChiave) = -1) Then
                                pmsC(pmsC.Count - 1).Value = Drawing.Color.FromArgb(255, rndcolor.Next(0, 255), rndcolor.Next(0, 255), rndcolor.Next(0, 255)).ToArgb
                            End If

                        End If
                        sCampiData.Append("@_" & sChiave)

                        sCampiStruttura.Append(",")
                        sCampiData.Append(",")

                        ' The bridge's linked structure ID is kept for the pontitermici branch
                        ' after the insert.
                        If sChiave.ToLower = "abaco_idstruttura" Then
                            'il campo del ponte da forzare a Nothing la memorizzo
                            If Not rsArchivio.Item(sChiave) Is System.DBNull.Value Then IDStrutturaPonte = rsArchivio.Item(sChiave)
                        End If
                        ' The window's glass name is kept so its glass structure can be copied
                        ' after the insert.
                        If Tabella.ToLower = "finestre" AndAlso sChiave.ToLower = "nomevetro" Then
                            NomeVetro = rsArchivio.Item(sChiave)
                        End If
                        Exit For
                    End If
                Next
            Next

            'aggiungo la chiusura delle parentesi
            sCampiStruttura.Append(") VALUES (")
            sCampiStruttura.Append(sCampiData.ToString)
            sCampiStruttura.Append(")")

            ' A non-empty Percorso overrides the copied value of the first parameter whose name
            ' ends in percorso, provided the report table has a percorso column.
            If boolPercorso AndAlso Percorso <> "" Then
                For i = 0 To pmsC.Count - 1
                    If pmsC(i).ParameterName.ToLower.EndsWith("percorso") Then
                        pmsC(i).Value = Percorso
                        Exit For
                    End If
                Next
            End If

            ' A non-empty Verso likewise overrides the first parameter ending in dovedisperdo;
            ' without such a column nothing changes.
            If Verso <> "" Then
                For i = 0 To pmsC.Count - 1
                    If pmsC(i).ParameterName.ToLower.EndsWith("dovedisperdo") Then
                        pmsC(i).Value = Verso
                        Exit For
                    End If
                Next
            End If


            ' Both lists end with a comma, so replacing ",)" removes the trailing comma from the
            ' column list and from the value list.
            cmdRelazione.CommandText = sCampiStruttura.ToString.Replace(",)", ")")


            ' ExecuteNonQuery returns the affected row count; VB reads any nonzero count as True,
            ' so dependent rows are copied only after the main row went in.
            If cmdRelazione.ExecuteNonQuery Then
                'alcune tabelle (finestre) hanno piu record collegati; é il caso del vetro usato anche per la ant 2
                If Tabella.ToLower = "finestre" Then
                    'elimino eventuali record corrispondenti nella struttura
                    rsRelazione.Close()
                    ' Window branch: the glass structure named by NomeVetro is replaced in the
                    ' report by the archive's one.
                    cmdRelazione.Parameters.Clear()
                    cmdRelazione.CommandText = "DELETE FROM Struttura WHERE Descrizione = @nomevetro"
                    cmdRelazione.Parameters.AddWithValue("@nomevetro", NomeVetro)
                    cmdRelazione.ExecuteNonQuery()
                    cmdRelazione.Parameters.Clear()

                    If rsArchivio.IsClosed = False Then rsArchivio.Close()
                    cmdArchivio.CommandText = "SELECT * FROM Struttura WHERE Descrizione = @nomevetro"
                    cmdArchivio.Parameters.AddWithValue("@nomevetro", NomeVetro)

                    rsArchivio = cmdArchivio.ExecuteReader()
                    cmdArchivio.Parameters.Clear()
                    Dim IDStruttura As Long
                    IDStruttura = 0
                    If rsArchivio.Read = True Then
                        IDStruttura = rsArchivio("idstruttura")
                    End If
                    ' The glass structure is copied keeping its archive ID (the empty name means
                    ' no column is skipped), so references by that ID stay valid.
                    copiaSingoloRecord(rsArchivio, cmdRelazione, "Struttura", "", IDStruttura, "idstruttura")
                    'chiudo il recordset
                    rsArchivio.Close()


                    ' Layers are replaced as a whole: the report's Struttura_Def rows for the
                    ' glass are deleted, then each archive layer is copied with a fresh id under
                    ' the glass's idstruttura, and its material ID is queued for the material
                    ' check.
                    cmdRelazione.CommandText = "DELETE FROM Struttura_Def WHERE idStruttura= " & IDStruttura
                    cmdRelazione.ExecuteNonQuery()
                    cmdArchivio.CommandText = "Select * FROM Struttura_Def WHERE idStruttura=" & IDStruttura

                    rsArchivio = cmdArchivio.ExecuteReader
                    Do While rsArchivio.Read

                        'aggiungo l''id del materiale presente per la eventuale successiva copia
                        lstIDMaterialiArchivio.Add(rsArchivio.Item("idmateriale"))

                        copiaSingoloRecord(rsArchivio, cmdRelazione, "Struttura_Def", "id", IDStruttura, "idstruttura")

                    Loop
                    'chiudo il recordset
                    rsArchivio.Close()
                    cmdRelazione.Parameters.Clear()
                    ' The window's associations are rebuilt from the archive: all report rows for
                    ' idRecord are deleted, then the archive rows of type 1 and of type 4 are
                    ' inserted.
                    cmdRelazione.CommandText = "DELETE FROM Finestre_Associazioni WHERE idfinestra=" & idRecord
                    cmdRelazione.ExecuteNonQuery()

                    ' Type 1 associations: each is inserted with literal values taken from the
                    ' archive row, and its Struttura record and layers are then replaced.
                    cmdArchivio.CommandText = "SELECT * FROM Finestre_Associazioni WHERE tipoStruttura=1 AND idfinestra=" & idRecord
                    Dim rst As SqlCeDataReader
                    rst = cmdArchivio.ExecuteReader

                    Do While rst.Read
                        sCampiStruttura.Clear()
                        sCampiStruttura.Append("INSERT INTO Finestre_Associazioni (")
                        sCampiStruttura.Append("idfinestra,")
                        sCampiStruttura.Append("tipostruttura,")
                        sCampiStruttura.Append("idstruttura,")
                        sCampiStruttura.Append("L,")
                        sCampiStruttura.Append("H,")
                        sCampiStruttura.Append("Posizione")
                        sCampiStruttura.Append(") VALUES (")

                        sCampiStruttura.Append(rst.Item("idfinestra"))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(rst.Item("tipostruttura"))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(rst.Item("idstruttura"))
                        sCampiStruttura.Append(",")
                        ' Str always formats with a period as decimal separator, so L and H stay
                        ' valid SQL literals whatever the current culture.
                        sCampiStruttura.Append(Str(rst.Item("L")))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(Str(rst.Item("H")))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(rst.Item("Posizione"))
                        sCampiStruttura.Append(")")

                        cmdRelazione.CommandText = sCampiStruttura.ToString
                        cmdRelazione.ExecuteNonQuery()

                        'aggiungo l'associazione, elimino eventuale struttura orfana e poi la ricopio
                        IDStruttura = rst.Item("idstruttura")

                        ' Each associated structure is replaced keeping its archive ID, and its
                        ' layers are copied through the three-argument overload, which copies
                        ' every column, so layer IDs are kept too.
                        cmdRelazione.CommandText = "DELETE FROM Struttura WHERE idStruttura = " & IDStruttura
                        cmdRelazione.ExecuteNonQuery()

                        cmdArchivio.CommandText = "SELECT * FROM Struttura WHERE idStruttura=" & IDStruttura

                        rsArchivio = cmdArchivio.ExecuteReader
                        Do While rsArchivio.Read

                            copiaSingoloRecord(rsArchivio, cmdRelazione, "Struttura")

                        Loop
                        'elimino le eventuali strutture collegate orfane
                        cmdRelazione.CommandText = "DELETE FROM Struttura_Def WHERE idStruttura = " & IDStruttura
                        cmdRelazione.ExecuteNonQuery()

                        rsArchivio.Close()

                        cmdArchivio.CommandText = "SELECT * FROM Struttura_Def WHERE idStruttura=" & IDStruttura

                        rsArchivio = cmdArchivio.ExecuteReader
                        Do While rsArchivio.Read

                            'aggiungo l"id del materiale presente per la eventuale successiva copia
                            lstIDMaterialiArchivio.Add(rsArchivio.Item("idmateriale"))

                            copiaSingoloRecord(rsArchivio, cmdRelazione, "Struttura_Def")

                        Loop
                        rsArchivio.Close()


                    Loop
                    ' Type 4 associations: each is inserted the same way and its PontiTermici row
                    ' is copied.
                    cmdArchivio.CommandText = "SELECT * FROM Finestre_Associazioni WHERE tipoStruttura=4 AND idfinestra=" & idRecord
                    If rst.IsClosed = False Then rst.Close()
                    rst = cmdArchivio.ExecuteReader

                    Do While rst.Read
                        sCampiStruttura.Clear()
                        sCampiStruttura.Append("INSERT INTO Finestre_Associazioni (")
                        sCampiStruttura.Append("idfinestra,")
                        sCampiStruttura.Append("tipostruttura,")
                        sCampiStruttura.Append("idstruttura,")
                        sCampiStruttura.Append("L,")
                        sCampiStruttura.Append("H,")
                        sCampiStruttura.Append("Posizione")
                        sCampiStruttura.Append(") VALUES (")

                        sCampiStruttura.Append(rst.Item("idfinestra"))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(rst.Item("tipostruttura"))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(rst.Item("idstruttura"))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(Str(rst.Item("L")))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(Str(rst.Item("H")))
                        sCampiStruttura.Append(",")
                        sCampiStruttura.Append(rst.Item("Posizione"))
                        sCampiStruttura.Append(")")

                        cmdRelazione.CommandText = sCampiStruttura.ToString
                        cmdRelazione.ExecuteNonQuery()

                        'aggiungo l'associazione, elimino eventuale struttura orfana e poi la ricopio
                        IDStruttura = rst.Item("idstruttura")

                        ' Associated bridges are copied with all their archive column values,
                        ' found by idPonte.
                        cmdArchivio.CommandText = "SELECT * FROM PontiTermici WHERE idPonte=" & IDStruttura
                        rsArchivio = cmdArchivio.ExecuteReader
                        Do While rsArchivio.Read
                            copiaSingoloRecord(rsArchivio, cmdRelazione, "PontiTermici")
                        Loop
                        rsArchivio.Close()

                    Loop


                ElseIf Tabella.ToLower = "struttura" Then
                    'verifico se esiste la stratigrafia
                    'chiudo il recordset

                    Dim IDNew As Integer = IIf(boolNuovoRecord, IDNuovoRecord, idRecord)
                    ' Opaque structure branch: child rows are attached to IDNew, the new ID when
                    ' one was assigned, otherwise the archive ID.
                    If rsArchivio.IsClosed = False Then rsArchivio.Close()
                    ' Acoustic rows of tipo 1 or 4 are copied with a fresh id and idstruttura set
                    ' to IDNew.
                    cmdArchivio.CommandText = String.Format("SELECT * FROM Acustica WHERE (tipo=1 Or tipo=4) And idStruttura={0}",
                                            idRecord.ToString)
                    rsArchivio = cmdArchivio.ExecuteReader()
                    Dim IDNewSecondario As Integer
                    Do While rsArchivio.IsClosed = False AndAlso rsArchivio.Read
                        'ora aggiungo i record figlio
                        IDNewSecondario = copiaSingoloRecord(rsArchivio, cmdRelazione, "Acustica", "id", IDNew, "idstruttura")
                    Loop


                    ' Each layer is copied with a fresh id under IDNew. Its archive material ID
                    ' goes into lstIDMaterialiArchivio and the new layer ID into
                    ' lstIDSottoristruttureRelazione; the remapping below pairs entries of the
                    ' lists by position.
                    cmdArchivio.CommandText = String.Format("Select * FROM Struttura_Def WHERE idStruttura={0}",
                                                                idRecord.ToString)
                    If rsArchivio.IsClosed = False Then rsArchivio.Close()

                    rsArchivio = cmdArchivio.ExecuteReader
                    Do While rsArchivio.Read
                        'aggiungo l''id del materiale presente per la eventuale successiva copia
                        lstIDMaterialiArchivio.Add(rsArchivio.Item("idmateriale"))

                        'ora aggiungo il record principale
                        Dim IDNewSecondarioStratigrafia As Integer = copiaSingoloRecord(rsArchivio, cmdRelazione, "Struttura_Def", "id", IDNew, "idstruttura")
                        If IDNewSecondarioStratigrafia > 0 Then lstIDSottoristruttureRelazione.Add(IDNewSecondarioStratigrafia)


                    Loop

                    boolStratigrafia = True
                ElseIf Tabella.ToLower = "pontitermici" And IDStrutturaPonte > 0 Then
                    ' elimino eventuali record corrispondenti nella struttura
                    cmdRelazione.CommandText = "DELETE FROM Struttura WHERE idStruttura = " & IDStrutturaPonte
                    ' Bridge branch, entered only when the bridge references a structure: the
                    ' structure and its layers are replaced keeping the archive ID
                    ' IDStrutturaPonte, and the layer lists are filled as in the opaque branch.
                    cmdRelazione.ExecuteNonQuery()

                    cmdArchivio.CommandText = "SELECT * FROM Struttura WHERE idStruttura=" & IDStrutturaPonte

                    rsArchivio = cmdArchivio.ExecuteReader
                    Do While rsArchivio.Read
                        copiaSingoloRecord(rsArchivio, cmdRelazione, "Struttura")
                    Loop
                    'elimino eventuali record sovrastruttura 
                    cmdRelazione.CommandText = "DELETE FROM Struttura_Def WHERE idStruttura = " & IDStrutturaPonte
                    cmdRelazione.ExecuteNonQuery()

                    'chiudo il recordset
                    rsArchivio.Close()
                    cmdArchivio.CommandText = String.Format("SELECT * FROM Struttura_Def WHERE idStruttura={0}", IDStrutturaPonte.ToString)
                    rsArchivio = cmdArchivio.ExecuteReader

                    Do While rsArchivio.Read
                        lstIDMaterialiArchivio.Add(rsArchivio.Item("idmateriale"))

                        Dim IDNewSecondarioStratigrafia As Integer = copiaSingoloRecord(rsArchivio, cmdRelazione, "Struttura_Def", "id", IDStrutturaPonte, "idstruttura")
                        If IDNewSecondarioStratigrafia > 0 Then lstIDSottoristruttureRelazione.Add(IDNewSecondarioStratigrafia)
                    Loop

                    boolStratigrafia = True
                End If


                If rsArchivio.IsClosed = False Then rsArchivio.Close()

                ' For each queued material: when the report has no row with that ID, or one with
                ' another description, SyncMateriale writes the archive material into the report
                ' database.
                If lstIDMaterialiArchivio.Count > 0 Then
                    'V1 copio i materiali associati all'opaca
                    'V2 aggiungo solo i materiali associati

                    For i = 0 To lstIDMaterialiArchivio.Count - 1
                        If rsArchivio.IsClosed = False Then rsArchivio.Close()
                        cmdArchivio.CommandText = "Select idmateriale,descrizione,[GUID] FROM Materiali WHERE idmateriale=" & lstIDMaterialiArchivio.Item(i)
                        rsArchivio = cmdArchivio.ExecuteReader

                        If rsArchivio.Read Then
                            lstDescrivoneArchivio.Add(rsArchivio.Item("Descrizione"))
                            lstGUIDArchivio.Add(rsArchivio.Item("GUID"))
                        End If

                        cmdRelazione.CommandText = "Select idmateriale,descrizione FROM Materiali WHERE idmateriale=" & lstIDMaterialiArchivio.Item(i)
                        If rsRelazione.IsClosed = False Then rsRelazione.Close()

                        rsRelazione = cmdRelazione.ExecuteReader
                        ' OrElse short-circuits, so the descriptions are compared only when the
                        ' report row exists.
                        If rsRelazione.Read = False OrElse rsArchivio.Item("descrizione") <> rsRelazione.Item("descrizione") Then
                            SyncMateriale(folder, lstIDMaterialiArchivio.Item(i))
                        End If
                        rsRelazione.Close()
                    Next


                End If

                If rsArchivio.IsClosed = False Then rsArchivio.Close()
                'se esistono delle strutture Opache
                If boolStratigrafia Then

                    ' Remapping for structures with layers: for position i the report materials
                    ' carrying the archive description are scanned, and the one with the archive
                    ' GUID becomes the material of layer lstIDSottoristruttureRelazione(i) when
                    ' its ID differs from the archive ID.
                    Dim boolTrovato As Boolean
                    For i = 0 To lstDescrivoneArchivio.Count - 1
                        'cerco l'ID del materiale per GUID; se lo trovo sostituisco l'ID poichè lo contiene
                        'se non lo trovo:
                        'cerco l'ID del materiale per descrizione; se lo trovo sostituisco 

                        cmdRelazione.CommandText = "SELECT idmateriale,descrizione,[GUID] FROM Materiali WHERE descrizione=@descrizione"
                        cmdRelazione.Parameters.Clear()
                        cmdRelazione.Parameters.AddWithValue("@descrizione", lstDescrivoneArchivio.Item(i))
                        If rsRelazione.IsClosed = False Then rsRelazione.Close()

                        rsRelazione = cmdRelazione.ExecuteReader
                        cmdRelazione.Parameters.Clear()

                        If rsRelazione.IsClosed = False Then
                            boolTrovato = True

                            Do While rsRelazione.Read
                                If rsRelazione.Item("GUID") = lstGUIDArchivio.Item(i) Then

                                    If rsRelazione.Item("idmateriale") <> lstIDMaterialiArchivio.Item(i) Then
                                        cmdRelazione.CommandText = "UPDATE Struttura_Def SET idMateriale=" & rsRelazione.Item("idmateriale") & " WHERE id=" & lstIDSottoristruttureRelazione.Item(i)
                                        cmdRelazione.ExecuteNonQuery()
                                    End If

                                    boolTrovato = False
                                    Exit Do
                                End If
                            Loop
                            'se nn trovo il GUID e quindi non è stato modificato, lo cerco per nome
                            If boolTrovato = True Then
                                Do While rsRelazione.Read
                                    If rsRelazione.Item("idmateriale") = lstIDMaterialiArchivio.Item(i) Then

                                        cmdRelazione.CommandText = "UPDATE Struttura_Def SET idMateriale=" & rsRelazione.Item("idmateriale") & " WHERE id=" & lstIDSottoristruttureRelazione.Item(i)
                                        cmdRelazione.ExecuteNonQuery()
                                        boolTrovato = False
                                        Exit Do
                                    End If
                                Loop

                            End If
                        Else

                        End If
                    Next


                End If

            End If
        End If

        ' IDNuovo reports the ID the record was inserted with: the newly assigned one, or the
        ' archive ID when there was no collision.
        If IDNuovoRecord <> 0 Then
            IDNuovo = IDNuovoRecord
        Else
            IDNuovo = idRecord
        End If

        If rsArchivio.IsClosed = False Then rsArchivio.Close()
        If CnnrelazioneChiudi Then
            clHelperDBSqlCE.ChiudiDB(cnnRelazione)
        End If
        clHelperDBSqlCE.ChiudiDB(cnnArchivio)
    End Sub

    Private Shared Function copiaSingoloRecord(rsA As SqlCeDataReader, ByRef cmdR As SqlCeCommand, tabella As String, Optional campoId As String = "", Optional id As Integer = 0) As Integer
        On Error Resume Next
        Dim sInsert As New System.Text.StringBuilder
        Dim sCampiData As New System.Text.StringBuilder

        Dim i As Integer
        Dim nomeCampo As String
        Dim pmsC As SqlCeParameterCollection = cmdR.Parameters
        campoId = campoId.ToLower
        ' The command's parameters are cleared on entry and after the insert, and its CommandText
        ' is left as SELECT @@IDENTITY, so callers must set CommandText again before reusing cmdR.
        cmdR.Parameters.Clear()
        sInsert.Clear()
        sCampiData.Clear()
        sInsert.Append("INSERT INTO ")

        sInsert.Append(tabella)
        sInsert.Append(" (")
        For i = 0 To rsA.FieldCount - 1
            nomeCampo = rsA.GetName(i)
            sInsert.Append(nomeCampo)
            sCampiData.Append("@_" & nomeCampo)
            sInsert.Append(",")
            sCampiData.Append(",")

            If id = 0 Then
                pmsC.Add("@_" & nomeCampo, rsA.Item(nomeCampo))
            Else
                If nomeCampo.ToLower = campoId Then
                    pmsC.Add("@_" & nomeCampo, id)
                Else
                    pmsC.Add("@_" & nomeCampo, rsA.Item(nomeCampo))
                End If
            End If

        Next

        sInsert.Append(") VALUES (")
        sInsert.Append(sCampiData.ToString)
        sInsert.Append(")")

        cmdR.CommandText = sInsert.ToString.Replace(",)", ")")

        cmdR.ExecuteNonQuery()
        cmdR.Parameters.Clear()
        ' @@IDENTITY is the last identity value generated on this connection, so it is read right
        ' after the INSERT with no other insert in between.
        cmdR.CommandText = "SELECT @@IDENTITY"
        Dim tmp As Object = cmdR.ExecuteScalar
        If tmp Is DBNull.Value Then Return 0 Else Return tmp
    End Function

    ''' <summary>
    ''' Skips the column named campoDaEvitare entirely, leaving the identity to the database, and
    ''' puts idNuovo into campoidNuovo to attach the copy to a new parent. Example: a Struttura_Def
    ''' row (id 17, idstruttura 5, idmateriale 3) with "id", 42, "idstruttura" becomes INSERT
    ''' (idstruttura, idmateriale) VALUES (42, 3) and returns the new id. An empty campoDaEvitare
    ''' skips nothing.
    ''' </summary>
    Public Shared Function copiaSingoloRecord(rsA As SqlCeDataReader, ByRef cmdR As SqlCeCommand, tabella As String, campoDaEvitare As String, idNuovo As Integer, campoidNuovo As String) As Integer
        On Error Resume Next
        Dim sInsert As New System.Text.StringBuilder
        Dim sCampiData As New System.Text.StringBuilder

        Dim i As Integer
        Dim nomeCampo As String
        Dim pmsC As SqlCeParameterCollection = cmdR.Parameters
        campoDaEvitare = campoDaEvitare.ToLower
        campoidNuovo = campoidNuovo.ToLower

        cmdR.Parameters.Clear()
        sInsert.Clear()
        sCampiData.Clear()
        sInsert.Append("INSERT INTO ")

        sInsert.Append(tabella)
        sInsert.Append(" (")
        For i = 0 To rsA.FieldCount - 1
            nomeCampo = rsA.GetName(i)
            If nomeCampo.ToLower = campoDaEvitare Then
                Continue For
            End If
            sInsert.Append(nomeCampo)
            sCampiData.Append("@_" & nomeCampo)
            sInsert.Append(",")
            sCampiData.Append(",")

            If nomeCampo.ToLower = campoidNuovo Then
                pmsC.Add("@_" & nomeCampo, idNuovo)
            Else
                pmsC.Add("@_" & nomeCampo, rsA.Item(nomeCampo))
            End If

        Next

        sInsert.Append(") VALUES (")
        sInsert.Append(sCampiData.ToString)
        sInsert.Append(")")

        cmdR.CommandText = sInsert.ToString.Replace(",)", ")")

        cmdR.ExecuteNonQuery()
        cmdR.Parameters.Clear()
        cmdR.CommandText = "SELECT @@IDENTITY"
        Dim tmp As Object = cmdR.ExecuteScalar
        If tmp Is DBNull.Value Then Return 0 Else Return tmp
    End Function


    'Carico in Memoria la tabella delle Opache
    Public Shared Function CopiaDaRelazioneAdArchivio_Tabella_STRUTTURE_Opache(nomedbSorgente As String, nomedbDestinazione As String, idSorgente As Long, nomeSorgente As String, Optional avviso As Boolean = False) As Integer
        ' Copies an opaque structure from the source database to the destination, found by
        ' description when nomeSorgente is given, otherwise by idSorgente. The copy gets a new
        ' identity and GUID, each layer follows under the new ID, and each layer's material is
        ' matched to an equivalent destination material or written there. Returns the new
        ' structure ID, or 0 when the destination already has that description or no identity was
        ' produced.
        On Error Resume Next
        Dim i As Integer
        Dim nomeCampo, sChiave As String

        Dim lstIDMaterialiArchivio As New List(Of Integer)
        Dim lstDescrivoneArchivio As New List(Of String)

        Dim sNomeTabellaStratigrafia As String = "Struttura"
        Dim campoIDSorgente As String = "idStruttura"
        Dim campoChiaveSorgente As String = "descrizione"

        Dim cnnSorgente As SqlCeConnection
        clHelperDBSqlCE.ApriConnessione(cnnSorgente, nomedbSorgente, False)


        Dim cmdSorgente As SqlCeCommand
        cmdSorgente = cnnSorgente.CreateCommand
        ' ricavo l'id della stratigrafia 

        sChiave = String.Format("SELECT * FROM {0} WHERE ", sNomeTabellaStratigrafia)
        If nomeSorgente <> "" Then
            sChiave &= String.Format("{0}=@nomesorgente", campoChiaveSorgente)
            cmdSorgente.Parameters.AddWithValue("@nomesorgente", nomeSorgente)
        Else
            sChiave &= String.Format("{0}={1}", campoIDSorgente, idSorgente.ToString)
        End If
        cmdSorgente.CommandText = sChiave
        Dim rsSorgente As SqlCeDataReader
        rsSorgente = cmdSorgente.ExecuteReader()
        cmdSorgente.Parameters.Clear()
        ' Only the first matching source row is used.
        rsSorgente.Read()


        Dim cnnDestinazione As SqlCeConnection
        clHelperDBSqlCE.ApriConnessione(cnnDestinazione, nomedbDestinazione, True)

        Dim cmdDestinazione As SqlCeCommand
        cmdDestinazione = cnnDestinazione.CreateCommand
        'controllo l'esistenza 
        sChiave = String.Format("SELECT * FROM {0} WHERE {1}=@descrizione", sNomeTabellaStratigrafia, campoChiaveSorgente)
        cmdDestinazione.CommandText = sChiave
        cmdDestinazione.Parameters.AddWithValue("@descrizione", rsSorgente.Item(campoChiaveSorgente).ToString)
        Dim rsDestinazione As SqlCeDataReader = cmdDestinazione.ExecuteReader
        cmdDestinazione.Parameters.Clear()
        ' A destination structure with the same description stops the copy and returns 0; avviso
        ' decides whether the user is told.
        If rsDestinazione.IsClosed = False AndAlso rsDestinazione.Read Then
            If avviso Then MsgBox(My.Resources.Resources.Attenzione_esiste_già_una_stru, vbInformation, My.Resources.Resources.Attenzione)
            If rsDestinazione.IsClosed = False Then rsDestinazione.Close()

            If Not rsSorgente.IsClosed Then rsSorgente.Close()
            If cnnDestinazione.State <> ConnectionState.Closed Then clHelperDBSqlCE.ChiudiDB(cnnDestinazione)
            If cnnSorgente.State <> ConnectionState.Closed Then clHelperDBSqlCE.ChiudiDB(cnnSorgente)
            Return 0
        End If
        If rsDestinazione.IsClosed = False Then rsDestinazione.Close()

        Dim idSorgenteNuovo As Integer

        'articolo il metodo di inserimento
        Dim sCampiStruttura, sCampiDataStruttura As New System.Text.StringBuilder
        Dim NomeVetro As String = ""
        Dim NomeVetro2 As String = ""

        campoIDSorgente = campoIDSorgente.ToLower

        cmdDestinazione.Parameters.Clear()
        'aggiungo un record alla tabella attuale partendo dal Record sul DB Archivio passato in cmdA
        sCampiStruttura.Clear()
        sCampiDataStruttura.Clear()
        sCampiStruttura.Append("INSERT INTO ")

        sCampiStruttura.Append(sNomeTabellaStratigrafia)
        sCampiStruttura.Append(" (")
        Dim pms As SqlCeParameterCollection = cmdDestinazione.Parameters

        ' Every source column except idstruttura goes into the INSERT, so the destination assigns
        ' the identity.
        For i = 0 To rsSorgente.FieldCount - 1
            nomeCampo = rsSorgente.GetName(i).ToLower

            '(inizio Luglio 12) NON AGGIUNGO Se id
            If nomeCampo = "idstruttura" Then Continue For

            sCampiStruttura.Append(nomeCampo)
            sCampiDataStruttura.Append("@_" & nomeCampo)
            sCampiStruttura.Append(",")
            sCampiDataStruttura.Append(",")

            'se nn è un nuovo record il campo è quello selezionato 
            If nomeCampo.ToLower = "guid" Then
                ' A fresh GUID makes the copy distinct from the source record.
                pms.Add("@_" & nomeCampo, Guid.NewGuid.ToString)
            Else
                pms.Add("@_" & nomeCampo, rsSorgente.Item(nomeCampo))
            End If


            If sNomeTabellaStratigrafia.ToLower = "finestre" And nomeCampo = "nomevetro" Then
                NomeVetro = rsSorgente.Item(nomeCampo)
            End If

            If sNomeTabellaStratigrafia.ToLower = "finestre" And nomeCampo = "nomevetro2" Then
                NomeVetro2 = rsSorgente.Item(nomeCampo)
            End If
        Next


        'aggiungo la chiusura delle parentesi
        sCampiStruttura.Append(") VALUES (")
        sCampiStruttura.Append(sCampiDataStruttura.ToString)
        sCampiStruttura.Append(")")

        cmdDestinazione.CommandText = sCampiStruttura.ToString.Replace(",)", ")")
        cmdDestinazione.ExecuteNonQuery()


        cmdDestinazione.Parameters.Clear()
        ' The new structure ID comes from @@IDENTITY; a 0 skips the layer and material work.
        cmdDestinazione.CommandText = "SELECT @@IDENTITY"
        Dim tmp As Object = cmdDestinazione.ExecuteScalar
        If tmp IsNot DBNull.Value Then
            idSorgenteNuovo = tmp
        Else
            idSorgenteNuovo = 0
        End If


        'ora inserisco i materiali
        If idSorgenteNuovo > 0 Then
            ' When the structure was found by name, idSorgente was 0, so the real source ID is
            ' read from the row before the reader is closed.
            If nomeSorgente <> "" Then idSorgente = rsSorgente.Item("idstruttura")
            If rsSorgente.IsClosed = False Then rsSorgente.Close()
            cmdSorgente.CommandText = "SELECT * FROM Struttura_Def WHERE idStruttura=" & idSorgente

            rsSorgente = cmdSorgente.ExecuteReader
            Dim lstMaterialiSorgente As New List(Of Elementi.Materiale)
            Dim rsMatSorgente As SqlCeDataReader
            ' For each source layer its material is loaded into a Materiale, and the layer is
            ' copied under idSorgenteNuovo with a fresh id. Here lstIDMaterialiArchivio collects
            ' the new layer IDs, in the same order as lstMaterialiSorgente.
            Do While rsSorgente.Read
                cmdSorgente.CommandText = "SELECT * FROM Materiali WHERE idMateriale=" & rsSorgente.Item("idmateriale")
                rsMatSorgente = cmdSorgente.ExecuteReader
                rsMatSorgente.Read()
                Dim newMat As New Elementi.Materiale
                newMat.RecuperaDatiMateriale(rsMatSorgente, True, False)
                lstMaterialiSorgente.Add(newMat)
                rsMatSorgente.Close()
                Dim IDNewSecondarioStratigrafia = copiaSingoloRecord(rsSorgente, cmdDestinazione, "Struttura_def", "id", idSorgenteNuovo, "idstruttura")
                lstIDMaterialiArchivio.Add(IDNewSecondarioStratigrafia)
            Loop
            rsMatSorgente.Close()
            rsMatSorgente = Nothing

            Dim lstIDSottoristruttureDestinazione As New List(Of Integer)
            'per ogni materiale controllo se c'è e lo modifico sia nel caso di search in GUID che  in quello di search per DescrizioneON
            Dim rsMatDestinazione As SqlCeDataReader
            ' Chooses the destination material for each layer: same ID first, then same
            ' description and norma, and a newly written material when neither matches within
            ' tolerance. The chosen ID goes to lstIDSottoristruttureDestinazione at the same
            ' position.
            For i = 0 To lstMaterialiSorgente.Count - 1

                If rsMatDestinazione IsNot Nothing AndAlso Not rsMatDestinazione.IsClosed Then rsMatDestinazione.Close()
                cmdDestinazione.CommandText = "SELECT * FROM Materiali WHERE idmateriale=" & lstMaterialiSorgente(i).Id
                rsMatDestinazione = cmdDestinazione.ExecuteReader
                If rsMatDestinazione.Read Then
                    'se i campi rientrano nell'errore
                    Dim newMatDestinazione As New Elementi.Materiale
                    newMatDestinazione.RecuperaDatiMateriale(rsMatDestinazione, True, False)
                    'registro il materiale iniziale
                    Dim skippo As Boolean = False

                    ' Same-ID reuse requires name and norma equal ignoring case and Lambda,
                    ' Capacita and Ro each within 0.001. Example: Lambda 0.0400 against 0.0405
                    ' counts as equal, 0.040 against 0.042 does not.
                    If newMatDestinazione.Nome.Equals(lstMaterialiSorgente(i).Nome, StringComparison.CurrentCultureIgnoreCase) AndAlso newMatDestinazione.Norma.Equals(lstMaterialiSorgente(i).Norma, StringComparison.CurrentCultureIgnoreCase) Then
                        If Math.Abs(newMatDestinazione.Lambda - lstMaterialiSorgente(i).Lambda) < 0.001 Then
                            If Math.Abs(newMatDestinazione.Capacita - lstMaterialiSorgente(i).Capacita) < 0.001 Then
                                If Math.Abs(newMatDestinazione.Ro - lstMaterialiSorgente(i).Ro) < 0.001 Then
                                    skippo = True
                                End If
                            End If
                        End If
                    End If
                    ' writeOnDB is called with Id set to 0, and the Id the object holds afterwards
                    ' is what the layer gets.
                    If Not skippo Then
                        lstMaterialiSorgente(i).Id = 0
                        lstMaterialiSorgente(i).writeOnDB(cnnDestinazione, False, False)
                        lstIDSottoristruttureDestinazione.Add(lstMaterialiSorgente(i).Id)
                    Else
                        ' Within tolerance the source ID is kept, since the destination holds an
                        ' equivalent material under that same ID.
                        lstIDSottoristruttureDestinazione.Add(lstMaterialiSorgente(i).Id)
                    End If
                Else
                    rsMatDestinazione.Close()
                    ' No material under that ID: search by description and norma, with Nothing
                    ' passed as an empty string.
                    cmdDestinazione.CommandText = "SELECT * FROM Materiali WHERE descrizione=@descrizione AND norma=@norma"
                    cmdDestinazione.Parameters.AddWithValue("@descrizione", If(lstMaterialiSorgente(i).Nome, ""))
                    cmdDestinazione.Parameters.AddWithValue("@norma", If(lstMaterialiSorgente(i).Norma, ""))
                    rsMatDestinazione = cmdDestinazione.ExecuteReader
                    cmdDestinazione.Parameters.Clear()
                    If rsMatDestinazione.Read Then

                        Dim newMatDestinazione As New Elementi.Materiale
                        newMatDestinazione.RecuperaDatiMateriale(rsMatDestinazione, True, False)
                        'registro il materiale iniziale
                        Dim skippo As Boolean = False
                        If Math.Abs(newMatDestinazione.Lambda - lstMaterialiSorgente(i).Lambda) < 0.001 Then
                            If Math.Abs(newMatDestinazione.Capacita - lstMaterialiSorgente(i).Capacita) < 0.001 Then
                                If Math.Abs(newMatDestinazione.Ro - lstMaterialiSorgente(i).Ro) < 0.001 Then
                                    skippo = True
                                End If
                            End If
                        End If
                        If Not skippo Then
                            lstMaterialiSorgente(i).Id = 0
                            lstMaterialiSorgente(i).writeOnDB(cnnDestinazione, False, False)
                            lstIDSottoristruttureDestinazione.Add(lstMaterialiSorgente(i).Id)
                        Else
                            lstIDSottoristruttureDestinazione.Add(newMatDestinazione.Id)
                        End If
                    Else
                        ' Nothing matches by ID or by name: the source material is written to the
                        ' destination.
                        lstMaterialiSorgente(i).Id = 0
                        lstMaterialiSorgente(i).writeOnDB(cnnDestinazione, False, False)
                        lstIDSottoristruttureDestinazione.Add(lstMaterialiSorgente(i).Id)
                    End If
                End If

            Next
            If rsMatDestinazione IsNot Nothing AndAlso Not rsMatDestinazione.IsClosed Then rsMatDestinazione.Close()
            rsMatDestinazione = Nothing
            ' Each new layer, by position, is pointed at its chosen destination material; both
            ' lists were filled once per source layer in the same order.
            For i = 0 To lstIDSottoristruttureDestinazione.Count - 1
                cmdDestinazione.CommandText = "UPDATE Struttura_Def SET idMateriale=" & lstIDSottoristruttureDestinazione(i).ToString & " WHERE id=" & lstIDMaterialiArchivio.Item(i)
                cmdDestinazione.ExecuteNonQuery()
            Next

        End If

        If rsDestinazione.IsClosed = False Then rsDestinazione.Close()
        If rsSorgente.IsClosed = False Then rsSorgente.Close()

        If cnnDestinazione.State <> ConnectionState.Closed Then clHelperDBSqlCE.ChiudiDB(cnnDestinazione)
        If cnnSorgente.State <> ConnectionState.Closed Then clHelperDBSqlCE.ChiudiDB(cnnSorgente)

        cnnDestinazione = Nothing
        cnnSorgente = Nothing
        rsDestinazione = Nothing
        rsSorgente = Nothing

        Return idSorgenteNuovo

    End Function
    Public Shared Function CopiaDaRelazioneAdArchivio_Tabella_STRUTTURE(nomedbSorgente As String, nomedbDestinazione As String, Tabella As String, idSorgente As Long) As Integer
        ' Tabella è la tabella presa in considerazione
        On Error Resume Next
        ' Copies one window, thermal bridge or precalculated record from the source database to
        ' the destination; struttura goes to the opaque-structure routine. The copy gets a new
        ' identity and GUID, and a description already present in the destination is refused with
        ' a message and 0. Windows then have their glass structures copied by name; bridges with a
        ' FEM file have it copied into the projects folder. Returns the new ID.
        Dim sChiave As String = "", nomeCampoID As String = "", nomecampoDescrizione As String = ""
        Dim boolIncludiIDNelCopy As Boolean

        Select Case Tabella.ToLower
            Case "finestre"
                nomeCampoID = "IDFinestra"
                nomecampoDescrizione = "descrizioneS"
            Case "struttura"
                ' Structures take the dedicated path, which also copies layers and materials, with
                ' the duplicate warning on.
                Return CopiaDaRelazioneAdArchivio_Tabella_STRUTTURE_Opache(nomedbSorgente, nomedbDestinazione, idSorgente, "", True)
            Case "pontitermici"
                nomeCampoID = "id"
                nomecampoDescrizione = "descrizione"
                boolIncludiIDNelCopy = True
            Case "precalcolate"
                nomeCampoID = "id"
                nomecampoDescrizione = "descrizione"

            Case Else
                MsgBox("Elemento non trasferibile in archivio", vbInformation, ctxtAttenzione)
        End Select


        Dim cnnSorgente As SqlCeConnection
        clHelperDBSqlCE.ApriConnessione(cnnSorgente, nomedbSorgente, False)

        Dim cmdSorgente As SqlCeCommand
        cmdSorgente = cnnSorgente.CreateCommand
        ' ricavo dal DB Relazione la struttura selezionata
        sChiave = String.Format("SELECT * FROM {0} WHERE {1}={2}", Tabella, nomeCampoID, idSorgente.ToString)
        cmdSorgente.CommandText = sChiave
        Dim rsSorgente As SqlCeDataReader
        rsSorgente = cmdSorgente.ExecuteReader()
        ' boolUltimoRecord is True when the source row exists; the insert is attempted only in
        ' that case.
        Dim boolUltimoRecord As Boolean = rsSorgente.Read()

        'apro il recordset sul DB destinazione
        Dim cnnDestinazione As SqlCeConnection
        clHelperDBSqlCE.ApriConnessione(cnnDestinazione, nomedbDestinazione, True)

        Dim cmdDestinazione As SqlCeCommand
        cmdDestinazione = cnnDestinazione.CreateCommand

        ' Duplicate test by description in the destination; a match refuses the copy.
        sChiave = String.Format("SELECT * FROM {0} WHERE {1}=@descrizione", Tabella, nomecampoDescrizione)
        cmdDestinazione.CommandText = sChiave
        cmdDestinazione.Parameters.AddWithValue("@descrizione", rsSorgente.Item(nomecampoDescrizione).ToString)
        Dim rsDestinazione As SqlCeDataReader = cmdDestinazione.ExecuteReader
        cmdDestinazione.Parameters.Clear()

        If rsDestinazione.Read Then
            MsgBox(My.Resources.Resources.Attenzione_esiste_già_una_stru, vbInformation, My.Resources.Resources.Attenzione)
            If rsDestinazione.IsClosed = False Then rsDestinazione.Close()
            If rsSorgente.IsClosed = False Then rsSorgente.Close()
            If cnnDestinazione.State <> ConnectionState.Closed Then clHelperDBSqlCE.ChiudiDB(cnnDestinazione)
            If cnnSorgente.State <> ConnectionState.Closed Then clHelperDBSqlCE.ChiudiDB(cnnSorgente)
            Return 0
        End If
        If rsDestinazione.IsClosed = False Then rsDestinazione.Close()

        Dim idSorgenteNuovo As Integer

        'articolo il metodo di inserimento
        Dim sCampiStruttura As New System.Text.StringBuilder
        Dim sCampiDataStruttura As New System.Text.StringBuilder
        Dim nomeCampo As String
        Dim NomeVetro As String = ""
        Dim NomeVetro2 As String = ""


        Dim lstIDMaterialiArchivio As New List(Of Integer)
        Dim lstDescrivoneArchivio As New List(Of String)

        If boolUltimoRecord Then
            ' For bridges both idPonte and id are left out of the INSERT, so neither key is
            ' carried over; for the other tables only the key column is left out.
            If boolIncludiIDNelCopy = True Then nomeCampoID = "idPonte"
            nomeCampoID = nomeCampoID.ToLower
            'aggiungo un record alla tabella attuale partendo dal Record sul DB Archivio passato in cmdA
            cmdDestinazione.Parameters.Clear()
            sCampiStruttura.Clear()
            sCampiDataStruttura.Clear()
            sCampiStruttura.Append("INSERT INTO ")

            sCampiStruttura.Append(Tabella)
            sCampiStruttura.Append(" (")
            Dim pms As SqlCeParameterCollection = cmdDestinazione.Parameters
            For i = 0 To rsSorgente.FieldCount - 1
                nomeCampo = rsSorgente.GetName(i).ToLower

                If nomeCampo.ToLower = nomeCampoID.ToLower Then
                    Continue For
                End If
                If boolIncludiIDNelCopy AndAlso nomeCampo = "id" Then
                    Continue For
                End If
                ' A window's orientamento is not carried into the copy.
                If Tabella.ToLower = "finestre" And nomeCampo = "orientamento" Then
                    Continue For
                End If
                sCampiStruttura.Append(nomeCampo)
                sCampiDataStruttura.Append("@_" & nomeCampo)
                sCampiStruttura.Append(",")
                sCampiDataStruttura.Append(",")

                'se nn è un nuovo record il campo è quello selezionato 
                If nomeCampo = "guid" Then
                    pms.Add("@_" & nomeCampo, Guid.NewGuid.ToString)
                Else
                    pms.Add("@_" & nomeCampo, rsSorgente.Item(nomeCampo))
                End If

                If Tabella.ToLower = "finestre" And nomeCampo = "nomevetro" Then
                    NomeVetro = rsSorgente.Item(nomeCampo)
                End If

                If Tabella.ToLower = "finestre" And nomeCampo = "nomevetro2" Then
                    NomeVetro2 = rsSorgente.Item(nomeCampo)
                End If
            Next

            'aggiungo la chiusura delle parentesi
            sCampiStruttura.Append(") VALUES (")
            sCampiStruttura.Append(sCampiDataStruttura.ToString)
            sCampiStruttura.Append(")")

            cmdDestinazione.CommandText = sCampiStruttura.ToString.Replace(",)", ")")
            cmdDestinazione.ExecuteNonQuery()


            cmdDestinazione.Parameters.Clear()
            cmdDestinazione.CommandText = "SELECT @@IDENTITY"
            Dim tmp As Object = cmdDestinazione.ExecuteScalar
            If tmp IsNot DBNull.Value Then
                idSorgenteNuovo = tmp
            Else
                idSorgenteNuovo = 0
            End If

            ' Bridge case: when the source row has FEM set, its FEM file is carried along with the
            ' record.
            If boolIncludiIDNelCopy And idSorgenteNuovo > 0 Then
                'caso ponte termico, deveo anche aggiornare gli eventualifile relativi ai ponti termici
                cmdSorgente.CommandText = String.Format("SELECT [FEM_nomefile] FROM [PontiTermici] WHERE id={0} AND FEM<>0", idSorgente.ToString)
                ' With no matching row ExecuteScalar returns Nothing, which VB compares equal to
                ' "", so nothing is copied.
                Dim tmpNomeFile As String = cmdSorgente.ExecuteScalar
                If tmpNomeFile <> "" Then

                    'aggiungo solo il nome file, poichè il ponte di riferimento potrebbe essere cambiato
                    tmpNomeFile = IO.Path.GetFileName(tmpNomeFile)
                    'estraggo la path e lo modifico
                    tmpNomeFile = IO.Path.Combine(IO.Path.GetDirectoryName(nomedbSorgente), tmpNomeFile)

                    'copio il file
                    Dim newFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Progetti, IO.Path.GetFileName(tmpNomeFile))
                    ' The file is taken by name from the source database's folder and copied into
                    ' Strumenti.Programma.Folder_Progetti, replacing any same-named file. Example:
                    ' a stored name old\ponte1.dat with the source database in folder P copies
                    ' P\ponte1.dat to Folder_Progetti\ponte1.dat, and that full new path is
                    ' written to FEM_nomefile.
                    If IO.File.Exists(newFile) Then
                        IO.File.Delete(newFile)
                    End If
                    IO.File.Copy(tmpNomeFile, newFile)
                    ' The destination row is found by idponte equal to the identity value just
                    ' returned.
                    cmdDestinazione.CommandText = String.Format("UPDATE PontiTermici SET FEM_nomefile=@nomefile WHERE idponte={0}", idSorgenteNuovo.ToString)
                    cmdDestinazione.Parameters.AddWithValue("@nomefile", newFile)
                    cmdDestinazione.ExecuteNonQuery()
                    cmdDestinazione.Parameters.Clear()
                End If
            End If
        End If

        If rsDestinazione.IsClosed = False Then rsDestinazione.Close()
        If rsSorgente.IsClosed = False Then rsSorgente.Close()
        If cnnDestinazione.State <> ConnectionState.Closed Then clHelperDBSqlCE.ChiudiDB(cnnDestinazione)
        If cnnSorgente.State <> ConnectionState.Closed Then clHelperDBSqlCE.ChiudiDB(cnnSorgente)

        cnnDestinazione = Nothing
        cnnSorgente = Nothing
        rsDestinazione = Nothing
        rsSorgente = Nothing


        ' After the connections are closed, each non-empty glass name is copied as an opaque
        ' structure by name with no warning, so a glass already present in the destination under
        ' that name is kept as it is.
        If idSorgenteNuovo > 0 Then
            If Tabella.ToLower = "finestre" Then
                'inserisco il vetro unico
                If NomeVetro <> "" Then
                    CopiaDaRelazioneAdArchivio_Tabella_STRUTTURE_Opache(nomedbSorgente, nomedbDestinazione, 0, NomeVetro, False)
                End If

                If NomeVetro2 <> "" Then
                    CopiaDaRelazioneAdArchivio_Tabella_STRUTTURE_Opache(nomedbSorgente, nomedbDestinazione, 0, NomeVetro2, False)
                End If

            End If
        End If

        Return idSorgenteNuovo
    End Function

    ''' <summary>
    ''' Reads the material IDMateriale from the database named by Strumenti.Programma.Nome_db and
    ''' writes it with Id 0 into File_DB. The foldertemp argument is not used: the target follows
    ''' the shared folderTemp field, which must point at the same project the caller works on.
    ''' </summary>
    Public Shared Sub SyncMateriale(foldertemp As String, IDMateriale As Long)
        On Error Resume Next
        Dim mat As New Elementi.Materiale

        mat.RetrieveFromId(Strumenti.Programma.Nome_db, IDMateriale, False)
        mat.Id = 0
        mat.writeOnDB(File_DB, False, False, Nothing)

    End Sub

#End Region

    ''' <summary>
    ''' Mid(1.1, 2, 1) turns 1.1 into text with the current culture, so tmp is that culture's
    ''' decimal separator. The input's commas or periods are then swapped to match: under a comma
    ''' culture "3.5" becomes "3,5". Every occurrence is replaced, including any used as a thousands
    ''' separator.
    ''' </summary>
    Public Shared Function ControlloSeparatoreDecimale(ByVal stringa As String) As String
        On Error Resume Next
        Dim tmp As String
        tmp = Mid(1.1, 2, 1)
        If InStr(stringa, ",") > 0 And tmp = "." Then
            stringa = stringa.Replace(",", ".")
        End If
        If InStr(stringa, ".") > 0 And tmp = "," Then
            stringa = stringa.Replace(".", ",")
        End If
        Return stringa
    End Function

    ''' <summary>
    ''' Replaces each apostrophe with the text "&amp;#39"; an empty string, or Nothing, which VB
    ''' treats as equal to "", is returned as given.
    ''' </summary>
    Public Shared Function controlloPathPerHTML(ByVal s As String) As String
        If s = "" Then Return s
        Return Replace(s, "'", "&#39")
    End Function

    ''' <summary>
    ''' Returns True at the first character Char.IsControl accepts, such as tab or newline; the
    ''' string is not changed. With no error trap here, a Nothing argument throws.
    ''' </summary>
    Public Shared Function ContieneCaratteriDiControllo(ByVal arg As String) As Boolean
        Dim chars As Char() = arg.ToCharArray()
        Dim cleanedString As New StringBuilder(arg.Length)

        For Each ch As Char In chars
            If Char.IsControl(ch) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Strips characters 0 to 31 and replaces : * " ? &lt; &gt; | $ % &amp; ' / \ with
    ''' sostituiscicon. Example: "a:b/c" with "_" gives "a_b_c". Blank or whitespace-only input is
    ''' returned unchanged.
    ''' </summary>
    Public Shared Function pulisciStringa(ByVal stringa As String, ByVal sostituiscicon As String) As String
        On Error Resume Next
        If stringa.Trim = "" Then Return stringa

        Dim i As Integer

        ' Control characters are removed before the replacements, so a tab disappears instead of
        ' becoming sostituiscicon.
        For i = 0 To 31
            stringa = stringa.Replace(ChrW(i), "")
        Next

        stringa = Replace(stringa, ":", sostituiscicon)
        stringa = Replace(stringa, "*", sostituiscicon)
        stringa = Replace(stringa, """", sostituiscicon)
        stringa = Replace(stringa, "?", sostituiscicon)
        stringa = Replace(stringa, "<", sostituiscicon)
        stringa = Replace(stringa, ">", sostituiscicon)
        stringa = Replace(stringa, "|", sostituiscicon)
        stringa = Replace(stringa, "$", sostituiscicon)
        stringa = Replace(stringa, "%", sostituiscicon)
        stringa = Replace(stringa, "&", sostituiscicon)
        stringa = Replace(stringa, "'", sostituiscicon)
        stringa = Replace(stringa, "/", sostituiscicon)
        stringa = Replace(stringa, "\", sostituiscicon)
        Return stringa
    End Function
    ''' <summary>
    ''' Returns the 1-based position of a forbidden character, or 0 when none is found. Characters
    ''' are checked one kind at a time and the first kind found wins, not the leftmost character:
    ''' "a/b:c" returns 4, the colon, because : is checked before /. Unlike pulisciStringa, the
    ''' apostrophe is not checked.
    ''' </summary>
    Public Shared Function controllaCaratteriVietati(ByVal str As String, Optional skipSlash As Boolean = False) As Integer
        Dim NumChar As Integer

        For i = 0 To 31
            NumChar = InStr(str, Chr(i))
            If NumChar > 0 Then Return NumChar
        Next

        NumChar = InStr(str, ":")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, "*")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, """")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, "?")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, "<")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, ">")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, "|")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, "&")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, "%")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, "$")
        If NumChar > 0 Then Return NumChar
        NumChar = InStr(str, "/")
        ' With skipSlash True a forward slash is allowed, but the backslash is still checked; its
        ' InStr result is returned directly, so 0 means nothing forbidden was found.
        If NumChar > 0 And Not skipSlash Then Return NumChar
        NumChar = InStr(str, "\")
        Return NumChar
    End Function

    ''' <summary>
    ''' True when every character is an ASCII digit or letter, a space, a hyphen or an underscore;
    ''' an empty string passes. Accented letters fall outside the accepted code ranges and fail.
    ''' </summary>
    Public Shared Function controllaCaratteri_soloNumeriELettereSenzaAccento(ByVal str As String) As Boolean
        Dim ch As Integer
        Dim ret As Boolean

        For Each c In str
            ret = False
            ch = Asc(c)
            If ch > 47 AndAlso ch < 58 Then
                'numeri
                ret = True
            End If

            If ch > 64 AndAlso ch < 91 Then
                'lettere maiuscole
                ret = True
            End If

            If ch > 96 AndAlso ch < 123 Then
                'lettere minuscole
                ret = True
            End If

            Select Case ch
                Case 32, 45, 95
                    'spazio, trattino spazio, underscore
                    ret = True
            End Select

            If ret = False Then Return False
        Next
        Return True


    End Function
    ''' <summary>
    ''' Adds, for meseIniziale, the days before giornoiniziale; for meseFinale, the days after
    ''' giornofinale; and each whole month strictly after meseFinale and before meseIniziale. With
    ''' the end date earlier in the year than the start date this counts the days strictly between
    ''' them: meseFinale 4, giornofinale 15, meseIniziale 10, giornoiniziale 15 give 15 + 153 + 14 =
    ''' 182. When meseFinale is not below meseIniziale no whole months are added.
    ''' </summary>
    Public Shared Function CalcolaGiorniStagioneRaffrescamento_Relazione(decreto As clProgetto.eDECRETO, meseIniziale As Integer, meseFinale As Integer, giornoiniziale As Integer, giornofinale As Integer) As Integer

        On Error Resume Next
        Dim i As Integer
        Dim giorni As Integer = 0
        Dim giorniMese As Integer
        For i = 1 To 12
            giorniMese = GiorniDiUnMese(i)
            If i = meseIniziale Then
                giorni = giorni + (giornoiniziale - 1)
            Else
                If i = meseFinale Then
                    giorni = giorni + (giorniMese - giornofinale)
                Else
                    If i > meseFinale And i < meseIniziale Then
                        giorni = giorni + giorniMese
                    End If

                End If
            End If
        Next
        Return giorni
    End Function

    ''' <summary>
    ''' Counts the days from giornoiniziale of meseIniziale to giornofinale of meseFinale, both
    ''' included, wrapping over the year end when meseIniziale is later than meseFinale. Example: 15
    ''' October to 15 April gives 61 (November, December) + 90 (January to March) + 17 + 15 = 183,
    ''' with February taken as 28 days.
    ''' </summary>
    Public Shared Function CalcolaGiorniStagioneRiscaldamento_Relazione(decreto As clProgetto.eDECRETO, meseIniziale As Integer, meseFinale As Integer, giornoiniziale As Integer, giornofinale As Integer) As Integer

        On Error Resume Next
        Dim i As Short
        Dim giorni As Integer = 0

        If meseIniziale > meseFinale Then
            For i = meseIniziale + 1 To 12
                giorni = giorni + GiorniDiUnMese(i)
            Next
            For i = 1 To meseFinale - 1
                giorni = giorni + GiorniDiUnMese(i)
            Next
        Else
            For i = meseIniziale + 1 To meseFinale - 1
                giorni = giorni + GiorniDiUnMese(i)
            Next
        End If

        ' Partial months: the start month counts from giornoiniziale to its end, the end month its
        ' first giornofinale days.
        giorni = giorni + ((GiorniDiUnMese(meseIniziale)) - giornoiniziale + 1)
        giorni = giorni + giornofinale

        Return giorni

    End Function
    ''' <summary>
    ''' Replaces the combo items with the given texts and selects the first. With an empty list the
    ''' SelectedIndex assignment fails, the error is skipped and EndUpdate still runs.
    ''' </summary>
    Public Shared Sub RiempiComboConLimitiNormativeEUtente(ByRef cmbLimiti As ComboBox, ByVal limitiTestiNormative As List(Of String))
        On Error Resume Next
        cmbLimiti.BeginUpdate()
        cmbLimiti.Items.Clear()
        cmbLimiti.Items.AddRange(limitiTestiNormative.ToArray)
        cmbLimiti.SelectedIndex = 0
        cmbLimiti.EndUpdate()
    End Sub

    ''' <summary>
    ''' Short label for a boundary text. VERSO_DaStringaAEnum turns unknown text and Nothing into
    ''' ESTERNO, so those get "Vs Est"; SERRA_SOLARE shares the label of
    ''' ZONA_NON_RISCALDATA_o_SERRA_SOLARE.
    ''' </summary>
    Public Shared Function VERSO_DaStringaAStringaAbbreviata(Verso As String) As String
        Select Case VERSO_DaStringaAEnum(Verso)
            Case E_VERSO.ESTERNO
                Return "Vs Est"
            Case E_VERSO.TERRENO
                Return "Vs Ter"
            Case E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, E_VERSO.SERRA_SOLARE
                Return "Vs ZNR"
            Case E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                Return "Vs Ed Conf"
            Case E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                Return "ZNR Vs Est"
            Case E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                Return "Vs interno"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Medium-length labels; unlike the variant above, SERRA_SOLARE and
    ''' ZONA_NON_RISCALDATA_o_SERRA_SOLARE get different labels.
    ''' </summary>
    Public Shared Function VERSO_DaStringaAStringaAbbreviata2(Verso As String) As String
        Select Case VERSO_DaStringaAEnum(Verso)
            Case E_VERSO.ESTERNO
                Return "Esterno"
            Case E_VERSO.TERRENO
                Return "Terreno"
            Case E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                Return "ZNR"
            Case E_VERSO.SERRA_SOLARE
                Return "Serra solare"
            Case E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                Return "Amb. confinante"
            Case E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                Return "ZNR vs Esterno"
            Case E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                Return "Interno"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Full labels; the seven boundary texts are exactly those VERSO_DaStringaAEnum parses back.
    ''' The orientation names are returned too but parse back to ESTERNO, Nessuno gives "Esterno"
    ''' because it has ESTERNO's value, and members not listed give an empty string.
    ''' </summary>
    Public Shared Function VERSO_DaEnumAStringa(enumVerso As E_VERSO) As String
        Select Case enumVerso
            Case E_VERSO.ESTERNO
                Return "Esterno"
            Case E_VERSO.TERRENO
                Return "Terreno"
            Case E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                Return "Zona non riscaldata"
            Case E_VERSO.SERRA_SOLARE
                Return "Serra solare"
            Case E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                Return "Edificio confinante riscaldato"
            Case E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                Return "Da zona non riscaldata verso esterno"
            Case E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                Return "Locale interno alla zona"
            Case E_VERSO.EST : Return "Est"
            Case E_VERSO.NORD : Return "Nord"
            Case E_VERSO.OVEST : Return "Ovest"
            Case E_VERSO.SUD : Return "Sud"
            Case E_VERSO.ORIZZONTALE : Return "Orizzontale"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Rejects a name equal, ignoring case, to "Esterno", "Terreno", "Da zona non riscaldata verso
    ''' esterno" or "Locale interno alla zona"; any other name, including "Zona non riscaldata",
    ''' "Serra solare" and "Edificio confinante riscaldato", is allowed.
    ''' </summary>
    Public Shared Function NomeZonaConfinante_Permesso(nome As String) As Boolean
        On Error Resume Next
        NomeZonaConfinante_Permesso = False
        If nome.ToLower = VERSO_DaEnumAStringa(E_VERSO.ESTERNO).ToLower Then Exit Function
        If nome.ToLower = VERSO_DaEnumAStringa(E_VERSO.TERRENO).ToLower Then Exit Function
        If nome.ToLower = VERSO_DaEnumAStringa(E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO).ToLower Then Exit Function
        If nome.ToLower = VERSO_DaEnumAStringa(E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower Then Exit Function
        NomeZonaConfinante_Permesso = True
    End Function

    ''' <summary>
    ''' Parses the labels produced by VERSO_DaEnumAStringa, ignoring case; Nothing and unrecognised
    ''' text fall back to ESTERNO, so the result is one of seven members and never an orientation.
    ''' </summary>
    Public Shared Function VERSO_DaStringaAEnum(verso As String) As E_VERSO
        If verso Is Nothing Then Return E_VERSO.ESTERNO
        Select Case verso.ToLower
            Case "Esterno".ToLower
                Return E_VERSO.ESTERNO
            Case "Terreno".ToLower
                Return E_VERSO.TERRENO
            Case "Zona non riscaldata".ToLower
                Return E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
            Case "Serra solare".ToLower
                Return E_VERSO.SERRA_SOLARE
            Case "Edificio confinante riscaldato".ToLower
                Return E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
            Case "Da zona non riscaldata verso esterno".ToLower
                Return E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
            Case "Locale interno alla zona".ToLower
                Return E_VERSO.LOCALE_INTERNO_ALLA_ZONA
            Case Else
                Return E_VERSO.ESTERNO
        End Select
    End Function

    ''' <summary>
    ''' Fills the boundary combo with the labels allowed for the element and selects the first,
    ''' which is always "Esterno". With boolMuroTrombe only "Esterno" is listed. Windows, roofs and
    ''' door-like elements get no "Terreno"; windows and bridges get neither "Edificio confinante
    ''' riscaldato" nor "Locale interno alla zona"; perVerifiche drops "Da zona non riscaldata verso
    ''' esterno" and "Serra solare".
    ''' </summary>
    Public Shared Sub RiempiComboConVerso(ByRef cmbDisperdeVerso As ComboBox, ByVal tipoStru As clProprietaProgetto.E_TIPO_STRUTTURA, Optional ByVal tipoOPACA As clProprietaProgetto.E_TIPO_OPACA = clProprietaProgetto.E_TIPO_OPACA.E_PARETE, Optional ByVal tipoPREC As clProprietaProgetto.E_TIPO_PRECALCOLATA = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE, Optional ByVal boolMuroTrombe As Boolean = False, Optional ByVal perVerifiche As Boolean = False)
        On Error Resume Next
        cmbDisperdeVerso.BeginUpdate()
        cmbDisperdeVerso.Items.Clear()
        'posso aggiungere Esterno
        cmbDisperdeVerso.Items.Add(VERSO_DaEnumAStringa(E_VERSO.ESTERNO))
        If boolMuroTrombe = True Then
            cmbDisperdeVerso.SelectedIndex = 0
            cmbDisperdeVerso.EndUpdate()
            Exit Sub
        End If

        Dim isOpacaCop As Boolean = False
        Dim isOpacaPorta As Boolean = False

        ' isOpacaCop marks a roof, whether entered as an opaque or a precalculated structure.
        If tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And tipoOPACA = clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA Then
            isOpacaCop = True
        ElseIf tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And tipoPREC = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA Then
            isOpacaCop = True
        End If

        ' isOpacaPorta groups opaque doors and cassonetti, precalculated doors and ceilings, and
        ' STRUTTURA_OPACA_APERTURA; like roofs they are not offered "Terreno".
        If tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And tipoOPACA = clProprietaProgetto.E_TIPO_OPACA.E_PORTE Then
            isOpacaPorta = True
        ElseIf tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And tipoOPACA = clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO Then
            isOpacaPorta = True
        ElseIf tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And tipoPREC = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE Then
            isOpacaPorta = True
        ElseIf tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA And tipoPREC = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO Then
            isOpacaPorta = True
        ElseIf tipoStru = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
            isOpacaPorta = True
        End If
        ' Example: an opaque wall with perVerifiche False gets all seven labels in the order
        ' Esterno, Terreno, Zona non riscaldata, Edificio confinante riscaldato, Da zona non
        ' riscaldata verso esterno, Locale interno alla zona, Serra solare; a window gets Esterno,
        ' Zona non riscaldata, Da zona non riscaldata verso esterno, Serra solare.
        If tipoStru <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA And isOpacaCop = False And isOpacaPorta = False Then cmbDisperdeVerso.Items.Add(VERSO_DaEnumAStringa(E_VERSO.TERRENO))
        cmbDisperdeVerso.Items.Add(VERSO_DaEnumAStringa(E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE))

        If tipoStru <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA And tipoStru <> clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            cmbDisperdeVerso.Items.Add(VERSO_DaEnumAStringa(E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO))
        End If
        If Not perVerifiche Then cmbDisperdeVerso.Items.Add(VERSO_DaEnumAStringa(E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO))
        If tipoStru <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA And tipoStru <> clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            cmbDisperdeVerso.Items.Add(VERSO_DaEnumAStringa(E_VERSO.LOCALE_INTERNO_ALLA_ZONA))
        End If
        If Not perVerifiche Then cmbDisperdeVerso.Items.Add(VERSO_DaEnumAStringa(E_VERSO.SERRA_SOLARE))
        cmbDisperdeVerso.SelectedIndex = 0
        cmbDisperdeVerso.EndUpdate()
    End Sub
    ''' <summary>
    ''' Replaces the items with three texts from the resources; no item is selected afterwards.
    ''' </summary>
    Public Shared Sub RiempiComboSchermatura_Opaca(ByRef cmbSchermatura As ComboBox)
        On Error Resume Next
        cmbSchermatura.Items.Clear()
        cmbSchermatura.Items.Add(My.Resources.Resources.String34)
        cmbSchermatura.Items.Add(My.Resources.Resources.String35)
        cmbSchermatura.Items.Add(My.Resources.Resources.String36)
    End Sub


    ''' <summary>
    ''' Lists the years 2006 to 2025 and selects 2006. The array has anno − 2006 + 1 = 20 slots
    ''' because a VB array bound is the last index, so raising anno extends the list with no other
    ''' change.
    ''' </summary>
    Public Shared Sub RiempiComboAnno(ByRef cmbAnno As ComboBox)
        On Error Resume Next
        ' riempio la combo degli anni di costruzione dell'involucro
        cmbAnno.BeginUpdate()
        cmbAnno.Items.Clear()
        Dim anno = 2025
        Dim items(anno - 2006) As String
        Dim i As Integer
        For j = 2006 To anno
            items(i) = j
            i += 1
        Next
        cmbAnno.Items.AddRange(items)
        cmbAnno.SelectedIndex = 0
        cmbAnno.EndUpdate()
    End Sub
End Class
