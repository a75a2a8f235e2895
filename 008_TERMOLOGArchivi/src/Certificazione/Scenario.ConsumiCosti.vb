Imports System.Xml.Serialization
Imports System.Xml
Imports System.Web.Services
Imports TERMOLOG.Archivi.Certificazione
Imports System.IO
Imports Servizi
Imports System.Collections.Concurrent


Namespace Certificazione
Partial Public Class Scenario
    Implements System.Xml.Serialization.IXmlSerializable
#Region "Risultati del calcolo relative alle certificazioni"
    ''' <summary>
    ''' Costo del teleriscaldamento dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Teleriscaldamento1 As Single

    ''' <summary>
    ''' Costo del Teleraffrescamento dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Teleraffrescamento1 As Single
    ''' <summary>
    ''' consumo del Teleraffrescamento dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Teleraffrescamento1 As Single

    ''' <summary>
    ''' Consumo in KWh dei rifiuti dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Rifiuti1 As Single


    ''' <summary>
    ''' Consumo in KWh dei carbone dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Carbone1 As Single


    ''' <summary>
    ''' Consumo in KWh del teleriscaldamento dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Teleriscaldamento1 As Single

    ''' <summary>
    ''' Consumo in KWh dell'energia elettrica comprata dall'edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_EnergiaElettrica1 As Single

    ''' <summary>
    ''' costo dell'elettricità comprata dall'edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_EnergiaElettrica1 As Single

    ''' <summary>
    ''' Consumo differziato del Gas
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Gas_Dif As Single

    ''' <summary>
    ''' Costo differenziato di Gas
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Gas_Dif As Single

    ''' <summary>
    ''' Consumo differziato del Gasolio
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Gasolio_Dif As Single

    ''' <summary>
    ''' Costo differenziato di gasolio
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Gasolio_Dif As Single
    ''' <summary>
    ''' Consumo differziato del GPL
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_GPL_Dif As Single
    ''' <summary>
    ''' Costo differenziato di GPL
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_GPL_Dif As Single

    ''' <summary>
    ''' Consumo differziato di olio combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_OlioComb_Dif As Single

    ''' <summary>
    ''' Costo differenziato di olio combustibile
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_OlioComb_Dif As Single

    ''' <summary>
    ''' Consumo differziato di Biomassa solida
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_BiomassaSolida_Dif As Single
    ''' <summary>
    ''' Costo differenziato di Biomassa liquida
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_BiomassaLiquida_Dif As Single
    ''' <summary>
    ''' Costo differzionato di biomassa solida
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_BiomassaSolida_Dif As Single
    ''' <summary>
    ''' Consumo differential del teleraffrescamento dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Teleraffrescamento_Dif As Single
    ''' <summary>
    ''' Consumo Biomassa liquida
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_BiomassaLiquida_Dif As Single
    ''' <summary>
    ''' Consumo differenziale dei rifiuti dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Rifiuti_Dif As Single
    ''' <summary>
    ''' Consumo differenziale dei carbone dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Carbone_Dif As Single

    ''' <summary>
    ''' Consumo Differenziale in KWh del teleriscaldamento dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Teleriscaldamento_Dif As Single

    ''' <summary>
    ''' Costo differenziale del Teleraffreascamento dello scenario1;
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Teleraffrescamento_Dif As Single

    ''' <summary>
    ''' Costo differenziale dei rifiuti dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Rifiuti_Dif As Single
    ''' <summary>
    ''' costo differenziale del carbone dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Carbone_Dif As Single

    ''' <summary>
    ''' Costo differenziale del teleriscaldamento dell'intero edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Teleriscaldamento_Dif As Single

    ''' <summary>
    ''' Consumo differenziale in KWh dell'energia elettrica comprata dall'edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_EnergiaElettrica_Dif As Single

    ''' <summary>
    ''' costo differenziale dell'elettricità comprata dall'edificio dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_EnergiaElettrica_Dif As Single

    ''' <summary>
    ''' consumo del gas preso dall'edificio dello scenario 2 (media 30gg) in KWh
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Gas2 As Single


    ''' <summary>
    ''' Costo del gas metano dell'intero edificio nello scenario 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Gas2 As Single

    ''' <summary>
    ''' Consumo del Gasolio preso dall'edificio dello scenario 2 (Kwh)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Gasolio2 As Single


    ''' <summary>
    ''' costo del gasolio preso dall'edificio dello scenario 2 (unità monetario)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Gasolio2 As Single


    ''' <summary>
    ''' consumo del GPL preso dall'edificio dello scenario 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_GPL2 As Single


    ''' <summary>
    ''' costo dell'energia presa dall'edificio dello scenario 2 da GPL
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_GPL2 As Single

    ''' <summary>
    ''' Consumo in KWh del Olio combustibile dell'intero edificio dello scenario 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_OlioComb2 As Single
    ''' <summary>
    ''' costo in euro dell'Olio combustibile dell'intero edificio dello scenario 2 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_OlioComb2 As Single
    ''' <summary>
    ''' Consumo in KWh della Biomassa solida dell'intero edificio dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_BiomassaSolida2 As Single
    ''' <summary>
    ''' Consumo in KWh della Biomassa liquida dell'intero edificio dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_BiomassaLiquida2 As Single
    ''' <summary>
    ''' costo in euro della Biomassa liquida dell'intero edificio dello scenario 2 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_BiomassaLiquida2 As Single
    ''' <summary>
    ''' costo in euro della Biomassa solida dell'intero edificio dello scenario 2 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_BiomassaSolida2 As Single

    ''' <summary>
    ''' Consumo del Teleraffrescamento dell'intero edificio dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Teleraffrescamento2 As Single

    ''' <summary>
    ''' Consumo in KWh dei rifiuti dell'intero edificio dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Rifiuti2 As Single


    ''' <summary>
    ''' Consumo in KWh dei carbone dell'intero edificio dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Carbone2 As Single


    ''' <summary>
    ''' Consumo in KWh del teleriscaldamento dell'intero edificio dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_Teleriscaldamento2 As Single

    ''' <summary>
    ''' costo in euro del teleraffrescamento dell'intero edificio dello scenario 2 (euro)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Teleraffrescamento2 As Single


    ''' <summary>
    ''' costo in euro dei rifiuti dell'intero edificio dello scenario 2 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Rifiuti2 As Single


    ''' <summary>
    ''' costo in euro del carbone dell'intero edificio dello scenario 2 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Carbone2 As Single

    ''' <summary>
    ''' costo in euro del teleriscaldamento dell'intero edificio dello scenario 2 (euro)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_Teleriscaldamento2 As Single
    ''' <summary>
    ''' consumo dell'energia elettrica comprata dall'edificio dello scenario 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Consumo_EnergiaElettrica2 As Single

    ''' <summary>
    ''' costo dell'energia elettrica comprata dall'edificio dello scenario 2 (euro)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo_EnergiaElettrica2 As Single
    ''' <summary>
    ''' consumo  totale vettori energetici scenario1 meno tot2 kwh
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ConsumoDif As Single
    ''' <summary>
    ''' Costo totale vettori energetici scenario 1 in Euro
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo1 As Single

    ''' <summary>
    ''' Costo totale vettori energetici scenario 2 in Euro
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Costo2 As Single

    ''' <summary>
    ''' differenza costi vettori tra scenario 1 e 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CostoDif As Single

    ''' <summary>
    ''' Categoria del combustibile calcolato in scenario 1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CategoriaCombustibile1 As clCombustibile.E_CATEGORIA

    ''' <summary>
    ''' Categoria del combustibile calcolato in scenario 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CategoriaCombustibile2 As clCombustibile.E_CATEGORIA
    ''' <summary>
    ''' il soprariscaldamento scenario1 in kWh/m3a
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Omega1 As Single
    ''' <summary>
    ''' Il sotto riscaldamento scenario2 in kWh/m3a
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Omega2 As Single

    ''' <summary>
    ''' il rapporto S/V scenario 1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EpiInvolucro1 As Single

    ''' <summary>
    ''' il rapporto S/V scenario 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EpiInvolucro2 As Single

    ''' <summary>
    ''' kg all'anno di anidride carbonica prodotta da scenario 1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CO2_1 As Single
    ''' <summary>
    ''' Kg all'anno di anidride carbonica prodotta da scenario 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CO2_2 As Single
    ''' <summary>
    ''' Ep complessivo nello scenario 1 in kWh m2_anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EpTot1 As Single
    ''' <summary>
    ''' Ep complessivo nello scenario 2 in kWh m2_anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EpTot2 As Single
    ''' <summary>
    ''' Energia primaria scenario 1 calcolata alla torinese
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EpTotTORINO1 As Single
    ''' <summary>
    ''' Energia primaria scenario 2 calcolata alla torinese
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EpTotTORINO2 As Single

    ''' <summary>
    ''' Energia primaria dell'acqua calda sanitaria scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EpACS1 As Single
    ''' <summary>
    ''' Energia primaria dell'acqua calda sanitaria scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EpACS2 As Single

   
    ''' <summary>
    ''' per le certificazioni più vecchie del 90/2013 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ScenarioScelto192_IncludiAPE90 As Boolean

    ''' <summary>
    ''' per le certificazioni più vecchie del 90/2013 
    ''' nei calcoli si tiene conto che è stata fatta una ristrutturazione importante
    ''' </summary>
    ''' <remarks></remarks>
    Public Property RistrutturazioneImportante90 As Boolean


    ''' <summary>
    ''' True when some Sostituzioni entry is a bridge replacement with no target structure (IdDopo =
    ''' 0), which counts as removing that thermal bridge. Sostituzioni is read directly, so it has
    ''' to be set before this property is read. An empty list gives False.
    ''' </summary>
    Public ReadOnly Property HaEliminazionePonti As Boolean
        Get
            ' The loop runs over Sostituzioni.Count at the time of reading. If the list changes
            ' during the loop, entries can be missed or indexing can fail.
            For i = 0 To Sostituzioni.Count - 1
                ' All three conditions must hold. A bridge entry whose Tipo is not E_SOSTITUZIONE,
                ' or an E_SOSTITUZIONE entry on a different structure type, is never counted as an
                ' elimination.
                If Sostituzioni(i).Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso
                    Sostituzioni(i).TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE AndAlso Sostituzioni(i).IdDopo = 0 Then
                    ' The first match is enough, so the order of Sostituzioni does not change the
                    ' result.
                    Return True
                End If
            Next
            ' This is reached on an empty list or when no entry matches. Bridge entries that only
            ' replace the bridge (IdDopo <> 0) end up here.
            Return False
        End Get
    End Property
    ''' <summary>
    ''' True when some Sostituzioni entry replaces a thermal bridge with another structure (IdDopo
    ''' &lt;&gt; 0). This is the counterpart of HaEliminazionePonti: both check the same Tipo and
    ''' TipoStruttura and differ only in IdDopo. If one list holds both kinds of entry, both return
    ''' True.
    ''' </summary>
    Public Function HaSostituzioneDiPonti() As Boolean
        ' For Each over Sostituzioni throws if the collection is modified while the loop runs, so
        ' it must not change during this call.
        For Each sost In Sostituzioni
            ' Keep this test the same as the one in HaEliminazionePonti except for the IdDopo
            ' check. Otherwise the two answers stop being exact complements for a given bridge
            ' entry.
            If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso
                sost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE AndAlso sost.IdDopo <> 0 Then
                ' The first match returns, so later entries are not inspected.
                Return True
            End If
        Next
        ' This is reached on an empty list or when no entry matches. Entries that delete the
        ' bridge (IdDopo = 0) end up here.
        Return False
    End Function
    ''' <summary>
    ''' QC fabbisogno di energia (primaria?) termica per l'involucro dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QC1 As Single

    ''' <summary>
    ''' QT fabbisogno di energia termica (corretto? No) per l'involucro dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QtC1 As Single

    ''' <summary>
    ''' energia primaria nello scenario 1 per metro quadro per anno in kwh/m2_anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIC1 As Single
    ''' <summary>
    ''' energia primaria per l'involucro nello scenario 1 per metro quadroper anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIinvolucroC1 As Single

    ''' <summary>
    ''' Rendimento di generazione dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGC1 As Single
    ''' <summary>
    ''' Rendimento limite di generazione dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGCLIM1 As Single

    ''' <summary>
    ''' QC fabbisogno di energia (primaria?) termica per l'involucro dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QC2 As Single

    ''' <summary>
    ''' QT fabbisogno di energia termica (corretto? No) per l'involucro dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QtC2 As Single

    ''' <summary>
    ''' energia primaria nello scenario 2 per metro quadro per anno in kwh/m2_anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIC2 As Single
    ''' <summary>
    ''' energia primaria per l'involucro nello scenario 2 per metro quadroper anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIinvolucroC2 As Single

    ''' <summary>
    ''' Rendimento di generazione dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGC2 As Single
    ''' <summary>
    ''' Rendimento limite di generazione dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGCLIM2 As Single

    'raffrescamento
    ''' <summary>
    ''' QV fabbisogno di energia (primaria?) termica per l'involucro dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QV1 As Single

    ''' <summary>
    ''' QT fabbisogno di energia termica (corretto? No) per l'involucro dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QtV1 As Single

    ''' <summary>
    ''' energia primaria nello scenario 1 per metro quadro per anno in kwh/m2_anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIV1 As Single
    ''' <summary>
    ''' energia primaria per l'involucro nello scenario 1 per metro quadroper anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIinvolucroV1 As Single


    ''' <summary>
    ''' Rendimento di generazione dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGV1 As Single
    ''' <summary>
    ''' Rendimento limite di generazione dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGVLIM1 As Single

    ''' <summary>
    ''' QV fabbisogno di energia (primaria?) termica per l'involucro dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QV2 As Single

    ''' <summary>
    ''' QT fabbisogno di energia termica (corretto? No) per l'involucro dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QtV2 As Single

    ''' <summary>
    ''' energia primaria nello scenario 2 per metro quadro per anno in kwh/m2_anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIV2 As Single
    ''' <summary>
    ''' energia primaria per l'involucro nello scenario 2 per metro quadroper anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIinvolucroV2 As Single


    ''' <summary>
    ''' Rendimento di generazione dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGV2 As Single
    ''' <summary>
    ''' Rendimento limite di generazione dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGVLIM2 As Single

    'illuminazione
    ''' <summary>
    ''' QL fabbisogno di energia (primaria?) termica per l'involucro dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QL1 As Single

    ''' <summary>
    ''' QT fabbisogno di energia termica (corretto? No) per l'involucro dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QtL1 As Single

    ''' <summary>
    ''' energia primaria nello scenario 1 per metro quadro per anno in kwh/m2_anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIL1 As Single
    ''' <summary>
    ''' energia primaria per l'involucro nello scenario 1 per metro quadroper anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIinvolucroL1 As Single


    ''' <summary>
    ''' Rendimento di generazione dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGL1 As Single
    ''' <summary>
    ''' Rendimento limite di generazione dello scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGLLIM1 As Single

    ''' <summary>
    ''' QL fabbisogno di energia (primaria?) termica per l'involucro dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QL2 As Single

    ''' <summary>
    ''' QT fabbisogno di energia termica (corretto? No) per l'involucro dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property QtL2 As Single

    ''' <summary>
    ''' energia primaria nello scenario 2 per metro quadro per anno in kwh/m2_anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIL2 As Single
    ''' <summary>
    ''' energia primaria per l'involucro nello scenario 2 per metro quadroper anno
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EPIinvolucroL2 As Single


    ''' <summary>
    ''' Rendimento di generazione dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGL2 As Single
    ''' <summary>
    ''' Rendimento limite di generazione dello scenario2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ETAGLLIM2 As Single
  
    ''' <summary>
    ''' Reports only whether the expected output XML file exists. The file content is not read or
    ''' checked, so a stale or partial file still counts as calculated. Every read goes to the file
    ''' system, and the answer can change between two reads if the file is written or deleted in
    ''' between.
    ''' </summary>
    Public ReadOnly Property IsCalcolato(GUID_Certificazione As String, Optional _Diagnosi As Boolean = False, Optional _Normalizza As Boolean = False) As Boolean
        Get
            ' The path is built from ClGlobal.folderTemp, not from the folderTemp passed to the
            ' constructor, together with this scenario's GUID. The calculation kind is always
            ' Legge90_STATO_DI_FATTO. _Diagnosi and _Normalizza must match the values used when
            ' the output was written, or a different file name is looked up and the result is
            ' False.
            Dim NomeXML As String = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, GUID_Certificazione, False, False, True, _Diagnosi, GUID, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, _Normalizza)
            ' File.Exists returns False rather than throwing for an empty or malformed path and
            ' for a missing folder, so every failure of that kind reads as "not calculated".
            Return File.Exists(NomeXML)
        End Get
    End Property

    ''' <summary>
    ''' costo complessivo aggiuntivo di uno scenario 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property costoAggiuntivoScenario As Double

    ''' <summary>
    ''' questo puntatore è applicato automaticamente per scenari generati in modalità M1
    ''' nel caso di scenari definiti a mano, in modalità M3 , viene impostato automaticamente a nothing
    ''' ma non verificato!
    ''' viene impostato durante la creazione dello scenario, o durante le migrazioni da vecchio scenario senza spesa in nuovo scenario con spesa
    ''' diventa affidabile e parametrizzato se si è usato un redaziona
    ''' </summary>
    ''' <remarks></remarks>
    Public Property spesaMassima As Double


    ''' <summary>
    ''' i parametri del salto di classe durante la certificazione
    ''' serve per capire se lo scenario, secondo le interazioni effettuate dall'utente, vuole fare 3 classi energetiche
    ''' o un un salto di classe
    ''' </summary>
    ''' <remarks></remarks>
    Public Property salto2Classi As Boolean

    ''' <summary>
    ''' differenza di indice epnren fra scenario2 e scenario1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property risparmioEP As Double


    ''' <summary>
    ''' Savings per string key. Assigning this property replaces the whole dictionary; code still
    ''' holding the previous instance keeps the old values.
    ''' </summary>
    Public Property risparmioEPUI As Dictionary(Of String, Double)

    ''' <summary>
    ''' Each key maps to an array of Single values. The array length is not fixed here, so readers
    ''' must check it before indexing.
    ''' </summary>
    Public Property RisparmioSemplificato As Dictionary(Of String, Single())

    ''' <summary>
    ''' Creates a scenario bound to a given GUID and temporary folder. The GUID is the value
    ''' IsCalcolato uses to locate this scenario's output.
    ''' </summary>
    Public Sub New(_GUID As String, _folderTemp As String)
        ' This must stay the first statement, since Visual Basic requires constructor chaining to
        ' come first. It also means any defaults set by the parameterless constructor are applied
        ' before GUID and folderTemp are assigned, so these two values win.
        Me.New()
        ' Set after the chained constructor so that a default GUID cannot overwrite the one
        ' supplied. An empty or duplicate GUID is accepted as given.
        Me.GUID = _GUID
        ' The instance keeps its own folder value. IsCalcolato still reads ClGlobal.folderTemp, so
        ' changing this value does not move where calculated output is looked for.
        Me.folderTemp = _folderTemp
    End Sub
#End Region
End Class
End Namespace
