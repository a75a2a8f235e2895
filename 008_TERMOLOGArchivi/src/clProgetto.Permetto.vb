' Holds the part of the project model that decides which checks and calculations a project may
' run, saves and loads the project as XML in a working folder, and derives values from the zones,
' the municipality and the chosen decree. Most gates first read project-mode flags (certification
' only, heat-pump only, tax-bonus only, SuperBonus), then branch on TipoIntervento_Legge90 or
' Decreto. Salva and both Carica overloads build the file path from folderTemp, so
' AggiornaFolderTemp must run before either of them. Zone-based methods read
' IstanzaProprieta.gb_Zone and weight each zone by its useful area.
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Impianto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Impianto.Generatore
Imports TERMOLOG.Archivi.Impianto.Emissione
Imports TERMOLOG.Archivi.Impianto.Regolazione
Imports TERMOLOG.Archivi.Impianto.Distribuzione
Imports TERMOLOG.Archivi.Elementi.Trasmittanza
Imports TERMOLOG.Archivi.Impianto.ProduzioneACS
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe
Imports System.Xml
Imports TERMOLOG.Archivi.Elementi.Parete
Imports TERMOLOG.Archivi.Elementi.Vetro
Imports System.IO
Imports System.Linq

Partial Public Class clProgetto

    ''' <summary>
    ''' Chains to the two-argument constructor with an empty string and False.
    ''' </summary>
    Public Sub New()
        Me.New(String.Empty, False)
    End Sub

#Region "Properties"
#Region "properties PERMETTI"
    ''' <summary>
    ''' Gates the CAM checks in a fixed order: the licence check in the cached enablement, then the
    ''' four project-mode flags, and finally an allow-list of eight intervention types. Any type
    ''' outside that list, such as diagnosis or generator-only replacement, gives False.
    ''' </summary>
    Public ReadOnly Property Permetto_Verifiche_CAM As Boolean
        Get
            If Strumenti.AbilitazioneCache.Cache.AbilitatoCAM(True) = False Then Return False
            If SoloCERTIFICAZIONE = True Then Return False
            If Me.SoloProgettoPDC = True Then Return False
            If Me.SoloBonusFiscali = True Then Return False
            If Me.SuperBonusProgettista = True Then Return False

            Select Case TipoIntervento_Legge90
                Case E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    Return True
                Case E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
                    Return True
                Case E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                    Return True
                Case E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
                    Return True
                Case E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                    Return True
                Case E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
                    Return True
                Case E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                    Return True
                Case E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Verifications are refused for heat-pump-only projects and for certification-only projects
    ''' unless SuperBonus is set. Among intervention types, only metering and the diagnosis variants
    ''' are excluded; every other type, including ones added to the enum later, falls to Case Else
    ''' and is allowed.
    ''' </summary>
    Public ReadOnly Property Permetto_Verifiche As Boolean
        Get
            If SoloProgettoPDC = True Then Return False
            If Me.SoloCERTIFICAZIONE = True AndAlso Not Me.SuperBonus Then Return False

            Select Case TipoIntervento_Legge90
                Case E_INTERVENTI_LEGGE90.NN_Contabilizzazione, _
                    E_INTERVENTI_LEGGE90.NN_Diagnosi, _
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica, _
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP, _
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2,
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3
                    Return False
                Case Else
                    Return True
            End Select

        End Get
    End Property


    ''' <summary>
    ''' True only when SuperBonusProgettista is set and the decree is one of the four regional ones
    ''' listed below; the national decree and Iso52016 both give False.
    ''' </summary>
    Public ReadOnly Property Permetto_CalcoloRegionale As Boolean
        Get
            If Not Me.SuperBonusProgettista Then Return False

            Select Case Decreto
                Case eDECRETO.Legge90_LOMBARDIA
                    Return True
                Case eDECRETO.Legge90_EMILIA_ROMAGNA
                    Return True
                Case eDECRETO.legge90_VALLE_AOSTA
                    Return True
                Case eDECRETO.legge90_PROVINCIA_TRENTO
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The licence in the cached enablement is checked first, so AndAlso skips the mode flags when
    ''' the licence is missing.
    ''' </summary>
    Public ReadOnly Property Permetto_CalcoloProgetto_Invernale As Boolean
        Get
            Return AbilitazioneCache.Cache().AbilitatoProgettista(True) AndAlso Not SoloCERTIFICAZIONE AndAlso Not SoloBonusFiscali
        End Get
    End Property
    ''' <summary>
    ''' Combines the user's choice with the permission. The non-short-circuit And evaluates
    ''' Permetto_CalcoloProgetto_Invernale, and so the licence lookup, even when the user choice is
    ''' False.
    ''' </summary>
    Public ReadOnly Property HO_CalcoloProgetto_Invernale As Boolean
        Get
            Return EseguiCalcoloProgetto_Invernale And Permetto_CalcoloProgetto_Invernale
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as the winter gate, but it checks the summer licence.
    ''' </summary>
    Public ReadOnly Property Permetto_CalcoloProgetto_Estivo As Boolean
        Get
            Return AbilitazioneCache.Cache().AbilitatoEstivo(True) AndAlso Not SoloCERTIFICAZIONE AndAlso Not SoloBonusFiscali
        End Get
    End Property
    Public ReadOnly Property HO_CalcoloProgetto_Estivo As Boolean
        Get
            Return EseguiCalcoloProgetto_Estivo And Permetto_CalcoloProgetto_Estivo
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Hourly dynamic calculation is selected only by the Iso52016 decree; every regional or
    ''' national decree gives False.
    ''' </summary>
    Public ReadOnly Property DinamicoOrario As Boolean
        Get
            Select Case Decreto
                Case eDECRETO.Iso52016
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Public ReadOnly Property LeggeCENED2 As Boolean
        Get
            Select Case Decreto
                Case eDECRETO.Legge90_LOMBARDIA
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' E_1_1 passes through at its own integer value, while every other classification is shifted
    ''' up by one. For example, a classification whose enum value is n returns n + 1, so E_1_1 and
    ''' the member just below it never share a number.
    ''' </summary>
    Public ReadOnly Property ClassificazioneENEA As Integer
        Get
            If Classificazione = E_CLASSIFICAZIONE.E_1_1 Then
                Return Classificazione
            Else
                Return Classificazione + 1
            End If
        End Get
    End Property

#Region "impianto da dividere"
    ''' <summary>
    ''' Working folder that the save, load, diagnosis-file lookup and report-template copy all
    ''' resolve their paths against; it is set only through AggiornaFolderTemp.
    ''' </summary>
    Private _folderTemp As String
    Public ReadOnly Property folderTemp As String
        Get
            Return _folderTemp
        End Get
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this field and the two below out of XmlSerializer output, so they are not
    ''' carried by serializer-based copies of the project.
    ''' </summary>
    <XmlIgnore()>
    Private _boolRipartisciImpianto As Boolean
    <XmlIgnore()>
    Public ReadOnly Property boolRipartisciImpianto As Boolean
        Get
            Return _boolRipartisciImpianto
        End Get
    End Property

    <XmlIgnore()>
    Private _ValoreRipartizioneImpianto As Double
    <XmlIgnore()>
    Public ReadOnly Property ValoreRipartizioneImpianto As Double
        Get
            Return _ValoreRipartizioneImpianto
        End Get
    End Property

    <XmlIgnore()>
    Private _TipoRipartizioneImpianto As E_RIPARTIZIONE_IMPIANTO
    <XmlIgnore()>
    Public ReadOnly Property TipoRipartizioneImpianto As E_RIPARTIZIONE_IMPIANTO
        Get
            Return _TipoRipartizioneImpianto
        End Get
    End Property

    ''' <summary>
    ''' Builds one factor per heating plant, keyed by the plant GUID. If two plants share a GUID,
    ''' only the first plant's factor is kept. An empty plant list gives an empty dictionary.
    ''' </summary>
    Public ReadOnly Property FattoriDiProporzionamento(Edificio As Edificio.Edificio, ZoneRiscaldate As clCollezione_ZoneRiscaldate) As Dictionary(Of String, Double)
        Get
            Dim ris As New Dictionary(Of String, Double)
            For Each centrale As cl_CentraleTermica In Edificio.CentraliTermiche
                If ris.ContainsKey(centrale.GUID) = False Then
                    ris.Add(centrale.GUID, centrale.FattoreDiProporzionamento(ZoneRiscaldate))
                End If
            Next
            Return ris
        End Get
    End Property


    ''' <summary>
    ''' True only for the dynamic diagnosis type, and only when the project is not
    ''' certification-only.
    ''' </summary>
    Public ReadOnly Property isDinamico As Boolean
        Get
            Return TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica And SoloCERTIFICAZIONE = False
        End Get
    End Property

    Public ReadOnly Property isDiagnosiCONSIP As Boolean
        Get
            Select Case TipoIntervento_Legge90
                Case E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP,
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2,
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property
#End Region


#Region "Interventi per Valori Limite e strato 1-prova"

    ''' <summary>
    ''' Maps the intervention type to the report category used for limit transmittances. New builds,
    ''' extensions, recoveries and first-level renovations map to Nuova_Costruzione; second-level
    ''' renovation and all energy requalifications map to Riqualificazione_energetica.
    ''' Certification, metering and diagnosis types are also mapped to Nuova_Costruzione. Any type
    ''' missing from the list leaves ris at the enum's zero value.
    ''' </summary>
    Public ReadOnly Property TipoIntervento_PerULimite_Legge90 As clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE
        Get
            Dim ris As clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE

            Select Case TipoIntervento_Legge90
                Case E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
                Case E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
                Case E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
                Case E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
                Case E_INTERVENTI_LEGGE90.NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
                Case E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
                Case E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Riqualificazione_energetica
                Case E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Riqualificazione_energetica
                Case E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Riqualificazione_energetica
                Case E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Riqualificazione_energetica
                Case E_INTERVENTI_LEGGE90.NN_Certificazione_edificio_esistente,
                    E_INTERVENTI_LEGGE90.NN_Contabilizzazione,
                    E_INTERVENTI_LEGGE90.NN_Diagnosi,
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_dinamica,
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP,
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_2,
                    E_INTERVENTI_LEGGE90.NN_Diagnosi_CONSIP_3
                    ris = clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE.Nuova_Costruzione
            End Select
            Return ris
        End Get
    End Property
