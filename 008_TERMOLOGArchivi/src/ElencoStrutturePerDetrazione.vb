' Computes, for each category of envelope structure, an area-weighted mean thermal transmittance
' and compares it with a limit, then persists the category results as XML. PreparaPerVerifica
' opens the SQL CE database. CaricaDati then loads the heated zones and the dispersion
' collections. Verifica_UMedia walks the project's structures, filters them, and computes each
' one's terms through shared helpers on ElencoStrutturePerVerifica. It folds those terms into one
' of six category accumulators, which it then rounds and judges. The element caches read through
' the connection that PreparaPerVerifica opens, and every method runs under On Error Resume Next,
' so a failing statement is skipped and later steps continue with the state already built.
Imports TERMOLOG.Strumenti

<System.Serializable()>
Public Class ElencoStrutturePerDetrazione
    Implements System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Open only between ApriConnessione and ChiudiDB inside PreparaPerVerifica; the lazy element
    ''' lookups below read through it, so they have no live connection outside that window.
    ''' </summary>
    Private cnn As System.Data.SqlServerCe.SqlCeConnection
    Private Edificio As Archivi.Edificio.Edificio
    Private progettoCorrente As clProgetto
    ''' <summary>
    ''' Passed to Programma.Nome_dbRelazioneCorrente to locate the database file, both when opening
    ''' the connection and in the element lookups.
    ''' </summary>
    Private folderTemp As String = ""
    ''' <summary>
    ''' The six public accumulators are rebuilt by Verifica_UMedia on each run and hold, per
    ''' category, the summed area and structure terms, the limit and the SI/NO/- outcome; ReadXml
    ''' and WriteXml persist them.
    ''' </summary>
    Public VerificaU_Media_Strutture_Verticali_Opache As clElementoVerifica_UMedia
    Public VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento As clElementoVerifica_UMedia
    Public VerificaU_Media_Strutture_Orizzontali_Opache_Copertura As clElementoVerifica_UMedia
    Public VerificaU_Media_Serramenti As clElementoVerifica_UMedia
    Public VerificaU_Media_Chiusure As clElementoVerifica_UMedia
    Public VerificaU_Media_Strutture_Orizzontali_Opache_ZNR As clElementoVerifica_UMedia
    ''' <summary>
    ''' When a caller assigns this before PreparaPerVerifica, CaricaDati reuses it instead of
    ''' loading zones from the database.
    ''' </summary>
    Public Property ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' Passed to the shared dispersion calculation for each structure. The constructor sets it to
    ''' an empty dictionary, so CaricaDati rebuilds it from the zones only when a caller has set it
    ''' to Nothing.
    ''' </summary>
    Public DizionarioBtrx As Dictionary(Of Integer, Double)

    ''' <summary>
    ''' Ids returned by dispersioni.GetZNRconfinanti; when the list is empty, dispersioniNON stays
    ''' an unloaded collection.
    ''' </summary>
    Private ZNRconfinanti As List(Of Integer)
    ''' <summary>
    ''' dispersioni holds the losses of the heated zones in scope; dispersioniNON holds those of the
    ''' listed unheated zones and is consulted for structures running from an unheated zone to the
    ''' outside.
    ''' </summary>
    Private dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300
    Private dispersioniNON As Archivi.Edificio.clCollezioneDispersioni_11300
    ''' <summary>
    ''' Window replacements keyed by window GUID; an entry under the empty-string key applies to any
    ''' window without its own entry, and Nothing means no replacement at all.
    ''' </summary>
    Public CONFRONTA_Chiusura As Dictionary(Of String, Archivi.Certificazione.SostituzioneChiusura) = Nothing
    ''' <summary>
    ''' Identifier used to restrict zones and dispersions when the scope is not the whole building.
    ''' </summary>
    Private GUID As String = ""
    Private CosaCertificazione As ElencoStrutturePerVerifica.E_CERTIFICAZIONE

    ''' <summary>
    ''' Per-id caches filled on first request by the properties below, so each element is read from
    ''' the database at most once per instance.
    ''' </summary>
    Private DictFinestre As New Dictionary(Of Integer, Archivi.Elementi.Finestra)
    Private DictOpache As New Dictionary(Of Integer, Archivi.Elementi.Opaca)
    Private DictPrecalcolate As New Dictionary(Of Integer, Archivi.Elementi.Precalcolata)
    Private DictStru_Vs_Terreno As New Dictionary(Of Integer, Archivi.Elementi.Pavimento)

    ''' <summary>
    ''' Default (indexer) property that returns the cached window for id, loading it through cnn on
    ''' first request; the opaque, precalculated and ground-contact lookups repeat the same pattern.
    ''' </summary>
    Friend Default ReadOnly Property GetFinestra(id As Integer) As Archivi.Elementi.Finestra
        Get
            If Not DictFinestre.ContainsKey(id) Then
                Dim elemento As New Archivi.Elementi.Finestra()
                elemento.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(folderTemp), id, cnn)
                DictFinestre.Add(id, elemento)
            End If
            Return DictFinestre(id)
        End Get
    End Property

    Private ReadOnly Property GetOpaca(id As Integer) As Archivi.Elementi.Opaca
        Get
            If Not DictOpache.ContainsKey(id) Then
                Dim elemento As New Archivi.Elementi.Opaca()
                elemento.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(folderTemp), id, False, cnn)
                DictOpache.Add(id, elemento)
            End If
            Return DictOpache(id)
        End Get
    End Property

    Private ReadOnly Property GetPrecalcolata(id As Integer) As Archivi.Elementi.Precalcolata
        Get
            If Not DictPrecalcolate.ContainsKey(id) Then
                Dim elemento As New Archivi.Elementi.Precalcolata()
                elemento.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(folderTemp), id, cnn)
                DictPrecalcolate.Add(id, elemento)
            End If
            Return DictPrecalcolate(id)
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other three loaders, this one reads the element with only the id and the
    ''' connection, without the database name.
    ''' </summary>
    Private ReadOnly Property GetStru_Vs_Terreno(id As Integer) As Archivi.Elementi.Pavimento
        Get
            If Not DictStru_Vs_Terreno.ContainsKey(id) Then
                Dim elemento As New Archivi.Elementi.Pavimento()
                elemento.RetrieveFromId(id, cnn)
                DictStru_Vs_Terreno.Add(id, elemento)
            End If
            Return DictStru_Vs_Terreno(id)
        End Get
    End Property

    ''' <summary>
    ''' Stores the scope and the context only; no database access happens until PreparaPerVerifica.
    ''' </summary>
    Public Sub New(_CosaCertificazione As ElencoStrutturePerVerifica.E_CERTIFICAZIONE, _GUID As String, _Edificio As Archivi.Edificio.Edificio, _progettoCorrente As clProgetto, _folder As String)
        On Error Resume Next
        CosaCertificazione = _CosaCertificazione
        GUID = _GUID
        Edificio = _Edificio
        folderTemp = _folder
        progettoCorrente = _progettoCorrente
        DizionarioBtrx = New Dictionary(Of Integer, Double)()
    End Sub
    ''' <summary>
    ''' Parameterless form, which XmlSerializer needs for deserialization; it builds a
    ''' whole-building instance from the ClGlobal building, project and folder, with an empty GUID.
    ''' </summary>
    Public Sub New()
        Me.New(ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, String.Empty, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
    End Sub


#Region "Funzioni per la verifica dei limiti di trasmittanza globale U"

    ''' <summary>
    ''' Entry point. The connection must be open before CaricaDati and Verifica_UMedia, because both
    ''' of them and the element caches read through cnn. Afterwards the connection is closed and
    ''' cleared, while the caches keep what they loaded.
    ''' </summary>
    Public Sub PreparaPerVerifica()
        On Error Resume Next

        clHelperDBSqlCE.ApriConnessione(cnn, Programma.Nome_dbRelazioneCorrente(folderTemp), False)

        CaricaDati()

        Verifica_UMedia()

        clHelperDBSqlCE.ChiudiDB(cnn)
        cnn = Nothing
    End Sub

    ''' <summary>
    ''' Fills the zone, dispersion and unheated-zone collections that StrutturaDisperde and
    ''' Calcola_UMedia_Dispersioni consult later.
    ''' </summary>
    Private Sub CaricaDati()
        On Error Resume Next

        'Carica Dispersioni
        If ZoneRiscaldate Is Nothing Then
            ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
            ' The whole-building scope loads all zones unfiltered; any other scope filters them by
            ' the GUID with the UI filter.
            If CosaCertificazione = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO Then
                ZoneRiscaldate.RetrieveFromDB(cnn, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, String.Empty, True, True, False)
            Else
                ZoneRiscaldate.RetrieveFromDB(cnn, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, GUID, True, True, False)
            End If
        End If
        If DizionarioBtrx Is Nothing Then
            DizionarioBtrx = ZoneRiscaldate.GetBtrx("")
        End If

        ' The empty string selects the dispersions of every zone and the GUID those of the scoped
        ' zones, matching the filter used above.
        If CosaCertificazione = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO Then
            dispersioni = ZoneRiscaldate.GetDispersioni("")
        Else
            dispersioni = ZoneRiscaldate.GetDispersioni(GUID)
        End If


        ZNRconfinanti = dispersioni.GetZNRconfinanti()

        dispersioniNON = New Archivi.Edificio.clCollezioneDispersioni_11300(progettoCorrente, folderTemp)
        ' Skipped on an empty list, so no query runs; StrutturaDisperde then finds nothing in
        ' dispersioniNON.
        If ZNRconfinanti.Count > 0 Then
            dispersioniNON.RetrieveFromDB_DispersioniDiZonaNON(cnn, ZNRconfinanti.ToArray)
        End If

    End Sub

    ''' <summary>
    ''' Creates all six accumulators anew, so a second run does not add to the totals of a previous
    ''' one.
    ''' </summary>
    Private Sub Verifica_UMedia()
        On Error Resume Next

        VerificaU_Media_Strutture_Verticali_Opache = New clElementoVerifica_UMedia()
        VerificaU_Media_Strutture_Verticali_Opache.Descrizione = "Strutture verticali opache"

        VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento = New clElementoVerifica_UMedia()
        VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Descrizione = "Strutture orizzontali opache di pavimento"

        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura = New clElementoVerifica_UMedia()
        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Descrizione = "Strutture orizzontali e inclinate di copertura"


        VerificaU_Media_Serramenti = New clElementoVerifica_UMedia()
        VerificaU_Media_Serramenti.Descrizione = "Strutture trasparenti"

        VerificaU_Media_Chiusure = New clElementoVerifica_UMedia()
        VerificaU_Media_Chiusure.Descrizione = "Strutture trasparenti"

        VerificaU_Media_Strutture_Orizzontali_Opache_ZNR = New clElementoVerifica_UMedia()
        VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.Descrizione = "Strutture di copertura in sottotetti non riscaldati"

        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim ULimiteStrutturaDetrazioni As ULimiteStruttura
        Dim StrutturaVerificaU_Media As clElementoVerifica_UMedia
        Dim f As Archivi.Elementi.Finestra
        Dim o As Archivi.Elementi.Opaca
        Dim p As Archivi.Elementi.Precalcolata
        Dim svt As Archivi.Elementi.Pavimento

        ' Structures are indexed from 1 to gb_numStrutture inclusive.
        For indice As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            struttura = progettoCorrente.IstanzaProprieta.gb_Strutture(indice)

            ' The filters apply in this order: the shared check must accept the type, the
            ' structure must actually contribute losses, and its element must carry a flag
            ' requiring the transmittance check.
            If Not Verifica_UMedia_TipoOK(struttura) Then Continue For

            If Not StrutturaDisperde(struttura) Then Continue For

            ' True for structures between an unheated zone and the outside; they are looked up in
            ' dispersioniNON and kept only when they are roofs or ceilings.
            Dim flag_StrutturaVersoZNRconfinante = (struttura.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO)

            Dim StrutturaTrasmittanzaVerificata As Boolean = False

            ' Only the opaque, window, precalculated and ground-contact types read a check flag
            ' from their element; for every other type the flag stays False and the structure is
            ' dropped at the next test.
            Select Case struttura.Tipo
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_ESTESA
                    o = GetOpaca(struttura.id)
                    StrutturaTrasmittanzaVerificata = o.siTrasm
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    f = GetFinestra(struttura.id)
                    StrutturaTrasmittanzaVerificata = f.siTrasm
                Case clProprietaProgetto.E_TIPO_STRUTTURA.LINEARE
                Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTEINTERNO
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    p = GetPrecalcolata(struttura.id)
                    StrutturaTrasmittanzaVerificata = p.siTrasm
                Case clProprietaProgetto.E_TIPO_STRUTTURA.DISP_AGG_NUM3_14683_2017
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    svt = GetStru_Vs_Terreno(struttura.id)
                    StrutturaTrasmittanzaVerificata = svt.siTrasm
                Case clProprietaProgetto.E_TIPO_STRUTTURA.DISPERSIONI_TERMICHE_AMBIENTI_NON_RISCALDATI
                Case clProprietaProgetto.E_TIPO_STRUTTURA.TRANSMISSION_HEAT_TRANSFER_COEFFICIENT_RESISTANCE
            End Select

            ' Returns the element flag only for the four recognised directions; any other
            ' direction drops the structure.
            If Not STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(struttura.verso, StrutturaTrasmittanzaVerificata) Then Continue For


            SettaIstanza_ULimite(ULimiteStrutturaDetrazioni, struttura)
            ' Partitions, as identified by the instance configured in SettaIstanza_ULimite, are
            ' excluded unless they run from an unheated zone to the outside.
            If ULimiteStrutturaDetrazioni.E_Una_Partizione_Struttura_Legge90() AndAlso Not flag_StrutturaVersoZNRconfinante Then Continue For

            ' Example: a wall running from an unheated zone to the outside has a category other
            ' than Copertura or Soffitto, so it is skipped here.
            If flag_StrutturaVersoZNRconfinante AndAlso ULimiteStrutturaDetrazioni.CategoriaStruttura <> ULimiteStruttura.Enum_CategoriaStruttura.Copertura AndAlso ULimiteStrutturaDetrazioni.CategoriaStruttura <> ULimiteStruttura.Enum_CategoriaStruttura.Soffitto Then Continue For

            Dim ogg_struttura As clProprietaProgetto.STRUTTURA_STRUTTURE

            ogg_struttura = struttura

            StrutturaVerificaU_Media = New clElementoVerifica_UMedia()

            StrutturaVerificaU_Media.Descrizione = ogg_struttura.Nome
            ' The stored U is the default; for windows, Uw replaces it below once any replacement
            ' has been applied.
            StrutturaVerificaU_Media.U_dbl = ogg_struttura.U

            If ogg_struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                If Not Me.CONFRONTA_Chiusura Is Nothing Then
                    ' f still holds the window loaded in the Select above, because this branch
                    ' runs only for the FINESTRA type. An entry keyed by the window's GUID takes
                    ' precedence over the empty-string entry.
                    If Me.CONFRONTA_Chiusura.ContainsKey(f.GUID) Then
                        Me.CONFRONTA_Chiusura.Item(f.GUID).ApplicaSostituzione(f)
                    ElseIf Me.CONFRONTA_Chiusura.ContainsKey("") Then
                        Me.CONFRONTA_Chiusura.Item("").ApplicaSostituzione(f)
                    End If
                End If
                StrutturaVerificaU_Media.U_dbl = f.Uw
            End If

            StrutturaVerificaU_Media.TipoEVerso = Globale.GetEnumDescription(ogg_struttura.Tipo) & " " & ogg_struttura.verso
            StrutturaVerificaU_Media.Yie = ogg_struttura.Yie
            StrutturaVerificaU_Media.VerificaDiLegge_Richiesta = True
            ' Always computed with verification required; Get_ULimite handles the case of a
            ' ceiling under an unheated loft.
            StrutturaVerificaU_Media.Ulimite_dbl = Me.Get_ULimite(ULimiteStrutturaDetrazioni, True)
            ogg_struttura = Nothing


            ' Fills SommatoriaA and SommatoriaStrutture on this element, which are then added into
            ' the category accumulator.
            Calcola_UMedia_Dispersioni(StrutturaVerificaU_Media, struttura)

            ' The sums accumulate, but the limit and the required flag are overwritten, so each
            ' accumulator ends with the values of the last structure added to it. Categories not
            ' listed here are computed but added to no accumulator.
            Select Case ULimiteStrutturaDetrazioni.CategoriaStruttura
                Case ULimiteStruttura.Enum_CategoriaStruttura.MuroControterra
                    VerificaU_Media_Strutture_Verticali_Opache.SommatoriaA += StrutturaVerificaU_Media.SommatoriaA
                    VerificaU_Media_Strutture_Verticali_Opache.SommatoriaStrutture += StrutturaVerificaU_Media.SommatoriaStrutture
                    VerificaU_Media_Strutture_Verticali_Opache.Ulimite_dbl = StrutturaVerificaU_Media.Ulimite_dbl
                    VerificaU_Media_Strutture_Verticali_Opache.VerificaDiLegge_Richiesta = StrutturaVerificaU_Media.VerificaDiLegge_Richiesta

                ' Roofs and ceilings split by direction: those running from an unheated zone to
                ' the outside go to the ZNR accumulator, all others to the roofing one.
                Case ULimiteStruttura.Enum_CategoriaStruttura.Copertura, ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                    If flag_StrutturaVersoZNRconfinante Then
                        VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.SommatoriaA += StrutturaVerificaU_Media.SommatoriaA
                        VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.SommatoriaStrutture += StrutturaVerificaU_Media.SommatoriaStrutture
                        VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.Ulimite_dbl = StrutturaVerificaU_Media.Ulimite_dbl
                        VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.VerificaDiLegge_Richiesta = StrutturaVerificaU_Media.VerificaDiLegge_Richiesta
                    Else
                        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.SommatoriaA += StrutturaVerificaU_Media.SommatoriaA
                        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.SommatoriaStrutture += StrutturaVerificaU_Media.SommatoriaStrutture
                        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.Ulimite_dbl = StrutturaVerificaU_Media.Ulimite_dbl
                        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.VerificaDiLegge_Richiesta = StrutturaVerificaU_Media.VerificaDiLegge_Richiesta
                    End If

                Case ULimiteStruttura.Enum_CategoriaStruttura.PavimentoControterra
                    VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.SommatoriaA += StrutturaVerificaU_Media.SommatoriaA
                    VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.SommatoriaStrutture += StrutturaVerificaU_Media.SommatoriaStrutture
                    VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.Ulimite_dbl = StrutturaVerificaU_Media.Ulimite_dbl
                    VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.VerificaDiLegge_Richiesta = StrutturaVerificaU_Media.VerificaDiLegge_Richiesta

                ' Windows and doors feed both the Serramenti and the Chiusure accumulators with
                ' the same terms.
                Case ULimiteStruttura.Enum_CategoriaStruttura.Finestra, ULimiteStruttura.Enum_CategoriaStruttura.Porta
                    VerificaU_Media_Serramenti.SommatoriaA += StrutturaVerificaU_Media.SommatoriaA
                    VerificaU_Media_Serramenti.SommatoriaStrutture += StrutturaVerificaU_Media.SommatoriaStrutture
                    VerificaU_Media_Serramenti.Ulimite_dbl = StrutturaVerificaU_Media.Ulimite_dbl
                    VerificaU_Media_Serramenti.VerificaDiLegge_Richiesta = StrutturaVerificaU_Media.VerificaDiLegge_Richiesta
                    VerificaU_Media_Chiusure.SommatoriaA += StrutturaVerificaU_Media.SommatoriaA
                    VerificaU_Media_Chiusure.SommatoriaStrutture += StrutturaVerificaU_Media.SommatoriaStrutture
                    VerificaU_Media_Chiusure.Ulimite_dbl = StrutturaVerificaU_Media.Ulimite_dbl
                    VerificaU_Media_Chiusure.VerificaDiLegge_Richiesta = StrutturaVerificaU_Media.VerificaDiLegge_Richiesta

                ' PorticatoNonRiscaldato is added to Serramenti only, not to Chiusure.
                Case ULimiteStruttura.Enum_CategoriaStruttura.PorticatoNonRiscaldato
                    VerificaU_Media_Serramenti.SommatoriaA += StrutturaVerificaU_Media.SommatoriaA
                    VerificaU_Media_Serramenti.SommatoriaStrutture += StrutturaVerificaU_Media.SommatoriaStrutture
                    VerificaU_Media_Serramenti.Ulimite_dbl = StrutturaVerificaU_Media.Ulimite_dbl
                    VerificaU_Media_Serramenti.VerificaDiLegge_Richiesta = StrutturaVerificaU_Media.VerificaDiLegge_Richiesta

            End Select

        Next
        struttura = Nothing
        ULimiteStrutturaDetrazioni = Nothing
        StrutturaVerificaU_Media = Nothing
        o = Nothing
        p = Nothing
        svt = Nothing


        ' Each accumulator derives its mean U from the summed terms before VerificaU rounds and
        ' judges it, so CalcolaU has to run first.
        VerificaU_Media_Strutture_Verticali_Opache.CalcolaU()
        VerificaU(VerificaU_Media_Strutture_Verticali_Opache)

        VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.CalcolaU()
        VerificaU(VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento)

        VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.CalcolaU()
        VerificaU(VerificaU_Media_Strutture_Orizzontali_Opache_Copertura)

        VerificaU_Media_Serramenti.CalcolaU()
        VerificaU(VerificaU_Media_Serramenti)

        VerificaU_Media_Chiusure.CalcolaU()
        VerificaU(VerificaU_Media_Chiusure)

        VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.CalcolaU()
        VerificaU(VerificaU_Media_Strutture_Orizzontali_Opache_ZNR)
    End Sub

    ''' <summary>
    ''' Delegates to the shared static check, so both classes accept the same structure types.
    ''' </summary>
    Private Function Verifica_UMedia_TipoOK(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        On Error Resume Next
        Return ElencoStrutturePerVerifica.Verifica_UMedia_TipoOK(struttura)
    End Function

    ''' <summary>
    ''' Chooses the collection by direction: dispersioniNON for structures from an unheated zone to
    ''' the outside, dispersioni for all others.
    ''' </summary>
    Private Function StrutturaDisperde(ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE) As Boolean
        On Error Resume Next
        Dim flag_StrutturaVersoZNRconfinante = (struttura.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO)
        If flag_StrutturaVersoZNRconfinante Then
            Return dispersioniNON.StrutturaDisperde(struttura.id, struttura.Tipo)
        Else
            Return dispersioni.StrutturaDisperde(struttura.id, struttura.Tipo)
        End If
    End Function

    ''' <summary>
    ''' Compares case-insensitively against the string forms of four directions, and treats a null
    ''' or empty direction as outside. Example: a null verso becomes the outside string and returns
    ''' checkTrasmittanza, while a direction outside the four returns False regardless of the flag.
    ''' </summary>
    Private Function STRUTTURA_RICHIEDE_VERIFICA_Trasmittanza(ByVal verso As String, ByVal checkTrasmittanza As Boolean) As Boolean
        On Error Resume Next
        If String.IsNullOrEmpty(verso) Then verso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)
        Select Case verso.ToLower
            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower : Return checkTrasmittanza
            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower : Return checkTrasmittanza
            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower : Return checkTrasmittanza
            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO).ToLower : Return checkTrasmittanza
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Derives two flags and passes them to the shared calculation together with the Btrx
    ''' dictionary and both dispersion collections; the two False and two Nothing arguments are
    ''' fixed for this class.
    ''' </summary>
    Private Sub Calcola_UMedia_Dispersioni(ByRef elementoVerifica_U As clElementoVerifica_UMedia, ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)
        On Error Resume Next
        ' True only for opaque or precalculated structures whose Insufflaggio is 2 or 3.
        Dim flag_StrutturaOpacaInsuffSoloIntern_Ext As Boolean = ((struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA OrElse struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA) AndAlso (struttura.Insufflaggio = 2 OrElse struttura.Insufflaggio = 3))
        Dim flag_StrutturaVersoZNRconfinante As Boolean = (struttura.versoEnum = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO)

        ElencoStrutturePerVerifica.Calcola_UMedia_Dispersioni(elementoVerifica_U, struttura, False, False, flag_StrutturaOpacaInsuffSoloIntern_Ext, Nothing, Nothing, Me.DizionarioBtrx, flag_StrutturaVersoZNRconfinante, dispersioni, dispersioniNON)

    End Sub

    ''' <summary>
    ''' Delegates to the shared setup, passing a label string that selects the limit context.
    ''' ULimiteStrutturaDetrazioni is ByRef, so the caller's variable receives the configured
    ''' instance.
    ''' </summary>
    Private Sub SettaIstanza_ULimite(ByRef ULimiteStrutturaDetrazioni As ULimiteStruttura, ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)
        On Error Resume Next
        ElencoStrutturePerVerifica.SettaIstanza_ULimite(ULimiteStrutturaDetrazioni, struttura, "Detrazioni superbonus")
    End Sub

    ''' <summary>
    ''' Returns 0.0 when verification is not required; otherwise it returns the limit for the
    ''' state-of-fact calculation.
    ''' </summary>
    Private Function Get_ULimite(ByVal ULimiteStrutturaDetrazioni As ULimiteStruttura, ByVal verificaRichiesta As Boolean) As Double
        On Error Resume Next
        Dim _Ulimite As Double = 0.0
        If verificaRichiesta Then
            _Ulimite = ULimiteStrutturaDetrazioni.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
            If ULimiteStrutturaDetrazioni.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura OrElse ULimiteStrutturaDetrazioni.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto Then
                'Caso Piano primo tetto a falda su area ZNR (sottotetto)
                'Pavimento piano primo==copertura piano secondo -> ULimite deve essere quello delle coperture e non dei pavimenti! 
                If ULimiteStrutturaDetrazioni.Verso = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO Then
                    ' Builds a synthetic opaque roof facing the outside and takes its limit
                    ' instead. Example: a first-floor ceiling under an unheated loft, with
                    ' category Soffitto and direction from an unheated zone to the outside, gets
                    ' the limit of an outside-facing roof rather than its own.
                    Dim stru4Ulimite = New clProprietaProgetto.STRUTTURA_STRUTTURE
                    stru4Ulimite.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    stru4Ulimite.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                    stru4Ulimite.versoEnum = ClGlobal.E_VERSO.ESTERNO
                    stru4Ulimite.verso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO)

                    Dim ULimiteStrutturaTemp As ULimiteStruttura
                    SettaIstanza_ULimite(ULimiteStrutturaTemp, stru4Ulimite)
                    _Ulimite = ULimiteStrutturaTemp.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                End If
            End If
        End If
        Return _Ulimite
    End Function


    ''' <summary>
    ''' Rounds all four values to three decimals with Math.Round's default to-even midpoint rule,
    ''' then compares the rounded Ucorretta with the rounded limit. Example: Ucorretta 0.2904 and
    ''' limit 0.290 both become 0.290, and since equal is not greater, the result is SI.
    ''' </summary>
    Private Sub VerificaU(ByRef elementoVerifica_U As clElementoVerifica_U)
        On Error Resume Next
        elementoVerifica_U.Verifica = "-"
        elementoVerifica_U.Ulimite_dbl = Math.Round(elementoVerifica_U.Ulimite_dbl, 3)
        elementoVerifica_U.U_dbl = Math.Round(elementoVerifica_U.U_dbl, 3)
        elementoVerifica_U.Ucorretta_dbl = Math.Round(elementoVerifica_U.Ucorretta_dbl, 3)
        elementoVerifica_U.UAnteOperam = Math.Round(elementoVerifica_U.UAnteOperam, 3)
        If elementoVerifica_U.VerificaDiLegge_Richiesta Then
            If elementoVerifica_U.Ucorretta_dbl > elementoVerifica_U.Ulimite_dbl Then
                elementoVerifica_U.Verifica = "NO"
            Else
                elementoVerifica_U.Verifica = "SI"
            End If
        End If
        ' When no verification was required, the limit is reported as 0.0 alongside the '-'
        ' outcome.
        If elementoVerifica_U.Verifica = "-" Then elementoVerifica_U.Ulimite_dbl = 0.0
    End Sub

#End Region

    ''' <summary>
    ''' The reader arrives positioned on the wrapper element, which the first ReadStartElement
    ''' consumes and the final ReadEndElement closes. Two layouts are accepted, told apart by the
    ''' name of the first child element.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        reader.ReadStartElement()

        ' Older layout: its sections and their elU children are read through without storing
        ' anything, so the six accumulators keep whatever values they already had. The first three
        ' sections are mandatory and the last three optional.
        If reader.Name = "VerificaU_Strutture_Verticali_Opache" Then
            'ver <= 2023.1.8818.32194
            reader.ReadStartElement("VerificaU_Strutture_Verticali_Opache")
            Do While reader.Name = "elU"
                reader.ReadStartElement("elU")
                If reader.Name = "elU" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            Loop
            If reader.Name = "VerificaU_Strutture_Verticali_Opache" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()


            reader.ReadStartElement("VerificaU_Strutture_Orizzontali_Opache_Pavimento")
            Do While reader.Name = "elU"
                reader.ReadStartElement("elU")
                If reader.Name = "elU" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            Loop
            If reader.Name = "VerificaU_Strutture_Orizzontali_Opache_Pavimento" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()


            reader.ReadStartElement("VerificaU_Strutture_Orizzontali_Opache_Copertura")
            Do While reader.Name = "elU"
                reader.ReadStartElement("elU")
                If reader.Name = "elU" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            Loop
            If reader.Name = "VerificaU_Strutture_Orizzontali_Opache_Copertura" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()


            If reader.Name = "VerificaU_Strutture_ChiusureTecniche" Then
                reader.ReadStartElement("VerificaU_Strutture_ChiusureTecniche")
                Do While reader.Name = "elU"
                    reader.ReadStartElement("elU")
                    If reader.Name = "elU" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Loop
                If reader.Name = "VerificaU_Strutture_ChiusureTecniche" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If


            If reader.Name = "VerificaU_Serramenti" Then
                reader.ReadStartElement("VerificaU_Serramenti")
                Do While reader.Name = "elU"
                    reader.ReadStartElement("elU")
                    If reader.Name = "elU" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Loop
                If reader.Name = "VerificaU_Serramenti" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "VerificaU_StruttureVersoTerreno" Then
                reader.ReadStartElement("VerificaU_StruttureVersoTerreno")
                Do While reader.Name = "elU"
                    reader.ReadStartElement("elU")
                    If reader.Name = "elU" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Loop
                If reader.Name = "VerificaU_StruttureVersoTerreno" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        Else
            ' Current layout: the first four sections must appear in this order. Each is handed to
            ' a new accumulator's ReadXml, and its end tag is then consumed if the reader stops on
            ' it.
            reader.ReadStartElement("VerificaU_Media_Strutture_Verticali_Opache")
            VerificaU_Media_Strutture_Verticali_Opache = New clElementoVerifica_UMedia
            VerificaU_Media_Strutture_Verticali_Opache.ReadXml(reader)
            If reader.Name = "VerificaU_Media_Strutture_Verticali_Opache" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

            reader.ReadStartElement("VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento")
            VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento = New clElementoVerifica_UMedia
            VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.ReadXml(reader)
            If reader.Name = "VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

            reader.ReadStartElement("VerificaU_Media_Strutture_Orizzontali_Opache_Copertura")
            VerificaU_Media_Strutture_Orizzontali_Opache_Copertura = New clElementoVerifica_UMedia
            VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.ReadXml(reader)
            If reader.Name = "VerificaU_Media_Strutture_Orizzontali_Opache_Copertura" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

            reader.ReadStartElement("VerificaU_Media_Serramenti")
            VerificaU_Media_Serramenti = New clElementoVerifica_UMedia
            VerificaU_Media_Serramenti.ReadXml(reader)
            If reader.Name = "VerificaU_Media_Serramenti" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

            ' The last two sections are optional; a missing one leaves its accumulator as Nothing
            ' rather than keeping an earlier value.
            VerificaU_Media_Chiusure = Nothing
            If reader.Name = "VerificaU_Media_Chiusure" Then
                reader.ReadStartElement("VerificaU_Media_Chiusure")
                VerificaU_Media_Chiusure = New clElementoVerifica_UMedia
                VerificaU_Media_Chiusure.ReadXml(reader)
                If reader.Name = "VerificaU_Media_Chiusure" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            VerificaU_Media_Strutture_Orizzontali_Opache_ZNR = Nothing
            If reader.Name = "VerificaU_Media_Strutture_Orizzontali_Opache_ZNR" Then
                reader.ReadStartElement("VerificaU_Media_Strutture_Orizzontali_Opache_ZNR")
                VerificaU_Media_Strutture_Orizzontali_Opache_ZNR = New clElementoVerifica_UMedia
                VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.ReadXml(reader)
                If reader.Name = "VerificaU_Media_Strutture_Orizzontali_Opache_ZNR" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

        End If

        If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

    End Sub

    ''' <summary>
    ''' Writes the sections in the order ReadXml expects. The first five are always written, empty
    ''' when their accumulator is Nothing, while the ZNR section is written only when it exists,
    ''' which ReadXml tolerates.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("VerificaU_Media_Strutture_Verticali_Opache")
        If VerificaU_Media_Strutture_Verticali_Opache IsNot Nothing Then VerificaU_Media_Strutture_Verticali_Opache.WriteXml(writer)
        writer.WriteEndElement()

        writer.WriteStartElement("VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento")
        If VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento IsNot Nothing Then VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento.WriteXml(writer)
        writer.WriteEndElement()


        writer.WriteStartElement("VerificaU_Media_Strutture_Orizzontali_Opache_Copertura")
        If VerificaU_Media_Strutture_Orizzontali_Opache_Copertura IsNot Nothing Then VerificaU_Media_Strutture_Orizzontali_Opache_Copertura.WriteXml(writer)
        writer.WriteEndElement()

        writer.WriteStartElement("VerificaU_Media_Serramenti")
        If VerificaU_Media_Serramenti IsNot Nothing Then VerificaU_Media_Serramenti.WriteXml(writer)
        writer.WriteEndElement()

        writer.WriteStartElement("VerificaU_Media_Chiusure")
        If VerificaU_Media_Chiusure IsNot Nothing Then VerificaU_Media_Chiusure.WriteXml(writer)
        writer.WriteEndElement()

        If VerificaU_Media_Strutture_Orizzontali_Opache_ZNR IsNot Nothing Then
            writer.WriteStartElement("VerificaU_Media_Strutture_Orizzontali_Opache_ZNR")
            VerificaU_Media_Strutture_Orizzontali_Opache_ZNR.WriteXml(writer)
            writer.WriteEndElement()
        End If

    End Sub

    ''' <summary>
    ''' No schema is supplied; WriteXml and ReadXml alone define the element layout.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class
