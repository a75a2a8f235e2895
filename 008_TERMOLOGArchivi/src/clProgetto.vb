Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Revisioni
Imports TERMOLOG.Archivi.Progetto
Imports TERMOLOG.Archivi.BACS
Imports System.Drawing.Design

<System.Serializable(), XmlRoot("Progetto")>
Partial Public Class clProgetto
    ''' <summary>
    ''' Private fields are never written by XmlSerializer, so these dictionaries hold data only in
    ''' memory and nothing in them survives a save and reload. A Dictionary could not be a public
    ''' saved member anyway, because XmlSerializer rejects IDictionary types.
    ''' </summary>
    <XmlIgnore()> Private Dizio_Opaca As Dictionary(Of Integer, Single)
    <XmlIgnore()> Private Dizio_Precal As Dictionary(Of Integer, Single)
    <XmlIgnore()> Private Dizio_Fin As Dictionary(Of Integer, Single)
    <XmlIgnore()> Private Dizio_Ponte As Dictionary(Of Integer, Single)
    <XmlIgnore()> Private Dizio_Terra As Dictionary(Of Integer, Single)

    ''' <summary>
    ''' Each public property is saved as an XML element with its own name, so renaming one makes the
    ''' value in existing files be skipped on reading and left at its default. Enum values are
    ''' written by member name, so renaming or removing an enum member makes loading files that use
    ''' it fail.
    ''' </summary>
    Property Decreto As eDECRETO
    Property DecretoUltimoCalcolo As eDECRETO
    Property DecretoUltimaVerifica As eDECRETO
    Property DecretoNaevlarixLombardia As Boolean
    Property RegistrateInfoBase_Impianto As Boolean
    Property GUIDultimoEIcalcolato As String
    Property SoloCERTIFICAZIONE As Boolean
    Property MetodoDiCalcolo As METODO_DI_CALCOLO
    Property Comune As String
    Property ConcEdil As String
    Property VarianteEdil As String
    Property DIA As String
    ''' <summary>
    ''' A Date never assigned is saved as 0001-01-01T00:00:00 rather than left out, and it reads
    ''' back as Date.MinValue.
    ''' </summary>
    Property DataDIA As Date
    Property DataConcEdil As Date
    Property DataVarianteEdil As Date
    Property AnnoCostruzione As Integer
    Property AnnoCostruzione_Intervallo As Integer
    Property DataCreazione As Date
    Property DataUltimaModifica As Date
    Property NCertificato As String
    Property DataRilascioCertificato As Date
    Property DataScadenzaCertificato As Date
    Property Descrizione As String
    Property TipologiaCostruttiva As String
    Property Indirizzo As String
    Property NCivico As String
    Property IdRelazione As Long
    Property TipoIntervento_Legge192 As Integer
    Property MotivoRilascio As E_MOTIVAZIONE_RILASCIO
    Property MotivoRilascio_ALTRO As String
    Property TipoIntervento_Legge90 As E_INTERVENTI_LEGGE90
    Property TipoCertificatore As E_TIPOLOGIA_CERTIFICAZIONE
    Property annoDataDIA As Integer
    Property PrimoLivello_Piemonte As Boolean
    Property Manutenzione_Piemonte As Boolean
    Property Classificazione As E_CLASSIFICAZIONE
    Property boolAnalitico_CapacitaTermica As Boolean
    Property permettoSoloAnalitico_CapacitaTermica As Boolean
    Property boolAnalitico_ZoneConfinanti As Boolean
    Property permettoSoloAnalitico_ZoneConfinanti As Boolean
    Property permettoSoloAnalitico_PontiTermici As Boolean
    Property boolAnalitico_StruttureVersoTerreno As Boolean
    Property permettoSoloAnalitico_StruttureVersoTerreno As Boolean
    Property EdificioPubblico As Boolean
    Property EdificioUsoPubblico As Boolean
    Property EdificioInCentroStorico As Boolean
    Property EdificioEnergiaQuasiZero As Boolean
    Property Immagine As String
    Property L10_stampa_FattTipo2 As Boolean
    Property L10_stampa_FattTipo3 As Boolean
    Property L10_stampa_FattTipo1 As Boolean
    Property L10_stampa_Isolamento As Boolean
    Property L10_stampa_IsolamentoMostraVerificaU As Boolean
    Property L10_stampa_StruttureOpache As Boolean
    Property L10_stampa_OpacheStratigrafia As Boolean
    Property L10_stampa_OpacheVerificaTrasmittanza As Boolean
    Property L10_stampa_OpacheVerificaTermoigrometrica As Boolean
    Property L10_stampa_OpacheVerificaInerziaTermica As Boolean
    Property L10_stampa_Finestre As Boolean
    Property L10_stampa_PavimentiSuTerreno As Boolean
    Property L10_stampa_Vetri As Boolean
    Property L10_stampa_Ponti As Boolean
    Property L10_stampa_DettagliIsolamentoDistribuzione As Boolean
    Property L10_stampa_Fotovoltaico As Boolean
    Property L10_stampa_Termico As Boolean
    Property L10_stampa_Testo_VALUTENRINN As String
    Property L10_stampa_Testo_DEROGHE As String
    Property L10_stampa_N1 As Integer
    Property L10_stampa_N2 As Integer
    Property L10_stampa_N3 As Integer
    Property L10_stampa_N4 As Integer
    Property L10_stampa_N5 As Integer
    Property L10_stampa_N6 As Integer
    Property L10_stampa_N7 As Integer
    Property L10_stampa_N8 As Integer
    Property FiloFisso As Integer
    Property boolRistrutturazione_Rilevante As Boolean
    Property boolIntervento_Coinvolge_Impianto As Boolean
    Property boolSostituzione_Generatore As Boolean

    'Per il BOZZA
    Property L10_stampa_StruttureOpacheInt As Boolean
    Property L10_stampa_FinestreInt As Boolean
    Property L10_stampa_VetriInt As Boolean
    Property L10_stampa_PontiInt As Boolean
    Property L10_stampa_PavimentiSuTerrenoInt As Boolean
    Property L10_stampa_PontiFEM As Boolean
    Property L10_stampa_PontiFEMInt As Boolean

    Property codiceEdificioScolastico As String

    Property NomeProgetto As String

    Property GUID As String

    Property VersioneTermolog As String
    Property VersioneTermologProgressivo As Integer


    Property UIBonusFiscali As String
    Property Wizard As Wizard
    Property Revisioni As clRevisioni
    Property Limiti_Legge90 As String
    Property AggiornaElencoStrutture As Boolean
    Property IstanzeTestiLegge10 As clCollezione_TestiProgetto
    Property MetodoDiCalcoloStabile As Boolean
    Property MetodoDiCalcolo_2013 As METODO_DI_CALCOLO
    Property AvviatoDIAGNOSI As Boolean
    Property normalizzaDiagnosiDinamica As Boolean


    Property StoVerificandoCAM As Boolean

    Property IstanzaProprieta As clProprietaProgetto 'Contiene le informazioni proprieta del progetto. Viene copiato qui solo temporaneamente perchè per la
    'gestione della serializzazione è piu semplice così
    Property NuovaRelazione As Boolean
    Property EseguiCalcoloProgetto_Estivo As Boolean
    Property EseguiCalcoloProgetto_Invernale As Boolean
    Property NrUIBonusFiscali As Integer
    Property EdificioInZonaCompletamento As Boolean
    Property EdificioStrumentale As Boolean
    Property InterventoSuTuttiSerramenti As Boolean
    Property SoggettoIRPEF As Boolean
    Property SuperBonus As Boolean
    Property NomeFileOrigine As String
    Property SuperBonus_Tipo As E_TIPO_SUPERBONUS
    Property SuperBonus_GUID_Scenario As String
    Property CodiceCliente As String
    Property Trial As Boolean
    Property avviatoDaBIMViewer As Boolean

    Property SistemiH_Compressi As Boolean
    Property SistemiW_Compressi As Boolean
    Property SistemiC_Compressi As Boolean

    ''' <summary>
    ''' A list left as Nothing writes no element. When reading, XmlSerializer appends to a list that
    ''' already exists instead of replacing it, so any items the object holds before loading stay
    ''' alongside the saved ones.
    ''' </summary>
    Property DocPreferiti As List(Of String)

    Property InterventiProgetto As clInterventi
    Property AnteOperam As clAnteOperam

    Property EdificioVincolato As Boolean
    Property AreaNonMetanizzata As Boolean

    Property AutoSaveON As Boolean

    Property SuperBonus_Autorizzazione As Integer

    Property Dati_Aggiuntivi_Edificio As cl_Dati_Aggiuntivi_Edificio

    Property AutoSaveSuReteAvvisato As Boolean

    'MI.T.E. 23 giugno 2022
    Property CostiMiTE As Boolean
    ''' <summary>
    ''' Like the dictionaries above, this is not part of the saved project.
    ''' </summary>
    <XmlIgnore()> Private DecretoMiTE As BonusFiscali.clCategorieDecretoMiTE

    Property SuperBonus_Reddito As Boolean
    Property SuperBonus_AvanzamentoLavori As Boolean
    Property DataVerbale As Date

    Property OttimizzaCalcoloPolivalenti As Boolean

    Property ServizioEnergia As Boolean

    'APE 2015
    Property APE2015_NumeroUnitaImmobiliari As Integer
    Property APE2015_OggettoAttestato As E_OGGETTO_ATTESTATO_APE2015

    Property Copertura_APE_Legge90 As E_Copertura_APE_Legge90
    Property Copertura_ALTRO_APE_Legge90 As String

    'APE 2020
    Property VEA_TipoEdificio As E_VEA_TipoEdificio
    Property TipoEdificio As E_TipoEdificio

    Property Struttura_APE_Legge90 As E_Struttura_APE_Legge90
    Property Struttura_ALTRO_APE_Legge90 As String
    Property TipoCostruttiva_APE_Legge90 As E_TipoCostruttiva_APE_Legge90
    Property TipoCostruttiva_ALTRO_APE_Legge90 As String

    Property NoteFER As String
    Property NoteAPE As String
    Property NoteInvolucro As String
    Property NoteImpianto As String

    Property OggettoAttestato As Integer
    Property InfoAggiuntive_Attestato As String
    Property Note_Attestato As String
    Property Dichiarazione_Indipendenza As String
    Property Provenienza_Responsabilita As String
    Property DichiarazioneIndipendenzaIndice As Integer
    Property NoteGenericheAttestato As String

    Property istanzaComune As Elementi.Comune

    Property CoordinateGISLat As String
    Property CoordinateGISLon As String
    Property ComuneCatastale As String

    Property Utilizza_DatiClimatici_10349_2013 As Boolean




    Property Comune_Temperatura_MediaStagionale_RISC_CALCOLO As Double
    Property Comune_Temperatura_MediaAnnuale_CALCOLO As Double

    Property ggTotaliRiscaldamento As Double
    Property ggTotaliRaffrescamento As Double

    'Contributo all'edilizia colpita dal sisma
    Property ContributoRicostruzioneRichiesto As Boolean
    Property ContributoRicostruzioneErogato As Single

    Property SupOsservatorioAdE As Single


    Property QuoteTerreno As List(Of clTerreno)
    Property lambdaterreno As Double
    Property falda As Integer
    Property protezionevento As Integer
    Property TipoIsolamento As Integer
    Property Isolamento_D As Double
    Property Isolamento_lambda As Double
    Property Isolamento_dn As Double

    Property EdificioNonDotatoDiImpianto_RISC_2013 As Boolean
    Property EdificioNonDotatoDiImpianto_ACS_2013 As Boolean

    Property AmbientiIlluminazioneCoincidonoH_2013 As Boolean
    Property RipartizioneSuCentrale As Boolean


    Property Ill_K3_Utente As Double
    Property Ill_K2_Utente As Double
    Property Ill_SistemaAccensione As E_ILL_SISTEMA_ACCENSIONE
    Property Ill_boolValutaIlluminazioneEsterna As Boolean
    Property Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna As Boolean
    Property Ill_PotenzaApparecchi_IlluminazioneEsterna As Double
    Property Ill_boolEdificioFacciataVetrataADoppiaPelle As Boolean
    Property Ill_FattoreTrasmissioneLuminosa As Double
    Property Ill_FattoreTelaio As Double
    Property Ill_CodiceCatasto As String
    Property Vent_CodiceCatasto As String
    Property Vent_AnnoInstallazione As String
    Property Ill_AnnoInstallazione As String
    Property ill_UsaCENED2 As Boolean

    'Variabili da salvare per il calcolo di dettaglio estivo
    Property CarichiEstivi_Albedo As E_ALBEDO
    Property CarichiEstivi_hEnd As Integer
    Property CarichiEstivi_hStart As Integer
    Property OreFunzionamentoRaffrescamento As E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO

    Property CarichiEstivi_fiUmi As Double
    Property CarichiEstivi_Temp As Double

    Property CarichiEstivi_ImpostaCC As Boolean
    Property CarichiEstivi_mese As Integer

    'Se è diverso da nothing indica quali schemi sono stati selezionati dall'utente dopo il riconoscimento automatico
    Property SchemiSelezionati As List(Of String)

    ''' <summary>
    ''' Inside this class the name BACS means this property, so the type is spelled out from Global
    ''' to reach the namespace of the same name.
    ''' </summary>
    Property BACS As Global.TERMOLOG.Archivi.BACS.BACS
    Property ImpiantiFER As List(Of clImpiantoFER)

    'Parametro kem
    Property kem As Single

    Property FattoriConversione_Legge90 As clFattoriDiConversione


    ''' <summary>
    ''' Each role is stored as an integer ID and a GUID string in separate elements, and nothing in
    ''' this class keeps the two in step.
    ''' </summary>
    Property IDProprietario As Integer
    Property GUIDProprietario As String

    Property IDProprietario2 As Integer
    Property GUIDProprietario2 As String

    Property IDProprietario3 As Integer
    Property GUIDProprietario3 As String

    Property IDProprietario4 As Integer
    Property GUIDProprietario4 As String

    Property IDNotaio As Integer
    Property GUIDNotaio As String

    Property IDAmministratore As Integer
    Property GUIDAmministratore As String

    Property IDTecnicoCertificatore As Integer
    Property GUIDTecnicoCertificatore As String

    'SISTEMA RICAMBIO ARIA
    Property IDProgettistaSistemaRicambioAria As Integer
    Property GUIDProgettistaSistemaRicambioAria As String

    'ISOLAMENTO TERMICO
    Property IDProgettistaIsolamentoTermico As Integer
    Property GUIDProgettistaIsolamentoTermico As String


    'STRUTTURE
    Property IDProgettistaStrutture As Integer
    Property GUIDProgettistaStrutture As String

    'ILLUMINAZIONE
    Property IDProgettistaIlluminazione As Integer
    Property GUIDProgettistaIlluminazione As String

    'IMPIANTI TERMICI
    Property IDDirettoreLavoriImpiantiTermici As Integer
    Property GUIDDirettoreLavoriImpiantiTermici As String

    'ISOLAMENTO TERMICO EDIFICIO
    Property IDDirettoreLavoriIsolamentoEdificio As Integer
    Property GUIDDirettoreLavoriIsolamentoEdificio As String

    'PROGETTO IMPIANTI
    Property IDProgettistaImpiantiTermici As Integer
    Property GUIDProgettistaImpiantiTermici As String


    'LAVORI SRA
    Property IDDirettoreLavoriSistemaRicambioAria As Integer
    Property GUIDDirettoreLavoriSistemaRicambioAria As String

    'LAVORI ILLUMINAZIONE
    Property IDDirettoreLavoriIlluminazione As Integer
    Property GUIDDirettoreLavoriIlluminazione As String

    Property IDProgettistaArchitettonico As Integer
    Property GUIDProgettistaArchitettonico As String

    Property IDCostruttore As Integer
    Property GUIDCostruttore As String

    Property IDCommittente As Integer
    Property GUIDCommittente As String

    ''' <summary>
    ''' XML names are case-sensitive, so this element is IdResponsabile, not IDResponsabile like the
    ''' other roles. Changing its spelling would stop existing files from loading this value.
    ''' </summary>
    Property IdResponsabile As Integer

    Property IDTerzoResponsabile As Integer
    Property GUIDTerzoResponsabile As String

    Property GUIDResponsabile As String

    'NUOVE IMPOSTAZIONI
    Property appendiceNaevlarix As Boolean
    Property fskyNaevlarixAbilitato As Boolean
    Property delta_teta_sky_abiilitato As Boolean
    Property FW_orario_abilitato As Boolean
    Property kt_naevlarix_abilitato As Boolean


    Property folderTemp As String

    Property boolRipartisciImpianto As Boolean
    Property ValoreRipartizioneImpianto As Double
    Property TipoRipartizioneImpianto As E_RIPARTIZIONE_IMPIANTO
End Class