#End Region
#End Region

#Region "Property relazione Ep_je"
    ''' <summary>
    ''' Returns the same unit string for any calculation type and classification; the empty Select
    ''' makes no decision.
    ''' </summary>
    Public ReadOnly Property UM_Ep(CosaCalcolo As ClGlobal.E_COSA_CALCOLO, classificazione As E_CLASSIFICAZIONE) As String
        Get
            Select Case CosaCalcolo
            End Select
            Return " kWh/m²anno"
        End Get
    End Property
    Public ReadOnly Property UM_Co2(CosaCalcolo As ClGlobal.E_COSA_CALCOLO, classificazione As E_CLASSIFICAZIONE) As String
        Get
            Select Case CosaCalcolo
            End Select
            Return " Kg/m²anno"
        End Get
    End Property
    ''' <summary>
    ''' Returns True for every calculation type, so CO2 is always expressed per net surface.
    ''' </summary>
    Public ReadOnly Property CO2_calcolata_diviso_SUPERFICIE_NETTA(CosaCalcolo As ClGlobal.E_COSA_CALCOLO) As Boolean
        Get
            Select Case CosaCalcolo
            End Select
            Return True
        End Get
    End Property

#End Region

#Region "ReadOnly Property che possono essere speciali"
    ''' <summary>
    ''' Algebraically this is type = involucro OrElse type = secondo livello OrElse type =
    ''' sostituzione generatore. So only those three intervention types allow stand-alone checks,
    ''' and never in certification-only mode.
    ''' </summary>
    Public ReadOnly Property Puo_calcolare_verifiche_da_sole As Boolean
        Get
            If SoloCERTIFICAZIONE = True Then Return False
            Return Not (TipoIntervento_Legge90 <> E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro AndAlso
                TipoIntervento_Legge90 <> E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello) OrElse TipoIntervento_Legge90 = E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
        End Get
    End Property
