' Holds the state of one scenario as a flat set of auto-properties. It covers status flags, the
' kind of intervention, per-fuel cost rates, evaluation objects, a list of replacements and many
' numeric results, most of them paired with the suffixes 1 and 2 and some with a Dif member. No
' property has setter logic, so nothing here keeps the 1, 2 and Dif values consistent, and whoever
' fills them must set each one. Because the class implements IXmlSerializable, XmlSerializer calls
' the class's own ReadXml and WriteXml instead of reflecting over these public properties. A
' property added here is therefore written to XML only if those methods handle it.
Imports LOGICAL.ArchivioBase
Imports LOGICAL.Strumenti
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.Certificazione.clConnettivita
Imports TERMOLOG.Strumenti

Namespace Certificazione


    'Classe gestione Scenario di sostituzione
    Partial Public Class Scenario
        Implements Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' These Boolean flags read False on a new instance, and none is tied to another property,
        ''' so setting Variante does not fill GUIDVariante.
        ''' </summary>
        Public Property Dinamico As Boolean

        Public Property Aperto As Boolean

        Public Property Variante As Boolean

        ''' <summary>
        ''' Starts as Nothing until assigned, so calling a String method on it before then throws
        ''' NullReferenceException.
        ''' </summary>
        Public Property GUIDVariante As String

        Public Property CalcolatoInSuperBonus As Boolean

        Public Property folderTemp As String

        ''' <summary>
        ''' These two are Double while most paired results below are Single, so assigning one into a
        ''' Single property needs CSng under Option Strict On and keeps only about seven significant
        ''' digits.
        ''' </summary>
        Public Property EpglNRen1 As Double
        Public Property EpglNRen2 As Double


        ''' <summary>
        ''' A new instance reads 0 here, which is SOSTITUZIONE_GENERATORE, not NESSUN_INTERVENTO
        ''' (-1), so code that means no intervention must assign it explicitly.
        ''' </summary>
        Public Property TipoDiIntervento As E_TIPO_REN

        ''' <summary>
        ''' One Double rate per fuel, and the same eleven fuels reappear in the Qp_, Consumo_ and
        ''' Costo_ groups below.
        ''' </summary>
        Public Property TassoCosto_BiomassaLiquida As Double
        Public Property TassoCosto_BiomassaSolida As Double
        Public Property TassoCosto_GAS As Double
        Public Property TassoCosto_GPL As Double
        Public Property TassoCosto_Gasolio As Double
        Public Property TassoCosto_EnergiaElettrica As Double
        Public Property TassoCosto_OlioComb As Double
        Public Property TassoCosto_Teleriscaldamento As Double
        Public Property TassoCosto_Rifiuti As Double
        Public Property TassoCosto_Carbone As Double
        Public Property TassoCosto_Teleraffrescamento As Double

        ''' <summary>
        ''' Setting PrecalcolatoPerVAN does not compute VAN or IP, and both read 0 until something
        ''' assigns them.
        ''' </summary>
        Public Property PrecalcolatoPerVAN As Boolean
        Public Property VAN As Double
        Public Property IP As Double
        Public Property GUID As String


        Public Property Targa1 As String
        Public Property Targa2 As String


        ''' <summary>
        ''' Each evaluation object is Nothing until assigned, so readers must check it before
        ''' dereferencing.
        ''' </summary>
        Public Property ValutazioneEconomica As ValutazioneEconomica
        Public Property ValutazioneEcobonus As ValutazioneEcobonus
        Public Property ValutazioneDetrazioni As ValutazioneDetrazioni
        Public Property ValutazioneMassimaliMiTE As ValutazioneMassimaliMiTE
        Public Property ValutazioneMassimaliSpesa As ValutazioniMassimaliSpesa

        ''' <summary>
        ''' Declared with Dim at class level, so this is a private field rather than a property, and
        ''' it starts as Nothing.
        ''' </summary>
        Dim InfoInterventiAnteOperam As clInterventiAnteOperam
        '******************************************************************************************


        '******************************************************************************************
        Public Enum E_TIPO_REN
            ''' <summary>
            ''' The only negative member, while the rest run without gaps from 0 to 34. Converting
            ''' an integer outside -1..34 to this enum does not fail, so [Enum].IsDefined is needed
            ''' to reject such a value.
            ''' </summary>
            NESSUN_INTERVENTO = -1
            SOSTITUZIONE_GENERATORE = 0
            ISOLAMENTO_TERMICO = 1
            SOSTITUZIONE_INFISSI = 2
            IMPIANTO_SOLARE_TERMICO = 3
            IMPIANTO_FOTOVOLTAICO = 4
            SOSTR_SCALDA_ACQUA_ELETTRICO_POMPA_DI_CALORE = 5
            NUOVO = 6
            SOSTITUZIONE_PDC_CON_IBRIDO = 7
            SOLARE_TERMICO_VCOP = 8
            FOTOVOLTAICO_ELETTRICO = 9
            SOL_TERM = 10
            SOSTITUZIONE_TERMINALE_EMISSIONE = 11
            SOSTITUZIONE_GENERATORE_REPUBBLICA_CECA = 12
            SOSTITUZIONE_TUTTE_VALVOLE_TERMOSTATICHE = 13
            SISTEMA_BUILDING_AUTOMATION = 14
            SOSTITUZIONE_SCALDACQUA_ELETTRICO_CON_POMPA_DI_CALORE = 15
            RELAMPING = 16
            STACCO_VALVOLE_RADIATORI = 17
            ISOLAMENTO_SERRAMENTI = 18
            SOSTITUZIONE_SCALDACQUA_TRADIEVLARIX_CON_POMPA_DI_CALORE = 19
            FOTOVOLTAICO = 20
            SOSTITUZIONE_GENERATORE_CON_FOTOVOLTAICO = 21
            BOLLITORE_SOLARE_TERMICO = 22
            COLLETTORI_NON_VETRATI = 23
            COLLETTORI_EVACUATI = 24
            COLLETTORI_PIANI = 25
            SOSTITUZIONE_GENERATORE_BOX_RESIDENZIALE = 26
            ISOLAMENTO_INVOLUCRO_STRUTTURA = 27
            INSTALLAZIONE_TERMOREGOLAZIONE = 28
            SOSTITUZIONE_GENERATORE_CON_PDC = 29
            INSTALLAZIONE_VALVOLE_TERMOSTATICHE = 30
            SOSTITUZIONE_CALDAIE_CON_POMPA_DI_CALORE = 31
            INSTALLAZIONE_PDC = 32
            INSTALLAZIONE_BOILER_CON_POMPA_DI_CALORE = 33
            INSTALLAZIONE_GENERATORE = 34
        End Enum

        '******************************************************************************************
        Public Property Espanso As Integer
        ''' <summary>
        ''' Starts as Nothing rather than an empty list, so callers must create it before calling
        ''' Add or a NullReferenceException follows.
        ''' </summary>
        Public Property Sostituzioni As List(Of Sostituzione)
        ''' <summary>
        ''' These flags are independent of Sostituzioni, so adding an entry to the list does not
        ''' update them.
        ''' </summary>
        Public Property HoSostituitoGEN As Boolean
        Public Property HoSostituitoSTRU As Boolean
        Public Property HoAggiuntoSOLARETERMICO_FOTO As Boolean
        Public Property HoAggiuntoVALVOLE As Boolean
        Public Property HoAggiuntoRelamping As Boolean
        Public Property HoAggiuntoVENTILAZIONEMECCANICA As Boolean
        Public Property Descrizione As String
        Public Property Note As String
        Public Property Combustibile As String
        ''' <summary>
        ''' This is a Single, while costoAggiuntivoScenario and spesaMassima are Double. Mixing them
        ''' in one expression widens to Double, and writing the result back into Costo narrows it
        ''' again.
        ''' </summary>
        Public Property Costo As Single
        ''' <summary>
        ''' A text form kept beside TempoAmmortamento_numerico, and the two are not synchronised, so
        ''' both must be set together.
        ''' </summary>
        Public Property TempoAmmortamento As String
        Public Property TempoAmmortamento_numerico As Double
        Public Property TempoRitorno As Integer
        Public Property ClasseGLOBALE1 As String
        Public Property ClasseGLOBALE2 As String
        Public Property ClasseCertificatoStatoDiFatto As String
        Public Property ClasseCertificatoStatoDiPost As String
        ''' <summary>
        ''' From here the results come in 1/2 pairs, some with a third Dif member such as WDif,
        ''' QtDif, FENDif, EPIDif or QDif. Each is a Single, so 16777217 (2^24+1) cannot be held
        ''' exactly and reads back as 16777216.
        ''' </summary>
        Public Property W1 As Single
        Public Property W2 As Single
        Public Property WDif As Single
        Public Property Qt1 As Single
        Public Property Qt2 As Single
        Public Property QtDif As Single
        Public Property QP_HW1 As Single
        Public Property QP_HW2 As Single
        Public Property Qhw1 As Single
        Public Property Qhw2 As Single
        Public Property Qw1 As Single
        Public Property Qw2 As Single
        Public Property FEN1 As Single
        Public Property FEN2 As Single
        Public Property FENDif As Single
        Public Property EtaGw1 As Single
        Public Property EtaGw2 As Single
        Public Property EtaG1 As Single
        Public Property EtaG2 As Single
        Public Property EtaGLim1 As Single
        Public Property EtaGLim2 As Single
        Public Property EtaPLim1 As Single
        Public Property EtaPLim2 As Single
        Public Property EPI1 As Single
        Public Property EPI2 As Single
        Public Property EPIDif As Single
        Public Property Q1 As Single
        Public Property Q2 As Single
        Public Property QDif As Single
        ''' <summary>
        ''' Their Dif counterpart, ConsumoDif, is declared much further down next to CostoDif.
        ''' </summary>
        Public Property Consumo1 As Single
        Public Property Consumo2 As Single
        ''' <summary>
        ''' The Qp_ values exist only for sides 1 and 2, with no _Dif block.
        ''' </summary>
        Public Property Qp_Gas1 As Single
        Public Property Qp_Gasolio1 As Single
        Public Property Qp_GPL1 As Single
        Public Property Qp_OlioComb1 As Single
        Public Property Qp_BiomassaLiquida1 As Single
        Public Property Qp_BiomassaSolida1 As Single
        Public Property Qp_Rifiuti1 As Single
        Public Property Qp_Carbone1 As Single
        Public Property Qp_Teleriscaldamento1 As Single
        Public Property Qp_Teleraffrescamento1 As Single
        Public Property Qp_EnergiaElettrica1 As Single
        Public Property Qp_Gas2 As Single
        Public Property Qp_Gasolio2 As Single
        Public Property Qp_GPL2 As Single
        Public Property Qp_OlioComb2 As Single
        Public Property Qp_BiomassaLiquida2 As Single
        Public Property Qp_BiomassaSolida2 As Single
        Public Property Qp_Teleraffrescamento2 As Single
        Public Property Qp_Rifiuti2 As Single
        Public Property Qp_Carbone2 As Single
        Public Property Qp_Teleriscaldamento2 As Single
        Public Property Qp_EnergiaElettrica2 As Single
        ''' <summary>
        ''' Within each per-fuel block the Consumo_ and Costo_ properties are interleaved and the
        ''' fuels do not follow one fixed order, so hand-written copies should be checked fuel by
        ''' fuel against all eleven.
        ''' </summary>
        Public Property Consumo_Gas1 As Single
        Public Property Costo_Gas1 As Single
        Public Property Consumo_Gasolio1 As Single
        Public Property Costo_Gasolio1 As Single
        Public Property Consumo_GPL1 As Single
        Public Property Costo_GPL1 As Single
        Public Property Consumo_OlioComb1 As Single
        Public Property Costo_OlioComb1 As Single
        Public Property Consumo_BiomassaLiquida1 As Single
        Public Property Consumo_BiomassaSolida1 As Single
        Public Property Costo_BiomassaLiquida1 As Single
        Public Property Costo_BiomassaSolida1 As Single
        Public Property Costo_Rifiuti1 As Single
        Public Property Costo_Carbone1 As Single
        Public Property Costo_Teleriscaldamento1 As Single
        Public Property Costo_Teleraffrescamento1 As Single
        Public Property Consumo_Teleraffrescamento1 As Single
        Public Property Consumo_Rifiuti1 As Single
        Public Property Consumo_Carbone1 As Single
        Public Property Consumo_Teleriscaldamento1 As Single
        Public Property Consumo_EnergiaElettrica1 As Single
        Public Property Costo_EnergiaElettrica1 As Single
        ''' <summary>
        ''' Each fuel has both a Consumo_ and a Costo_ _Dif member, but as auto-properties they are
        ''' not derived from the matching 1 and 2 values.
        ''' </summary>
        Public Property Consumo_Gas_Dif As Single
        Public Property Costo_Gas_Dif As Single
        Public Property Consumo_Gasolio_Dif As Single
        Public Property Costo_Gasolio_Dif As Single
        Public Property Consumo_GPL_Dif As Single
        Public Property Costo_GPL_Dif As Single
        Public Property Consumo_OlioComb_Dif As Single
        Public Property Costo_OlioComb_Dif As Single
        Public Property Consumo_BiomassaSolida_Dif As Single
        Public Property Costo_BiomassaLiquida_Dif As Single
        Public Property Costo_BiomassaSolida_Dif As Single
        Public Property Consumo_Teleraffrescamento_Dif As Single
        Public Property Consumo_BiomassaLiquida_Dif As Single
        Public Property Consumo_Rifiuti_Dif As Single
        Public Property Consumo_Carbone_Dif As Single
        Public Property Consumo_Teleriscaldamento_Dif As Single
        Public Property Costo_Teleraffrescamento_Dif As Single
        Public Property Costo_Rifiuti_Dif As Single
        Public Property Costo_Carbone_Dif As Single
        Public Property Costo_Teleriscaldamento_Dif As Single
        Public Property Consumo_EnergiaElettrica_Dif As Single
        Public Property Costo_EnergiaElettrica_Dif As Single
        Public Property Consumo_Gas2 As Single
        Public Property Costo_Gas2 As Single
        Public Property Consumo_Gasolio2 As Single
        Public Property Costo_Gasolio2 As Single
        Public Property Consumo_GPL2 As Single
        Public Property Costo_GPL2 As Single
        Public Property Consumo_OlioComb2 As Single
        Public Property Costo_OlioComb2 As Single
        Public Property Consumo_BiomassaSolida2 As Single
        Public Property Consumo_BiomassaLiquida2 As Single
        Public Property Costo_BiomassaLiquida2 As Single
        Public Property Costo_BiomassaSolida2 As Single
        Public Property Consumo_Teleraffrescamento2 As Single
        Public Property Consumo_Rifiuti2 As Single
        Public Property Consumo_Carbone2 As Single
        Public Property Consumo_Teleriscaldamento2 As Single
        Public Property Costo_Teleraffrescamento2 As Single
        Public Property Costo_Rifiuti2 As Single
        Public Property Costo_Carbone2 As Single
        Public Property Costo_Teleriscaldamento2 As Single
        Public Property Consumo_EnergiaElettrica2 As Single
        Public Property Costo_EnergiaElettrica2 As Single
        Public Property ConsumoDif As Single
        Public Property Costo1 As Single
        Public Property Costo2 As Single
        Public Property CostoDif As Single
        ''' <summary>
        ''' Each of these reads as whichever clCombustibile.E_CATEGORIA member has value 0 until it
        ''' is assigned.
        ''' </summary>
        Public Property CategoriaCombustibile1 As clCombustibile.E_CATEGORIA
        Public Property CategoriaCombustibile2 As clCombustibile.E_CATEGORIA
        Public Property Omega1 As Single
        Public Property Omega2 As Single
        Public Property EpiInvolucro1 As Single
        Public Property EpiInvolucro2 As Single
        Public Property CO2_1 As Single
        Public Property CO2_2 As Single
        Public Property EpTot1 As Single
        Public Property EpTot2 As Single
        Public Property EpTotTORINO1 As Single
        Public Property EpTotTORINO2 As Single
        Public Property EpACS1 As Single
        Public Property EpACS2 As Single
        Public Property ScenarioScelto192_IncludiAPE90 As Boolean
        Public Property RistrutturazioneImportante90 As Boolean


        '******************************************************************************************
        Public Property QC1 As Single
        ''' <summary>
        ''' This block and the two after it repeat one pattern for the letters C, V and L. Each
        ''' holds Q, Qt, EPI, EPIinvolucro, ETAG and the ETAG...LIM limit for sides 1 and 2, and
        ''' none has a Dif member.
        ''' </summary>
        Public Property QtC1 As Single
        Public Property EPIC1 As Single
        Public Property EPIinvolucroC1 As Single
        Public Property ETAGC1 As Single
        Public Property ETAGCLIM1 As Single
        Public Property QC2 As Single
        Public Property QtC2 As Single
        Public Property EPIC2 As Single
        Public Property EPIinvolucroC2 As Single
        Public Property ETAGC2 As Single
        Public Property ETAGCLIM2 As Single
        Public Property QV1 As Single
        Public Property QtV1 As Single
        Public Property EPIV1 As Single
        Public Property EPIinvolucroV1 As Single
        Public Property ETAGV1 As Single
        Public Property ETAGVLIM1 As Single
        Public Property QV2 As Single
        Public Property QtV2 As Single
        Public Property EPIV2 As Single
        Public Property EPIinvolucroV2 As Single
        Public Property ETAGV2 As Single
        Public Property ETAGVLIM2 As Single
        Public Property QL1 As Single
        Public Property QtL1 As Single
        Public Property EPIL1 As Single
        Public Property EPIinvolucroL1 As Single
        Public Property ETAGL1 As Single
        Public Property ETAGLLIM1 As Single
        Public Property QL2 As Single
        Public Property QtL2 As Single
        Public Property EPIL2 As Single
        Public Property EPIinvolucroL2 As Single
        Public Property ETAGL2 As Single
        Public Property ETAGLLIM2 As Single
        ''' <summary>
        ''' Object-typed, so it is Nothing until assigned, unlike the Integer TempoRitorno, which
        ''' reads 0.
        ''' </summary>
        Public Property TempoRitornoSemplice As TempoRitornoSemplice
        Public Property costoAggiuntivoScenario As Double
        Public Property spesaMassima As Double
        Public Property salto2Classi As Boolean
        Public Property risparmioEP As Double
        ''' <summary>
        ''' Nothing until assigned. Once created, string keys compare case-sensitively by default,
        ''' and Add with a repeated key throws ArgumentException while the indexer overwrites the
        ''' value.
        ''' </summary>
        Public Property risparmioEPUI As Dictionary(Of String, Double)


        ''' <summary>
        ''' Each value is a Single array held by reference, so changing an element through one
        ''' reader changes it for every holder of that array. This declaration does not fix the
        ''' array length.
        ''' </summary>
        Public Property RisparmioSemplificato As Dictionary(Of String, Single())



        '******************************************************************************************
    End Class

End Namespace
