Imports System.Xml
Imports TERMOLOG.Strumenti
Imports LOGICAL.Archivi.clElencoElementiRiscaldamenti

''' <summary>
''' Tipo che archivia tutti i risultati di certificazione energetica
''' </summary>
<Serializable()> _
Partial Public Class clCertificazione_OUTPUT
    Implements System.Xml.Serialization.IXmlSerializable
    Implements System.ICloneable


    ''' <summary>
    ''' The type implements IXmlSerializable, so its XML comes only from its own hand-written
    ''' WriteXml and ReadXml. A field declared here is not written or read until those methods
    ''' handle it. A Const in a class with no modifier is Private, so these tags are visible
    ''' only to this class's own parts. Each tag text is distinct from the others, and a new tag
    ''' should not reuse an existing text.
    ''' </summary>
    Const c_HPRIMO_T_LIMITE_PRO As String = "HplP"
    Const c_HPRIMO_T_PRO As String = "HpTP"

    Const c_EP_INVOL_T As String = "epit"
    Const c_EP_INVOL_L As String = "epil"
    Const c_EP_INVOL_V As String = "epiv"

    Const c_EP_INVOL_C_LIMITE_PRO As String = "epiclp"
    Const c_EP_INVOL_C_LIMITE_PRO_SoloRaff As String = "epiclpsr"
    Const c_EPE_INVOL_C_LIMITE As String = "epicl"
    Const c_EPE_INVOL_C_PER_CLASSIFICAZIONE As String = "epicpc"
    Const c_EP_INVOL_C_PRO_EFF As String = "epicpe"
    Const c_EPE_INVOL_C As String = "epic"

    Const c_EP_INVOL_W_LIMITE_PRO As String = "epiwlp"
    Const c_EP_INVOL_W As String = "epiw"

    Const c_EP_INVOL_H_LIMITE_PRO As String = "epihlp"
    Const c_EP_INVOL_H_LIMITE As String = "epihl"
    Const c_EP_INVOL_H_PRO_EFF As String = "epihpe"

    Const c_EP_INVOL_H As String = "epih"


    'Cartella temporanea di serializzazione/deserializzazione
    Property _FolderTemp As String

    ' handle 'tailored' not according EN ISO 13790 CENED+
    Public Property tailored2 As Boolean

    'GUID centrale/sistema edificio-impianto collegato all'ENTE che lo ha certificato

    Private _StoCalcolandoConComuneTORINO_Legge_192 As Boolean

    'indica se stiamo facendo riferimento alla provincia di Trento o meno
    Private _StoCalcolandoConComuneTRENTO_Legge_192 As Boolean
    'indica lo SCENARIO!
    Private _StoCalcolando_SCENARIO_MIGLIORATO As Boolean
    Private _StoCalcolando_SCENARIO_TAILORED As Boolean

    'Indica quali impianti dell'edificio 

    'Fabbisogno del sistema edificio-impianto (espresso relativamente ai valori
    'richiesti dai vettori energetici)

    ' per COP massimo negli edifici residenziali

    'valori del fabbisogno del sistema di progetto1 in condizioni ottimali
    '(vedi definizione: em.Pulizia variabile SCENARIO_MIGLIORATO, nel file "Maschera_NuovoEdificio1.C.vb")
    'questi dati sono utilizzati solo in LOG3 + 2010
    'ULTIMA AGGIUNTA MARZO 2013

    'energia primaria effettiva specifica - involucro edilizio
    'ULTIMA AGGIUNTA MARZO 2013

    'Energia primaria involucro [kWh/m2anno]

    'valore H'T

    'dicharazione delle variabili di servizio per la determinazione del'Yie a medesimo anno di costruzione e medesima orientazione
    ' [kJ/mqKK]
    Public Const Yie_TutteNORD As Double = 0.14


    'e impiegabile per raffrescamento da freecooling

    'in OVERHEAT, da aggiungere alla produzione elettrica in metodo "DEFAULT"

    'Potenza elettrica rimanente per la pompa di calore (ivi inclusi CHILLERS e 
    'posteriormente ALTRIPOMPADICALORE), significando il salto di classe del rendimento 
    'elettrico (in mancanza di informazioni specifici 50% del valore di potenza)
    '[kW]

    'Potenza elettrica disponibile per il condizionatore [kW]


    'SEZIONE DI DECLARAZIONE DEI SERVIZI
    'a) riscaldamento ambienti

    'Energia primaria per singolo vettore  [kWh/m2 anno]
    'Qp_X_nren:  energia primaria specifica non rinnovabile
    'Qp_X_ren:  energia primaria specifica rinnovabile


    'b)acqua calda sanitaria
    'Energia primaria per singolo vettore  [KWH/m2 anno]
    'Qp_X_nren:  energia primaria specifica non rinnovabile
    'Qp_X_ren:  energia primaria specifica rinnovabile

    'c) raffrescamento
    'Energia primaria per singolo vettore   [KWH/m2 anno]
    'Qp_X_nren:  energia primaria specifica non rinnovabile
    'Qp_X_ren:  energia primaria specifica rinnovabile

    'd) illuminazione
    'Energia primaria per singolo vettore  [KWH/m2 anno] 
    'Qp_X_nren:  energia primaria specifica non rinnovabile
    'Qp_X_ren:  energia primaria specifica rinnovabile

    'e) trasporti
    'Energia primaria per singolo vettore [KWH/m2 anno] 
    'Qp_X_nren:  energia primaria specifica non rinnovabile
    'Qp_X_ren:  energia primaria specifica rinnovabile

    'f) ventilazione
    'Energia primaria per singolo vettore [KWH/m2 anno] 
    'Qp_X_nren:  energia primaria specifica non rinnovabile
    'Qp_X_ren:  energia primaria specifica rinnovabile

    'DICHIARAZIONE DELLE VARIABILI DI CALCOLO SPECIFICO PER LE ZONE DELLA PROVINCIA
    'DI TRENTO (SE SIAMO IN UNA CALCOLATRICE, CALCOLO SPECIFICO PER LA PROV. DI TRENTO, 
    'SONO DETERMINATI NELLE ROUTINES DI CALCOLO)

    'a) riscaldamento ambienti
    'Energia primaria per singolo vettore  [kWh/m2 anno]
    'Qp_X_nren_TRENTO:  energia primaria specifica non rinnovabile

    'b)acqua calda sanitaria
    'Energia primaria per singolo vettore  [KWH/m2 anno]
    'Qp_X_nren_TRENTO:  energia primaria specifica non rinnovabile

    'f) ventilazione
    'Energia primaria per singolo vettore [KWH/m2 anno] 
    'Qp_X_nren_TRENTO:  energia primaria specifica non rinnovabile

    ' superficie lorda disperdente

    ' superficie netta
    Private pppp As Double

    ' volumi netti e lordi

    ' somma delle aree disperdenti

    'INIZIO NORME REGIONI IMMAGINI

    Private _Ep_V_Limite_nren_PRO As Double
    Private _Ep_V_Limite_ren_PRO As Double

    'True se è Cened, False per LR10
    Private _Cened As Boolean

    'rendimento globale del vettore energetico
    'a) riscaldamento
    Private _Eta_g_H_tot As Double
    Private _Eta_g_H_nren As Double
    Private _Eta_g_H_ren As Double

    Private _Eta_g_H_limite_nren_CER As Double
    Private _Eta_g_H_limite_nren_PRO As Double

    Private _Eta_g_H_limite_vRIF_tot_PRO As Double
    Private _Eta_g_C_limite_vRIF_tot_PRO As Double

    'rendimento globale del vettore energetico
    'b) acqua calda sanitiaria
    Private _Eta_g_W_tot As Double
    Private _Eta_g_W_nren As Double
    Private _Eta_g_W_ren As Double

    Private _Eta_g_W_limite_nren_CER As Double
    Private _Eta_g_W_limite_nren_PRO As Double

    'c -Valori di calcolo preliminari per la Provincia di TRENTO (tutti gli altri enti)
    'rendimento globale per vettore
    'a) riscaldamento + ACS
    Private _Eta_g_HW_nren_Legge192 As Double
    Private _Eta_g_HW_ren_Legge192 As Double

    'rendimento globale del vettore energetico
    'c) raffrescamento
    Private _Eta_g_C_tot As Double
    Private _Eta_g_C_nren As Double
    Private _Eta_g_C_ren As Double
    Private _Eta_g_C_Limite_nren_CER As Double
    Private _Eta_g_C_Limite_nren_PRO As Double

    'rendimento globale del vettore energetico
    'd) ventilazione
    Private _Eta_g_V_tot As Double

    'rendimento globale del vettore energetico
    'e) illuminazione
    Private _Eta_g_L_tot As Double

    'rendimento globale del vettore energetico
    'f) trasporti
    Private _Eta_g_T_tot As Double


    'la nuova collezione delle centrali termiche, introdotta da Marzo 2014
    Private _CentraliTermiche_H As cl_CollezioneCentraleTermica
    ''' <summary>
    ''' The class is marked Serializable, so binary serialization walks every field, including
    ''' these three collections. cl_CollezioneCentraleTermica must itself be serializable, or
    ''' serializing this object throws SerializationException. They are declared without New, so
    ''' each is Nothing until something assigns it.
    ''' </summary>
    Private _CentraliTermiche_W As cl_CollezioneCentraleTermica
    Private _CentraliTermiche_C As cl_CollezioneCentraleTermica
    Private _tipoTerminaliErogazioneSICEE As String
    Private _tipoDistribuzioneSICEE As String
    Private _tipoRegolazioneSICEE As String
    Private _coefficientePrestazionePompaSICEE As Double
    Private _limiteNormativoPrestazionePompaSICEE As Double

    ''' <summary>
    ''' Day counts are whole numbers held as Int32.
    ''' </summary>
    Private _ggTotaliRiscaldamento As Int32
    Private _ggTotaliRaffrescamento As Int32

    ' Fattore di utilizzo per l'estivo
    Private _Eta_tot_e As Double

    Private _Eta_tot_rg As Double


    'rendimenti del generatore per la sola estiva nel 2014
    Private _Eta_g_d_H As Double
    Private _Eta_g_s_H As Double
    Private _Eta_g_gn_H As Double

    Private _Eta_g_d_W As Double
    Private _Eta_g_s_W As Double
    Private _Eta_g_gn_W As Double

    Private _energiaElettricaProdotta_H As Double
    Private _energiaElettricaProdotta_W As Double

    Private _energiaTermicaProdotta_H As Double
    Private _energiaTermicaProdotta_W As Double

    'contributo del solare termico per il calcolo del Qhw
    Private _Qhw_Solare As Double

    Private _Qaux_H As Double
    Private _Qaux_W As Double

    Private _FabbElettRete_H As Double
    Private _FabbElettRete_W As Double

    Private _Percentuale_SolareTermico_H As Double
    Private _Percentuale_SolareTermico_W As Double

    ' dichiarazione delle variabili per diagramma a precisione
    ' Dettaglio Dissaggregato consumi energetici in kWh/annuo
    Private _Qp_i_nren_GAS_NATURALE_H As Single
    ''' <summary>
    ''' The carrier breakdown is Single, in kWh per year. A total of 123456.78 kWh keeps about
    ''' seven significant digits and reads back as 123456.8. Summing many of these fields also
    ''' accumulates rounding, so totals built from them can differ slightly from the same total
    ''' computed in Double.
    ''' </summary>
    Private _Qp_i_ren_GAS_NATURALE_H As Single
    Private _Qp_i_nren_GASOLIO_H As Single
    Private _Qp_i_ren_GASOLIO_H As Single
    Private _Qp_i_nren_GPL_H As Single
    Private _Qp_i_ren_GPL_H As Single
    Private _Qp_i_nren_OLIO_COMBUSTIBILE_H As Single
    Private _Qp_i_ren_OLIO_COMBUSTIBILE_H As Single
    Private _Qp_i_nren_BIOMASSA_SOLIDA_H As Single
    Private _Qp_i_ren_BIOMASSA_SOLIDA_H As Single
    Private _Qp_i_nren_TELERISCALDAMENTO_H As Single
    Private _Qp_i_ren_TELERISCALDAMENTO_H As Single
    Private _Qp_i_nren_ENERGIA_ELETTRICA_H As Single
    Private _Qp_i_ren_ENERGIA_ELETTRICA_H As Single
    Private _Qp_i_nren_CARBONE_H As Single
    Private _Qp_i_ren_CARBONE_H As Single
    Private _Qp_i_nren_TELERAFFRESCAMENTO_H As Single
    Private _Qp_i_ren_TELERAFFRESCAMENTO_H As Single
    Private _Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H As Single
    Private _Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H As Single
    Private _Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H As Single
    Private _Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H As Single

    Private _Qp_i_nren_GAS_NATURALE_W As Single
    Private _Qp_i_ren_GAS_NATURALE_W As Single
    Private _Qp_i_nren_GASOLIO_W As Single
    Private _Qp_i_ren_GASOLIO_W As Single
    Private _Qp_i_nren_GPL_W As Single
    Private _Qp_i_ren_GPL_W As Single
    Private _Qp_i_nren_OLIO_COMBUSTIBILE_W As Single
    Private _Qp_i_ren_OLIO_COMBUSTIBILE_W As Single
    Private _Qp_i_nren_BIOMASSA_SOLIDA_W As Single
    Private _Qp_i_ren_BIOMASSA_SOLIDA_W As Single
    Private _Qp_i_nren_TELERISCALDAMENTO_W As Single
    Private _Qp_i_ren_TELERISCALDAMENTO_W As Single
    Private _Qp_i_nren_ENERGIA_ELETTRICA_W As Single
    Private _Qp_i_ren_ENERGIA_ELETTRICA_W As Single
    Private _Qp_i_nren_CARBONE_W As Single
    Private _Qp_i_ren_CARBONE_W As Single
    Private _Qp_i_nren_TELERAFFRESCAMENTO_W As Single
    Private _Qp_i_ren_TELERAFFRESCAMENTO_W As Single
    Private _Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_W As Single
    Private _Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_W As Single
    Private _Qp_i_nren_RIFIUTI_SOLIDI_URBANI_W As Single
    Private _Qp_i_ren_RIFIUTI_SOLIDI_URBANI_W As Single

    ' Dettaglio Dissaggregato energia delivered [kWh/m2anno]
    Private _Qdel_i_GAS_NATURALE_H As Single
    ''' <summary>
    ''' Delivered energy per carrier is Single, with the same seven-digit precision limit as the
    ''' primary energy breakdown above it.
    ''' </summary>
    Private _Qdel_i_GASOLIO_H As Single
    Private _Qdel_i_GPL_H As Single
    Private _Qdel_i_OLIO_COMBUSTIBILE_H As Single
    Private _Qdel_i_BIOMASSA_SOLIDA_H As Single
    Private _Qdel_i_TELERISCALDAMENTO_H As Single
    Private _Qdel_i_ENERGIA_ELETTRICA_H As Single
    Private _Qdel_i_CARBONE_H As Single
    Private _Qdel_i_TELERAFFRESCAMENTO_H As Single
    Private _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H As Single
    Private _Qdel_i_RIFIUTI_SOLIDI_URBANI_H As Single 'TERMOLOG.Archivi.E_VETTORE_RIFIUTI_SOLIDI_URBANI

    Private _Qdel_i_GAS_NATURALE_W As Single
    Private _Qdel_i_GASOLIO_W As Single
    Private _Qdel_i_GPL_W As Single
    Private _Qdel_i_OLIO_COMBUSTIBILE_W As Single
    Private _Qdel_i_BIOMASSA_SOLIDA_W As Single
    Private _Qdel_i_TELERISCALDAMENTO_W As Single
    Private _Qdel_i_ENERGIA_ELETTRICA_W As Single
    Private _Qdel_i_CARBONE_W As Single
    Private _Qdel_i_TELERAFFRESCAMENTO_W As Single
    Private _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W As Single
    Private _Qdel_i_RIFIUTI_SOLIDI_URBANI_W As Single 'TERMOLOG.Archivi.E_VETTORE_RIFIUTI_SOLIDI_URBANI

    Private _Qdel_i_GAS_NATURALE_C As Single
    Private _Qdel_i_GASOLIO_C As Single
    Private _Qdel_i_GPL_C As Single
    Private _Qdel_i_OLIO_COMBUSTIBILE_C As Single
    Private _Qdel_i_BIOMASSA_SOLIDA_C As Single
    Private _Qdel_i_TELERISCALDAMENTO_C As Single
    Private _Qdel_i_ENERGIA_ELETTRICA_C As Single
    Private _Qdel_i_CARBONE_C As Single
    Private _Qdel_i_TELERAFFRESCAMENTO_C As Single
    Private _Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C As Single
    Private _Qdel_i_RIFIUTI_SOLIDI_URBANI_C As Single 'TERMOLOG.Archivi.E_VETTORE_RIFIUTI_SOLIDI_URBANI

    Private _Qdel_i_ENERGIA_ELETTRICA_L As Single
    Private _Qdel_i_ENERGIA_ELETTRICA_V As Single
    Private _Qdel_i_ENERGIA_ELETTRICA_T As Single

    ''' <summary>
    ''' These two fields have no service suffix, so each holds a single value that is not split
    ''' by service.
    ''' </summary>
    Private _Qdel_i_POMPA_DI_CALORE As Single
    Private _Qdel_i_FREE_COOLING As Single

    ''' <summary>
    ''' Solar thermal has split fields only for H and W. There is no C, L, V or T share for it.
    ''' </summary>
    Private _Qdel_i_SOL As Single
    Private _Qdel_i_SOL_H As Single
    Private _Qdel_i_SOL_W As Single

    ''' <summary>
    ''' Photovoltaic is split across all six services (H, W, C, T, V and L), unlike solar
    ''' thermal above.
    ''' </summary>
    Private _Qdel_i_PHV As Single 'E_VETTORE_FONTI_RINNOVABILI_ENERGIA
    Private _Qdel_i_PHV_H As Single 'E_VETTORE_FONTI_RINNOVABILI_ENERGIA
    Private _Qdel_i_PHV_W As Single 'E_VETTORE_FONTI_RINNOVABILI_ENERGIA
    Private _Qdel_i_PHV_C As Single 'E_VETTORE_FONTI_RINNOVABILI_ENERGIA
    Private _Qdel_i_PHV_T As Single 'E_VETTORE_FONTI_RINNOVABILI_ENERGIA
    Private _Qdel_i_PHV_V As Single 'E_VETTORE_FONTI_RINNOVABILI_ENERGIA
    Private _Qdel_i_PHV_L As Single 'E_VETTORE_FONTI_RINNOVABILI_ENERGIA

    'exported energy
    Private _Qdel_i_EXP_PHV_H As Single
    ''' <summary>
    ''' Exported photovoltaic energy is split across the same six services as the delivered
    ''' photovoltaic fields.
    ''' </summary>
    Private _Qdel_i_EXP_PHV_W As Single
    Private _Qdel_i_EXP_PHV_C As Single
    Private _Qdel_i_EXP_PHV_T As Single
    Private _Qdel_i_EXP_PHV_V As Single
    Private _Qdel_i_EXP_PHV_L As Single

    'exported energy from congeneration
    Private _Qdel_i_EXP_CG_H As Single
    ''' <summary>
    ''' Cogeneration export is split only for H and W. _Qdel_i_EXP_ENERGIA_ELETTRICA has no
    ''' service suffix and holds one value.
    ''' </summary>
    Private _Qdel_i_EXP_CG_W As Single
    Private _Qdel_i_EXP_ENERGIA_ELETTRICA As Single


    'energia primaria imputabile all'elettrico da FV prodotto onSITE
    'Dichiarazione delle variabili per la produzione specifica di energia
    'primaria tramite FONTI ENERGIA rinnovabili
    'Riscaldamento
    Private _Qp_i_PHV_OnSite_EL_nren_H As Single

    ''' <summary>
    ''' The onsite photovoltaic primary energy fields exist only for H and W, each as a nren and
    ''' ren pair.
    ''' </summary>
    Private _Qp_i_PHV_OnSite_EL_ren_H As Single
    'acqua calda sanitaria
    Private _Qp_i_PHV_OnSite_EL_nren_W As Single
    Private _Qp_i_PHV_OnSite_EL_ren_W As Single

    'Riscaldamento
    Private _Qp_i_PHV_OnSite_SOL_nren_H As Single
    Private _Qp_i_PHV_OnSite_SOL_ren_H As Single
    'acqua calda sanitaria
    Private _Qp_i_PHV_OnSite_SOL_nren_W As Single
    Private _Qp_i_PHV_OnSite_SOL_ren_W As Single

    'emissioni - variabili locali di servizio
    'CO2
    'CO2_fattore_conversione_KWH_CO2  [kgCO2/kWh]
    'SICEE/CENED DM 26-06-2015
    Private _CO2_Generatori_H_2014 As Single
    ''' <summary>
    ''' The _2014 emission fields split generators by H, W and C, and electricity by all six
    ''' services.
    ''' </summary>
    Private _CO2_Generatori_W_2014 As Single
    Private _CO2_Generatori_C_2014 As Single
    Private _CO2_EnergiaElettrica_H_2014 As Single
    Private _CO2_EnergiaElettrica_W_2014 As Single
    Private _CO2_EnergiaElettrica_C_2014 As Single
    Private _CO2_EnergiaElettrica_L_2014 As Single
    Private _CO2_EnergiaElettrica_V_2014 As Single
    Private _CO2_EnergiaElettrica_T_2014 As Single

    ''' <summary>
    ''' Emissions are Single as well. Totals built from these fields carry Single rounding even
    ''' when combined with Double values, since the Single inputs are already rounded before
    ''' widening.
    ''' </summary>
    Private _CO2_H As Single
    Private _CO2_W As Single
    Private _CO2_C As Single
    Private _CO2_L As Single
    Private _CO2_V As Single
    Private _CO2_T As Single

    Private _CO2_H_nr As Single
    Private _CO2_W_nr As Single
    Private _CO2_C_nr As Single
    Private _CO2_L_nr As Single
    Private _CO2_V_nr As Single
    Private _CO2_T_nr As Single

    Private _EttariBosco As Single

    'memorizza l'immagine termografica riportante le verifiche con la LEGGE90
    Private _Certificazione_Legge90 As clCertificazione_Immagini_Legge90
    ''' <summary>
    ''' Both image types fall under the same rule as every other field of a Serializable class.
    ''' Each must be serializable itself, or serializing this object fails.
    ''' </summary>
    Private _Certificazione_Legge90_TRENTO As clCertificazione_Immagini_Legge90_Trento

    'variabile di servizio per l'incidenza del riscaldamento nei consumi totali (appartamento o edificio)
    Private _fattoreH As Double
    Private _fattoreW As Double
    Private _fattoreC As Double

    ''' <summary>
    ''' Dictionary(Of String, String) is serializable, so these fields go through binary
    ''' serialization with the rest of the object. Keys are unique: Add with a key already
    ''' present throws ArgumentException. Reading a missing key through the indexer throws
    ''' KeyNotFoundException. Declared without New, each stays Nothing until assigned.
    ''' </summary>
    Private _Dizio_UI_CT_H As Dictionary(Of String, String)
    Private _Dizio_UI_CT_W As Dictionary(Of String, String)
    Private _Dizio_UI_CT_C As Dictionary(Of String, String)


    ' termine compensativo di sicurezza per !=Qp_nren_STD

End Class