#End Region
#Region "funzioni"
    ''' <summary>
    ''' Copies municipality data into the project fields. A field is filled only when it is empty,
    ''' or in every case when forza is True. It stops early when no municipality is loaded or its ID
    ''' is not positive. On Error Resume Next makes a failing assignment skip to the next field
    ''' instead of aborting.
    ''' </summary>
    Public Sub Comune_AggiornaDati(forza As Boolean)
        On Error Resume Next

        If Me.istanzaComune Is Nothing Then Exit Sub
        If Me.istanzaComune.ID <= 0 Then Exit Sub

        If String.IsNullOrEmpty(Comune) OrElse forza Then Comune = Me.istanzaComune.Nome
        If String.IsNullOrEmpty(ComuneCatastale) OrElse forza Then ComuneCatastale = Me.istanzaComune.CategoriaCatastale

        ' Str always uses a period as the decimal separator and prefixes non-negative numbers with
        ' a space, so Trim gives a culture-independent coordinate string.
        If String.IsNullOrEmpty(CoordinateGISLat) OrElse forza Then CoordinateGISLat = Str(Me.istanzaComune.Latitudine_sessagesimale).Trim
        If String.IsNullOrEmpty(CoordinateGISLon) OrElse forza Then CoordinateGISLon = Str(Me.istanzaComune.Longitudine_sessagesimale).Trim

    End Sub

    ''' <summary>
    ''' With no zone collection the building counts as residential. For E_1_1, the sub-class is
    ''' decided by useful area, and only zones with the project's own classification are counted.
    ''' </summary>
    Public Function E_Residenziale() As Boolean
        On Error Resume Next
        If IstanzaProprieta.gb_Zone Is Nothing Then Return True

        Dim subclass As E_SUBCLASSIFICAZIONE = E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali

        If Classificazione = E_CLASSIFICAZIONE.E_1_1 Then
            Dim Stato1 As Double = 0
            Dim Stato2 As Double = 0
            For Each zona In IstanzaProprieta.gb_Zone
                If zona.Classificazione <> Classificazione Then Continue For

                ' Sub-class 0 area goes to Stato1 and all other sub-classes to Stato2. For
                ' example, 80 m² against 120 m² switches the sub-class to colleges and barracks.
                ' On a tie, ordinary residential is kept.
                If zona.SubClassificazione = 0 Then
                    Stato1 += zona.SUtile
                Else
                    Stato2 += zona.SUtile
                End If
            Next
            If Stato2 > Stato1 Then subclass = E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi
        End If

        ' The residential decision itself is delegated to clDati, with the area-based sub-class
        ' and the Trento flag.
        Return clDati.CLASSIFICAZIONE_E_Residenziale(Classificazione, subclass, True, Me.IsTrento)
    End Function
    ''' <summary>
    ''' E_3 is always True, and classes other than E_1_1 and E_3 are always False. For E_1_1, it
    ''' compares sub-class 1 area against the area of every other sub-class, and a tie gives False.
    ''' </summary>
    Public Function E_OspedaleCasermaRSA() As Boolean
        On Error Resume Next
        If IstanzaProprieta.gb_Zone Is Nothing Then Return False

        Select Case Classificazione

            Case E_CLASSIFICAZIONE.E_1_1
                Dim Stato1 As Double = 0
                Dim Stato2 As Double = 0
                For Each zona In IstanzaProprieta.gb_Zone
                    If zona.Classificazione <> Classificazione Then Continue For
                    If zona.SubClassificazione = 1 Then
                        Stato1 += zona.SUtile
                    Else
                        Stato2 += zona.SUtile
                    End If
                Next
                Return Stato1 > Stato2
            Case E_CLASSIFICAZIONE.E_3
                Return True

            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Uses the function name as the accumulator, which starts at 0, so it sums useful area over
    ''' every zone regardless of classification. It returns 0 when there are no zones.
    ''' </summary>
    Public Function Sutile() As Double
        On Error Resume Next
        If IstanzaProprieta.gb_Zone Is Nothing Then Return 0

        For Each zona In IstanzaProprieta.gb_Zone
            Sutile += zona.SUtile
        Next

        Return Sutile
    End Function

    ''' <summary>
    ''' Stamps the program name and version into the project, then overwrites the XML file in
    ''' folderTemp. WriteXml writes the body inside a ProgettoCorrente root element, and Carica
    ''' relies on that same shape when it reads the file back.
    ''' </summary>
    Public Sub Salva(Optional ByVal soloExRecordRELAZIONE As Boolean = False)
        On Error Resume Next

        Me.VersioneTermolog = Strumenti.Programma.NomeProgrammaEnh("") & " " & Strumenti.Autoupdate.numeroVersione()

        Dim file As String = nomeFileXML(folderTemp)
        Dim sw As New StreamWriter(file)
        Dim writer As XmlTextWriter = New XmlTextWriter(sw)
        writer.WriteStartElement("ProgettoCorrente")
        Me.WriteXml(writer)
        writer.WriteEndElement()
        ' The XML writer is closed before the StreamWriter so that buffered output is flushed
        ' through to the file.
        writer.Close()
        sw.Close()


        If soloExRecordRELAZIONE = True Then
        End If

    End Sub
    ''' <summary>
    ''' Reads only the first row of the Comune table in the given SQL CE file. The province and the
    ''' province-station flag come back through the ByRef arguments. When the path is empty or the
    ''' file is missing, it returns empty strings and False. A DBNull station value leaves climaProv
    ''' False.
    ''' </summary>
    Public Shared Function getComune(nomedb As String, ByRef prov As String, ByRef climaProv As Boolean) As String
        On Error Resume Next
        getComune = ""
        prov = ""
        climaProv = False
        If nomedb = "" OrElse IO.File.Exists(nomedb) = False Then Return getComune

        Dim connDefault As SqlCeConnection
        clHelperDBSqlCE.ApriConnessione(connDefault, nomedb, False)
        Dim cmd As SqlCeCommand = connDefault.CreateCommand()
        cmd.CommandText = "SELECT comune,provincia,StazioneProvincia FROM Comune"
        Dim reader As SqlCeDataReader = cmd.ExecuteReader()
        If Not (reader Is Nothing) AndAlso reader.Read Then
            getComune = reader("comune")
            prov = reader("provincia")
            If Not reader("StazioneProvincia") Is DBNull.Value Then climaProv = reader("StazioneProvincia")
        End If
        ' ConnectionState.Closed is 0, so any other state counts as True and the connection is
        ' closed.
        If connDefault.State Then clHelperDBSqlCE.ChiudiDB(connDefault)
        Return getComune
    End Function
    Public Sub AggiornaFolderTemp(cartella As String)
        _folderTemp = cartella
    End Sub
    ''' <summary>
    ''' Resolves the same file name that Salva writes, so it depends on folderTemp being set first.
    ''' </summary>
    Public Function Carica() As clProgetto
        On Error Resume Next
        Dim file As String = nomeFileXML(folderTemp)
        Return Me.Carica(file)
    End Function
    Public Function Carica(fileXML As String) As clProgetto
        On Error Resume Next
        ' When there is no file yet, the current in-memory state is saved, which creates the file,
        ' and the project is returned unchanged.
        If Not System.IO.File.Exists(fileXML) Then
            Me.Salva(True)
            Return Me
        End If

        Dim sr As New StreamReader(fileXML)
        Dim reader As XmlTextReader = New XmlTextReader(sr)
        Me.ReadXml(reader)
        reader.Close()
        sr.Close()
        ' Always resets the independence declaration to the program default after loading,
        ' whatever value the file contained.
        Me.Dichiarazione_Indipendenza = Programma.DichiarazioneIndipendenza_DEFAULT

        Return Me
    End Function

    ''' <summary>
    ''' Piecewise-linear factor by municipality altitude, with one segment per 500 m. Select Case
    ''' takes the first matching range, so a boundary value such as 500 uses the lower segment: 1 +
    ''' 0.06 = 1.06, which equals the upper segment's start. For example, 750 m gives 1.06 +
    ''' 0.06/500·250 = 1.09. With no municipality it returns 0.
    ''' </summary>
    Public Function Ventilazione_2013_c2() As Double
        On Error Resume Next

        If istanzaComune Is Nothing Then Return 0

        Select Case istanzaComune.Altezza
            Case 0
                Return 1
            Case 0 To 500
                Return 1 + (1.06 - 1) / 500 * ((istanzaComune.Altezza - 0))
            Case 500 To 1000
                Return 1.06 + (1.12 - 1.06) / 500 * ((istanzaComune.Altezza - 500))
            Case 1000 To 1500
                Return 1.12 + (1.18 - 1.12) / 500 * ((istanzaComune.Altezza - 1000))
            Case 1500 To 2000
                Return 1.18 + (1.25 - 1.18) / 500 * ((istanzaComune.Altezza - 1500))
            Case 2000 To 2500
                Return 1.25 + (1.31 - 1.25) / 500 * ((istanzaComune.Altezza - 2000))
            Case 2500 To 3000
                Return 1.31 + (1.38 - 1.31) / 500 * ((istanzaComune.Altezza - 2500))
            ' Above 3000 m the last segment's slope of 0.07 per 500 m is extended, so 3500 m gives
            ' 1.45.
            Case Else
                Return 1.38 + (1.38 - 1.31) / 500 * ((istanzaComune.Altezza - 3000))
        End Select
    End Function
    ''' <summary>
    ''' Groups zones by ENEA class 0–14 and returns the group with the largest total useful area.
    ''' Zones whose ENEA class is 0 go to group 1 when their sub-class is 1 and to group 0
    ''' otherwise. For example, 100 m² in group 0 and 150 m² in group 2 returns 2. The strict &gt;
    ''' keeps the lower group on a tie, and the result is 0 when every sum is zero.
    ''' </summary>
    Public Function GetClassCorrente() As Integer
        On Error Resume Next

        Dim maxSomma As Double = 0
        For raggr = 0 To 14
            Dim somme As Double = 0
            Dim ogg As Integer
            For Each zona In IstanzaProprieta.gb_Zone
                If GetClassificazioneENEA(zona.Classificazione) = 0 Then
                    If zona.SubClassificazione = 1 Then
                        ogg = zona.SubClassificazione
                    Else
                        ogg = 0
                    End If
                Else
                    ogg = GetClassificazioneENEA(zona.Classificazione)
                End If
                If ogg <> raggr Then Continue For
                somme = somme + zona.SUtile
            Next
            If somme > maxSomma Then
                maxSomma = somme : GetClassCorrente = raggr
            End If
        Next

        Return GetClassCorrente
    End Function

    ''' <summary>
    ''' Picks the statistics category by precedence: heat-pump-only first, then tax bonus, then
    ''' certification, split by SuperBonus. Otherwise a diagnosi.xml file in the working folder
    ''' marks an intelligent diagnosis, and its absence marks a thermotechnical project.
    ''' </summary>
    Public Function moduloStat() As Strumenti.Statistica.E_STATISTICA
        On Error Resume Next

        If SoloProgettoPDC Then Return Strumenti.Statistica.E_STATISTICA.ProgettoPDC
        If SoloBonusFiscali Then Return Strumenti.Statistica.E_STATISTICA.GCON_ProgettoConsuntivo
        If SoloCERTIFICAZIONE Then
            If SuperBonus Then
                Return Strumenti.Statistica.E_STATISTICA.DiagnosiPrestazioneEnergeticaSuperBonus
            Else
                Return Strumenti.Statistica.E_STATISTICA.GCON_Certificazione
            End If
        Else
            If IO.File.Exists(IO.Path.Combine(Me.folderTemp, "diagnosi.xml")) Then
                Return Strumenti.Statistica.E_STATISTICA.DiagnosiIntelligente
            Else
                Return Strumenti.Statistica.E_STATISTICA.GCON_Termotecnica
            End If
        End If
    End Function


    ''' <summary>
    ''' Passes the whole project to the BACS calculation.
    ''' </summary>
    Public Sub BACS_Calcola()
        'non fare in parallel o grid

        Me.BACS.Calcola(Me)
    End Sub
