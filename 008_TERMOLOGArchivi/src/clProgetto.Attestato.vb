Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Progetto

Partial Public Class clProgetto

    ''' <summary>
    ''' Not saved: it is derived on demand from DataDIA and the municipality, so it never needs to
    ''' be stored in the project file.
    ''' </summary>
    <XmlIgnore>
    Public ReadOnly Property CategorieDecretoMiTE As clCategorieDecretoMiTE
        Get
            Dim _decreto As MiTE.E_DECRETO_MITE = MiTE.DecretoPerData(DataDIA)
            ' The cached categories are rebuilt whenever the decree chosen for DataDIA or the
            ' climate-zone index of the municipality differs from the cached one, so changing
            ' either value is picked up on the next read. This needs istanzaComune to be set.
            If DecretoMiTE Is Nothing OrElse DecretoMiTE.Decreto <> _decreto OrElse DecretoMiTE.ZonaClimatica <> istanzaComune.ZonaClimatica_INDICE Then
                DecretoMiTE = New clCategorieDecretoMiTE(_decreto, istanzaComune.ZonaClimatica_INDICE)
            End If
            Return DecretoMiTE

        End Get
    End Property

    ''' <summary>
    ''' Indica se il cliente ha dichiarato di avere un reddito inferiore o uguale a 15.000 Euro (ai sensi Art.4 D.L. 210/2015, Art. 16 comma 4) (Vale per NZE dal 1.1.2020)
    ''' </summary>
    ''' <remarks>
    ''' Questa informazione non è utilizzata nel software e viene anticipata da App ASSEVERA. Mantenuta qui per debugging
    ''' </remarks>
    <XmlAttribute("r46")>
    Public Property SuperBonus_Reddito As Boolean

    ''' <summary>
    ''' Vale: Se il cliente va a chiedere per la prima volta la detrazione, 
    ''' e negli anni successivi effettua la richiesta in caso di avanzamento dei lavori.
    ''' </summary>
    ''' <remarks>Ai sensi D.L. Crescita 2019 art.10, Legge 160/2019 Art. 1 Co.58, </remarks>
    <XmlAttribute("r47")>
    Public Property SuperBonus_AvanzamentoLavori As Boolean

    ''' <summary>
    ''' Data in cui è valida la check-list del verbale di assemblea.
    ''' Ai sensi della Legge 27 aprile 2022, n. 34
    ''' </summary>
    <XmlAttribute("r48")>
    Public Property DataVerbale As Date

    ''' <summary>
    ''' Read-only, so XmlSerializer does not write it. It is always recomputed from DataVerbale.
    ''' </summary>
    Public ReadOnly Property DataVerbale_Entro18 As Boolean
        Get
            ' An unset DataVerbale holds the minimum Date value, so it counts as before the first
            ' cutoff and this returns True.
            Return DataVerbale < New Date(2022, 11, 19)
        End Get
    End Property

    Public ReadOnly Property DataVerbale_Tra19e24 As Boolean
        Get
            ' Never True together with DataVerbale_Entro18. Both are False for dates on or after
            ' the second cutoff.
            Return Not DataVerbale_Entro18 AndAlso DataVerbale < New Date(2022, 11, 25)
        End Get
    End Property

    ''' <summary>
    ''' Calcolo semplificato edifici polivalenti U:
    ''' Se <b>poco variabili</b> (a livello interno), la valutazione puo' essere svolta svolta assumendo come 
    ''' <br/>- incidenza dell'involucro quella media annuale
    ''' <br/>- incidenza del fabbisogno quella relativa alla destinazione d'uso prevalente ISE> 0.5
    ''' </summary>
    ''' <returns>Da DEC TERZO CONTO ENERGIA</returns>
    <XmlAttribute("r49")>
    Public Property OttimizzaCalcoloPolivalenti As Boolean

    ''' <summary>
    ''' Indica se l'incarico riguarda un servizio Det.EE (Consolidamento)
    ''' </summary>
    <XmlAttribute("a1")>
    Public Property ServizioEnergia As Boolean

    ''' <summary>
    ''' Numero Attestato se APE2015
    ''' </summary>
    <XmlAttribute("a2")>
    Public Property APE2015_NumeroUnitaImmobiliari As Integer

    <XmlAttribute("a3")>
    Public Property APE2015_OggettoAttestato As E_OGGETTO_ATTESTATO_APE2015

    ''' <summary>
    ''' When this enum selects the "other" option, the free text goes in
    ''' Copertura_ALTRO_APE_Legge90.
    ''' </summary>
    <XmlAttribute("a18")>
    Public Property Copertura_APE_Legge90 As E_Copertura_APE_Legge90

    <XmlAttribute("a19")>
    Public Property Copertura_ALTRO_APE_Legge90 As String

    <XmlAttribute("a20")>
    Public Property VEA_TipoEdificio As E_VEA_TipoEdificio


    <XmlAttribute("a21")>
    Public Property TipoEdificio As E_TipoEdificio

    ''' <summary>
    ''' The free text for the "other" option goes in Struttura_ALTRO_APE_Legge90.
    ''' </summary>
    <XmlAttribute("a22")>
    Public Property Struttura_APE_Legge90 As E_Struttura_APE_Legge90

    <XmlAttribute("a23")>
    Public Property Struttura_ALTRO_APE_Legge90 As String

    ''' <summary>
    ''' The free text for the "other" option goes in TipoCostruttiva_ALTRO_APE_Legge90.
    ''' </summary>
    <XmlAttribute("a24")>
    Public Property TipoCostruttiva_APE_Legge90 As E_TipoCostruttiva_APE_Legge90

    <XmlAttribute("a25")>
    Public Property TipoCostruttiva_ALTRO_APE_Legge90 As String

    <XmlAttribute("a26")>
    Public Property NoteFER As String

    <XmlAttribute("a27")>
    Public Property NoteAPE As String

    <XmlAttribute("a28")>
    Public Property NoteInvolucro As String

    <XmlAttribute("a29")>
    Public Property NoteImpianto As String

    <XmlAttribute("a30")>
    Public Property OggettoAttestato As Integer

    'OGGETTO ATTESTATO
    ' APE2015: AGGIUNTA delle informazioni aggiuntive (può contenere info su altri elaborati che fanno parte integrante di quesot attestato
    <XmlAttribute("a31")>
    Public Property InfoAggiuntive_Attestato As String


    'OGGETTO ATTESTATO
    <XmlAttribute("a32")>
    Public Property Note_Attestato As String

    <XmlAttribute("a33")>
    Public Property Dichiarazione_Indipendenza As String


    <XmlAttribute("a34")>
    Public Property Provenienza_Responsabilita As String

    '4 dichiarazioni di indipendenza
    Dim _DichiarazioneIndipendenzaIndice As Integer

    ''' <summary>
    ''' Plain pass-through to the private field, saved as a35.
    ''' </summary>
    <XmlAttribute("a35")>
    Public Property DichiarazioneIndipendenzaIndice As Integer
        Get
            Return _DichiarazioneIndipendenzaIndice
        End Get
        Set(value As Integer)
            _DichiarazioneIndipendenzaIndice = value
        End Set
    End Property


    <XmlAttribute("a36")>
    Public Property NoteGenericheAttestato As String

    ' INFORMAZIONI SEZIONE    X -> Solo su Termolog 2.0
    ' TERMOLOG.Archivi.Elementi.Comune
    Dim _istanzaComune As Comune

    ''' <summary>
    ''' Saved as a child element (c1), not as an attribute. Several read-only members here
    ''' dereference it without a Nothing check.
    ''' </summary>
    <XmlElement("c1")>
    Public Property istanzaComune As Comune
        Get
            Return _istanzaComune
        End Get
        Set(value As Comune)
            _istanzaComune = value
        End Set
    End Property

    Private _CoordinateGISLat As String
    ' Attributi che sono SOLO in Termolog 2.0 e Non all'interno di Comune

    <XmlAttribute("c2")>
    Public Property CoordinateGISLat As String
        Get
            Return _CoordinateGISLat
        End Get
        Set(value As String)
            _CoordinateGISLat = value
        End Set
    End Property

    Private _CoordinateGISLon As String

    <XmlAttribute("c3")>
    Public Property CoordinateGISLon As String
        Get
            Return _CoordinateGISLon
        End Get
        Set(value As String)
            _CoordinateGISLon = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only, so not saved. It is recomputed from the stored coordinates on every read.
    ''' </summary>
    Public ReadOnly Property IsCoordinateNeiLimiti_Regione As Boolean
        Get
            ' Both coordinates must fall inside the limits for the municipality's region and
            ' province. CDbl parses with the current culture, so text that is empty, non-numeric
            ' or written with the other decimal separator throws or reads a different number.
            ' istanzaComune must not be Nothing.
            Return Elementi.Comune.IsLatitudineNeiLimiti_Regione(CDbl(CoordinateGISLat), istanzaComune.IDRegione, istanzaComune.Provincia) AndAlso Elementi.Comune.IsLongitudineNeiLimiti_Regione(CDbl(CoordinateGISLon), istanzaComune.IDRegione, istanzaComune.Provincia)
        End Get
    End Property

    ''' <summary>
    ''' Vale SE il dettaglio del comune catastale è PRESENTE su Reportistica
    ''' </summary>
    Dim _ComuneCatastale As String

    <XmlAttribute("c4")>
    Public Property ComuneCatastale As String
        Get
            Return _ComuneCatastale
        End Get
        Set(value As String)
            _ComuneCatastale = value
        End Set
    End Property

    ''' <summary>
    ''' True -> Utilizza dati climatici UNI TS 10349-2013
    ''' False -> Utilizza dati climatici 2009-2017 da dati Termolog
    ''' Nota: è stata pubblicata addendum UNI 10349-3 ... in cui attualizza i dati climatici 2012-2019
    ''' </summary>
    <XmlAttribute("c5")>
    Public Property Utilizza_DatiClimatici_10349_2013 As Boolean

    Private _Comune_Temperatura_MediaStagionale_RISC_CALCOLO As Double

    <XmlAttribute("c16")>
    Public Property Comune_Temperatura_MediaStagionale_RISC_CALCOLO As Double
        Get
            Return _Comune_Temperatura_MediaStagionale_RISC_CALCOLO
        End Get
        Set(value As Double)
            _Comune_Temperatura_MediaStagionale_RISC_CALCOLO = value
        End Set
    End Property

    <XmlAttribute("c17")>
    Public Property Comune_Temperatura_MediaAnnuale_CALCOLO As Double

    ''' <summary>
    ''' Numero di giorni totali del CORRENTE ZONA CLIMATICA
    ''' </summary>
    <XmlAttribute("c18")>
    Public Property ggTotaliRiscaldamento As Double

    ''' <summary>
    ''' Numero di giorni totali del CORRENTE ZONA CLIMATICA
    ''' </summary>
    <XmlAttribute("c19")>
    Public Property ggTotaliRaffrescamento As Double

    Public ReadOnly Property MeseRiscaldato(nMese As Integer) As Boolean
        Get
            'Con deroga la cosa sembra non valere dal primo di OTTOBRE
            If nMese < 0 OrElse nMese > 11 Then Return False
            ' nMese is zero-based (0 = first month). An index outside 0..11 returns False instead
            ' of throwing. A month counts as heated when it has more than zero heating days.
            Return ggMeseRiscaldamento(nMese) > 0
        End Get
    End Property

    Public ReadOnly Property MeseRaffrescato(nMese As Integer) As Boolean
        Get
            If nMese < 0 OrElse nMese > 11 Then Return False
            ' Same zero-based range and fallback as MeseRiscaldato, using the cooling days.
            Return ggMeseRaffrescamento(nMese) > 0
        End Get
    End Property

    <XmlAttribute("c23")>
    Public Property ContributoRicostruzioneRichiesto As Boolean

    <XmlAttribute("c24")>
    Public Property ContributoRicostruzioneErogato As Single

    ''' <summary>
    ''' Riporta i dati presenti su InfoQuadra 
    ''' </summary>
    <XmlAttribute("c25")>
    Public Property SupOsservatorioAdE As Single

    ''' <summary>
    ''' Each ground layer is written as an "s" item inside the "s1" element.
    ''' </summary>
    <XmlArray("s1")>
    <XmlArrayItem("s")>
    Public Property QuoteTerreno As List(Of clTerreno)

    <XmlAttribute("s2")>
    Public Property lambdaterreno As Double

    ''' <summary>
    ''' 1 = presente falda E<=1m, 2 = presente falda 1m<E<=2m, 3 = presente falda E>2m
    ''' </summary>
    <XmlAttribute("s3")>
    Public Property falda As Integer

    ''' <summary>
    ''' 1 = definita, 2 = definita ed idraulicamente isolata, 3 = fondazioni presenti usa Isolamento Personalizzato
    ''' </summary>
    <XmlAttribute("s4")>
    Public Property protezionevento As Integer

    ''' <summary>
    ''' 0 = non definita, 1 = materiale granulare, arso, vetri cellulari, 2 = isolanti classificati A1 o A2, 3 = materiali NON classificati, UTENTE
    ''' </summary>
    <XmlAttribute("s5")>
    Public Property TipoIsolamento As Integer

    <XmlAttribute("s6")>
    Public Property Isolamento_D As Double

    <XmlAttribute("s7")>
    Public Property Isolamento_lambda As Double

    <XmlAttribute("s8")>
    Public Property Isolamento_dn As Double

    <XmlAttribute("i1")>
    Public Property EdificioNonDotatoDiImpianto_RISC_2013 As Boolean

    <XmlAttribute("i2")>
    Public Property EdificioNonDotatoDiImpianto_ACS_2013 As Boolean

    ''' <summary>
    ''' Public wrapper over a private field with no extra logic; the saved value is the field as
    ''' set.
    ''' </summary>
    <XmlAttribute("i3")>
    Public Property EdificioNonDotatoDiImpianto_RAFF_2013 As Boolean
        Get
            Return pEdificioNonDotatoDiImpianto_RAFF_2013
        End Get
        Set(value As Boolean)
            pEdificioNonDotatoDiImpianto_RAFF_2013 = value
        End Set
    End Property

    <XmlAttribute("i4")>
    Public Property EdificioNonDotatoDiImpianto_VENT_2013 As Boolean
        Get
            Return pEdificioNonDotatoDiImpianto_VENT_2013
        End Get
        Set(value As Boolean)
            pEdificioNonDotatoDiImpianto_VENT_2013 = value
        End Set
    End Property

    <XmlAttribute("i5")>
    Public Property EdificioNonDotatoDiImpianto_ILL_2013 As Boolean
        Get
            Return pEdificioNonDotatoDiImpianto_ILL_2013
        End Get
        Set(value As Boolean)
            pEdificioNonDotatoDiImpianto_ILL_2013 = value
        End Set
    End Property


    <XmlAttribute("i6")>
    Public Property EdificioNonDotatoDiImpianto_TRA_2013 As Boolean
        Get
            Return pEdificioNonDotatoDiImpianto_TRA_2013
        End Get
        Set(value As Boolean)
            pEdificioNonDotatoDiImpianto_TRA_2013 = value
        End Set
    End Property


    ''' <summary>
    ''' Indica se l'edificio sprovvisto di alcun sistema di regolazione automatica o Building Automation
    ''' </summary>
    ''' <returns>I sistemi BACS sono implementati solo per i sistemi ANNUA in QUANTO NED</returns>
    <XmlAttribute("i32")>
    Public Property EdificioNonDotatoDiSistemi_BACS As Boolean
        Get
            Return pEdificioNonDotatoDiSistemi_BACS
        End Get
        Set(value As Boolean)
            pEdificioNonDotatoDiSistemi_BACS = value
        End Set
    End Property

    ''' <summary>
    ''' Indica se gli ambienti che necessitano di illuminazione coincidono tutti con quelli riscaldati e deve essere disponibile ogni ambiente
    ''' </summary>
    <XmlAttribute("i7")>
    Public Property AmbientiIlluminazioneCoincidonoH_2013 As Boolean

    ''' <summary>
    ''' Il valore indica se la ripartizione della potenza termica nominale sul generatore e' effettuata alla centrale termica e non per sottoinsieme di ambienti
    ''' </summary>
    <XmlAttribute("i9")>
    Public Property RipartizioneSuCentrale As Boolean

    ' Ill_K3_Utente' e Ill_K2_Utente
    <XmlIgnore>
    Dim _Ill_K3_Utente As Double

    ''' <summary>
    ''' Saved with the project as the Ill_K3 element (WriteXml, read back by ReadXml), as
    ''' Ill_K2_Utente is as Ill_K2; the XmlIgnore only keeps it out of XmlSerializer.
    ''' </summary>
    <XmlIgnore>
    Public Property Ill_K3_Utente As Double
        Get
            Return _Ill_K3_Utente
        End Get
        Set(value As Double)
            _Ill_K3_Utente = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only and not saved. It is the value actually used for K3, with the default applied.
    ''' </summary>
    Public ReadOnly Property Ill_K3 As Double
        Get
            ' A zero or negative user value means "not set" and gives 0.85, so an explicit 0 can
            ' never be used.
            If _Ill_K3_Utente <= 0 Then Return 0.85
            Return _Ill_K3_Utente
        End Get
    End Property

    Dim _Ill_K2_Utente As Double

    <XmlAttribute("i10")>
    Public Property Ill_K2_Utente As Double
        Get
            Return _Ill_K2_Utente
        End Get
        Set(value As Double)
            _Ill_K2_Utente = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only and not saved. It is the value actually used for K2, with the default applied.
    ''' </summary>
    Public ReadOnly Property Ill_K2 As Double
        Get
            ' A zero or negative user value means "not set" and gives 0.8, so an explicit 0 can
            ' never be used.
            If _Ill_K2_Utente <= 0 Then Return 0.8
            Return _Ill_K2_Utente
        End Get
    End Property

    <XmlAttribute("i11")>
    Public Property Ill_SistemaAccensione As E_ILL_SISTEMA_ACCENSIONE
    ''' <summary>
    ''' TRUE = Valuta illuminazione esterna
    ''' </summary>
    <XmlAttribute("i12")>
    Public Property Ill_boolValutaIlluminazioneEsterna As Boolean

    <XmlAttribute("i13")>
    Public Property Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna As Boolean

    <XmlAttribute("i14")>
    Public Property Ill_PotenzaApparecchi_IlluminazioneEsterna As Double

    ''' <summary>
    ''' Edificio guardato da nord est fino a nord ovest = Facciate Verso Nord = Facciata a doppia pelle 0.8 inglobata a i16
    ''' </summary>
    <XmlAttribute("i15")>
    Public Property Ill_boolEdificioFacciataVetrataADoppiaPelle As Boolean

    ''' <summary>
    ''' Fattore di Trasmissione Luminosa
    ''' </summary>
    <XmlAttribute("i16")>
    Public Property Ill_FattoreTrasmissioneLuminosa As Double ' 0.580,0.580,0.6667,0.5850,0.400


    ''' <summary>
    ''' Fattore Telaio
    ''' </summary>
    <XmlAttribute("i17")>
    Public Property Ill_FattoreTelaio As Double

    <XmlAttribute("i18")>
    Public Property Ill_CodiceCatasto As String

    <XmlAttribute("i19")>
    Public Property Vent_CodiceCatasto As String

    ''' <summary>
    ''' Ventilazione - Anno installazione
    ''' </summary>
    <XmlAttribute("i20")>
    Public Property Vent_AnnoInstallazione As String

    ''' <summary>
    ''' Illuminazione - Anno installazione
    ''' </summary>
    <XmlAttribute("i21")>
    Public Property Ill_AnnoInstallazione As String

    <XmlAttribute("i22")>
    Public Property ill_UsaCENED2 As Boolean

    <XmlAttribute("i23")>
    Public Property CarichiEstivi_Albedo As E_ALBEDO

    ''' <summary>
    ''' The last cooling hour of the day, inclusive. It is overwritten whenever CarichiEstivi_hFunz
    ''' is set to a known value.
    ''' </summary>
    <XmlAttribute("i24")>
    Public Property CarichiEstivi_hEnd As Integer

    ''' <summary>
    ''' The first cooling hour of the day, inclusive. It is overwritten whenever CarichiEstivi_hFunz
    ''' is set to a known value.
    ''' </summary>
    <XmlAttribute("i25")>
    Public Property CarichiEstivi_hStart As Integer

    ''' <summary>
    ''' Setting this directly, as loading the file does, leaves CarichiEstivi_hStart and
    ''' CarichiEstivi_hEnd untouched, so the saved i24/i25 values are kept even if they do not
    ''' match.
    ''' </summary>
    <XmlAttribute("i26")>
    Public Property OreFunzionamentoRaffrescamento As E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO

    ''' <summary>
    ''' Not saved: it is a view over OreFunzionamentoRaffrescamento (i26) that also rewrites the
    ''' summer-load hour window.
    ''' </summary>
    <XmlIgnore>
    Public Property CarichiEstivi_hFunz As E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO
        Get
            Return Me.OreFunzionamentoRaffrescamento
        End Get
        Set(value As E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO)
            OreFunzionamentoRaffrescamento = value
            ' Start and end hours are both inclusive. With 24, hours 0..23 give 24 hours. With 16,
            ' hours 5..20 give 16 hours. With 12, hours 5..16 give 12 hours. Any other value
            ' leaves hStart and hEnd as they were.
            Select Case OreFunzionamentoRaffrescamento
                Case E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._24
                    CarichiEstivi_hStart = 0
                    CarichiEstivi_hEnd = 23
                Case E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._16
                    CarichiEstivi_hStart = 5
                    CarichiEstivi_hEnd = 20
                Case E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._12
                    CarichiEstivi_hStart = 5
                    CarichiEstivi_hEnd = 16
            End Select
        End Set
    End Property

    <XmlAttribute("i27")>
    Public Property CarichiEstivi_fiUmi As Double

    <XmlAttribute("i28")>
    Public Property CarichiEstivi_Temp As Double

    <XmlAttribute("i29")>
    Public Property CarichiEstivi_ImpostaCC As Boolean

    <XmlAttribute("i30")>
    Public Property CarichiEstivi_mese As Integer

    ''' <summary>
    ''' Selected scheme identifiers are kept as plain strings, one "i" item each inside "i31".
    ''' </summary>
    <XmlArray("i31")>
    <XmlArrayItem("i")>
    Public Property SchemiSelezionati As List(Of String)

    <XmlElement("i33")>
    Public Property BACS As TERMOLOG.Archivi.BACS.BACS


    ''' <summary>
    ''' Each renewable plant is written as an "i" item inside the "i34" element.
    ''' </summary>
    <XmlArray("i34")>
    <XmlArrayItem("i")>
    Public Property ImpiantiFER As List(Of clImpiantoFER)


    ' ----------------------------------------------
    ' FER
    ' ----------------------------------------------
    Private _kem As Single

    ''' <summary>
    ''' It has no XML attribute, so XmlSerializer writes this public property as an element named
    ''' "kem" rather than as a short-coded attribute.
    ''' </summary>
    Public Property kem As Single
        Get
            Return _kem
        End Get
        Set(value As Single)
            _kem = value
        End Set
    End Property

    <XmlElement("fc2")>
    Public Property FattoriConversione_Legge90 As New clFattoriDiConversione


End Class
