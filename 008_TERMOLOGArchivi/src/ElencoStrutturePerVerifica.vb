' Checks the thermal envelope of the current project and collects the results in public lists that
' reports read. These checks are transmittance, thermal inertia or Milan time shift, Cip, and
' window ggl,sh, plus area-weighted average transmittances per category. PreparaPerVerifica drives
' the run: CaricaDati loads zones, btrx coefficients, bridge weights and the dispersion
' collections. Then one pass per structure kind walks the project's 1-based structure array, skips
' structures that do not disperse, and fetches the detailed element through lazily filled caches.
' Corrected U values come from the dispersion areas and thermal bridges, and every U result goes
' through VerificaU, which rounds and writes SI, NO or "-". Results round-trip through
' IXmlSerializable, and several shared members work without an instance.
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization


''' <summary>
''' Serializable together with IXmlSerializable: XmlSerializer creates the object through the public
''' parameterless constructor and then calls ReadXml. Any list that ReadXml does not fill therefore
''' keeps whatever that constructor created.
''' </summary>
<Serializable>
Public Class ElencoStrutturePerVerifica
    Implements IXmlSerializable


    ''' <summary>
    ''' Connection shared by the lazy getters below. CaricaDati opens and closes it,
    ''' PreparaPerVerifica reopens it for the verification passes, and both set it to Nothing
    ''' afterwards. It is therefore open only while PreparaPerVerifica is running.
    ''' </summary>
    Private cnn As Data.SqlServerCe.SqlCeConnection
    ''' <summary>
    ''' Building passed to the heated-zone loading in CaricaDati; the zone filter uses it together
    ''' with GUID.
    ''' </summary>
    Private Edificio As Edificio.Edificio
    ''' <summary>
    ''' Project that supplies the structure array, region, climate zone index, intervention type and
    ''' printing flags read throughout the passes.
    ''' </summary>
    Private progettoCorrente As clProgetto
    ''' <summary>
    ''' Folder passed to Nome_dbRelazioneCorrente to build the database path for every load done by
    ''' this instance.
    ''' </summary>
    Private folderTemp As String = ""

    ''' <summary>
    ''' When True and the project's L10_stampa_IsolamentoMostraVerificaU flag is also set,
    ''' structures whose legal check is not required still get a limit and an SI/NO verdict instead
    ''' of "-". Both Get_ULimite and the private VerificaU read this pair of flags.
    ''' </summary>
    Public StoCompilandoRelazioneIsolamento As Boolean = False
    ' set by Relazione.ImpiantiFotovoltaici before it prepares the verification for the insulation report; nothing in this build reads it
    Public StoCalcolandoPerDemolizione As Boolean = False

    ''' <summary>
    ''' Per-category U results. Opaque walls, floors, ceilings and roofs are added both to their
    ''' category list and to VerificaU_Isolante. The same object can therefore sit in two lists, and
    ''' a flag set on it later shows in both.
    ''' </summary>
    Public VerificaU_Strutture_Verticali_Opache As List(Of clElementoVerifica_U)
    Public VerificaU_Strutture_Orizzontali_Opache_Pavimento As List(Of clElementoVerifica_U)
    Public VerificaU_Strutture_Orizzontali_Opache_Copertura As List(Of clElementoVerifica_U)
    Public VerificaU_Strutture_ChiusureTecniche As List(Of clElementoVerifica_U)
    Public VerificaU_Serramenti As List(Of clElementoVerifica_U)
    Public VerificaU_StruttureVersoTerreno As List(Of clElementoVerifica_U)
    Public VerificaU_Partizioni_Interne As List(Of clElementoVerifica_U)
    Public VerificaU_Isolante As List(Of clElementoVerifica_U)
    ''' <summary>
    ''' Average elements per category. Verifica_UMedia replaces all five with fresh instances, so
    ''' the ones created by the constructor only matter if that pass never runs.
    ''' </summary>
    Public VerificaU_Media_Strutture_Verticali_Opache As clElementoVerifica_UMedia
    Public VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento As clElementoVerifica_UMedia
    Public VerificaU_Media_Strutture_Orizzontali_Opache_Copertura As clElementoVerifica_UMedia
    Public VerificaU_Media_Serramenti As clElementoVerifica_UMedia
    Public VerificaU_Media_Chiusure As clElementoVerifica_UMedia

    ''' <summary>
    ''' Shared, writable Y-modulus limits used by YLimite outside CAM mode. Assigning them changes
    ''' the limit for every instance in the process.
    ''' </summary>
    Public Shared Ylimite_Copertura_Legge90 As Double = 0.18
    Public Shared Ylimite_AltreStrutture_Legge90 As Double = 0.1
    ''' <summary>
    ''' Returns the roof limit or the other-structure limit. Under CAM verification it returns the
    ''' fixed 0.16 or 0.09 and ignores the shared fields. Example: a vertical wall gives 0.1
    ''' normally and 0.09 with StoVerificandoCAM set.
    ''' </summary>
    Public ReadOnly Shared Property YLimite(E_Una_Copertura As Boolean) As Double
        Get
            Dim tmp As Double = 0.0
            tmp = IIf(E_Una_Copertura, Ylimite_Copertura_Legge90, Ylimite_AltreStrutture_Legge90)
            If ClGlobal.prog.StoVerificandoCAM Then
                tmp = IIf(E_Una_Copertura, 0.16, 0.09)
            End If
            Return tmp
        End Get
    End Property
    ''' <summary>
    ''' A caller may assign the zone collections before PreparaPerVerifica; CaricaDati loads them
    ''' only when they are still Nothing.
    ''' </summary>
    Public Property ZoneRiscaldate As clCollezione_ZoneRiscaldate

    Public Property ZNR As clCollezione_ZoneConfinanti

    ''' <summary>
    ''' DizionarioBtrx is looked up by dispersion id (IDDispersione) in the averaging and bridge
    ''' sums. DizionarioBtrxZNR is looked up by unheated-zone id in GetZNR_Peggiore.
    ''' </summary>
    Public DizionarioBtrx As Dictionary(Of Integer, Double)
    Public DizionarioBtrxZNR As Dictionary(Of Integer, Double)

    ''' <summary>
    ''' DizioPesiPonti holds the divisor per bridge id used in Calcola_SommatoriaPonti.
    ''' DizioDetrazionePonti lists the ids of bridges whose VerificaDetrazioni flag is set; only
    ''' those bridges enter the bridge sums, and an empty list turns bridge sums off entirely.
    ''' </summary>
    Private DizioPesiPonti As Dictionary(Of Integer, Double)
    Private ZNRconfinanti As List(Of Integer)
    Private DizioDetrazionePonti As List(Of Integer)

    ''' <summary>
    ''' Dispersions of the heated zones in scope (whole building or one unit) and dispersions of the
    ''' unheated zones bordering them. StrutturaDisperde and the averaging pick one or the other by
    ''' the structure's verso.
    ''' </summary>
    Private dispersioni As clCollezioneDispersioni_11300
    Private dispersioniNON As clCollezioneDispersioni_11300

    ''' <summary>
    ''' Only the list that matches the verification mode is created in the constructor; the other
    ''' one stays Nothing.
    ''' </summary>
    Public VerificaInerziaTermica_Opache As List(Of clElementoVerifica_InerziaTermica)
    Public VerificaSfasamento_Milano_Opache As List(Of clElementoVerifica_Sfasamento_Milano)

    ''' <summary>
    ''' Created only for projects in Piemonte. Verifica_CoperturePiemonte runs only under the same
    ''' region test, so it fills these lists only when they exist.
    ''' </summary>
    Public VerificaU_Copertura_ZNR As List(Of clElementoVerifica_U)
    Public VerificaInerziaTermica_Copertura_ZNR As List(Of clElementoVerifica_InerziaTermica)

    ''' <summary>
    ''' Holds one entry per dispersion of each window, so a window that disperses towards two
    ''' exposures yields two entries.
    ''' </summary>
    Public VerificaFinestre_ggl_sh As List(Of clElementoVerifica_Finestre_ggl_sh)

    ''' <summary>
    ''' Builds a new filtered list on every read, dropping entries whose Direzione_Nord is set. A
    ''' Nothing source list gives Nothing rather than an empty list.
    ''' </summary>
    Public ReadOnly Property VerificaFinestre_ggl_sh_nonNORD As List(Of clElementoVerifica_Finestre_ggl_sh)
        Get
            If Me.VerificaFinestre_ggl_sh Is Nothing Then Return Nothing
            Return (From x In Me.VerificaFinestre_ggl_sh Where Not x.Direzione_Nord).ToList
        End Get
    End Property

    ''' <summary>
    ''' Window scenarios keyed by window GUID, with a "" key applied to every window that has no
    ''' entry of its own; Nothing means no scenario. ApplicaSostituzione changes the cached Finestra
    ''' object, so the change stays visible to every later read in this instance.
    ''' </summary>
    Public CONFRONTA_PellicoleSolari As Dictionary(Of String, ApplicazionePellicola) = Nothing
    Public CONFRONTA_Schermatura As Dictionary(Of String, SostituzioneSchermatura) = Nothing
    Public CONFRONTA_Chiusura As Dictionary(Of String, SostituzioneChiusura) = Nothing

    ''' <summary>
    ''' Cip results per category; doors, roller-shutter boxes and transparent elements are computed
    ''' but never added to any of them.
    ''' </summary>
    Public VerificaCip_Strutture_Verticali_Opache As List(Of clElementoVerifica_Cip)
    Public VerificaCip_Strutture_Orizzontali_Opache_Pavimento As List(Of clElementoVerifica_Cip)
    Public VerificaCip_Strutture_Orizzontali_Opache_Copertura As List(Of clElementoVerifica_Cip)

    ''' <summary>
    ''' The values are 0, 1 and 2. In mode Finestre_ggl_sh the constructor creates neither the
    ''' inertia list nor the Milan list, and the time-shift block of Verifica_StruttureOpache
    ''' matches no Case.
    ''' </summary>
    Public Enum E_COSA_VERIFICO
        VerificheDiLegge
        RegolamentoEdilizio_ComuneDiMilano
        ' used by VerificheDiLegge/clCalcolaVerificheDiLegge_CAM.vb
        Finestre_ggl_sh = 2
    End Enum
    ''' <summary>
    ''' Verification mode fixed at construction; it selects the limit rules in Get_ULimite and
    ''' VerificaU and which time-shift check runs.
    ''' </summary>
    Private CosaVerifico As E_COSA_VERIFICO

    ''' <summary>
    ''' Unit GUID: it filters heated zones and dispersions in CaricaDati when CosaCertificazione is
    ''' UI, and is not used for a whole-building run.
    ''' </summary>
    Private GUID As String = ""
    Public ReadOnly Property GUID_Certificazione As String
        Get
            Return Me.GUID
        End Get
    End Property
    ''' <summary>
    ''' Scope of the run: a single unit (UI) or the whole building.
    ''' </summary>
    Private CosaCertificazione As E_CERTIFICAZIONE
    Public Enum E_CERTIFICAZIONE
        UI
        INTERO_EDIFICIO
    End Enum

    'ELEMENT1 :  DB temporaneo per risparmiare codice
    Private DictFinestre As New Dictionary(Of Integer, Finestra)
    ''' <summary>
    ''' Default property, so instance(id) returns the window. The first request loads it through the
    ''' shared connection and stores it; later requests return that same object, including any
    ''' scenario changes made to it.
    ''' </summary>
    Default Friend ReadOnly Property GetFinestra(ByVal id As Integer) As Finestra
        Get
            If Not DictFinestre.ContainsKey(id) Then
                Dim tmp As New Finestra
                tmp.RetrieveFromId(Nome_dbRelazioneCorrente(Me.folderTemp), id, cnn)
                DictFinestre.Add(id, tmp)
            End If
            Return DictFinestre.Item(id)
        End Get
    End Property
    Private DictOpache As New Dictionary(Of Integer, Opaca)
    ''' <summary>
    ''' Same lazy cache for opaque structures, loaded with the extra False argument that
    ''' RetrieveFromId takes.
    ''' </summary>
    Private ReadOnly Property GetOpaca(ByVal id As Integer) As Opaca
        Get
            If Not DictOpache.ContainsKey(id) Then
                Dim tmp As New Opaca
                tmp.RetrieveFromId(Nome_dbRelazioneCorrente(Me.folderTemp), id, False, cnn)
                DictOpache.Add(id, tmp)
            End If
            Return DictOpache.Item(id)
        End Get
    End Property
    Private DictPrecalcolate As New Dictionary(Of Integer, Precalcolata)
    ''' <summary>
    ''' Same lazy cache for precalculated structures.
    ''' </summary>
    Private ReadOnly Property GetPrecalcolata(ByVal id As Integer) As Precalcolata
        Get
            If Not DictPrecalcolate.ContainsKey(id) Then
                Dim tmp As New Precalcolata
                tmp.RetrieveFromId(Nome_dbRelazioneCorrente(Me.folderTemp), id, cnn)
                DictPrecalcolate.Add(id, tmp)
            End If
            Return DictPrecalcolate.Item(id)
        End Get
    End Property
    Private DictStru_Vs_Terreno As New Dictionary(Of Integer, Pavimento)
    ''' <summary>
    ''' Same lazy cache for ground-facing structures; here RetrieveFromId takes only the id and the
    ''' connection, with no database path.
    ''' </summary>
    Private ReadOnly Property GetStru_Vs_Terreno(ByVal id As Integer) As Pavimento
        Get
            If Not DictStru_Vs_Terreno.ContainsKey(id) Then
                Dim tmp As New Pavimento()
                tmp.RetrieveFromId(id, cnn)
                DictStru_Vs_Terreno.Add(id, tmp)
            End If
            Return DictStru_Vs_Terreno.Item(id)
        End Get
    End Property
    'FINE ELEMENT1

    Public Sub New(_CosaCertificazione As E_CERTIFICAZIONE, ByVal _GUID As String, _CosaVerifico As E_COSA_VERIFICO, _Edificio As Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal _folder As String)
        ' With On Error Resume Next, a failing assignment is skipped and construction carries on.
        ' For example, if the project's commune cannot be read, the Piemonte lists are simply not
        ' created.
        On Error Resume Next
        CosaCertificazione = _CosaCertificazione
        GUID = _GUID
        CosaVerifico = _CosaVerifico
        Me.Edificio = _Edificio
        folderTemp = _folder
        progettoCorrente = _progettoCorrente

        VerificaU_Strutture_Verticali_Opache = New List(Of clElementoVerifica_U)
        VerificaU_Strutture_ChiusureTecniche = New List(Of clElementoVerifica_U)
        VerificaU_Strutture_Orizzontali_Opache_Pavimento = New List(Of clElementoVerifica_U)
        VerificaU_Strutture_Orizzontali_Opache_Copertura = New List(Of clElementoVerifica_U)
        VerificaU_StruttureVersoTerreno = New List(Of clElementoVerifica_U)
        VerificaU_Serramenti = New List(Of clElementoVerifica_U)
        VerificaU_Partizioni_Interne = New List(Of clElementoVerifica_U)
        VerificaU_Isolante = New List(Of clElementoVerifica_U)
        VerificaU_Media_Strutture_Verticali_Opache = New clElementoVerifica_UMedia
        VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento = New clElementoVerifica_UMedia
        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura = New clElementoVerifica_UMedia
        VerificaU_Media_Serramenti = New clElementoVerifica_UMedia
        VerificaU_Media_Chiusure = New clElementoVerifica_UMedia

        DizionarioBtrx = New Dictionary(Of Integer, Double)
        DizionarioBtrxZNR = New Dictionary(Of Integer, Double)
        ' Only the mode-specific time-shift list is allocated; Verifica_StruttureOpache adds to
        ' the same list under the same Case.
        Select Case CosaVerifico
            Case E_COSA_VERIFICO.VerificheDiLegge
                VerificaInerziaTermica_Opache = New List(Of clElementoVerifica_InerziaTermica)
            Case E_COSA_VERIFICO.RegolamentoEdilizio_ComuneDiMilano
                VerificaSfasamento_Milano_Opache = New List(Of clElementoVerifica_Sfasamento_Milano)
        End Select
        VerificaFinestre_ggl_sh = New List(Of clElementoVerifica_Finestre_ggl_sh)
        VerificaCip_Strutture_Verticali_Opache = New List(Of clElementoVerifica_Cip)
        VerificaCip_Strutture_Orizzontali_Opache_Pavimento = New List(Of clElementoVerifica_Cip)
        VerificaCip_Strutture_Orizzontali_Opache_Copertura = New List(Of clElementoVerifica_Cip)

        ' The Piemonte roof lists exist only for that region, matching the region test in
        ' PreparaPerVerifica.
        If progettoCorrente.istanzaComune.IDRegione = Elementi.Comune.E_ID_REGIONE.Piemonte Then
            VerificaU_Copertura_ZNR = New List(Of clElementoVerifica_U)
            VerificaInerziaTermica_Copertura_ZNR = New List(Of clElementoVerifica_InerziaTermica)
        End If
    End Sub

    Public Sub New()
        ' Takes building, project and folder from the ClGlobal state, so an instance built this
        ' way (for example by XmlSerializer) checks the globally current project as a whole
        ' building.
        Me.New(E_CERTIFICAZIONE.INTERO_EDIFICIO, String.Empty, E_COSA_VERIFICO.VerificheDiLegge, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
    End Sub


    ''' <summary>
    ''' Counts how many dispersion rows reference each bridge id. Each row's GUIDStrutturaAssociata
    ''' is split on "_", and its third segment holds "|"-separated ids. Example: rows "a_b_7|12" and
    ''' "c_d_12" give 7→1 and 12→2.
    ''' </summary>
    Public Shared Function GetUsoPonti(cnn As Data.SqlServerCe.SqlCeConnection) As Dictionary(Of Integer, Double)
        On Error Resume Next
        Dim guid As String = ""
        Dim cmdStringa As Data.SqlServerCe.SqlCeCommand
        Dim del As Data.SqlServerCe.SqlCeDataReader

        Dim listaGUID As String()
        Dim dictPesiPonti As New Dictionary(Of Integer, Double)
        Dim IDgg As String

        cmdStringa = cnn.CreateCommand
        ' Rows with an empty associated GUID or with tipostru 4 are left out of the count.
        cmdStringa.CommandText = "SELECT * FROM Dispersioni WHERE GUIDStrutturaAssociata <>'' AND tipostru<>4"
        del = cmdStringa.ExecuteReader

        If del.IsClosed = False Then

            Do While del.Read
                guid = del("GUIDStrutturaAssociata")

                ' GUIDs without an underscore carry no bridge list and are skipped.
                If guid.Contains("_") = False Then Continue Do

                Dim gg() As String
                gg = guid.Split("_")
                guid = gg(2)
                listaGUID = guid.Split("|")

                For i As Integer = 0 To listaGUID.Length - 1
                    ' Non-numeric pieces are skipped, so only integer ids get a weight.
                    If IsNumeric(listaGUID(i)) = False Then Continue For

                    Dim id As Integer = listaGUID(i)
                    IDgg = id.ToString
                    If dictPesiPonti.ContainsKey(IDgg) = True Then
                        dictPesiPonti(IDgg) += 1
                    Else
                        dictPesiPonti.Add(IDgg, 1)
                    End If
                Next
            Loop
            del.Close()
        End If

        del = Nothing

        Return dictPesiPonti

    End Function
    ''' <summary>
    ''' Answers from the unheated-zone dispersions when the structure goes from an unheated zone to
    ''' outside, and from the heated-zone dispersions otherwise. A structure that neither collection
    ''' lists is excluded from every pass.
    ''' </summary>
    Private Function StrutturaDisperde(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        On Error Resume Next

        Dim NONriscaldata As Boolean = struttura.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
        If (NONriscaldata) Then
            Return dispersioniNON.StrutturaDisperde(struttura.id, struttura.Tipo)
        End If

        Return dispersioni.StrutturaDisperde(struttura.id, struttura.Tipo)

    End Function
    ''' <summary>
    ''' Starts from True and turns False at the first dispersion that is not north. A structure with
    ''' no dispersions therefore counts as all north, and callers then skip the check for vertical
    ''' walls.
    ''' </summary>
    Private Function GetDispersioniTutteNord(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        '' se una trasmittanza  assegnata ad una struttura che disperde verso2 direzioni 1 di queste  N allora la considero N
        '' se la struttura disperde verso 3 direzioni e una di queste  N e due NO allora la considero non N
        On Error Resume Next
        Dim tuttenord As Boolean = True
        Dim lista As List(Of clDispersione_11300) = dispersioni.GetDispersioniStruttura(struttura.id, struttura.Tipo)

        If lista.Count > 0 Then
            For Each dispersione As clDispersione_11300 In lista
                If dispersione.Direzione_Nord = False Then
                    tuttenord = False
                    Exit For
                End If
            Next
        End If


        Return tuttenord
    End Function


    ''' <summary>
    ''' Returns the limit only when the check is required, or when the insulation report is being
    ''' compiled with its show-U flag; otherwise it returns 0. In Milan mode the limit is always
    ''' returned, and the state-of-fact rule is used in every case.
    ''' </summary>
    Private Function Get_ULimite(ByVal ULimiteStruttura As ULimiteStruttura, ByVal verificaRichiesta As Boolean) As Double
        On Error Resume Next

        Dim UlimiteMinimo As Double = 0.0

        Select Case CosaVerifico
            Case E_COSA_VERIFICO.VerificheDiLegge
                If verificaRichiesta = True Then
                    UlimiteMinimo = ULimiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                Else
                    If StoCompilandoRelazioneIsolamento = True Then
                        If progettoCorrente.L10_stampa_IsolamentoMostraVerificaU = True Then
                            UlimiteMinimo = ULimiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                        End If
                    End If
                End If
            Case E_COSA_VERIFICO.RegolamentoEdilizio_ComuneDiMilano
                UlimiteMinimo = ULimiteStruttura.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        End Select

        Return UlimiteMinimo

    End Function

    ''' <summary>
    ''' Example: for riqualificazione_energetica with an ante-operam Cip of 35 the limit is 35. For
    ''' the ampliamento types with new volume it is 40. For the maintenance types, and any type not
    ''' listed, it stays 0, so any Cip of 0 or more passes.
    ''' </summary>
    Private Function Get_CipLimite(ByVal CipAnteOpera As Double) As Double
        On Error Resume Next

        Dim tmp As Double = 0.0
        Select Case progettoCorrente.TipoIntervento_Legge90
            Case clProgetto.E_INTERVENTI_LEGGE90.ampliamenti_con_nuovo_volume_climatizzato, clProgetto.E_INTERVENTI_LEGGE90.ristrutturazione_importante_di_2_livello, clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica_su_edifici_maggiori_di_1000_mq
                tmp = 40.0

            Case clProgetto.E_INTERVENTI_LEGGE90.ristrutturazione_importante_1_livello, clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica
                tmp = CipAnteOpera

            Case clProgetto.E_INTERVENTI_LEGGE90.ampliamenti_senza_nuovo_volume_climatizzato, clProgetto.E_INTERVENTI_LEGGE90.manutenzione_straordinaria_o_altro_intervento_su_parte_dell_involucro
                tmp = 0.0
        End Select
        Return tmp

    End Function


    ''' <summary>
    ''' Instance wrapper that supplies the mode and the combined insulation-report flag to the
    ''' shared VerificaU.
    ''' </summary>
    Private Sub VerificaU(ByRef elementoVerifica_U As clElementoVerifica_U)
        On Error Resume Next

        VerificaU(elementoVerifica_U, CosaVerifico, StoCompilandoRelazioneIsolamento AndAlso progettoCorrente.L10_stampa_IsolamentoMostraVerificaU)

    End Sub

    ''' <summary>
    ''' Rounds every value to three decimals before comparing, so the verdict depends on rounded
    ''' figures. Example: Ucorretta 0.2804 against a limit of 0.28 rounds to 0.280, which is not
    ''' greater, so the verdict is SI. The check compares Ucorretta_dbl, not U_dbl, so callers must
    ''' set it first.
    ''' </summary>
    Public Shared Sub VerificaU(ByRef elementoVerifica_U As clElementoVerifica_U, CosaVerifico As E_COSA_VERIFICO, compilaIsolamento As Boolean)
        On Error Resume Next
        elementoVerifica_U.Verifica = "-"
        elementoVerifica_U.Ulimite_dbl = Math.Round(elementoVerifica_U.Ulimite_dbl, 3)
        elementoVerifica_U.U_dbl = Math.Round(elementoVerifica_U.U_dbl, 3)
        elementoVerifica_U.Ucorretta_dbl = Math.Round(elementoVerifica_U.Ucorretta_dbl, 3)
        elementoVerifica_U.UAnteOperam = Math.Round(elementoVerifica_U.UAnteOperam, 3)
        Select Case CosaVerifico
            Case E_COSA_VERIFICO.VerificheDiLegge
                If elementoVerifica_U.VerificaDiLegge_Richiesta = True Then
                    If elementoVerifica_U.Ucorretta_dbl > elementoVerifica_U.Ulimite_dbl Then
                        elementoVerifica_U.Verifica = "NO"
                    Else
                        elementoVerifica_U.Verifica = "SI"
                    End If
                Else
                    ' When the legal check is not required, a verdict is still written only for
                    ' the insulation report; otherwise Verifica stays "-".
                    If compilaIsolamento Then
                        If elementoVerifica_U.Ucorretta_dbl > elementoVerifica_U.Ulimite_dbl Then
                            elementoVerifica_U.Verifica = "NO"
                        Else
                            elementoVerifica_U.Verifica = "SI"
                        End If
                    End If
                End If

            Case E_COSA_VERIFICO.RegolamentoEdilizio_ComuneDiMilano
                If elementoVerifica_U.Ucorretta_dbl > elementoVerifica_U.Ulimite_dbl Then
                    elementoVerifica_U.Verifica = "NO"
                Else
                    elementoVerifica_U.Verifica = "SI"
                End If

        End Select
        ' A "-" verdict also zeroes the limit, so reports show 0 rather than a limit that was
        ' never checked.
        If elementoVerifica_U.Verifica = "-" Then elementoVerifica_U.Ulimite_dbl = 0.0
        Return

    End Sub
    ''' <summary>
    ''' Decides which structures enter the averages. Windows and ground structures always do, and
    ''' bridges and transparent elements never do. Opaque and precalculated walls, floors, ceilings,
    ''' roofs, doors and boxes enter unless they face a room inside the zone; any other type returns
    ''' False.
    ''' </summary>
    Public Shared Function Verifica_UMedia_TipoOK(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        On Error Resume Next
        Dim tmp As Boolean = False

        With struttura

            Select Case .Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    tmp = False
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    tmp = True
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    Select Case .TipoOpaca

                        Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                            tmp = False

                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE, clProprietaProgetto.E_TIPO_OPACA.E_PORTE, clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA, clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO, clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO, clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                            tmp = Not (.versoEnum = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA)
                    End Select
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    Select Case .TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            tmp = Not (.versoEnum = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA)
                    End Select

                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    tmp = True

            End Select

        End With

        Return tmp
    End Function
    ''' <summary>
    ''' Builds a temporary average element from this structure's own dispersions, with bridges on
    ''' but btrx off, and lets CalcolaU turn the sums into Ucorretta. U_dbl is copied from the
    ''' argument, so callers set it before calling; the rest of the element is left untouched.
    ''' </summary>
    Private Sub Calcola_UMedia_Dispersioni(ByRef elementoVerifica_U As clElementoVerifica_U, ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)
        On Error Resume Next
        Dim elemen As New clElementoVerifica_UMedia
        elemen.U_dbl = elementoVerifica_U.U_dbl

        ' Insufflaggio 2 or 3 on an opaque or precalculated structure makes the bridge sum divide
        ' each bridge U by 1.3; the structure's own U is not changed here.
        Dim conIsolanteOIntercapedine = (struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA) AndAlso (struttura.Insufflaggio = 2 OrElse struttura.Insufflaggio = 3)

        Dim ZNR = struttura.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
        Calcola_UMedia_Dispersioni(elemen, struttura, True, False, conIsolanteOIntercapedine, Me.DizioDetrazionePonti, Me.DizioPesiPonti, Me.DizionarioBtrx, ZNR, dispersioni, dispersioniNON)
        elemen.CalcolaU()
        elementoVerifica_U.Ucorretta_dbl = elemen.Ucorretta_dbl
    End Sub

    ''' <summary>
    ''' Average-element overload: btrx is applied and the sums are left on the element for
    ''' Verifica_UMedia to add into a category. CalcolaU is not called here.
    ''' </summary>
    Private Sub Calcola_UMedia_Dispersioni(ByRef elementoVerifica_U As clElementoVerifica_UMedia, ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)
        On Error Resume Next

        Dim conIsolanteOIntercapedine = (struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA) AndAlso (struttura.Insufflaggio = 2 OrElse struttura.Insufflaggio = 3)
        Dim ZNR = struttura.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
        Calcola_UMedia_Dispersioni(elementoVerifica_U, struttura, True, True, conIsolanteOIntercapedine, Me.DizioDetrazionePonti, Me.DizioPesiPonti, Me.DizionarioBtrx, ZNR, dispersioni, dispersioniNON)

    End Sub
    ''' <summary>
    ''' Finds the unheated zone with the highest btrx among the zones this structure disperses
    ''' towards, matching zones by name against each dispersion's Verso. Example: zones with btrx
    ''' 0.5 and 0.8 give 0.8. If no zone matches or has an entry, znr stays empty and btrx stays
    ''' Double.MinValue.
    ''' </summary>
    Private Sub GetZNR_Peggiore(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, ByRef znr As String, ByRef btrx As Double)
        On Error Resume Next
        znr = String.Empty
        btrx = Double.MinValue

        Dim lista As List(Of clDispersione_11300) = dispersioni.GetDispersioniStruttura(struttura.id, struttura.Tipo)
        For Each verso As String In lista.Select(Function(x) x.Verso).Distinct.ToList
            ' Zone arrays are 1-based. Only the first zone with a matching name is considered,
            ' because of the Exit For below.
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                Dim zona = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                If zona.Nome <> verso Then Continue For

                If Me.DizionarioBtrxZNR.ContainsKey(zona.id) Then
                    If Me.DizionarioBtrxZNR.Item(zona.id) > btrx Then
                        btrx = Me.DizionarioBtrxZNR.Item(zona.id)
                        znr = verso
                    End If
                End If
                Exit For
            Next
        Next
    End Sub
    ''' <summary>
    ''' Sets the structure category and verso on the limit object, creating it with the global temp
    ''' folder when Nothing; ByRef lets callers reuse one object across a loop. For a bridge or a
    ''' transparent element no branch assigns a category, so the object keeps the category from its
    ''' previous use.
    ''' </summary>
    Public Shared Sub SettaIstanza_ULimite(ByRef ULimiteStruttura As ULimiteStruttura, ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, Optional xmlLimiti As String = "")
        On Error Resume Next

        If ULimiteStruttura Is Nothing Then
            ULimiteStruttura = New ULimiteStruttura(ClGlobal.folderTemp)
        End If

        With struttura
            Select Case .Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Finestra
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    Select Case .TipoOpaca
                        Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE

                        Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta
                        Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                            ' Walls laid horizontal or inclined are classed as roofs, compared
                            ' without regard to case; every other wall disposition is classed as
                            ' vertical opaque.
                            If .disposizione_Stringa.ToLower = "orizzontale".ToLower Or .disposizione_Stringa.ToLower.ToLower = "inclinata".ToLower Then
                                ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                            Else
                                ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                            End If
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                        Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                    End Select
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    Select Case .TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                            ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                    End Select

                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    ULimiteStruttura.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento

            End Select
        End With

        ' An empty verso is treated as ESTERNO; any other string is converted to the enum.
        ULimiteStruttura.Verso = CType(IIf(String.IsNullOrEmpty(struttura.verso), Archivi.ClGlobal.E_VERSO.ESTERNO, ClGlobal.VERSO_DaStringaAEnum(struttura.verso)), ClGlobal.E_VERSO)
        ' Loads the limits from the global project and its DataDIA, not from an instance project,
        ' since this method is shared; xmlLimiti is passed on unchanged.
        ULimiteStruttura.E_UnaStruttura_Relazione(ClGlobal.prog, ClGlobal.prog.DataDIA, xmlLimiti)

    End Sub
    ''' <summary>
    ''' Applies only to structures facing outside. Vertical walls need the Milan check unless all
    ''' their dispersions face north; horizontal or inclined walls and roofs always need it;
    ''' everything else does not.
    ''' </summary>
    Private Function Richiesta_VerificaSfasamentoMilano(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        On Error Resume Next
        If struttura.verso.ToLower <> Archivi.ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower Then
            Return False
        End If
        Select Case struttura.TipoOpaca
            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                Select Case struttura.disposizione_Stringa.ToLower
                    Case "Verticale".ToLower
                        Return Not (GetDispersioniTutteNord(struttura))
                    Case "Orizzontale".ToLower, "Inclinata".ToLower
                        Return True
                    Case Else
                        Return False
                End Select
            Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Same selection as the Milan rule but without the outside test, and it also reports through
    ''' E_Una_Copertura whether the roof limit applies. The flag is reset to False first, so it is
    ''' False for every structure that returns False.
    ''' </summary>
    Private Function Richiesta_VerificaInerzia(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, ByRef E_Una_Copertura As Boolean) As Boolean
        On Error Resume Next
        E_Una_Copertura = False
        Select Case struttura.TipoOpaca
            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                Select Case struttura.disposizione_Stringa.ToLower
                    Case "Verticale".ToLower
                        E_Una_Copertura = False
                        Return Not (GetDispersioniTutteNord(struttura))
                    Case "Orizzontale".ToLower, "Inclinata".ToLower
                        E_Una_Copertura = True
                        Return True
                    Case Else
                        Return False
                End Select
            Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                E_Una_Copertura = True
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' CaricaDati must run first: it fills the dispersion collections that every StrutturaDisperde
    ''' call reads. Windows run before the averages, so closure scenarios are applied to cached
    ''' windows before Verifica_UMedia reads them.
    ''' </summary>
    ' Relazione.ImpiantiFotovoltaici's call passes False; nothing in this build says what True would change, so both run the same steps
    Public Sub PreparaPerVerifica(ByVal opzione As Boolean)
        PreparaPerVerifica()
    End Sub

    ''' <summary>
    ''' CaricaDati closes its connection, so the connection is reopened here for the lazy getters
    ''' used by the passes below.
    ''' </summary>
    Public Sub PreparaPerVerifica()
        On Error Resume Next

        Me.CaricaDati()
        clHelperDBSqlCE.ApriConnessione(cnn, Nome_dbRelazioneCorrente(Me.folderTemp), False)

        ' Opaque, window, precalculated and ground passes each fill their own lists.
        ' Verifica_UMedia runs after them and reuses the same cached elements.
        Me.Verifica_StruttureOpache()
        Me.Verifica_Serramenti()
        Me.Verifica_StrutturePrecalcolate()

        Me.Verifica_StruttureVersoTerreno()
        Me.Verifica_UMedia()
        ' Runs only for Piemonte projects, the same condition under which the constructor
        ' allocates the lists it fills.
        If progettoCorrente.istanzaComune.IDRegione = Elementi.Comune.E_ID_REGIONE.Piemonte Then
            Me.Verifica_CoperturePiemonte()
        End If
        ' Closing here leaves the cached elements in memory; getters asked for a new id after this
        ' point have no open connection.
        clHelperDBSqlCE.ChiudiDB(cnn)
        cnn = Nothing
    End Sub
    ''' <summary>
    ''' Must complete before any pass, because StrutturaDisperde, the averaging and the bridge sums
    ''' all read the collections and dictionaries it fills.
    ''' </summary>
    Private Sub CaricaDati()
        On Error Resume Next
        Me.DizioDetrazionePonti = New List(Of Integer)
        Dim PonteDefinizione As New clCollezionePontiTermici()
        ' Loads every thermal bridge in natural order and keeps only the ids flagged
        ' VerificaDetrazioni; these are the only bridges Calcola_SommatoriaPonti will count.
        PonteDefinizione.RetrieveFromDB(Nome_dbRelazioneCorrente(folderTemp), clCollezionePontiTermici.E_ORDINA_PONTI.naturale, "", False, False, False)

        For Each Ponte As PonteTermico In PonteDefinizione
            If Ponte.VerificaDetrazioni = True Then
                Me.DizioDetrazionePonti.Add(Ponte.Id)
            End If
        Next

        clHelperDBSqlCE.ApriConnessione(cnn, Nome_dbRelazioneCorrente(folderTemp), False)
        ' Zones and ZNR are loaded only when still Nothing, and the btrx dictionaries only when
        ' Nothing or empty, so values set beforehand by a caller are kept.
        If ZoneRiscaldate Is Nothing Then
            Me.ZoneRiscaldate = New clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
            If Me.CosaCertificazione = E_CERTIFICAZIONE.INTERO_EDIFICIO Then
                Me.ZoneRiscaldate.RetrieveFromDB(cnn, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, String.Empty, True, True, False)
            Else
                Me.ZoneRiscaldate.RetrieveFromDB(cnn, clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, Me.GUID, True, True, False)
            End If
        End If

        ' The constructor already assigns an empty dictionary, so this loads when the field is
        ' Nothing or still empty.
        If DizionarioBtrx Is Nothing OrElse DizionarioBtrx.Count = 0 Then Me.DizionarioBtrx = ZoneRiscaldate.GetBtrx("")


        ' A whole-building run takes dispersions of all loaded zones; a unit run restricts them to
        ' its GUID, so structures outside the unit fail StrutturaDisperde.
        If Me.CosaCertificazione = E_CERTIFICAZIONE.INTERO_EDIFICIO Then
            Me.dispersioni = Me.ZoneRiscaldate.GetDispersioni("")
        Else
            Me.dispersioni = Me.ZoneRiscaldate.GetDispersioni(Me.GUID)
        End If

        ' Bridge weights come from the loaded collection, so they reflect only the dispersions in
        ' scope for this run.
        Me.DizioPesiPonti = Me.dispersioni.GetUsoPonti
        If ZNR Is Nothing Then
            Me.ZNR = New clCollezione_ZoneConfinanti(progettoCorrente, folderTemp)
            ZNR.RetrieveFromDB(cnn, True, False, False)
        End If
        If Me.DizionarioBtrxZNR Is Nothing OrElse Me.DizionarioBtrxZNR.Count = 0 Then
            Me.DizionarioBtrxZNR = ZNR.GetBtrx
        End If

        ' The unheated-zone dispersions are loaded only when some unheated zone borders the loaded
        ' zones; otherwise dispersioniNON stays an empty collection and every structure routed to
        ' it is skipped.
        Me.ZNRconfinanti = dispersioni.GetZNRconfinanti
        Me.dispersioniNON = New clCollezioneDispersioni_11300(progettoCorrente, folderTemp)
        If Me.ZNRconfinanti.Count > 0 Then
            Me.dispersioniNON.RetrieveFromDB_DispersioniDiZonaNON(cnn, Me.ZNRconfinanti.ToArray)

        End If

        clHelperDBSqlCE.ChiudiDB(cnn)
        cnn = Nothing

    End Sub

    ''' <summary>
    ''' Checks roofs of unheated spaces in Piemonte. If any dispersing opaque or precalculated
    ''' ceiling towards an unheated zone or sunspace is under intervention, the method stops without
    ''' adding anything. Otherwise it checks horizontal and inclined structures that go from an
    ''' unheated zone to outside, against a fixed U limit of 0.3 and, in climate zone index 4, a
    ''' fixed Y limit of 0.2.
    ''' </summary>
    Private Sub Verifica_CoperturePiemonte()
        On Error Resume Next

        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim elemento_U As clElementoVerifica_U
        Dim elemento_Y As clElementoVerifica_InerziaTermica

        Dim StoDefinendoLaSoffittaSottotetto As Boolean = False
        Dim opaca As Opaca
        Dim pre As Precalcolata
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            struttura = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
            If struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then Continue For
            With struttura
                Dim strutVerso As String = struttura.verso
                ' An empty verso counts as outside, so it never matches the unheated-zone verso
                ' tested next.
                If strutVerso = "" Then strutVerso = Archivi.ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
                If strutVerso.ToLower <> Archivi.ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower Then Continue For

                If Me.StrutturaDisperde(struttura) = False Then Continue For
                If struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                    opaca = Me.GetOpaca(struttura.id)
                    StoDefinendoLaSoffittaSottotetto = (struttura.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO AndAlso opaca.StrutturaOggettoIntervento = True)
                End If
                If struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    pre = Me.GetPrecalcolata(struttura.id)
                    StoDefinendoLaSoffittaSottotetto = (struttura.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO AndAlso pre.StrutturaOggettoIntervento = True)
                End If
                ' One ceiling under intervention is enough to skip every roof check of this
                ' method.
                If StoDefinendoLaSoffittaSottotetto = True Then Exit For
            End With
        Next
        If StoDefinendoLaSoffittaSottotetto = True Then Exit Sub

        ' Second pass: only structures whose verso is from an unheated zone to outside are
        ' considered.
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            struttura = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
            If struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then Continue For
            With struttura
                Dim strutVerso As String = struttura.verso
                If strutVerso = "" Then strutVerso = Archivi.ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
                If strutVerso.ToLower <> Archivi.ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO).ToLower Then Continue For

                If Me.StrutturaDisperde(struttura) = False Then Continue For
                ' Only horizontal or inclined walls and roofs qualify; other opaque or
                ' precalculated types are skipped by the test below.
                Dim ZEROasCOPERT As Boolean = False
                Dim Is_STR_Trasmissa As Boolean
                Dim Is_STR_Sfasa As Boolean
                If struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                    opaca = Me.GetOpaca(struttura.id)
                    Is_STR_Trasmissa = opaca.siTrasm
                    Is_STR_Sfasa = opaca.siSfasa
                    Select Case struttura.TipoOpaca
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                            Select Case struttura.disposizione_Stringa.ToLower
                                Case "Orizzontale".ToLower, "Inclinata".ToLower
                                    ZEROasCOPERT = True
                            End Select
                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                            ZEROasCOPERT = True
                    End Select
                End If

                If struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                    pre = Me.GetPrecalcolata(struttura.id)
                    Is_STR_Trasmissa = pre.siTrasm
                    ' Precalculated structures never get the time-shift check here, only the
                    ' transmittance one.
                    Is_STR_Sfasa = False
                    Select Case struttura.TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            Select Case struttura.disposizione_Stringa.ToLower
                                Case "Orizzontale".ToLower, "Inclinata".ToLower
                                    ZEROasCOPERT = True
                            End Select
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                            ZEROasCOPERT = True
                    End Select
                End If
                If ZEROasCOPERT = False Then Continue For
                If Is_STR_Trasmissa = False AndAlso Is_STR_Sfasa = False Then Continue For
                With struttura
                    If Is_STR_Trasmissa = True Then

                        elemento_U = New clElementoVerifica_U
                        elemento_U.Descrizione = .Nome
                        elemento_U.Tag = "Struttura|" & .id
                        elemento_U.U_dbl = .U
                        ' Only opaque structures with Insufflaggio 2 or 3 get U divided by 1.3.
                        ' Example: U 0.39 becomes 0.30. Calcola_UMedia_Dispersioni then computes
                        ' Ucorretta from this reduced value.
                        If struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso (struttura.Insufflaggio = 2 OrElse struttura.Insufflaggio = 3) Then
                            elemento_U.U_dbl = struttura.U / 1.3
                        End If
                        If struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                            elemento_U.insufflaggio = opaca.Insufflaggio
                            elemento_U.UAnteOperam = opaca.UPrima
                        Else
                            elemento_U.insufflaggio = pre.Insufflaggio
                            elemento_U.UAnteOperam = pre.UPrima
                        End If
                        elemento_U.TipoEVerso = Globale.GetEnumDescription(struttura.Tipo) & " " & struttura.verso
                        elemento_U.Yie = struttura.Yie
                        Me.Calcola_UMedia_Dispersioni(elemento_U, struttura)
                        elemento_U.VerificaDiLegge_Richiesta = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                        ' Fixed limit, without the ULimiteStruttura lookup used elsewhere.
                        ' VerificaU still turns it into 0 and "-" when the check is not required
                        ' and no insulation report is being compiled.
                        elemento_U.Ulimite_dbl = 0.3
                        Me.VerificaU(elemento_U)


                        VerificaU_Copertura_ZNR.Add(elemento_U)
                    End If
                    ' The inertia check runs only when the commune's ZonaClimatica_INDICE is 4.
                    If Is_STR_Sfasa = True AndAlso progettoCorrente.istanzaComune.ZonaClimatica_INDICE = 4 Then

                        Dim elemento As New clElementoVerifica_InerziaTermica
                        elemento.Descrizione = struttura.Nome
                        elemento.tipoOpaca = E_TIPOOPACA_INERZIATERMICA.Inclinate_Orizzontali_Opache
                        Dim Y As Double = struttura.Yie
                        ' A Y of 0 is reported as not calculated, and VerificaY is not assigned in
                        ' that case.
                        If Y = 0.0 Then
                            elemento.Descrizione &= " - SFASAMENTO NON CALCOLATO"
                        Else
                            Dim YLimite As Double = 0.2
                            elemento.Y = Format(Y, "0.00")
                            elemento.Ylimite = Format(YLimite, "0.00")
                            ' A strict comparison: Y 0.20 against the 0.2 limit gives NO, while
                            ' 0.19 gives SI.
                            If Y < YLimite Then
                                elemento.VerificaY = "SI"
                            Else
                                elemento.VerificaY = "NO"
                            End If
                        End If
                        elemento.Verifica = elemento.VerificaY
                        VerificaInerziaTermica_Copertura_ZNR.Add(elemento)

                    End If
                End With
            End With
        Next
    End Sub
    ''' <summary>
    ''' Checks every dispersing opaque structure, including structures with openings. A U result is
    ''' routed to a partition or category list, a time-shift result is built according to the mode,
    ''' and a Cip result is routed by type. The three checks are independent, and a structure that
    ''' needs none of them is skipped.
    ''' </summary>
    Private Sub Verifica_StruttureOpache()
        On Error Resume Next

        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim elemento_U As clElementoVerifica_U
        Dim elemento_Y As clElementoVerifica_InerziaTermica
        Dim elemento_Sfasamento_Milano As clElementoVerifica_Sfasamento_Milano
        Dim elemento_Cip As clElementoVerifica_Cip

        Dim ULimiteStruttura As ULimiteStruttura
        Dim opaca As Opaca

        Dim Is_STR_Trasmissa As Boolean
        Dim Is_STR_Sfasa As Boolean
        Dim Is_STR_Cip As Boolean
        Dim verificomassa As Boolean
        Dim VerificoY As Boolean
        Dim E_Una_Copertura As Boolean
        Dim isPartizione As Boolean
        Dim strutVerso As String
        ' Module-level requirements and limits are read once before the loop and apply to every
        ' structure.
        Dim MassaLimitePresente As Boolean = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Massa_Superficiale
        Dim MassaLimite As Double = md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale
        Dim Y_LimitePresente As Boolean = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Sfasamento_ControlloModuloTrasmittanzaTermica

        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            struttura = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
            If struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then Continue For
            If Me.StrutturaDisperde(struttura) = False Then Continue For

            opaca = Me.GetOpaca(struttura.id)
            strutVerso = struttura.verso
            If strutVerso = "" Then strutVerso = Archivi.ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
            ' Each flag combines the structure's own choice on the element with the module rules
            ' for the mode.
            Is_STR_Trasmissa = md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura, opaca.siTrasm, CosaVerifico)
            Is_STR_Sfasa = md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_Sfasamento(struttura, opaca.siSfasa, CosaVerifico)
            Is_STR_Cip = md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_Cip(struttura, opaca.siCip, opaca.Insufflaggio)
            If Is_STR_Trasmissa = False AndAlso Is_STR_Sfasa = False AndAlso Is_STR_Cip = False Then Continue For

            With struttura
                If Is_STR_Trasmissa = True Then
                    ' One limit object is reused across iterations. SettaIstanza_ULimite
                    ' overwrites its category and verso each time, so it must run before any read
                    ' of the category or partition state.
                    Me.SettaIstanza_ULimite(ULimiteStruttura, struttura)
                    elemento_U = New clElementoVerifica_U
                    elemento_U.Descrizione = .Nome
                    elemento_U.Tag = "Struttura|" & .id
                    elemento_U.U_dbl = .U
                    elemento_U.insufflaggio = opaca.Insufflaggio
                    elemento_U.UAnteOperam = opaca.UPrima
                    elemento_U.TipoEVerso = Globale.GetEnumDescription(struttura.Tipo) & " " & struttura.verso
                    elemento_U.Yie = struttura.Yie
                    ' Ucorretta is computed before the limit is adjusted. The limit changes below
                    ' affect only the comparison, not the corrected U.
                    Me.Calcola_UMedia_Dispersioni(elemento_U, struttura)
                    ' The partition test decides both which requirement flag applies and which
                    ' list receives the result.
                    isPartizione = ULimiteStruttura.E_Una_Partizione_Struttura_Legge90()
                    If isPartizione Then
                        elemento_U.VerificaDiLegge_Richiesta = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_PartizioniInterne
                    Else
                        elemento_U.VerificaDiLegge_Richiesta = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                    End If
                    elemento_U.Ulimite_dbl = Get_ULimite(ULimiteStruttura, elemento_U.VerificaDiLegge_Richiesta)
                    ' Example: a limit of 0.30 with Insufflaggio 3 becomes 0.39; with any other
                    ' value the multiplication by 1.0 leaves it unchanged.
                    If opaca.Insufflaggio = 3 Or opaca.Insufflaggio = 2 Then
                        elemento_U.Ulimite_dbl *= 1.3
                    Else
                        elemento_U.Ulimite_dbl *= 1.0
                    End If
                    ' In non-analytic mode a ground-facing structure has its limit divided by 0.45
                    ' for index 0 or 1, or by 0.8 for index 2. Example: 0.39 / 0.45 = 0.8667,
                    ' which VerificaU rounds to 0.867. Other indexes leave the limit as is.
                    If progettoCorrente.boolAnalitico_StruttureVersoTerreno = False Then
                        If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower Then
                            Select Case opaca.indexACvsTerreno
                                Case 0, 1 : elemento_U.Ulimite_dbl /= 0.45
                                Case 2 : elemento_U.Ulimite_dbl /= 0.8
                            End Select
                        End If
                    End If
                    ' Towards an unheated zone the limit is divided by the highest btrx among the
                    ' zones reached, and the zone name is appended to the description. Example:
                    ' 0.30 / 0.8 = 0.375.
                    If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower Then
                        Dim ZNRverso As String = String.Empty
                        Dim ZNRcoeffbtrx As Double = Double.MinValue
                        Me.GetZNR_Peggiore(struttura, ZNRverso, ZNRcoeffbtrx)
                        elemento_U.Descrizione &= " verso " & ZNRverso
                        elemento_U.Ulimite_dbl /= ZNRcoeffbtrx
                    End If
                    ' VerificaU runs after every limit change, so the rounding and the "-" reset
                    ' apply to the final limit.
                    Me.VerificaU(elemento_U)
                    ' Partitions go to VerificaU_Partizioni_Interne, and the CO, VO, PA and CT
                    ' flags record the category a report should show them under. Walls, floors,
                    ' ceilings and roofs are also added to VerificaU_Isolante.
                    If isPartizione = True Then
                        VerificaU_Partizioni_Interne.Add(elemento_U)

                        Select Case struttura.TipoOpaca
                            Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                If struttura.disposizione_Stringa.ToLower = "orizzontale".ToLower Or struttura.disposizione_Stringa.ToLower.ToLower = "inclinata".ToLower Then
                                    elemento_U.CO = True
                                Else
                                    elemento_U.VO = True
                                End If
                                VerificaU_Isolante.Add(elemento_U)
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                elemento_U.CT = True
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                elemento_U.PA = True
                                VerificaU_Isolante.Add(elemento_U)
                            Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                ' A ceiling over a room inside the zone is flagged as floor; any
                                ' other ceiling is flagged as roof.
                                If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower Then
                                    elemento_U.PA = True
                                Else
                                    elemento_U.CO = True
                                End If
                                VerificaU_Isolante.Add(elemento_U)

                            Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                                elemento_U.CO = True
                                VerificaU_Isolante.Add(elemento_U)

                            Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                                elemento_U.CT = True
                        End Select

                    Else
                        ' Non-partition routing: horizontal or inclined walls, roofs and ceilings
                        ' not facing an inner room go to the roof list. Floors and inner-room
                        ' ceilings go to the floor list, and doors and boxes go to technical
                        ' closures.
                        Select Case struttura.TipoOpaca

                            Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                                ' A transparent element only records its id; it is added to no
                                ' list.
                                elemento_U.IDVetro = struttura.id

                            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                If struttura.disposizione_Stringa.ToLower = "orizzontale".ToLower Or struttura.disposizione_Stringa.ToLower.ToLower = "inclinata".ToLower Then
                                    VerificaU_Strutture_Orizzontali_Opache_Copertura.Add(elemento_U)
                                Else
                                    VerificaU_Strutture_Verticali_Opache.Add(elemento_U)
                                End If
                                VerificaU_Isolante.Add(elemento_U)
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                VerificaU_Strutture_ChiusureTecniche.Add(elemento_U)
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                VerificaU_Strutture_Orizzontali_Opache_Pavimento.Add(elemento_U)
                                VerificaU_Isolante.Add(elemento_U)
                            Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower Then
                                    VerificaU_Strutture_Orizzontali_Opache_Pavimento.Add(elemento_U)
                                Else
                                    VerificaU_Strutture_Orizzontali_Opache_Copertura.Add(elemento_U)
                                End If
                                VerificaU_Isolante.Add(elemento_U)
                            Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                                VerificaU_Strutture_Orizzontali_Opache_Copertura.Add(elemento_U)
                                VerificaU_Isolante.Add(elemento_U)

                            Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                                VerificaU_Strutture_ChiusureTecniche.Add(elemento_U)

                        End Select
                    End If
                End If

                ' In legal mode inertia results are built; in Milan mode time-shift results are
                ' built; in ggl_sh mode neither Case matches.
                If Is_STR_Sfasa = True Then

                    Select Case CosaVerifico
                        Case E_COSA_VERIFICO.VerificheDiLegge
                            ' Both pass flags are reset for every structure, because a vertical
                            ' wall passes on mass or Y.
                            verificomassa = False
                            VerificoY = False

                            If Me.Richiesta_VerificaInerzia(struttura, E_Una_Copertura) = True Then

                                elemento_Y = New clElementoVerifica_InerziaTermica
                                elemento_Y.Descrizione = .Nome
                                If E_Una_Copertura = True Then
                                    elemento_Y.tipoOpaca = E_TIPOOPACA_INERZIATERMICA.Inclinate_Orizzontali_Opache
                                Else

                                    elemento_Y.tipoOpaca = E_TIPOOPACA_INERZIATERMICA.Verticali_Opache
                                    ' Mass is checked only for vertical walls and only when
                                    ' required. It passes when strictly above the limit: 250
                                    ' against 200 gives SI.
                                    If MassaLimitePresente = True Then

                                        Dim Massa As Single = opaca.MassaTotale(False)

                                        elemento_Y.Massa = Format(Massa, "0.00")
                                        elemento_Y.MassaLimite = Format(MassaLimite, "0.00")
                                        If Massa > MassaLimite Then
                                            elemento_Y.VerificaMassa = "SI"
                                            verificomassa = True
                                        Else
                                            elemento_Y.VerificaMassa = "NO"
                                        End If
                                    End If
                                End If

                                Dim Y As Double = opaca.Sfasamento_Y12_Modulo
                                If Y = 0.0 Then
                                    elemento_Y.Descrizione &= " - SFASAMENTO NON CALCOLATO"
                                Else
                                    If Y_LimitePresente = True Then

                                        ' The Y limit depends on the roof flag and on CAM mode;
                                        ' see YLimite.
                                        Dim valoreYLimite As Double = YLimite(E_Una_Copertura)
                                        elemento_Y.Y = Format(Y, "0.00")
                                        elemento_Y.Ylimite = Format(valoreYLimite, "0.00")
                                        If Y < valoreYLimite Then
                                            elemento_Y.VerificaY = "SI"
                                            VerificoY = True
                                        Else
                                            elemento_Y.VerificaY = "NO"
                                        End If
                                    End If
                                End If
                                ' A roof takes its verdict from Y alone. A vertical wall passes if
                                ' mass or Y passes. Example: mass SI and Y NO give SI overall.
                                If E_Una_Copertura = True Then
                                    elemento_Y.Verifica = elemento_Y.VerificaY
                                Else
                                    If verificomassa = True Or VerificoY = True Then
                                        elemento_Y.Verifica = "SI"
                                    Else
                                        elemento_Y.Verifica = "NO"
                                    End If
                                End If
                                VerificaInerziaTermica_Opache.Add(elemento_Y)
                            End If


                        Case E_COSA_VERIFICO.RegolamentoEdilizio_ComuneDiMilano

                            ' Milan results record shift and attenuation with no SI/NO here; a
                            ' shift of 0 is marked as not calculated.
                            If Me.Richiesta_VerificaSfasamentoMilano(struttura) = True Then

                                elemento_Sfasamento_Milano = New clElementoVerifica_Sfasamento_Milano
                                elemento_Sfasamento_Milano.Descrizione = .Nome
                                elemento_Sfasamento_Milano.Tag = "Struttura|" & .id
                                elemento_Sfasamento_Milano.Sfasamento_dbl = opaca.SfasamentoTemporale
                                elemento_Sfasamento_Milano.Attenuazione_dbl = opaca.SfasamentoAttenuazione
                                If opaca.SfasamentoTemporale = 0.0 Then
                                    elemento_Sfasamento_Milano.Descrizione &= " - SFASAMENTO NON CALCOLATO"
                                End If
                                VerificaSfasamento_Milano_Opache.Add(elemento_Sfasamento_Milano)
                            End If

                    End Select
                End If

                ' Cip passes when greater than or equal to the limit. Example: Cip 38 against 40
                ' gives NO, and against a limit of 0 any non-negative Cip gives SI.
                If Is_STR_Cip = True Then
                    elemento_Cip = New clElementoVerifica_Cip
                    elemento_Cip.Descrizione = .Nome
                    elemento_Cip.Cip = opaca.Sfasamento_C1
                    elemento_Cip.TipoEVerso = Globale.GetEnumDescription(struttura.Tipo) & " " & struttura.verso
                    elemento_Cip.Ciplimite = Me.Get_CipLimite(opaca.CipPrima)
                    If elemento_Cip.Cip >= elemento_Cip.Ciplimite Then
                        elemento_Cip.Verifica = "SI"
                    Else
                        elemento_Cip.Verifica = "NO"
                    End If

                    ' Cip routing follows the same wall-disposition and ceiling-verso rules as the
                    ' U routing; doors, boxes and transparent elements are left out of every Cip
                    ' list.
                    Select Case struttura.TipoOpaca
                        Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                            If struttura.disposizione_Stringa.ToLower = "orizzontale".ToLower Or struttura.disposizione_Stringa.ToLower.ToLower = "inclinata".ToLower Then
                                VerificaCip_Strutture_Orizzontali_Opache_Copertura.Add(elemento_Cip)
                            Else
                                VerificaCip_Strutture_Verticali_Opache.Add(elemento_Cip)
                            End If
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                            VerificaCip_Strutture_Orizzontali_Opache_Pavimento.Add(elemento_Cip)
                        Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                            If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower Then
                                VerificaCip_Strutture_Orizzontali_Opache_Pavimento.Add(elemento_Cip)
                            Else
                                VerificaCip_Strutture_Orizzontali_Opache_Copertura.Add(elemento_Cip)
                            End If
                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                            VerificaCip_Strutture_Orizzontali_Opache_Copertura.Add(elemento_Cip)
                        Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                    End Select

                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Checks ground-facing structures for transmittance only. Unlike the opaque pass, the limit
    ''' gets no Insufflaggio, ground-index or btrx adjustment here.
    ''' </summary>
    Private Sub Verifica_StruttureVersoTerreno()
        On Error Resume Next

        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim ULimiteStruttura As ULimiteStruttura
        Dim elemento_U As clElementoVerifica_U
        Dim pavimento As Pavimento
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            struttura = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
            If struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then Continue For
            If Me.StrutturaDisperde(struttura) = False Then Continue For

            pavimento = Me.GetStru_Vs_Terreno(struttura.id)
            With struttura
                If md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura, pavimento.siTrasm, CosaVerifico) = False Then Continue For
                Me.SettaIstanza_ULimite(ULimiteStruttura, struttura)
                elemento_U = New clElementoVerifica_U
                elemento_U.Descrizione = .Nome
                elemento_U.Tag = "Pavimenti|" & .id
                elemento_U.U_dbl = .U
                elemento_U.UAnteOperam = pavimento.Uprima
                elemento_U.TipoEVerso = Globale.GetEnumDescription(struttura.Tipo) & " " & struttura.verso
                elemento_U.Yie = struttura.Yie
                ' Ground structures are recorded with Insufflaggio 0, so no 1.3 reduction applies
                ' to them here.
                elemento_U.insufflaggio = 0
                Me.Calcola_UMedia_Dispersioni(elemento_U, struttura)
                Dim isPartizione As Boolean = ULimiteStruttura.E_Una_Partizione_Struttura_Legge90()
                If isPartizione Then
                    elemento_U.VerificaDiLegge_Richiesta = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_PartizioniInterne
                Else
                    elemento_U.VerificaDiLegge_Richiesta = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                End If
                elemento_U.Ulimite_dbl = Get_ULimite(ULimiteStruttura, elemento_U.VerificaDiLegge_Richiesta)
                Me.VerificaU(elemento_U)
                ' The TE flag is set after the Add, but the list holds the same object, so the
                ' flag is still visible through the list.
                If isPartizione = True Then
                    VerificaU_Partizioni_Interne.Add(elemento_U)
                    elemento_U.TE = True
                Else
                    VerificaU_StruttureVersoTerreno.Add(elemento_U)
                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Same steps as the opaque transmittance check, applied to precalculated structures, with no
    ''' time-shift or Cip checks.
    ''' </summary>
    Private Sub Verifica_StrutturePrecalcolate()
        On Error Resume Next

        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim ULimiteStruttura As ULimiteStruttura
        Dim elemento_U As clElementoVerifica_U
        Dim pre As Precalcolata
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            struttura = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
            If struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then Continue For
            If Me.StrutturaDisperde(struttura) = False Then Continue For

            pre = Me.GetPrecalcolata(struttura.id)
            Dim strutVerso As String = struttura.verso
            If strutVerso = "" Then strutVerso = Archivi.ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)

            With struttura
                If md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura, pre.siTrasm, CosaVerifico) = False Then Continue For
                Me.SettaIstanza_ULimite(ULimiteStruttura, struttura)

                elemento_U = New clElementoVerifica_U
                elemento_U.Descrizione = .Nome
                elemento_U.Tag = "Precalcolate|" & .id
                ' U comes from the Precalcolata record, whereas Verifica_UMedia uses the
                ' structure's own U for the same element.
                elemento_U.U_dbl = pre.U
                elemento_U.UAnteOperam = pre.UPrima
                elemento_U.TipoEVerso = Globale.GetEnumDescription(struttura.Tipo) & " " & struttura.verso
                elemento_U.Yie = struttura.Yie
                elemento_U.insufflaggio = pre.Insufflaggio
                Me.Calcola_UMedia_Dispersioni(elemento_U, struttura)
                Dim isPartizione As Boolean = ULimiteStruttura.E_Una_Partizione_Struttura_Legge90()
                If isPartizione Then
                    elemento_U.VerificaDiLegge_Richiesta = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_PartizioniInterne
                Else
                    elemento_U.VerificaDiLegge_Richiesta = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                End If
                elemento_U.Ulimite_dbl = Get_ULimite(ULimiteStruttura, elemento_U.VerificaDiLegge_Richiesta)
                ' Example: a limit of 0.28 with Insufflaggio 2 becomes 0.364.
                If pre.Insufflaggio = 2 OrElse pre.Insufflaggio = 3 Then
                    elemento_U.Ulimite_dbl *= 1.3
                Else
                    elemento_U.Ulimite_dbl *= 1.0
                End If

                If progettoCorrente.boolAnalitico_StruttureVersoTerreno = False Then
                    If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower Then
                        Select Case pre.indexACvsTerreno
                            Case 0, 1 : elemento_U.Ulimite_dbl /= 0.45
                            Case 2 : elemento_U.Ulimite_dbl /= 0.8
                        End Select
                    End If
                End If
                If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower Then
                    Dim ZNRverso As String = String.Empty
                    Dim ZNRcoeffbtrx As Double = Double.MinValue
                    Me.GetZNR_Peggiore(struttura, ZNRverso, ZNRcoeffbtrx)
                    elemento_U.Descrizione &= " verso " & ZNRverso
                    elemento_U.Ulimite_dbl /= ZNRcoeffbtrx
                End If
                Me.VerificaU(elemento_U)
                If isPartizione = True Then
                    VerificaU_Partizioni_Interne.Add(elemento_U)
                    Select Case .TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            elemento_U.VO = True
                            VerificaU_Isolante.Add(elemento_U)
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                            elemento_U.PA = True
                            VerificaU_Isolante.Add(elemento_U)
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                            If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower Then
                                elemento_U.PA = True
                            Else
                                elemento_U.CO = True
                            End If
                            VerificaU_Isolante.Add(elemento_U)
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                            elemento_U.CO = True
                            VerificaU_Isolante.Add(elemento_U)
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            elemento_U.CT = True
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            elemento_U.CT = True
                    End Select

                Else
                    ' Precalculated walls always go to the vertical list, with no horizontal or
                    ' inclined split as in the opaque pass.
                    Select Case .TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            VerificaU_Strutture_Verticali_Opache.Add(elemento_U)
                            VerificaU_Isolante.Add(elemento_U)
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                            VerificaU_Strutture_Orizzontali_Opache_Pavimento.Add(elemento_U)
                            VerificaU_Isolante.Add(elemento_U)

                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                            If strutVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower Then
                                VerificaU_Strutture_Orizzontali_Opache_Pavimento.Add(elemento_U)
                            Else
                                VerificaU_Strutture_Orizzontali_Opache_Copertura.Add(elemento_U)
                            End If
                            VerificaU_Isolante.Add(elemento_U)

                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                            VerificaU_Strutture_Orizzontali_Opache_Copertura.Add(elemento_U)
                            VerificaU_Isolante.Add(elemento_U)

                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            VerificaU_Strutture_ChiusureTecniche.Add(elemento_U)

                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            VerificaU_Strutture_ChiusureTecniche.Add(elemento_U)

                    End Select
                End If

            End With
        Next


    End Sub
    ''' <summary>
    ''' Runs only when the module requires window checks for the mode. It computes the U verdict per
    ''' window and the ggl,sh verdict per window dispersion, after applying any film, shading or
    ''' closure scenario to the cached window.
    ''' </summary>
    Private Sub Verifica_Serramenti()
        On Error Resume Next

        If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Serramenti(CosaVerifico) = False Then Exit Sub
        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim ULimiteStruttura As ULimiteStruttura
        Dim elemento_U As clElementoVerifica_U
        Dim elemento_ggl_sh As clElementoVerifica_Finestre_ggl_sh
        Dim finestra As Finestra
        Dim Is_STR_Trasmissa As Boolean
        Dim Is_STR_ggl_sh As Boolean
        Dim isPartizione As Boolean
        ' The value 6 is passed both to the shading factor and to the prospetto20 routine.
        Dim ModuloSfasamento As Integer = 6
        Dim fc_Solare_SchermoAttivoInvernale As Double
        Dim ggl_sh_Solare_SchermoAttivoInvernale As Double
        Dim ggl_shLimite As Double = md_VerificheDiLegge.LIMITE_Legge90_Finestre_ggl_sh

        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            struttura = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
            If struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For
            If Me.StrutturaDisperde(struttura) = False Then Continue For
            finestra = Me.GetFinestra(struttura.id)
            Is_STR_Trasmissa = md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura, finestra.siTrasm, CosaVerifico)
            Is_STR_ggl_sh = md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_ggl_sh(struttura, finestra.siTrasm OrElse finestra.siTrasmVetro)
            If Is_STR_Trasmissa = False AndAlso Is_STR_ggl_sh = False Then Continue For
            ' Scenarios are applied in order: films, then shading, then closure. In each, the
            ' entry for the window's own GUID wins, and the "" entry serves as the fallback for
            ' every other window.
            If CONFRONTA_PellicoleSolari IsNot Nothing Then

                If CONFRONTA_PellicoleSolari.ContainsKey(finestra.GUID) Then
                    CONFRONTA_PellicoleSolari.Item(finestra.GUID).ApplicaSostituzione(finestra)
                Else
                    If CONFRONTA_PellicoleSolari.ContainsKey("") Then
                        CONFRONTA_PellicoleSolari.Item("").ApplicaSostituzione(finestra)
                    End If
                End If
            End If
            If CONFRONTA_Schermatura IsNot Nothing Then

                If CONFRONTA_Schermatura.ContainsKey(finestra.GUID) Then
                    CONFRONTA_Schermatura.Item(finestra.GUID).ApplicaSostituzione(finestra)
                Else
                    If CONFRONTA_Schermatura.ContainsKey("") Then
                        CONFRONTA_Schermatura.Item("").ApplicaSostituzione(finestra)
                    End If
                End If
            End If
            If CONFRONTA_Chiusura IsNot Nothing Then

                If CONFRONTA_Chiusura.ContainsKey(finestra.GUID) Then
                    CONFRONTA_Chiusura.Item(finestra.GUID).ApplicaSostituzione(finestra)
                Else
                    If CONFRONTA_Chiusura.ContainsKey("") Then
                        CONFRONTA_Chiusura.Item("").ApplicaSostituzione(finestra)
                    End If
                End If
            End If


            ' Runs for every selected window, even when only the ggl,sh check is needed.
            Me.SettaIstanza_ULimite(ULimiteStruttura, struttura)

            With progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                If Is_STR_Trasmissa = True Then
                    elemento_U = New clElementoVerifica_U
                    elemento_U.Descrizione = finestra.Nome
                    elemento_U.Tag = "Finestre|" & finestra.Id
                    elemento_U.U_dbl = finestra.Uw
                    elemento_U.UAnteOperam = finestra.UPrima
                    elemento_U.Permeabilita = CInt(finestra.ClassePermeabilita)
                    ' For windows Ucorretta is simply Uw; no dispersion weighting, bridge or btrx
                    ' term is added.
                    elemento_U.Ucorretta_dbl = elemento_U.U_dbl
                    elemento_U.TipoEVerso = Globale.GetEnumDescription(.Tipo) & " " & .verso
                    elemento_U.Yie = .Yie
                    isPartizione = False
                    elemento_U.VerificaDiLegge_Richiesta = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
                    elemento_U.Ulimite_dbl = Get_ULimite(ULimiteStruttura, elemento_U.VerificaDiLegge_Richiesta)
                    Me.VerificaU(elemento_U)
                    If isPartizione = True Then
                        VerificaU_Partizioni_Interne.Add(elemento_U)
                        elemento_U.FI = True
                    Else
                        VerificaU_Serramenti.Add(elemento_U)
                    End If
                End If

                If Is_STR_ggl_sh = True Then
                    ' One result per dispersion, so each exposure gets its own ggl,sh value and
                    ' verdict.
                    Dim lista As List(Of clDispersione_11300) = dispersioni.GetDispersioniStruttura(struttura.id, struttura.Tipo)
                    If lista.Count > 0 Then
                        For Each dispersione As clDispersione_11300 In lista

                            elemento_ggl_sh = New clElementoVerifica_Finestre_ggl_sh
                            elemento_ggl_sh.Descrizione = finestra.Nome
                            elemento_ggl_sh.Tag = "Finestre|" & finestra.Id & "|" & dispersione.IDDispersione
                            elemento_ggl_sh.esposizione = dispersione.Direzione
                            ' Example: with no mobile shading fc stays 1.0; g_gl_n 0.6 and a
                            ' prospetto20 factor 0.5 give 1.0 × 0.6 × 0.5 = 0.30. With mobile
                            ' shading, fc is first computed from g_gl_n scaled by 0.9.
                            fc_Solare_SchermoAttivoInvernale = 1.0
                            If finestra.boolNessunaSchermaturaMobile = False Then
                                fc_Solare_SchermoAttivoInvernale = finestra.ApportiSolari_fcDaSchermo_Finestra(ModuloSfasamento, finestra.primoCoeffTrasmSolare.g_gl_n * 0.9, progettoCorrente, finestra)

                            End If

                            ggl_sh_Solare_SchermoAttivoInvernale = Opaca.function_prospetto20_Fw(ModuloSfasamento, CInt(finestra.primoCoeffTrasmSolare.indexTipoVetro), dispersione.gamma, dispersione.Direzione)
                            fc_Solare_SchermoAttivoInvernale *= (finestra.primoCoeffTrasmSolare.g_gl_n * ggl_sh_Solare_SchermoAttivoInvernale)


                            elemento_ggl_sh.ggl_sh_dbl = fc_Solare_SchermoAttivoInvernale
                            elemento_ggl_sh.ggl_shLimite_dbl = ggl_shLimite
                            ' A value equal to the limit passes, unlike the strict Y comparisons.
                            If elemento_ggl_sh.ggl_sh_dbl <= elemento_ggl_sh.ggl_shLimite_dbl Then
                                elemento_ggl_sh.Verifica = "SI"
                            Else
                                elemento_ggl_sh.Verifica = "NO"
                            End If
                            VerificaFinestre_ggl_sh.Add(elemento_ggl_sh)
                        Next
                    End If
                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds the five averages from scratch. Each qualifying non-partition structure adds its
    ''' area, U·A·btrx and bridge sums to its category; CalcolaU then derives each average U, and
    ''' VerificaU judges it.
    ''' </summary>
    Private Sub Verifica_UMedia()
        On Error Resume Next

        Me.VerificaU_Media_Strutture_Verticali_Opache = New clElementoVerifica_UMedia
        Me.VerificaU_Media_Strutture_Verticali_Opache.Descrizione = "Strutture verticali opache"
        Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento = New clElementoVerifica_UMedia
        Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Descrizione = "Strutture orizzontali opache di pavimento"
        Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura = New clElementoVerifica_UMedia
        Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Descrizione = "Strutture orizzontali e inclinate di copertura"

        Me.VerificaU_Media_Serramenti = New clElementoVerifica_UMedia
        Me.VerificaU_Media_Serramenti.Descrizione = "Strutture trasparenti"

        Me.VerificaU_Media_Chiusure = New clElementoVerifica_UMedia
        Me.VerificaU_Media_Chiusure.Descrizione = "Strutture trasparenti"

        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim ULimiteStruttura As ULimiteStruttura
        Dim elemento_Media_U As clElementoVerifica_UMedia
        Dim finestra As Finestra
        Dim opaca As Opaca
        Dim pre As Precalcolata
        Dim pav As Pavimento
        Dim Is_STR_Trasmissa As Boolean
        Dim MostroLimiteMediaVerificaDiLegge As Boolean = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture

        With progettoCorrente.IstanzaProprieta
            For i As Integer = 1 To .gb_numStrutture
                struttura = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                ' Type filter first, then the dispersion test, so excluded types never hit the
                ' collections.
                If Verifica_UMedia_TipoOK(struttura) = False Then Continue For
                If Me.StrutturaDisperde(struttura) = False Then Continue For
                Is_STR_Trasmissa = False
                Select Case struttura.Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                        opaca = GetOpaca(struttura.id)
                        Is_STR_Trasmissa = opaca.siTrasm
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        finestra = Me.GetFinestra(struttura.id)
                        Is_STR_Trasmissa = finestra.siTrasm
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                        'impossibile
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.ZONA_RISCALDATA
                        'impossibile
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        pre = Me.GetPrecalcolata(struttura.id)
                        Is_STR_Trasmissa = pre.siTrasm
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.ZONA_NON_RISCALDATA
                        'impossibile
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                        pav = Me.GetStru_Vs_Terreno(struttura.id)
                        Is_STR_Trasmissa = pav.siTrasm
                End Select
                ' The requirement test receives the element's own transmittance flag, looked up
                ' per type; types not listed leave it False.
                If md_VerificheDiLegge.STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura, Is_STR_Trasmissa, CosaVerifico) = False Then Continue For
                Me.SettaIstanza_ULimite(ULimiteStruttura, struttura)
                ' Partitions never enter any average.
                If ULimiteStruttura.E_Una_Partizione_Struttura_Legge90() Then Continue For

                With struttura
                    elemento_Media_U = New clElementoVerifica_UMedia
                    elemento_Media_U.Descrizione = .Nome
                    elemento_Media_U.U_dbl = .U

                    ' The window variable is the one fetched for this iteration. The closure
                    ' scenario is applied again to the cached window before Uw is read.
                    If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                        If Me.CONFRONTA_Chiusura IsNot Nothing Then
                            If Me.CONFRONTA_Chiusura.ContainsKey(finestra.GUID) Then
                                Me.CONFRONTA_Chiusura.Item(finestra.GUID).ApplicaSostituzione(finestra)
                            ElseIf Me.CONFRONTA_Chiusura.ContainsKey("") Then
                                Me.CONFRONTA_Chiusura.Item("").ApplicaSostituzione(finestra)
                            End If
                        End If
                        elemento_Media_U.U_dbl = finestra.Uw
                    End If

                    ' As in the Piemonte pass, Insufflaggio 2 or 3 divides U by 1.3 before it is
                    ' weighted by area.
                    If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                        If .Insufflaggio = 2 OrElse .Insufflaggio = 3 Then
                            elemento_Media_U.U_dbl = .U / 1.3
                        End If
                    End If
                    elemento_Media_U.TipoEVerso = Globale.GetEnumDescription(struttura.Tipo) & " " & struttura.verso
                    elemento_Media_U.Yie = struttura.Yie
                    elemento_Media_U.VerificaDiLegge_Richiesta = MostroLimiteMediaVerificaDiLegge
                    ' Every average uses the structure requirement flag, whether or not the
                    ' element's own check was required.
                    elemento_Media_U.Ulimite_dbl = Get_ULimite(ULimiteStruttura, MostroLimiteMediaVerificaDiLegge)
                    Me.Calcola_UMedia_Dispersioni(elemento_Media_U, struttura)
                    ' Ceilings join the roof average. Doors and boxes add area and U·A to both the
                    ' window and closure averages, and windows only to the window average. Bridge
                    ' sums are added only for the three opaque categories. Each category keeps the
                    ' limit and flag of the last structure added to it.
                    Select Case ULimiteStruttura.CategoriaStruttura
                        Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                            Me.VerificaU_Media_Strutture_Verticali_Opache.SommatoriaA += elemento_Media_U.SommatoriaA
                            Me.VerificaU_Media_Strutture_Verticali_Opache.SommatoriaStrutture += elemento_Media_U.SommatoriaStrutture
                            Me.VerificaU_Media_Strutture_Verticali_Opache.SommatoriaPonti += elemento_Media_U.SommatoriaPonti
                            Me.VerificaU_Media_Strutture_Verticali_Opache.Ulimite_dbl = elemento_Media_U.Ulimite_dbl
                            Me.VerificaU_Media_Strutture_Verticali_Opache.VerificaDiLegge_Richiesta = elemento_Media_U.VerificaDiLegge_Richiesta
                        Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura, Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.SommatoriaA += elemento_Media_U.SommatoriaA
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.SommatoriaStrutture += elemento_Media_U.SommatoriaStrutture
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.SommatoriaPonti += elemento_Media_U.SommatoriaPonti
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ulimite_dbl = elemento_Media_U.Ulimite_dbl
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.VerificaDiLegge_Richiesta = elemento_Media_U.VerificaDiLegge_Richiesta
                        Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.SommatoriaA += elemento_Media_U.SommatoriaA
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.SommatoriaStrutture += elemento_Media_U.SommatoriaStrutture
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.SommatoriaPonti += elemento_Media_U.SommatoriaPonti
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ulimite_dbl = elemento_Media_U.Ulimite_dbl
                            Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.VerificaDiLegge_Richiesta = elemento_Media_U.VerificaDiLegge_Richiesta
                        Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta, Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
                            Me.VerificaU_Media_Serramenti.SommatoriaA += elemento_Media_U.SommatoriaA
                            Me.VerificaU_Media_Serramenti.SommatoriaStrutture += elemento_Media_U.SommatoriaStrutture
                            Me.VerificaU_Media_Serramenti.Ulimite_dbl = elemento_Media_U.Ulimite_dbl
                            Me.VerificaU_Media_Serramenti.VerificaDiLegge_Richiesta = elemento_Media_U.VerificaDiLegge_Richiesta
                            Me.VerificaU_Media_Chiusure.SommatoriaA += elemento_Media_U.SommatoriaA
                            Me.VerificaU_Media_Chiusure.SommatoriaStrutture += elemento_Media_U.SommatoriaStrutture
                            Me.VerificaU_Media_Chiusure.Ulimite_dbl = elemento_Media_U.Ulimite_dbl
                            Me.VerificaU_Media_Chiusure.VerificaDiLegge_Richiesta = elemento_Media_U.VerificaDiLegge_Richiesta
                        Case Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Finestra
                            Me.VerificaU_Media_Serramenti.SommatoriaA += elemento_Media_U.SommatoriaA
                            Me.VerificaU_Media_Serramenti.SommatoriaStrutture += elemento_Media_U.SommatoriaStrutture
                            Me.VerificaU_Media_Serramenti.Ulimite_dbl = elemento_Media_U.Ulimite_dbl
                            Me.VerificaU_Media_Serramenti.VerificaDiLegge_Richiesta = elemento_Media_U.VerificaDiLegge_Richiesta
                    End Select

                End With


            Next
        End With

        ' Each average is judged only after all structures are summed; an empty category still
        ' goes through CalcolaU and VerificaU.
        Me.VerificaU_Media_Strutture_Verticali_Opache.CalcolaU()
        Me.VerificaU(Me.VerificaU_Media_Strutture_Verticali_Opache)

        Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.CalcolaU()
        Me.VerificaU(Me.VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento)

        Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.CalcolaU()
        Me.VerificaU(Me.VerificaU_Media_Strutture_Orizzontali_Opache_Copertura)

        Me.VerificaU_Media_Serramenti.CalcolaU()
        Me.VerificaU(Me.VerificaU_Media_Serramenti)

        Me.VerificaU_Media_Chiusure.CalcolaU()
        Me.VerificaU(Me.VerificaU_Media_Chiusure)


    End Sub


    ''' <summary>
    ''' For a whole building every dispersion counts. For a unit it counts only if its zone is found
    ''' and that zone's GUIDUI_ZR equals the given GUID; an unknown zone id gives False.
    ''' </summary>
    Public Shared Function DispersioneInclusa(ByVal idZonaDispersione As Integer, ByVal _CosaCertificazione As E_CERTIFICAZIONE, _GUID As String) As Boolean
        On Error Resume Next

        Select Case _CosaCertificazione
            Case E_CERTIFICAZIONE.UI
                For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                    If ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id = idZonaDispersione Then
                        If _GUID = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR Then
                            Return True
                        End If
                    End If
                Next
            Case E_CERTIFICAZIONE.INTERO_EDIFICIO
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Chooses the dispersion collection by the ZNR flag and passes that flag on, which also
    ''' disables bridge sums for unheated-zone structures.
    ''' </summary>
    Public Shared Sub Calcola_UMedia_Dispersioni(ByRef elementoVerifica_U As clElementoVerifica_UMedia, ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, ByVal conPonti As Boolean, ByVal conBtrx As Boolean, ByVal conIsolanteOIntercapedine As Boolean, ByVal DizioDetrazionePonti As List(Of Integer), ByVal DizioPesiPonti As Dictionary(Of Integer, Double), ByVal DizionarioBtrx As Dictionary(Of Integer, Double), ByVal ZNR As Boolean, ByVal dispersioni As clCollezioneDispersioni_11300, ByVal dispersioniNON As clCollezioneDispersioni_11300)
        On Error Resume Next

        If ZNR Then
            Calcola_UMedia_Dispersioni(elementoVerifica_U, struttura, conPonti, conBtrx, conIsolanteOIntercapedine, DizioDetrazionePonti, DizioPesiPonti, DizionarioBtrx, True, dispersioniNON)
        Else
            Calcola_UMedia_Dispersioni(elementoVerifica_U, struttura, conPonti, conBtrx, conIsolanteOIntercapedine, DizioDetrazionePonti, DizioPesiPonti, DizionarioBtrx, False, dispersioni)
        End If

    End Sub

    ''' <summary>
    ''' Adds area, U·A·btrx and optionally bridge sums over every dispersion of the structure.
    ''' Example: U 0.3, area 10, btrx 0.8 adds 2.4 to SommatoriaStrutture with conBtrx True, and 3.0
    ''' with conBtrx False. A btrx of 0, or no entry, counts as 1.
    ''' </summary>
    Public Shared Sub Calcola_UMedia_Dispersioni(ByRef elementoVerifica_U As clElementoVerifica_UMedia, ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE, ByVal conPonti As Boolean, ByVal conBtrx As Boolean, ByVal conIsolanteOIntercapedine As Boolean, ByVal DizioDetrazionePonti As List(Of Integer), ByVal DizioPesiPonti As Dictionary(Of Integer, Double), ByVal DizionarioBtrx As Dictionary(Of Integer, Double), ByVal ZNR As Boolean, ByVal dispersioni As clCollezioneDispersioni_11300)
        On Error Resume Next

        Dim lista As List(Of clDispersione_11300) = dispersioni.GetDispersioniStruttura(struttura.id, struttura.Tipo)
        If lista.Count > 0 Then
            For Each dispersione As clDispersione_11300 In lista

                Dim AreaNetta As Single = dispersione.AreaNetta
                elementoVerifica_U.SommatoriaA += AreaNetta
                Dim coeffbtrx As Double = 1.0
                If DizionarioBtrx.ContainsKey(dispersione.IDDispersione) Then

                    If DizionarioBtrx.Item(dispersione.IDDispersione) = 0 OrElse conBtrx = False Then
                        coeffbtrx = 1.0
                    Else
                        coeffbtrx = DizionarioBtrx.Item(dispersione.IDDispersione)
                    End If
                Else
                    If ZNR Then

                        coeffbtrx = 1.0
                    End If

                End If
                ' Uses the element's U_dbl, so any 1.3 reduction made by the caller is already
                ' included.
                elementoVerifica_U.SommatoriaStrutture += (elementoVerifica_U.U_dbl * AreaNetta * coeffbtrx)


                ' Bridges are added only for heated-zone dispersions, only when conPonti is set,
                ' and only when some bridge is flagged for detraction.
                If ZNR = False Then
                    If conPonti AndAlso DizioDetrazionePonti.Count > 0 Then
                        Dim SommatoriaPonti As Double = Calcola_SommatoriaPonti(dispersione.GUIDStrutturaAssociata, DizioDetrazionePonti, DizioPesiPonti, DizionarioBtrx, conIsolanteOIntercapedine, dispersioni)
                        elementoVerifica_U.SommatoriaPonti += SommatoriaPonti
                    End If
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Sums the flagged bridges attached to one structure dispersion. Each bridge term is U times
    ''' area, divided by its weight and multiplied by its btrx. U is divided by 1.3 for Insufflaggio
    ''' structures and then rounded to three decimals. Any exception is logged and makes the whole
    ''' sum 0.
    ''' </summary>
    Private Shared Function Calcola_SommatoriaPonti(ByVal GUIDStrutturaAssociata As String, ByVal DizioDetrazionePonti As List(Of Integer), ByVal DizioPesiPonti As Dictionary(Of Integer, Double), ByVal DizionarioBtrx As Dictionary(Of Integer, Double), ByVal conIsolanteOIntercapedine As Boolean, ByVal dispersioni As clCollezioneDispersioni_11300) As Double
        Dim SommatoriaPonti As Double = 0.0
        Try
            If String.IsNullOrEmpty(GUIDStrutturaAssociata) = False AndAlso GUIDStrutturaAssociata.Contains("_") Then
                ' Builds the candidate bridge GUIDs. Example: "a_b_7|12" gives Gui "a_b_7" and
                ' "12", guidV "a_b", and candidates "a_b_7", "a_b_12" and "a_b_0012", covering
                ' both plain and four-digit-padded ids.
                Dim Gui() As String = GUIDStrutturaAssociata.Split("|")
                Dim guidV As String = Gui(0).Substring(0, Gui(0).LastIndexOf("_"))
                Dim listaGUIdV As New List(Of String)
                listaGUIdV.Add(String.Format("{0}", Gui(0)))
                For i As Integer = 1 To Gui.Length - 1
                    listaGUIdV.Add(String.Format("{0}_{1}", guidV, Gui(i)))
                    listaGUIdV.Add(String.Format("{0}_{1}", guidV, CInt(Gui(i)).ToString("0000")))
                Next
                Dim lista As IEnumerable(Of clDispersione_11300)
                Try
                    ' The query is deferred, so it is evaluated by Count and For Each below,
                    ' inside the outer Try.
                    lista = From pp In dispersioni Where pp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE AndAlso DizioDetrazionePonti.Contains(pp.IDStruttura) AndAlso listaGUIdV.Contains(pp.GUIDStrutturaAssociata)
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                End Try

                If lista IsNot Nothing AndAlso lista.Count > 0 Then
                    For Each disp In lista
                        ' Bridges without a btrx entry are skipped rather than counted with a
                        ' coefficient of 1.
                        If DizionarioBtrx.ContainsKey(disp.IDDispersione) Then

                            Dim GUIDPonte As String = disp.GUIDStrutturaAssociata
                            GUIDPonte = GUIDPonte.Split("_")(2)
                            ' The weight key is the third "_" segment of the bridge GUID. If that
                            ' key is missing, the lookup throws, and the outer Catch returns 0 for
                            ' the whole structure.
                            Dim consid As Double = DizioPesiPonti.Item(CInt(GUIDPonte))
                            If consid = 0.0 Then consid = 1.0
                            ' Bridges with zero U or zero area add nothing.
                            If disp.U <> 0.0 AndAlso disp.AreaNetta <> 0.0 Then
                                Dim trasmAbsoluto As Single = disp.U
                                If conIsolanteOIntercapedine = True Then trasmAbsoluto /= 1.3
                                trasmAbsoluto = CSng(Math.Round(trasmAbsoluto, 3))
                                ' Example: U 0.25, AreaNetta 8, shared by 2 structures, btrx 0.9
                                ' gives 0.25*8/2*0.9 = 0.9. The btrx is applied here even when the
                                ' caller passed conBtrx False. A btrx of 0 counts as 1, as for the
                                ' structures.
                                Dim btrx As Double = DizionarioBtrx.Item(disp.IDDispersione)
                                If btrx = 0.0 Then btrx = 1.0
                                SommatoriaPonti += (trasmAbsoluto * disp.AreaNetta) / consid * btrx
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return 0.0
        End Try
        Return SommatoriaPonti

    End Function
    ''' <summary>
    ''' Reads the blocks in the order WriteXml writes them: seven U lists, three Cip lists, windows,
    ''' then the averages. A block whose element name is not at the current position is treated as
    ''' absent and gives an empty list, or leaves the averages unchanged.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next

        ' Consumes the wrapper start element that the serializer places around the content.
        reader.ReadStartElement()
        VerificaU_Strutture_Verticali_Opache = ReadXmlU(reader, "VerificaU_Strutture_Verticali_Opache")
        VerificaU_Strutture_Orizzontali_Opache_Pavimento = ReadXmlU(reader, "VerificaU_Strutture_Orizzontali_Opache_Pavimento")
        VerificaU_Strutture_Orizzontali_Opache_Copertura = ReadXmlU(reader, "VerificaU_Strutture_Orizzontali_Opache_Copertura")
        VerificaU_Strutture_ChiusureTecniche = ReadXmlU(reader, "VerificaU_Strutture_ChiusureTecniche")
        VerificaU_Serramenti = ReadXmlU(reader, "VerificaU_Serramenti")
        VerificaU_StruttureVersoTerreno = ReadXmlU(reader, "VerificaU_StruttureVersoTerreno")
        VerificaU_Partizioni_Interne = ReadXmlU(reader, "VerificaU_Partizioni_Interne")

        VerificaCip_Strutture_Verticali_Opache = ReadXmlCip(reader, "VerificaCip_Strutture_Verticali_Opache")
        VerificaCip_Strutture_Orizzontali_Opache_Pavimento = ReadXmlCip(reader, "VerificaCip_Strutture_Orizzontali_Opache_Pavimento")
        VerificaCip_Strutture_Orizzontali_Opache_Copertura = ReadXmlCip(reader, "VerificaCip_Strutture_Orizzontali_Opache_Copertura")

        ' Window results are always replaced by a new list, even when the block is absent.
        VerificaFinestre_ggl_sh = New List(Of clElementoVerifica_Finestre_ggl_sh)
        If reader.Name = "VerificaFinestre_ggl_sh" Then
            reader.ReadStartElement("VerificaFinestre_ggl_sh")
            ' Each elementFinestra.ReadXml call must move the reader past its own element,
            ' otherwise this loop never leaves the same node.
            Do Until reader.Name <> "elggl"
                Dim elementoFinestra As New clElementoVerifica_Finestre_ggl_sh
                elementoFinestra.ReadXml(reader)
                VerificaFinestre_ggl_sh.Add(elementoFinestra)
                elementoFinestra = Nothing
            Loop
            If reader.Name = "VerificaFinestre_ggl_sh" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If


        ' The five averages are read in a fixed order; the order must match WriteXml exactly,
        ' because they are not matched by name here.
        If reader.Name = "VerificaU_Media_Strutture" Then
            reader.ReadStartElement("VerificaU_Media_Strutture")
            VerificaU_Media_Strutture_Verticali_Opache = New clElementoVerifica_UMedia
            VerificaU_Media_Strutture_Verticali_Opache.ReadXml(reader)
            VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento = New clElementoVerifica_UMedia
            VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.ReadXml(reader)
            VerificaU_Media_Strutture_Orizzontali_Opache_Copertura = New clElementoVerifica_UMedia
            VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.ReadXml(reader)
            VerificaU_Media_Serramenti = New clElementoVerifica_UMedia
            VerificaU_Media_Serramenti.ReadXml(reader)
            VerificaU_Media_Chiusure = New clElementoVerifica_UMedia
            VerificaU_Media_Chiusure.ReadXml(reader)
            If reader.Name = "VerificaU_Media_Strutture" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
        ' Consumes the wrapper end tag so the serializer can continue after this object.
        If reader.NodeType = XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If

    End Sub
    ''' <summary>
    ''' Returns an empty list when the named block is absent. Like the window loop, each item's
    ''' ReadXml must advance past its own element.
    ''' </summary>
    Private Function ReadXmlU(ByVal reader As XmlReader, name As String) As List(Of clElementoVerifica_U)

        Dim tmp As New List(Of clElementoVerifica_U)
        If reader.Name = name Then
            reader.ReadStartElement(name)
            Do Until reader.Name <> "elU"
                Dim elementoU As New clElementoVerifica_U
                elementoU.ReadXml(reader)
                tmp.Add(elementoU)
                elementoU = Nothing
            Loop
            If reader.Name = name AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
        Return tmp
    End Function
    ''' <summary>
    ''' Same pattern as ReadXmlU for Cip items.
    ''' </summary>
    Private Function ReadXmlCip(ByVal reader As XmlReader, name As String) As List(Of clElementoVerifica_Cip)

        Dim tmp As New List(Of clElementoVerifica_Cip)
        If reader.Name = name Then
            reader.ReadStartElement(name)
            Do Until reader.Name <> "elCip"
                Dim elementoCip As New clElementoVerifica_Cip
                elementoCip.ReadXml(reader)
                tmp.Add(elementoCip)
                elementoCip = Nothing
            Loop
            If reader.Name = name AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
        Return tmp
    End Function

    ''' <summary>
    ''' Writes only the U, Cip and window lists and the five averages. VerificaU_Isolante and the
    ''' inertia, Milan and Piemonte lists are not written, so they are not restored by ReadXml.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        ' Every list block is written even when empty, so the reader sees each name in order.
        writer.WriteStartElement("VerificaU_Strutture_Verticali_Opache")
        For Each elementoU As clElementoVerifica_U In VerificaU_Strutture_Verticali_Opache
            elementoU.WriteXml(writer)
        Next
        writer.WriteEndElement()
        writer.WriteStartElement("VerificaU_Strutture_Orizzontali_Opache_Pavimento")
        For Each elementoU As clElementoVerifica_U In VerificaU_Strutture_Orizzontali_Opache_Pavimento
            elementoU.WriteXml(writer)
        Next
        writer.WriteEndElement()
        writer.WriteStartElement("VerificaU_Strutture_Orizzontali_Opache_Copertura")
        For Each elementoU As clElementoVerifica_U In VerificaU_Strutture_Orizzontali_Opache_Copertura
            elementoU.WriteXml(writer)

        Next
        writer.WriteEndElement()
        writer.WriteStartElement("VerificaU_Strutture_ChiusureTecniche")
        For Each elementoU As clElementoVerifica_U In VerificaU_Strutture_ChiusureTecniche
            elementoU.WriteXml(writer)
        Next
        writer.WriteEndElement()
        writer.WriteStartElement("VerificaU_Serramenti")
        For Each elementoU As clElementoVerifica_U In VerificaU_Serramenti
            elementoU.WriteXml(writer)
        Next
        writer.WriteEndElement()
        writer.WriteStartElement("VerificaU_StruttureVersoTerreno")
        For Each elementoU As clElementoVerifica_U In VerificaU_StruttureVersoTerreno
            elementoU.WriteXml(writer)
        Next
        writer.WriteEndElement()
        writer.WriteStartElement("VerificaU_Partizioni_Interne")
        For Each elementoU As clElementoVerifica_U In VerificaU_Partizioni_Interne
            elementoU.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("VerificaCip_Strutture_Verticali_Opache")
        For Each elemento As clElementoVerifica_Cip In VerificaCip_Strutture_Verticali_Opache
            elemento.WriteXml(writer)
        Next
        writer.WriteEndElement()
        writer.WriteStartElement("VerificaCip_Strutture_Orizzontali_Opache_Pavimento")
        For Each elemento As clElementoVerifica_Cip In VerificaCip_Strutture_Orizzontali_Opache_Pavimento
            elemento.WriteXml(writer)
        Next
        writer.WriteEndElement()
        writer.WriteStartElement("VerificaCip_Strutture_Orizzontali_Opache_Copertura")
        For Each elemento As clElementoVerifica_Cip In VerificaCip_Strutture_Orizzontali_Opache_Copertura
            elemento.WriteXml(writer)
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("VerificaFinestre_ggl_sh")
        For Each elemento As clElementoVerifica_Finestre_ggl_sh In VerificaFinestre_ggl_sh
            elemento.WriteXml(writer)
        Next
        writer.WriteEndElement()

        ' The five averages are written in the fixed order ReadXml expects, with no per-average
        ' wrapper of their own.
        writer.WriteStartElement("VerificaU_Media_Strutture")

        VerificaU_Media_Strutture_Verticali_Opache.WriteXml(writer)
        VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.WriteXml(writer)
        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.WriteXml(writer)
        VerificaU_Media_Serramenti.WriteXml(writer)
        VerificaU_Media_Chiusure.WriteXml(writer)
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Returning Nothing is the usual IXmlSerializable practice; the shape is fixed by WriteXml and
    ''' ReadXml.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

End Class