#End Region


#Region "verifiche"

#End Region


#Region "funzioni"

    Public Sub FattoriConversione_DefaultRispettoDecreto()
        On Error Resume Next
        FattoriConversione_Legge90_DefaultRispettoDecreto() 'NON TOLGO QUESTA!!!!!!!!!!!!!!!!!!!!!
    End Sub
    ''' <summary>
    ''' Overwrites every listed conversion factor with fixed values. In each group shown, the total
    ''' factor fp equals fpren + fpnren, for example 0.47 + 1.95 = 2.42 for grid electricity and 0.8
    ''' + 0.2 = 1.0 for solid biomass. A change to one of the two parts therefore needs a matching
    ''' change to fp.
    ''' </summary>
    Private Sub FattoriConversione_Legge90_DefaultRispettoDecreto()
        On Error Resume Next

        FattoriConversione_Legge90.fpren_Gas_Off = 0
        FattoriConversione_Legge90.fpren_Gasolio_Off = 0
        FattoriConversione_Legge90.fpren_GPL_Off = 0
        FattoriConversione_Legge90.fpren_OlioComb_Off = 0
        FattoriConversione_Legge90.fpren_Bio_Solide_Off = 0.8F
        FattoriConversione_Legge90.fpren_Bio_LiquideGassose_Off = 0.6F
        FattoriConversione_Legge90.fpren_EnEl_Off = 0.47F
        FattoriConversione_Legge90.fpren_TeleRisc_Off = 0
        FattoriConversione_Legge90.fpren_TeleRaff_Off = 0
        FattoriConversione_Legge90.fpren_Carbone_Off = 0
        FattoriConversione_Legge90.fpren_RifiutiSolidiUrbani_Off = 0

        FattoriConversione_Legge90.fpnren_Gas_Off = 1.05F
        FattoriConversione_Legge90.fpnren_Gasolio_Off = 1.07F
        FattoriConversione_Legge90.fpnren_GPL_Off = 1.05F
        FattoriConversione_Legge90.fpnren_OlioComb_Off = 1.07F
        FattoriConversione_Legge90.fpnren_Bio_Solide_Off = 0.2F
        FattoriConversione_Legge90.fpnren_Bio_LiquideGassose_Off = 0.4F
        FattoriConversione_Legge90.fpnren_EnEl_Off = 1.95F
        FattoriConversione_Legge90.fpnren_TeleRisc_Off = 1.5F
        FattoriConversione_Legge90.fpnren_TeleRaff_Off = 0.5F
        FattoriConversione_Legge90.fpnren_Carbone_Off = 1.1F
        FattoriConversione_Legge90.fpnren_RifiutiSolidiUrbani_Off = 0.2F

        FattoriConversione_Legge90.fp_Gas_Off = 1.05F
        FattoriConversione_Legge90.fp_Gasolio_Off = 1.07F
        FattoriConversione_Legge90.fp_GPL_Off = 1.05F
        FattoriConversione_Legge90.fp_OlioComb_Off = 1.07F
        FattoriConversione_Legge90.fp_Bio_Solide_Off = 1.0F
        FattoriConversione_Legge90.fp_Bio_LiquideGassose_Off = 1.0F
        FattoriConversione_Legge90.fp_EnEl_Off = 2.42F
        FattoriConversione_Legge90.fp_TeleRisc_Off = 1.5F
        FattoriConversione_Legge90.fp_TeleRaff_Off = 0.5F
        FattoriConversione_Legge90.fp_Carbone_Off = 1.1F
        FattoriConversione_Legge90.fp_RifiutiSolidiUrbani_Off = 0.2F


        ' For the on-site sources, the renewable part and the total are both 1 and the
        ' non-renewable part is 0.
        FattoriConversione_Legge90.fpren_Sol_On = 1.0F
        FattoriConversione_Legge90.fpren_Phv_On = 1.0F
        FattoriConversione_Legge90.fpren_Amb_Pompa_On = 1.0F
        FattoriConversione_Legge90.fpren_Amb_FreeCooling_On = 1.0F
        FattoriConversione_Legge90.fpnren_Sol_On = 0
        FattoriConversione_Legge90.fpnren_Phv_On = 0
        FattoriConversione_Legge90.fpnren_Amb_Pompa_On = 0
        FattoriConversione_Legge90.fpnren_Amb_FreeCooling_On = 0
        FattoriConversione_Legge90.fp_Sol_On = 1.0F
        FattoriConversione_Legge90.fp_Phv_On = 1.0F
        FattoriConversione_Legge90.fp_Amb_Pompa_On = 1.0F
        FattoriConversione_Legge90.fp_Amb_FreeCooling_On = 1.0F

        ' All export factors are set to zero.
        FattoriConversione_Legge90.fpren_El_Phv_Exp = 0
        FattoriConversione_Legge90.fpren_El_Coge_Exp = 0
        FattoriConversione_Legge90.fpnren_El_Phv_Exp = 0
        FattoriConversione_Legge90.fpnren_El_Coge_Exp = 0
        FattoriConversione_Legge90.fp_El_Phv_Exp = 0
        FattoriConversione_Legge90.fp_El_Coge_Exp = 0

    End Sub


