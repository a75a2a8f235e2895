' Holds the inputs of a building sustainability assessment: building and use type, insulation,
' window, colour and shading levels, heating, cooling and hot-water schedules, monthly reduction
' days and unit costs. Calcolo loads the municipality's climate data and derives daily heating,
' cooling and hot-water hours. From these it fills two result sets, RisultatiAnte and
' RisultatiPost, with monthly durations, level-based U values, colour and internal gains, plus one
' dictionary of solar irradiance per surface orientation that both sets share. Calcola_ACS works
' out a daily hot-water volume and a monthly hot-water energy chain, which GetQwnd reads back.
' ReadXml and WriteXml store the inputs as a fixed sequence of S-coded elements plus nested
' blocks, so the two must keep the same order.
Imports TERMOLOG.Archivi

Namespace ProgettoSostenibilita
    Public Class clSostenibilita
        Implements ICloneable
        Implements Xml.Serialization.IXmlSerializable

        Private _Calcolato As Boolean
        Public Property Calcolato As Boolean
            Get
                Calcolato = _Calcolato
            End Get
            Set(value As Boolean)
                _Calcolato = value
            End Set
        End Property

        ''' <summary>
        ''' Slope and intercept of the floor-area line that Calcola_Qhw_ACS_2014 uses for the daily
        ''' hot-water volume of residential uses.
        ''' </summary>
        Private p_a As Single
        Private p_b As Single
        ''' <summary>
        ''' Daily hot-water volume. Calcola_ACS resets it to zero and Calcola_Qhw_ACS_2014 sets it,
        ''' then it is copied to Sostenibilita_pVolACS.
        ''' </summary>
        Private p_vw As Single
        ''' <summary>
        ''' Temperature rise used in the monthly hot-water need. Calcola_ACS always sets it to 30
        ''' before the loop.
        ''' </summary>
        Private diffTeta As Single
        ''' <summary>
        ''' Efficiencies applied in Calcola_ACS, set there to 1 and 0.926. With an efficiency of 1,
        ''' the first loss term is zero.
        ''' </summary>
        Private p_EtaW_er As Single
        Private p_EtaW_d As Single
        ''' <summary>
        ''' Twelve-slot monthly arrays, index 0 to 11 for January to December. The constructor sizes
        ''' them and Calcola_ACS fills them. Until Calcola_ACS runs they hold zeros.
        ''' </summary>
        Private p_QhW() As Single
        Private p_Ql_w_er() As Single
        Private p_Q_w_er_in() As Single
        Private p_Ql_w_d() As Single
        Private p_Q_gn_w_out() As Single

        ''' <summary>
        ''' Sets every input to its default, then sizes the monthly arrays and creates the child
        ''' objects. Raccomandazioni is built last so that AggiornaRaccomandazioni sees the finished
        ''' defaults. Fields without an Else branch in ReadXml keep these values when their element
        ''' is absent.
        ''' </summary>
        Sub New()
            Sostenibilita_TipoIntervento = 0
            Sostenibilita_Edificio = 0
            Sostenibilita_Costruzione = 0
            Sostenibilita_Uso = 0
            Sostenibilita_Unita = 1
            Sostenibilita_Isolamento = 0
            Sostenibilita_SupAuto = True
            Sostenibilita_VolAuto = True
            Sostenibilita_Serramenti = 0
            Sostenibilita_Colore = 0
            Sostenibilita_Schermature = 0

            ' Default schedule: heating bands 6 to 9 and 18 to 22, and cooling 8 to 18. Calcolo
            ' turns these into 7 heating hours and 10 cooling hours before scaling them.
            Sostenibilita_SetPointH = 20
            Sostenibilita_SetPointC = 26

            Sostenibilita_H1_start = 6
            Sostenibilita_H2_start = 18

            Sostenibilita_H1_end = 9
            Sostenibilita_H2_end = 22

            Sostenibilita_C_start = 8
            Sostenibilita_C_end = 18

            Sostenibilita_RiduzioneH_start = 7

            Sostenibilita_RiduzioneH_end = 7
            ' Sostenibilita_OreACS is overwritten in Calcolo from the four band limits below, here
            ' (9-6)+(22-18)=7, so only the four limits persist as real inputs.
            Sostenibilita_OreACS = 7
            Sostenibilita_OreACS1 = 6
            Sostenibilita_OreACS2 = 9
            Sostenibilita_OreACS3 = 18
            Sostenibilita_OreACS4 = 22
            Sostenibilita_OreLuci = 6
            Sostenibilita_Ombre = True
            Sostenibilita_Luci = 0
            Sostenibilita_ACSNumero = 1

            ' Default unit costs. Each matching ...Auto flag below starts as True.
            Costo_Generatore = 1200
            Costo_Cappotto = 195
            Costo_CappottoPav = 144
            Costo_CappottoSof = 276
            Costo_CappottoCop = 300
            Costo_Ventilata = 150
            Costo_Schermatura = 780
            Costo_Fotovoltaico = 2400
            Costo_SolareTermico = 1200
            Costo_Colonnine = 2000
            Costo_Relamping = 5
            Costo_TettoVerde = 150

            Costo_GeneratoreAuto = True
            Costo_CappottoAuto = True
            Costo_CappottoAutoPav = True
            Costo_CappottoAutoSof = True
            Costo_CappottoAutoCop = True
            Costo_VentilataAuto = True
            Costo_SchermaturaAuto = True
            Costo_FotovoltaicoAuto = True
            Costo_SolareTermicoAuto = True
            Costo_ColonnineAuto = True
            Costo_RelampingAuto = True
            Costo_TettoVerdeAuto = True
            ' Default U values, restored by ReadXml when elements S29 to S31 are absent.
            Uopache = 0.2
            UFinestre = 1.0
            UZnr = 0.8
            ' ReDim(11) gives 12 slots, one per month, indexed 0 to 11 as the loop in Calcola_ACS
            ' expects.
            ReDim p_QhW(11)
            ReDim p_Ql_w_er(11)
            ReDim p_Q_w_er_in(11)
            ReDim p_Ql_w_d(11)
            ReDim p_Q_gn_w_out(11)
            ' One entry per month, with months numbered 1 to 12 and a first argument of 0. Calcolo
            ' indexes this list by month 0 to 11, so it must keep twelve entries in month order.
            Sostenibilita_RiduzioneHC_gg = New List(Of clSostenibilita_Giorni)
            For i As Integer = 0 To 11
                Sostenibilita_RiduzioneHC_gg.Add(New clSostenibilita_Giorni(0, i + 1))
            Next
            ' The photo collections and the three check tables are created up front. ReadXml reads
            ' TabVincoli, TabA and TabB only when they are not Nothing, so they must exist before
            ' loading.
            docs = New Archivio.clDocumentazioneFotografica
            docs2 = New Archivio.clDocumentazioneFotografica
            TabVincoli = New Archivio.clTabellaCheck
            TabA = New Archivio.clTabellaCheck
            TabB = New Archivio.clTabellaCheck
            ' The default here is 2, while ReadXml falls back to 0 when S64 is absent.
            Sostenibilita_Albero = 2


            Raccomandazioni = New clSostenibilita_Raccomandazioni
            Raccomandazioni.AggiornaRaccomandazioni(Me)
        End Sub
        ''' <summary>
        ''' Municipality name. Calcolo uses it to load climate data through
        ''' Elementi.Comune.RetrieveFromDb, so it must be set before Calcolo runs.
        ''' </summary>
        Public Property Comune As String

        <Xml.Serialization.XmlAttribute("w1")>
        Public Property Sostenibilita_TipoIntervento As Byte ' 0 Nuova costruzione, 1  Riqualificazione esistente, 2 Ristrutturazione importante
        <Xml.Serialization.XmlAttribute("w2")>
        Public Property Sostenibilita_Edificio As Byte '0 Unifamiliare, 1 Piccolo condominio, 2 Grande condominio
        <Xml.Serialization.XmlAttribute("w3")>
        Public Property Sostenibilita_Costruzione As Byte '0 Quasi Irrilevante 1 Irrilevante 2 Leggera 3 Medio Leggera 4 Media 5 Medio Pesante 6 Pesante
        <Xml.Serialization.XmlAttribute("w4")>
        Public Property Sostenibilita_Uso As Byte
        <Xml.Serialization.XmlAttribute("w5")>
        Public Property Sostenibilita_Unita As Integer '1 per edificio singolo e potrebbe arrivare fino a 6
        <Xml.Serialization.XmlAttribute("w6")>
        Public Property Sostenibilita_Isolamento As Byte '0 poor 1 average 2 good 3 very good
        <Xml.Serialization.XmlAttribute("w7")>
        Public Property Sostenibilita_Sup As Single
        <Xml.Serialization.XmlAttribute("w8")>
        Public Property Sostenibilita_Vol As Single
        <Xml.Serialization.XmlAttribute("w9")>
        Public Property Sostenibilita_SupAuto As Boolean
        <Xml.Serialization.XmlAttribute("w10")>
        Public Property Sostenibilita_VolAuto As Boolean
        <Xml.Serialization.XmlAttribute("w11")>
        Public Property Sostenibilita_Serramenti As Byte '0 Mediocre 1 Medio 2 Buono 3 Medio Pesante 4 Pesante
        <Xml.Serialization.XmlAttribute("w12")>
        Public Property Sostenibilita_Colore As Byte '0 Chiara 1 Media 2 Scura
        <Xml.Serialization.XmlAttribute("w13")>
        Public Property Sostenibilita_Schermature As Byte '0 Nessuna schermatura 1 Non mobili 2 Meccanismi semplici 3 meccanismi automatici
        <Xml.Serialization.XmlAttribute("w14")>
        Public Property Sostenibilita_SetPointH As Byte
        <Xml.Serialization.XmlAttribute("w15")>
        Public Property Sostenibilita_SetPointC As Byte
        <Xml.Serialization.XmlAttribute("w16")>
        Public Property Sostenibilita_H1_start As Byte
        <Xml.Serialization.XmlAttribute("w17")>
        Public Property Sostenibilita_H2_start As Byte
        <Xml.Serialization.XmlAttribute("w18")>
        Public Property Sostenibilita_H1_end As Byte
        <Xml.Serialization.XmlAttribute("w19")>
        Public Property Sostenibilita_H2_end As Byte
        <Xml.Serialization.XmlAttribute("w20")>
        Public Property Sostenibilita_C_start As Byte
        <Xml.Serialization.XmlAttribute("w21")>
        Public Property Sostenibilita_C_end As Byte

        <Xml.Serialization.XmlAttribute("w22")>
        Public Property Sostenibilita_RiduzioneH As Boolean
        <Xml.Serialization.XmlAttribute("w23")>
        Public Property Sostenibilita_RiduzioneH_start As Byte
        <Xml.Serialization.XmlAttribute("w24")>
        Public Property Sostenibilita_RiduzioneH_end As Byte

        <Xml.Serialization.XmlAttribute("w25")>
        Public Property Sostenibilita_RiduzioneHC As Boolean
        <Xml.Serialization.XmlAttribute("w26")>
        Public Property Sostenibilita_RiduzioneHC_gg As List(Of clSostenibilita_Giorni)



        <Xml.Serialization.XmlAttribute("w27")>
        Public Property Sostenibilita_OreACS As Single
        <Xml.Serialization.XmlAttribute("w27")>
        Public Property Sostenibilita_OreACS1 As Single
        <Xml.Serialization.XmlAttribute("w27")>
        Public Property Sostenibilita_OreACS2 As Single
        <Xml.Serialization.XmlAttribute("w27")>
        Public Property Sostenibilita_OreACS3 As Single
        <Xml.Serialization.XmlAttribute("w27")>
        Public Property Sostenibilita_OreACS4 As Single

        <Xml.Serialization.XmlAttribute("w29")>
        Public Property Sostenibilita_SupUtile As Single


        <Xml.Serialization.XmlAttribute("w30")>
        Public Property Sostenibilita_Albero As Integer '0 non definito - 1 diradato - 2 normale - 3 denso

        Public Property Sostenibilita_OreLuci As Single
        Public Property Sostenibilita_Ombre As Boolean
        Public Property Sostenibilita_Luci As Byte
        ''' <summary>
        ''' Selector read by Calcola_Qhw_ACS_2014 through Choose(Sostenibilita_ACSScelta + 1, ...).
        ''' For uses 3 and 5 it picks the per-unit volume that multiplies Sostenibilita_ACSNumero or
        ''' the floor area.
        ''' </summary>
        Public Property Sostenibilita_ACSScelta As Byte
        Public Property Sostenibilita_ACSNumero As Single
        ''' <summary>
        ''' Set by Calcolo from the municipality's latitude in sexagesimal form.
        ''' </summary>
        Public Latitudine As Single

        Public Property Costo_Generatore As Single
        Public Property Costo_Cappotto As Single
        Public Property Costo_CappottoPav As Single
        Public Property Costo_CappottoSof As Single
        Public Property Costo_CappottoCop As Single
        Public Property Costo_Ventilata As Single
        Public Property Costo_Schermatura As Single
        Public Property Costo_Fotovoltaico As Single
        Public Property Costo_SolareTermico As Single
        Public Property Costo_Colonnine As Single
        Public Property Costo_Relamping As Single
        Public Property Costo_TettoVerde As Single

        Public Property Costo_GeneratoreAuto As Boolean
        Public Property Costo_CappottoAuto As Boolean
        Public Property Costo_CappottoAutoPav As Boolean
        Public Property Costo_CappottoAutoSof As Boolean
        Public Property Costo_CappottoAutoCop As Boolean
        Public Property Costo_VentilataAuto As Boolean
        Public Property Costo_SchermaturaAuto As Boolean
        Public Property Costo_FotovoltaicoAuto As Boolean
        Public Property Costo_SolareTermicoAuto As Boolean
        Public Property Costo_ColonnineAuto As Boolean
        Public Property Costo_RelampingAuto As Boolean
        Public Property Costo_TettoVerdeAuto As Boolean

        ''' <summary>
        ''' Daily hot-water volume copied from p_vw at the end of Calcola_ACS.
        ''' </summary>
        Public Property Sostenibilita_pVolACS As Single
        ''' <summary>
        ''' Regional factor set by Calcolo from the municipality's region: 1.2, 1.0 or 0.8 for every
        ''' unlisted region.
        ''' </summary>
        Public Property Sostenibilita_NordCentroSud As Single
        Public Sostenibilita_RAIMedio As Single

        '-----------
        Private _RisultatiAnte As clSostenibilita_Risultati
        ''' <summary>
        ''' Replaced with a fresh instance on each Calcolo call, so a reference held before the call
        ''' no longer reflects later results.
        ''' </summary>
        Public Property RisultatiAnte As clSostenibilita_Risultati
            Get
                Return _RisultatiAnte
            End Get
            Set(value As clSostenibilita_Risultati)
                _RisultatiAnte = value
            End Set
        End Property
        Private _RisultatiPost As clSostenibilita_Risultati

        Public Property RisultatiPost As clSostenibilita_Risultati
            Get
                Return _RisultatiPost
            End Get
            Set(value As clSostenibilita_Risultati)
                _RisultatiPost = value
            End Set
        End Property
        Private _Raccomandazioni As clSostenibilita_Raccomandazioni

        Public Property Raccomandazioni As clSostenibilita_Raccomandazioni
            Get
                Return _Raccomandazioni
            End Get
            Set(value As clSostenibilita_Raccomandazioni)
                _Raccomandazioni = value
            End Set
        End Property

        Private _docs As Archivio.clDocumentazioneFotografica
        Public Property docs As Archivio.clDocumentazioneFotografica
            Get
                Return _docs
            End Get
            Set(value As Archivio.clDocumentazioneFotografica)
                _docs = value
            End Set
        End Property

        Private _docs2 As Archivio.clDocumentazioneFotografica

        Public Property docs2 As Archivio.clDocumentazioneFotografica
            Get
                Return _docs2
            End Get
            Set(value As Archivio.clDocumentazioneFotografica)
                _docs2 = value
            End Set
        End Property

        Private _TabVincoli As Archivio.clTabellaCheck
        Public Property TabVincoli As Archivio.clTabellaCheck
            Get
                Return _TabVincoli
            End Get
            Set(value As Archivio.clTabellaCheck)
                _TabVincoli = value
            End Set
        End Property

        Private _TabA As Archivio.clTabellaCheck
        Public Property TabA As Archivio.clTabellaCheck
            Get
                Return _TabA
            End Get
            Set(value As Archivio.clTabellaCheck)
                _TabA = value
            End Set
        End Property
        Private _TabB As Archivio.clTabellaCheck
        Public Property TabB As Archivio.clTabellaCheck
            Get
                Return _TabB
            End Get
            Set(value As Archivio.clTabellaCheck)
                _TabB = value
            End Set
        End Property

        ''' <summary>
        ''' U values for opaque parts, windows and another element group. They are saved as S29 to
        ''' S31, with defaults 0.2, 1.0 and 0.8.
        ''' </summary>
        Public Property Uopache As Single
        Public Property UFinestre As Single
        Public Property UZnr As Single
        Private _Progettista As Elementi.clAnagrafica
        Public Property Progettista As Elementi.clAnagrafica
            Get
                Return _Progettista
            End Get
            Set(value As Elementi.clAnagrafica)
                _Progettista = value
            End Set
        End Property
        ''' <summary>
        ''' Rebuilds both result sets from scratch in five steps. It loads the municipality, derives
        ''' daily heating and cooling hours, sets the regional factor, fills monthly durations and
        ''' level-based values into RisultatiAnte and RisultatiPost, and computes solar irradiance
        ''' for nine surface orientations. It also writes Sostenibilita_OreACS, Latitudine,
        ''' Sostenibilita_NordCentroSud and, for some regions, the global project decree.
        ''' </summary>
        Public Sub Calcolo()

            Dim i As Integer
            Dim j As Integer
            Dim dR As Single

            RisultatiAnte = New clSostenibilita_Risultati
            RisultatiPost = New clSostenibilita_Risultati

            Dim c As New Elementi.Comune
            ' When the municipality has no stored climate data, a silent recalculation is forced
            ' and the record is loaded again. Without the second retrieval, c would keep the data
            ' read before the recalculation.
            c.RetrieveFromDb(Comune, TERMOLOG.Strumenti.Programma.Nome_db(), Nothing)
            Dim qc As Boolean = Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(Comune, TERMOLOG.Strumenti.Programma.Nome_db())
            If qc = False Then
                Dim resOK As Boolean = Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(Comune, True)
                c.RetrieveFromDb(Comune, TERMOLOG.Strumenti.Programma.Nome_db(), Nothing)
            End If

            ' RifH and RifC start at 24 only to act as the cap in the two checks below. They are
            ' then replaced by the scaled daily hours that multiply the monthly day counts.
            Dim RifH, RifC, h As Double
            RifH = 24
            RifC = 24
            h = 1

            ' Heating hours per day are the sum of the two bands. With the defaults,
            ' (9-6)+(22-18)=7.
            Dim dh As Double = Sostenibilita_H1_end - Sostenibilita_H1_start
            dh += (Sostenibilita_H2_end - Sostenibilita_H2_start)

            ' Picks a multiplier from the construction code plus one. With the default code 0,
            ' case 1 gives h=1.15, so the default 7 heating hours become 8.05 and the default 10
            ' cooling hours become 11.5.
            Select Case Sostenibilita_Costruzione + 1
                Case 1
                    h = 1.15
                Case 2
                    h = 1.05
                Case 3
                    h = 1.1
                Case 4
                    h = 1.15
                Case 5
                    h = 1.05
                Case 6
                    h = 1.1
                Case 7
                    h = 1.1
                Case 8
                    h = 1.1
                Case 9
                    h = 1.15
                Case 10
                    h = 1.15
                Case 11
                    h = 1.15
                Case 12
                    h = 1.15
                Case 13
                    h = 1.1
                Case 14
                    h = 1.1
                Case Else
                    h = 1
            End Select

            ' Hours are scaled only while below 24. A full-day schedule of 24 or more is used as
            ' it stands.
            If dh < RifH Then
                dh = dh * h
            End If


            Dim dc As Double = Sostenibilita_C_end - Sostenibilita_C_start

            If dc < RifC Then
                dc = dc * h
            End If

            ' Hot-water hours are the sum of two bands. With the defaults, 9-6+22-18=7. A negative
            ' total or one above 24 is replaced by 24.
            Sostenibilita_OreACS = Sostenibilita_OreACS2 - Sostenibilita_OreACS1 + Sostenibilita_OreACS4 - Sostenibilita_OreACS3
            If Sostenibilita_OreACS < 0 OrElse Sostenibilita_OreACS > 24 Then Sostenibilita_OreACS = 24
            RifH = dh
            RifC = dc

            Latitudine = c.Latitudine_sessagesimale

            ' The region name is compared in lower case against fixed names. Four regions also set
            ' ClGlobal.prog.Decreto and DecretoUltimoCalcolo, which changes shared project state
            ' beyond this object. Any region not listed gets a factor of 0.8.
            Select Case c.Regione.ToLower
                Case "lombardia"

                    Sostenibilita_NordCentroSud = 1.2
                    ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_LOMBARDIA
                    ClGlobal.prog.DecretoUltimoCalcolo = ClGlobal.prog.Decreto

                Case "veneto"

                    Sostenibilita_NordCentroSud = 1.2

                Case "valle d'aosta"
                    Sostenibilita_NordCentroSud = 1.2
                    ClGlobal.prog.Decreto = clProgetto.eDECRETO.legge90_VALLE_AOSTA
                    ClGlobal.prog.DecretoUltimoCalcolo = ClGlobal.prog.Decreto
                Case "trentino - alto adige"

                    Sostenibilita_NordCentroSud = 1.2
                    ClGlobal.prog.Decreto = clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    ClGlobal.prog.DecretoUltimoCalcolo = ClGlobal.prog.Decreto
                Case "piemonte"
                    Sostenibilita_NordCentroSud = 1.2
                Case "friuli venezia giulia"
                    Sostenibilita_NordCentroSud = 1.2
                Case "liguria"
                    Sostenibilita_NordCentroSud = 1.2
                Case "emilia romagna"
                    Sostenibilita_NordCentroSud = 1.0
                    ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                    ClGlobal.prog.DecretoUltimoCalcolo = ClGlobal.prog.Decreto
                Case "toscana"
                    Sostenibilita_NordCentroSud = 1.0
                Case "marche"
                    Sostenibilita_NordCentroSud = 1.0
                Case "umbria"
                    Sostenibilita_NordCentroSud = 1.0
                Case "lazio"
                    Sostenibilita_NordCentroSud = 1.0
                Case "abruzzo"
                    Sostenibilita_NordCentroSud = 1.0
                Case Else
                    Sostenibilita_NordCentroSud = 0.8
            End Select

            With RisultatiAnte
                .TRif = c.TRif

                ' These level-based values depend only on the input codes, so RisultatiAnte and
                ' RisultatiPost receive identical values here.
                .UmediaOpache = Calcolo_Umedia()
                .UmediaFinestre = Calcolo_UmediaFinestre()

                .ApportiInterni = calcolo_ApportiInterni()
                .Colore = Calcolo_Colore()
                .ColoreCopertura = 0.6
                ' Monthly loop for j from 0 to 11. January is j=0, and the month number passed to
                ' helpers and compared with dates is j+1.
                For j = 0 To 11
                    .TComune(j) = c.Temperatura_MediaMensile_2013(j)
                    ' Heating value for month j+1 from the municipality's season start and end
                    ' dates. The Lombardia decree is always passed here, whichever region set the
                    ' global decree above.
                    .DurataH(j) = clDati.Calcolo_Giorni_RISCALDAMENTO_2013(clProgetto.eDECRETO.Legge90_LOMBARDIA, c.DataInizio.Month, c.DataInizio.Day, c.DataFine.Month, c.DataFine.Day, j + 1)
                    ' For example, if this returned 31 for the start month and RiduzioneH_start is
                    ' 7, the result is 24. After clamping at zero, this is multiplied by RifH, so
                    ' 24 times 8.05 gives 193.2.
                    If Sostenibilita_RiduzioneH Then
                        If (j + 1 = c.DataInizio.Month) Then
                            .DurataH(j) -= Sostenibilita_RiduzioneH_start
                        End If
                        If (j + 1 = c.DataFine.Month) Then
                            .DurataH(j) -= Sostenibilita_RiduzioneH_end
                        End If
                    End If
                    If Sostenibilita_RiduzioneHC Then
                        .DurataH(j) -= Sostenibilita_RiduzioneHC_gg(j).GiorniH
                    End If
                    ' The clamp keeps reductions from producing negative durations before the hour
                    ' multiplication.
                    If (.DurataH(j) < 0) Then .DurataH(j) = 0
                    .DurataH(j) *= RifH
                    ' Hot-water duration is days in the month times hot-water hours. 2010 is not a
                    ' leap year, so February always counts 28 days. For example, January gives 31
                    ' times 7, which is 217.
                    .DurataW(j) = Date.DaysInMonth(2010, j + 1) * Sostenibilita_OreACS
                    .DurataC(j) = Date.DaysInMonth(2010, j + 1)
                    ' Cooling counts only in months with no heating left after reductions. A month
                    ' with any heating gets zero cooling. Otherwise, for example, July gives 31
                    ' times 11.5, which is 356.5.
                    If (.DurataH(j) > 0) Then
                        .DurataC(j) = 0
                    Else
                        .DurataC(j) *= RifC
                    End If
                    ' These reductions are applied after the hour multiplication, and each result
                    ' is clamped at zero again.
                    If Sostenibilita_RiduzioneHC Then
                        .DurataW(j) -= Sostenibilita_RiduzioneHC_gg(j).GiorniW
                        If (.DurataW(j) < 0) Then .DurataW(j) = 0
                        .DurataC(j) -= Sostenibilita_RiduzioneHC_gg(j).GiorniC
                        If (.DurataC(j) < 0) Then .DurataC(j) = 0
                    End If

                Next

                ' Factor converting degrees to radians, applied to dR below.
                Dim gr_DEG As Single = Math.PI / 180


                Dim beta_RAD As Single          'Inclinazione della superficie
                Dim gamma_RAD As Single          'Orientamento della superficie rispetto al Sud[rad] {-pigreco<=delta<=+pigreco}

                Dim sole As Solare.clSole
                ' A new dictionary on each run. Keys are built by
                ' function_KEY_Sole_per_beta_gamma, and Dictionary.Add throws on a duplicate key,
                ' so each of the nine iterations must produce a distinct key.
                .dct_Sole_per_beta_gamma = New Dictionary(Of String, Solare.clSole)

                ' Iterations 1 to 8 use gamma_RAD = π/2 with dR from Choose: 0, 45, 90, 135, 180,
                ' -45, -90 and -135 degrees. Iteration 9 uses zero for both, giving nine distinct
                ' surfaces.
                For i = 1 To 9
                    ' A new clSole on each iteration, because each entry keeps its own twelve
                    ' monthly irradiance results for one surface.
                    sole = New Solare.clSole(c.Latitudine_sessagesimale)


                    If i = 9 Then
                        gamma_RAD = 0
                        dR = 0
                    Else
                        gamma_RAD = Math.PI / 2
                        dR = Choose(i, 0, 45, 90, 135, 180, -45, -90, -135)
                    End If


                    beta_RAD = dR * gr_DEG
                    ' The call takes the azimuth first and then the tilt, so beta_RAD (here the
                    ' orientation) and gamma_RAD (here the tilt) go in that order.
                    For j = 0 To 11
                        ' Fills month j from the municipality's diffuse and direct horizontal
                        ' irradiation for that month, using the standard albedo.
                        sole.Calcola_IRRADIANZA_PerBetaGamma(False, j, beta_RAD, gamma_RAD, clProgetto.function_Albedo(clProgetto.E_ALBEDO.Standard), c.Irradiazione_Diffusa_H_2013(j), c.Irradiazione_Diretta_H_2013(j), Nothing)
                    Next

                    ' The key uses 0 for iteration 9 and 90 otherwise, paired with dR. For
                    ' example, iteration 3 gives "90.00*90.00" and iteration 9 gives "0.00*0.00".
                    ' The decimal separator follows the current culture.
                    .dct_Sole_per_beta_gamma.Add(function_KEY_Sole_per_beta_gamma(IIf(i = 9, 0, 90), dR), sole)
                Next
            End With

            ' Repeats the monthly duration steps of RisultatiAnte with the same inputs, so the
            ' durations of the two sets start out equal.
            With RisultatiPost
                .TRif = c.TRif
                .UmediaOpache = Calcolo_Umedia()
                .UmediaFinestre = Calcolo_UmediaFinestre()
                .ApportiInterni = calcolo_ApportiInterni()
                .Colore = Calcolo_Colore()
                .ColoreCopertura = 0.6
                For j = 0 To 11
                    .TComune(j) = c.Temperatura_MediaMensile_2013(j)
                    .DurataH(j) = clDati.Calcolo_Giorni_RISCALDAMENTO_2013(clProgetto.eDECRETO.Legge90_LOMBARDIA, c.DataInizio.Month, c.DataInizio.Day, c.DataFine.Month, c.DataFine.Day, j + 1)
                    If Sostenibilita_RiduzioneH Then
                        If (j + 1 = c.DataInizio.Month) Then
                            .DurataH(j) -= Sostenibilita_RiduzioneH_start
                        End If
                        If (j + 1 = c.DataFine.Month) Then
                            .DurataH(j) -= Sostenibilita_RiduzioneH_end
                        End If
                    End If
                    If Sostenibilita_RiduzioneHC Then
                        .DurataH(j) -= Sostenibilita_RiduzioneHC_gg(j).GiorniH
                    End If
                    If (.DurataH(j) < 0) Then .DurataH(j) = 0
                    .DurataH(j) *= RifH
                    .DurataC(j) = Date.DaysInMonth(2010, j + 1)
                    .DurataW(j) = Date.DaysInMonth(2010, j + 1) * Sostenibilita_OreACS
                    If (.DurataH(j) > 0) Then
                        .DurataC(j) = 0
                    Else
                        .DurataC(j) *= RifC
                    End If
                    If Sostenibilita_RiduzioneHC Then
                        .DurataW(j) -= Sostenibilita_RiduzioneHC_gg(j).GiorniW
                        If (.DurataW(j) < 0) Then .DurataW(j) = 0
                        .DurataC(j) -= Sostenibilita_RiduzioneHC_gg(j).GiorniC
                        If (.DurataC(j) < 0) Then .DurataC(j) = 0
                    End If

                Next

                ' Irradiance is not recomputed for RisultatiPost. Its dictionary gets the same
                ' keys and values as RisultatiAnte, so code that looks up a surface key finds it
                ' in either set.
                .dct_Sole_per_beta_gamma = New Dictionary(Of String, Solare.clSole)

                For Each p In RisultatiAnte.dct_Sole_per_beta_gamma
                    .dct_Sole_per_beta_gamma.Add(p.Key, p.Value)
                Next
            End With
        End Sub
        ''' <summary>
        ''' Returns 1 for code 0. Codes 1 to 7 map through Choose to 0.7, then 0.35 five times, then
        ''' 0.65. For any other code, Choose returns Nothing, which converts to 0.
        ''' </summary>
        Public Function getCoeffSchermo(cosa As Integer) As Single
            If cosa = 0 Then Return 1

            getCoeffSchermo = Choose(cosa, 0.7, 0.35, 0.35, 0.35, 0.35, 0.35, 0.65)

        End Function
        ''' <summary>
        ''' Builds the lookup key for the solar dictionary as two numbers formatted with two
        ''' decimals and joined by "*". Calcolo must use this same function when adding entries, so
        ''' that readers get matching keys.
        ''' </summary>
        Private Function function_KEY_Sole_per_beta_gamma(beta As Double, gamma As Double) As String
            'chiave dizionario 
            On Error Resume Next
            function_KEY_Sole_per_beta_gamma = Format(beta, "0.00") & "*" & Format(gamma, "0.00")
        End Function

        ''' <summary>
        ''' Internal-gain value per use code: 0 and 1 give 3, 2 gives 5.25, 3 gives 6, 4 gives 9, 5
        ''' gives 8 and 6 gives 6. Unknown codes fall back to 3.
        ''' </summary>
        Function calcolo_ApportiInterni() As Single
            Select Case Sostenibilita_Uso
                Case 0
                    Return 3
                Case 1
                    Return 3
                Case 2
                    Return 5.25
                Case 3
                    Return 6
                Case 4
                    Return 9
                Case 5
                    Return 8
                Case 6
                    Return 6
                Case Else
                    Return 3
            End Select
        End Function

        ''' <summary>
        ''' Colour factor: 0 gives 0.3, 1 gives 0.6 and 2 gives 0.9. An unknown code is treated as
        ''' 0.3.
        ''' </summary>
        Function Calcolo_Colore() As Single
            Select Case Sostenibilita_Colore
                Case 0
                    Return 0.3
                Case 1
                    Return 0.6
                Case 2
                    Return 0.9
                Case Else
                    Return 0.3
            End Select
        End Function
        ''' <summary>
        ''' Insulation level mapped to an average opaque U value. Better levels give lower values:
        ''' 1.5, 1.0, 0.7 and 0.2. Unknown levels fall back to the worst case, 1.5.
        ''' </summary>
        Function Calcolo_Umedia() As Single
            Select Case Sostenibilita_Isolamento
                Case 0
                    Return 1.5
                Case 1
                    Return 1.0
                Case 2
                    Return 0.7
                Case 3
                    Return 0.2
                Case Else
                    Return 1.5
            End Select
        End Function

        ''' <summary>
        ''' Window level mapped to an average window U value: 5, 3.0, 2.0, 2.5 and 1.0. Unknown
        ''' levels fall back to 5.
        ''' </summary>
        Function Calcolo_UmediaFinestre() As Single
            Select Case Sostenibilita_Serramenti
                Case 0
                    Return 5
                Case 1
                    Return 3.0
                Case 2
                    Return 2.0
                Case 3
                    Return 2.5
                Case 4
                    Return 1.0
                Case Else
                    Return 5
            End Select
        End Function

        ''' <summary>
        ''' Returns the last Calcola_ACS output for the zero-based month nmese (0 to 11). An index
        ''' outside that range raises an IndexOutOfRangeException.
        ''' </summary>
        Function GetQwnd(nmese As Integer) As Single
            Return p_Q_gn_w_out(nmese)
        End Function
        ''' <summary>
        ''' Computes the monthly hot-water need from the useful floor area. Zero area leaves the
        ''' volume at zero, so the monthly loop sets the monthly values to zero.
        ''' </summary>
        Public Sub Calcola_ACS(supUtile As Single)
            Dim i As Int16

            ' Both volumes are cleared first, so a call with zero area does not keep the volume
            ' from an earlier call.
            Sostenibilita_pVolACS = 0
            p_vw = 0

            If (supUtile <> 0) Then Calcola_Qhw_ACS_2014(supUtile) 'Calcolo Qh,w da UNI 11300-2 000 (frazione VOLUME ACS / FABBISOGNO TERMICO UTILE ACS Qh,w)

            Sostenibilita_pVolACS = p_vw
            ' Each monthly chain below starts from QhW = 1.162 × volume × 30 × days / 1000. For a
            ' residential area of 100, the volume is 143.37, so January gives about 154.93. The
            ' distribution term adds QhW × 0.074/0.926, about 12.38, so the output is about
            ' 167.31.
            diffTeta = 30
            p_EtaW_er = 1 'ampliato se c'è accumulo
            p_EtaW_d = 0.926
            For i = 0 To 11
                p_QhW(i) = 1.162 * p_vw * diffTeta * Date.DaysInMonth(2010, i + 1) / 1000
                ' With p_EtaW_er = 1 this term is zero, so Q_w_er_in equals QhW.
                p_Ql_w_er(i) = p_QhW(i) * ((1 - p_EtaW_er) / p_EtaW_er)
                p_Q_w_er_in(i) = p_QhW(i) + p_Ql_w_er(i)
                ' The distribution loss is computed on the energy entering distribution (QhW plus
                ' the first loss). Q_gn_w_out then adds it, giving QhW/0.926 when the first
                ' efficiency is 1.
                p_Ql_w_d(i) = (p_Ql_w_er(i) + p_QhW(i)) * ((1 - p_EtaW_d) / p_EtaW_d)
                p_Q_gn_w_out(i) = p_Q_w_er_in(i) + p_Ql_w_d(i)
            Next
        End Sub


        ''' <summary>
        ''' Sets p_vw, the daily hot-water volume. Residential uses follow a piecewise line in floor
        ''' area. Other uses take a per-area or per-unit rate chosen by Sostenibilita_Uso and
        ''' Sostenibilita_ACSScelta. On Error Resume Next means a failing step is skipped and
        ''' execution goes on to the next statement.
        ''' </summary>
        Private Sub Calcola_Qhw_ACS_2014(supUtile As Single)
            On Error Resume Next

            Dim Comune As String = ""

            Dim c1 As Boolean
            Dim c2 As Boolean
            Dim c3 As Boolean


            ' The area bands are: up to 35, above 35 to 50, above 50 to 200, and above 200. Only
            ' one of c1, c2 and c3 can be True.
            c1 = (supUtile <= 35)
            c2 = (supUtile > 35 And supUtile <= 50)
            c3 = (supUtile > 50 And supUtile <= 200)
            Dim A As clProgetto.E_CLASSIFICAZIONE = clProgetto.E_CLASSIFICAZIONE.E_1_1
            ' The use code is mapped to a classification, and clDati decides whether that
            ' classification counts as residential.
            A = ClassificazioneE(Sostenibilita_Uso)
            If clDati.CLASSIFICAZIONE_E_Residenziale(A, clProgetto.E_SUBCLASSIFICAZIONE.Nessuna, True, False) Then


                ' The pieces join up. At 35: 2.667×35−43.33 ≈ 50. At 50, both lines give about
                ' 90.02. At 200: 1.067×200+36.67 ≈ 250, which is the flat value above 200. A value
                ' of 0 on the first and last pieces makes the volume constant.
                If c1 Then
                    p_a = 0
                    p_b = 50
                Else
                    If c2 Then
                        p_a = 2.667
                        p_b = -43.33
                    Else
                        If c3 Then
                            p_a = 1.067
                            p_b = 36.67
                        Else
                            p_a = 0#
                            p_b = 250
                        End If
                    End If
                End If

                p_vw = p_a * supUtile + p_b
            Else
                'non residenziale
                Select Case Sostenibilita_Uso
                    ' Use codes with no matching Case leave p_vw at the zero set by Calcola_ACS.
                    Case 2
                        p_vw = 0.2 * supUtile
                    Case 3
                        ' ACSScelta 0 gives 8 per unit and 1 gives 0.2 per unit. Any other value
                        ' makes Choose return Nothing, so the volume becomes 0.
                        p_vw = Choose(Sostenibilita_ACSScelta + 1, 8, 0.2) * Sostenibilita_ACSNumero
                    Case 4
                        p_vw = 80 * Sostenibilita_ACSNumero
                    Case 5
                        ' For use 5, ACSScelta 2 gives 65 per unit. Otherwise 0 gives zero volume
                        ' and 1 gives 0.2 per unit of floor area.
                        If Sostenibilita_ACSScelta = 2 Then '' letti
                            p_vw = 65 * Sostenibilita_ACSNumero
                        Else ' persone
                            p_vw = Choose(Sostenibilita_ACSScelta + 1, 0, 0.2) * supUtile
                        End If
                    Case 6
                        p_vw = 50 * Sostenibilita_ACSNumero
                End Select
            End If
        End Sub
        ''' <summary>
        ''' Maps the use code to a project classification. Codes 0 and 1 and any unknown code map to
        ''' E_1_1.
        ''' </summary>
        Public Shared Function ClassificazioneE(_valore As Integer) As clProgetto.E_CLASSIFICAZIONE
            Select Case _valore
                Case 0 'Residenziale
                    Return clProgetto.E_CLASSIFICAZIONE.E_1_1
                Case 1
                    Return clProgetto.E_CLASSIFICAZIONE.E_1_1
                Case 2
                    Return clProgetto.E_CLASSIFICAZIONE.E_1_3
                Case 3
                    Return clProgetto.E_CLASSIFICAZIONE.E_6_2
                Case 4
                    Return clProgetto.E_CLASSIFICAZIONE.E_2
                Case 5
                    Return clProgetto.E_CLASSIFICAZIONE.E_4_2
                Case 6
                    Return clProgetto.E_CLASSIFICAZIONE.E_5
                Case Else
                    Return clProgetto.E_CLASSIFICAZIONE.E_1_1
            End Select
        End Function
        ''' <summary>
        ''' Returns True if either result set has any generators or any lighting entries. Otherwise
        ''' the Boolean function value stays at its default, False.
        ''' </summary>
        Public Function haGeneratori() As Boolean
            On Error Resume Next
            If RisultatiAnte IsNot Nothing AndAlso RisultatiAnte.Generatori.Count > 0 Then Return True
            If RisultatiPost IsNot Nothing AndAlso RisultatiPost.Generatori.Count > 0 Then Return True
            If RisultatiAnte IsNot Nothing AndAlso RisultatiAnte.Illuminazione.Count > 0 Then Return True
            If RisultatiPost IsNot Nothing AndAlso RisultatiPost.Illuminazione.Count > 0 Then Return True
        End Function

        ''' <summary>
        ''' Returns True if either result set has a positive heating or cooling total, or positive
        ''' hot-water litres. Otherwise it returns False.
        ''' </summary>
        Public Function haFabbisogni() As Boolean
            On Error Resume Next
            If RisultatiAnte IsNot Nothing AndAlso (RisultatiAnte.QhndT > 0 OrElse RisultatiAnte.QcndT > 0) Then Return True
            If RisultatiPost IsNot Nothing AndAlso (RisultatiPost.QhndT > 0 OrElse RisultatiPost.QcndT > 0) Then Return True
            If (RisultatiAnte IsNot Nothing AndAlso RisultatiAnte.LitriACS > 0) OrElse (RisultatiPost IsNot Nothing AndAlso RisultatiPost.LitriACS > 0) Then Return True
        End Function
        ''' <summary>
        ''' Returns True as soon as any generator in either result set serves hot water. The checks
        ''' below for heating and cooling follow the same pattern.
        ''' </summary>
        Public Function haACS() As Boolean
            On Error Resume Next
            If Not RisultatiAnte Is Nothing Then
                For Each gr In RisultatiAnte.Generatori
                    If gr.ACS Then Return True
                Next
            End If

            If Not RisultatiPost Is Nothing Then
                For Each gr In RisultatiPost.Generatori
                    If gr.ACS Then Return True
                Next
            End If
            Return False
        End Function
        Public Function haRiscaldamento() As Boolean
            On Error Resume Next
            If Not RisultatiAnte Is Nothing Then
                For Each gr In RisultatiAnte.Generatori
                    If gr.Riscalda Then Return True
                Next
            End If

            If Not RisultatiPost Is Nothing Then
                For Each gr In RisultatiPost.Generatori
                    If gr.Riscalda Then Return True
                Next
            End If
            Return False
        End Function
        Public Function haRaffrescamento() As Boolean
            On Error Resume Next
            If Not RisultatiAnte Is Nothing Then
                For Each gr In RisultatiAnte.Generatori
                    If gr.Raffresca Then Return True
                Next
            End If

            If Not RisultatiPost Is Nothing Then
                For Each gr In RisultatiPost.Generatori
                    If gr.Raffresca Then Return True
                Next
            End If
            Return False
        End Function
        ''' <summary>
        ''' Reads back the sequence written by WriteXml. Each field is taken only if the current
        ''' element has the expected name, and the reader moves forward only on a match. An absent
        ''' or out-of-order element leaves the reader in place: its field keeps its current value,
        ''' or takes the value in the Else branch where there is one.
        ''' </summary>
        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            ' A reader positioned before any node has an empty name. Reading once moves it onto
            ' the first node before the wrapper check.
            If reader.Name = "" Then reader.Read()
            ' If the current element is not Sostenibilita, nothing is read and every field keeps
            ' its constructor value.
            If reader.Name = "Sostenibilita" Then
                reader.ReadStartElement("Sostenibilita")
                ' Val parses with '.' as the decimal separator, which matches the Str output used
                ' by WriteXml, so saved files are not culture-dependent.
                If reader.Name = "S1" Then Sostenibilita_TipoIntervento = Val(reader.ReadElementString)
                If reader.Name = "S2" Then Sostenibilita_Edificio = Val(reader.ReadElementString)
                If reader.Name = "S3" Then Sostenibilita_Costruzione = Val(reader.ReadElementString)
                If reader.Name = "S4" Then Sostenibilita_Uso = Val(reader.ReadElementString)
                If reader.Name = "S5" Then Sostenibilita_Unita = Val(reader.ReadElementString)
                If reader.Name = "S6" Then Sostenibilita_Isolamento = Val(reader.ReadElementString)
                If reader.Name = "S7" Then Sostenibilita_Sup = Val(reader.ReadElementString)
                If reader.Name = "S8" Then Sostenibilita_Vol = Val(reader.ReadElementString)
                If reader.Name = "S9" Then Sostenibilita_SupAuto = CBool(reader.ReadElementString) Else Sostenibilita_SupAuto = True
                If reader.Name = "S10" Then Sostenibilita_VolAuto = CBool(reader.ReadElementString) Else Sostenibilita_VolAuto = True
                If reader.Name = "S11" Then Sostenibilita_Serramenti = Val(reader.ReadElementString) Else Sostenibilita_Serramenti = 0
                If reader.Name = "S12" Then Sostenibilita_Colore = Val(reader.ReadElementString) Else Sostenibilita_Colore = 0
                If reader.Name = "S13" Then Sostenibilita_Schermature = Val(reader.ReadElementString)

                If reader.Name = "S14" Then Sostenibilita_SetPointH = Val(reader.ReadElementString)
                If reader.Name = "S15" Then Sostenibilita_SetPointC = Val(reader.ReadElementString)
                If reader.Name = "S16" Then Sostenibilita_H1_start = Val(reader.ReadElementString)
                If reader.Name = "S17" Then Sostenibilita_H2_start = Val(reader.ReadElementString)
                If reader.Name = "S18" Then Sostenibilita_H1_end = Val(reader.ReadElementString)
                If reader.Name = "S19" Then Sostenibilita_H2_end = Val(reader.ReadElementString)
                If reader.Name = "S20" Then Sostenibilita_C_start = Val(reader.ReadElementString)
                If reader.Name = "S21" Then Sostenibilita_C_end = Val(reader.ReadElementString)
                If reader.Name = "S22" Then Sostenibilita_RiduzioneH = CBool(reader.ReadElementString)

                If reader.Name = "S23" Then Sostenibilita_RiduzioneH_start = Val(reader.ReadElementString)
                If reader.Name = "S24" Then Sostenibilita_RiduzioneH_end = Val(reader.ReadElementString)
                If reader.Name = "S25" Then Sostenibilita_RiduzioneHC = CBool(reader.ReadElementString)
                If reader.Name = "S27" Then Sostenibilita_OreLuci = Val(reader.ReadElementString) Else Sostenibilita_OreLuci = 6
                If reader.Name = "S28" Then Sostenibilita_Luci = CByte(reader.ReadElementString)


                ' Only the S26H_i name is checked. The two following elements are then read by
                ' position as W and C. A month whose S26H_i is missing is skipped, so the list can
                ' end up shorter than twelve.
                Sostenibilita_RiduzioneHC_gg = New List(Of clSostenibilita_Giorni)
                For i = 0 To 11
                    If reader.Name = "S26H_" & CStr(i) Then
                        Sostenibilita_RiduzioneHC_gg.Add(New clSostenibilita_Giorni(Val(reader.ReadElementString), i + 1))
                        Sostenibilita_RiduzioneHC_gg(Sostenibilita_RiduzioneHC_gg.Count - 1).GiorniW = Val(reader.ReadElementString)
                        Sostenibilita_RiduzioneHC_gg(Sostenibilita_RiduzioneHC_gg.Count - 1).GiorniC = Val(reader.ReadElementString)
                    End If
                Next

                ' The photo block and the recommendations are read here, between S28/S26 and S29,
                ' in the same position WriteXml gives them.
                docs = New Archivio.clDocumentazioneFotografica
                docs.ReadXml(reader)

                Raccomandazioni = New clSostenibilita_Raccomandazioni
                Raccomandazioni.ReadXml(reader)

                If reader.Name = "S29" Then Uopache = Val(reader.ReadElementString) Else Uopache = 0.2
                If reader.Name = "S30" Then UFinestre = Val(reader.ReadElementString) Else UFinestre = 1.0
                If reader.Name = "S31" Then UZnr = Val(reader.ReadElementString) Else UZnr = 0.8

                If reader.Name = "S32" Then Sostenibilita_OreACS = Val(reader.ReadElementString) Else Sostenibilita_OreACS = 7
                If reader.Name = "S33" Then Sostenibilita_OreACS1 = Val(reader.ReadElementString) Else Sostenibilita_OreACS1 = 6
                If reader.Name = "S34" Then Sostenibilita_OreACS2 = Val(reader.ReadElementString) Else Sostenibilita_OreACS2 = 9
                If reader.Name = "S35" Then Sostenibilita_OreACS3 = Val(reader.ReadElementString) Else Sostenibilita_OreACS3 = 18
                If reader.Name = "S36" Then Sostenibilita_OreACS4 = Val(reader.ReadElementString) Else Sostenibilita_OreACS4 = 22
                If reader.Name = "S37" Then Sostenibilita_Ombre = CBool(reader.ReadElementString) Else Sostenibilita_Ombre = True

                If reader.Name = "S38" Then Costo_Cappotto = Val(reader.ReadElementString) Else Costo_Cappotto = 195
                If reader.Name = "S39" Then Costo_Colonnine = Val(reader.ReadElementString) Else Costo_Colonnine = 2000
                If reader.Name = "S40" Then Costo_Fotovoltaico = Val(reader.ReadElementString) Else Costo_Fotovoltaico = 2400
                If reader.Name = "S41" Then Costo_Relamping = Val(reader.ReadElementString) Else Costo_Relamping = 5
                If reader.Name = "S42" Then Costo_Schermatura = Val(reader.ReadElementString) Else Costo_Schermatura = 780
                If reader.Name = "S43" Then Costo_SolareTermico = Val(reader.ReadElementString) Else Costo_SolareTermico = 1200
                If reader.Name = "S44" Then Costo_Ventilata = Val(reader.ReadElementString) Else Costo_Ventilata = 150
                If reader.Name = "S45" Then Costo_TettoVerde = Val(reader.ReadElementString) Else Costo_TettoVerde = 150
                If reader.Name = "S46" Then Costo_Generatore = Val(reader.ReadElementString) Else Costo_Generatore = 300
                If reader.Name = "S47" Then Costo_CappottoPav = Val(reader.ReadElementString) Else Costo_CappottoPav = 144
                If reader.Name = "S48" Then Costo_CappottoSof = Val(reader.ReadElementString) Else Costo_CappottoSof = 276
                If reader.Name = "S49" Then Costo_CappottoCop = Val(reader.ReadElementString) Else Costo_CappottoCop = 300

                If reader.Name = "S50" Then Costo_CappottoAuto = CBool(reader.ReadElementString) Else Costo_CappottoAuto = True
                If reader.Name = "S51" Then Costo_ColonnineAuto = CBool(reader.ReadElementString) Else Costo_ColonnineAuto = True
                If reader.Name = "S52" Then Costo_FotovoltaicoAuto = CBool(reader.ReadElementString) Else Costo_FotovoltaicoAuto = True
                If reader.Name = "S53" Then Costo_RelampingAuto = CBool(reader.ReadElementString) Else Costo_RelampingAuto = True
                If reader.Name = "S54" Then Costo_SchermaturaAuto = CBool(reader.ReadElementString) Else Costo_SchermaturaAuto = True
                If reader.Name = "S55" Then Costo_SolareTermicoAuto = CBool(reader.ReadElementString) Else Costo_SolareTermicoAuto = True
                If reader.Name = "S56" Then Costo_VentilataAuto = CBool(reader.ReadElementString) Else Costo_VentilataAuto = True
                If reader.Name = "S57" Then Costo_TettoVerdeAuto = CBool(reader.ReadElementString) Else Costo_TettoVerdeAuto = True
                If reader.Name = "S58" Then Costo_GeneratoreAuto = CBool(reader.ReadElementString) Else Costo_GeneratoreAuto = True

                If reader.Name = "S59" Then Costo_CappottoAutoPav = CBool(reader.ReadElementString) Else Costo_CappottoAutoPav = True
                If reader.Name = "S60" Then Costo_CappottoAutoSof = CBool(reader.ReadElementString) Else Costo_CappottoAutoSof = True
                If reader.Name = "S61" Then Costo_CappottoAutoCop = CBool(reader.ReadElementString) Else Costo_CappottoAutoCop = True

                If reader.Name = "S62" Then Sostenibilita_ACSScelta = CByte(reader.ReadElementString) Else Sostenibilita_ACSScelta = 0
                If reader.Name = "S63" Then Sostenibilita_ACSNumero = Val(reader.ReadElementString) Else Sostenibilita_ACSNumero = 1
                If reader.Name = "S64" Then Sostenibilita_Albero = Val(reader.ReadElementString) Else Sostenibilita_Albero = 0


                ' The designer data is wrapped in a "prog" element. It is read only when present,
                ' and Progettista is replaced with a new instance.
                If reader.Name = "prog" Then
                    reader.ReadStartElement()
                    Progettista = New Elementi.clAnagrafica
                    Progettista.ReadXml(reader)

                    reader.ReadEndElement()
                End If

                If Not IsNothing(TabVincoli) Then TabVincoli.ReadXml(reader) 'Check con foto
                If Not IsNothing(TabA) Then TabA.ReadXml(reader) 'Check con foto
                If Not IsNothing(TabB) Then TabB.ReadXml(reader) 'Check con foto

                ' Consumes the closing Sostenibilita tag, leaving the reader after this object's
                ' block.
                reader.ReadEndElement()

                ' With fewer than 11 monthly entries read, the list is rebuilt as twelve zero
                ' entries for months 1 to 12, which Calcolo's monthly indexing needs.
                If Sostenibilita_RiduzioneHC_gg.Count < 11 Then
                    Sostenibilita_RiduzioneHC_gg = New List(Of clSostenibilita_Giorni)
                    For i As Integer = 1 To 12
                        Sostenibilita_RiduzioneHC_gg.Add(New clSostenibilita_Giorni(0, i))
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Writes the inputs inside a Sostenibilita element in the order ReadXml expects. Adding or
        ''' moving an element means changing both methods in step. Numbers go through Str, which
        ''' uses '.' as the decimal separator and puts a leading space before non-negative values.
        ''' Booleans are converted implicitly to "True" or "False".
        ''' </summary>
        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("Sostenibilita")
            writer.WriteElementString("S1", Str(Sostenibilita_TipoIntervento))
            writer.WriteElementString("S2", Str(Sostenibilita_Edificio))
            writer.WriteElementString("S3", Str(Sostenibilita_Costruzione))
            writer.WriteElementString("S4", Str(Sostenibilita_Uso))
            writer.WriteElementString("S5", Str(Sostenibilita_Unita))
            writer.WriteElementString("S6", Str(Sostenibilita_Isolamento))
            writer.WriteElementString("S7", Str(Sostenibilita_Sup))
            writer.WriteElementString("S8", Str(Sostenibilita_Vol))
            writer.WriteElementString("S9", Str(Sostenibilita_SupAuto))
            writer.WriteElementString("S10", Str(Sostenibilita_VolAuto))
            writer.WriteElementString("S11", Str(Sostenibilita_Serramenti))
            writer.WriteElementString("S12", Str(Sostenibilita_Colore))
            writer.WriteElementString("S13", Str(Sostenibilita_Schermature))
            writer.WriteElementString("S14", Str(Sostenibilita_SetPointH))
            writer.WriteElementString("S15", Str(Sostenibilita_SetPointC))
            writer.WriteElementString("S16", Str(Sostenibilita_H1_start))
            writer.WriteElementString("S17", Str(Sostenibilita_H2_start))
            writer.WriteElementString("S18", Str(Sostenibilita_H1_end))
            writer.WriteElementString("S19", Str(Sostenibilita_H2_end))
            writer.WriteElementString("S20", Str(Sostenibilita_C_start))
            writer.WriteElementString("S21", Str(Sostenibilita_C_end))
            writer.WriteElementString("S22", Sostenibilita_RiduzioneH)

            writer.WriteElementString("S23", Str(Sostenibilita_RiduzioneH_start))
            writer.WriteElementString("S24", Str(Sostenibilita_RiduzioneH_end))
            writer.WriteElementString("S25", Sostenibilita_RiduzioneHC)
            writer.WriteElementString("S27", Str(Sostenibilita_OreLuci))
            writer.WriteElementString("S28", Str(Sostenibilita_Luci))
            ' Three elements per month, H then W then C. ReadXml depends on this order because it
            ' reads W and C by position after the H name check. The loop also needs all twelve
            ' list entries.
            For i = 0 To 11
                writer.WriteElementString("S26H_" & i.ToString, Str(Sostenibilita_RiduzioneHC_gg(i).GiorniH))
                writer.WriteElementString("S26W_" & i.ToString, Str(Sostenibilita_RiduzioneHC_gg(i).GiorniW))
                writer.WriteElementString("S26C_" & i.ToString, Str(Sostenibilita_RiduzioneHC_gg(i).GiorniC))
            Next

            docs.WriteXml(writer)
            ' The recommendations block is written only when there is at least one recommendation,
            ' so a file may go straight from the photo block to S29.
            If Not Raccomandazioni Is Nothing AndAlso Raccomandazioni.Count > 0 Then Raccomandazioni.WriteXml(writer)

            writer.WriteElementString("S29", Str(Uopache))
            writer.WriteElementString("S30", Str(UFinestre))
            writer.WriteElementString("S31", Str(UZnr))
            writer.WriteElementString("S32", Str(Sostenibilita_OreACS))
            writer.WriteElementString("S33", Str(Sostenibilita_OreACS1))
            writer.WriteElementString("S34", Str(Sostenibilita_OreACS2))
            writer.WriteElementString("S35", Str(Sostenibilita_OreACS3))
            writer.WriteElementString("S36", Str(Sostenibilita_OreACS4))
            writer.WriteElementString("S37", Sostenibilita_Ombre)

            writer.WriteElementString("S38", Str(Costo_Cappotto))
            writer.WriteElementString("S39", Str(Costo_Colonnine))
            writer.WriteElementString("S40", Str(Costo_Fotovoltaico))
            writer.WriteElementString("S41", Str(Costo_Relamping))
            writer.WriteElementString("S42", Str(Costo_Schermatura))
            writer.WriteElementString("S43", Str(Costo_SolareTermico))
            writer.WriteElementString("S44", Str(Costo_Ventilata))
            writer.WriteElementString("S45", Str(Costo_TettoVerde))
            writer.WriteElementString("S46", Str(Costo_Generatore))
            writer.WriteElementString("S47", Str(Costo_CappottoPav))
            writer.WriteElementString("S48", Str(Costo_CappottoSof))
            writer.WriteElementString("S49", Str(Costo_CappottoCop))
            writer.WriteElementString("S50", Costo_CappottoAuto)
            writer.WriteElementString("S51", Costo_ColonnineAuto)
            writer.WriteElementString("S52", Costo_FotovoltaicoAuto)
            writer.WriteElementString("S53", Costo_RelampingAuto)
            writer.WriteElementString("S54", Costo_SchermaturaAuto)
            writer.WriteElementString("S55", Costo_SolareTermicoAuto)
            writer.WriteElementString("S56", Costo_VentilataAuto)
            writer.WriteElementString("S57", Costo_TettoVerdeAuto)
            writer.WriteElementString("S58", Costo_GeneratoreAuto)
            writer.WriteElementString("S59", Costo_CappottoAutoPav)
            writer.WriteElementString("S60", Costo_CappottoAutoSof)
            writer.WriteElementString("S61", Costo_CappottoAutoCop)

            writer.WriteElementString("S62", Sostenibilita_ACSScelta)
            writer.WriteElementString("S63", Str(Sostenibilita_ACSNumero))
            writer.WriteElementString("S64", Str(Sostenibilita_Albero))

            ' The "prog" wrapper is written only when a designer is set, which matches the
            ' optional check in ReadXml.
            If Not IsNothing(Progettista) Then
                writer.WriteStartElement("prog")
                Progettista.WriteXml(writer)
                writer.WriteEndElement()
            End If

            ' The three check tables are written last, in the same order ReadXml reads them.
            If Not IsNothing(TabVincoli) Then TabVincoli.WriteXml(writer) 'Check con foto
            If Not IsNothing(TabA) Then TabA.WriteXml(writer) 'Check con foto
            If Not IsNothing(TabB) Then TabB.WriteXml(writer) 'Check con foto

            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Schema generation is not provided. Any call throws NotImplementedException.
        ''' </summary>
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Throw New NotImplementedException
        End Function

        ''' <summary>
        ''' Copies the object by serializing it with BinaryFormatter into a memory stream, rewinding
        ''' the stream and deserializing it. The copy does not share object graphs with the source.
        ''' With On Error Resume Next, a failure in any step lets execution continue, and the
        ''' returned value can then be Nothing.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            On Error Resume Next

            Dim strm As New IO.MemoryStream
            Dim frm As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            frm.Serialize(strm, Me)
            ' The stream must be rewound to its start before Deserialize, or reading would begin
            ' at the end of the written data.
            strm.Seek(0, IO.SeekOrigin.Begin)
            Dim cloned As clSostenibilita = frm.Deserialize(strm)
            strm.Close()
            Clone = cloned
        End Function
    End Class
End Namespace