#End Region
    ''' <summary>
    ''' Finds the municipality by its cleaned name in the program database and picks the decree from
    ''' its region. Lombardia, Emilia-Romagna and Valle d'Aosta have their own decrees, and in
    ''' Trentino-Alto Adige only province TN gets the Trento decree. Every other region, Liguria
    ''' included, uses the national one. When the municipality is not found, no Return runs and the
    ''' enum's zero value comes back.
    ''' </summary>
    Public Shared Function DecretoRispettoComune(Comune As String, DataDIA As DateTime) As clProgetto.eDECRETO
        On Error Resume Next

        Dim c As New Elementi.Comune
        c.RetrieveFromDb(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Comune, False), Strumenti.Programma.Nome_db, Nothing)
        If c.ID > 0 Then
            Select Case c.IDRegione
                Case Elementi.Comune.E_ID_REGIONE.Lombardia
                    Return clProgetto.eDECRETO.Legge90_LOMBARDIA
                Case Elementi.Comune.E_ID_REGIONE.Emilia_Romagna
                    Return clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                Case Elementi.Comune.E_ID_REGIONE.Valle_D_Aosta
                    Return clProgetto.eDECRETO.legge90_VALLE_AOSTA
                Case Elementi.Comune.E_ID_REGIONE.Liguria
                    Return clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                Case Elementi.Comune.E_ID_REGIONE.Trentino_Alto_Adige
                    ' The comparison is upper-cased, so a province stored as "tn" also selects
                    ' Trento.
                    If c.Provincia.ToUpper = "TN" Then
                        Return clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Else
                        Return clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
                    End If
                Case Else
                    Return clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
            End Select
        End If

    End Function

#Region "SCRITTURA RELAZIONE"

    ''' <summary>
    ''' Replaces relazione.rel in the working folder with a copy of the empty report template,
    ''' overwriting any existing file. The empty Catch means a missing template or a locked file
    ''' leaves things as they were, with no error raised.
    ''' </summary>
    Private Sub Relazione_Rel_NellaTEMP_Scrivo_Record_FattoriConversione_ConCampiInizializzati()
        Try
            Dim nomerelORIGINE As String = Programma.Nome_dbRelazioneVuota
            Dim nomerelDEST As String = System.IO.Path.Combine(folderTemp, "relazione.rel")
            IO.File.Copy(nomerelORIGINE, nomerelDEST, True)
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
