Namespace Wizard
''' <summary>
''' The guided questions of the start wizard, grouped by job (see clDomande.DomandePerIntervento).
''' </summary>
Public Enum Domande
    APE_01
    APE_02
    APE_03
    APE_04
    APE_05
    APE_06
    APE_07
    APE_08
    Legge10_01
    Legge10_02
    Legge10_03
    Legge10_04
    Legge10_05
    Enea_01
    Enea_02
    Enea_03
    Enea_04
    Enea_05
    Enea_06
    Diagnosi_01
    Diagnosi_02
    Diagnosi_03
    Diagnosi_04
    Diagnosi_05
    PDC_01
    PDC_02
    Comunita_01
    Comunita_02
    Comunita_03
    Impianti_01
    Impianti_02
    Impianti_03
    Impianti_04
    Impianti_05
    Impianti_06
    Impianti_07
    Impianti_08
    Impianti_09
    Impianti_10
    Ponti_01
    Ponti_02
    Ponti_03
    Ponti_04
    Green_01
    Green_02
    ' named by part 012 (heat accounting: the answer of its start wizard)
    frmWizard_Contabilizzazione = 45
    ' named by part 006 (the home window's start wizard ctrMain/ctrDomandeMain: its questions by job)
    Acustica_SistemaFieED = 46
    Acustica_SistemaInvolucro = 47
    Acustica_SistemaPontiTermici = 48
    Acustica_SistemaSemplificato = 49
    Carichi_Solidale_ImportIFC = 50
    Carichi_Solidale_Xml = 51
    Certificatore_Certificatore = 52
    Certificatore_Diagnosi = 53
    Certificatore_DiagnosiSanitarie = 54
    Certificatore_Geometria = 55
    Certificatore_Gestione_TBS = 56
    Certificatore_ProfessionalStandard = 57
    Certificatore_Termolog_SenzaFileApriTermolog = 58
    Certificatore_Termolog_SuFile_ApriTERMOLOG = 59
    Certificatore_Termolog_SuFile_ProcedereTERMOLOG = 60
    Certificatore_Verifica = 61
    Comunita_Impianto_Fotovoltaico = 62
    Comunita_Progetto_CaldaiePdc = 63
    Comunita_Progetto_Impianti = 64
    Comunita_Sottotetto_Ins = 65
    Comunita_Sottotetto_Sos = 66
    DOCET_DART_SottoZona = 67
    DOCET_DART_TelaioBoiler = 68
    DOCET_SimilDOCET_AnniSuccessivi = 69
    DOCET_SimilDOCET_Anno2005 = 70
    Diagnosi_RisparmioCarburante_Dinamico = 71
    Diagnosi_RisparmioCarburante_ImportStruttura_IFC = 72
    Diagnosi_RisparmioCarburante_ImportStruttura_XML = 73
    EffettuazioneMisura_Acustica = 74
    EffettuazioneMisura_Consumo = 75
    Pontitermici_Compensi = 76
    Pontitermici_Geom1 = 77
    Pontitermici_Geom2 = 78
    Pontitermici_Geom3 = 79
    Pontitermici_ToolCamini = 80
    Pontitermici_rpt = 81
    Progetto_CaricaStruttura_IFC = 82
    Progetto_CaricaStruttura_Xml = 83
    Progetto_EstraiStruttura_Xml = 84
    Superbonus_Asseverazione = 85
    Superbonus_FineLavoriVigili = 86
    Superbonus_Titoli_ElencoCondomini = 87
    Superbonus_VariazioneCreditoIVA = 88
    Termolog_21172 = 89
    Verifica_32_AltezzaNPSH = 90
    Verifica_32_Assorbimento = 91
    Verifica_32_Dichiarazione = 92
    Verifica_32_Portefinestre = 93
    Verifica_32_Pressione = 94
    Verifica_32_RendimentoTotale = 95
    Verifica_32_SchedaCompleta = 96
    Verifica_32_SchedaSemplificata = 97
    Verifica_32_Solare = 98
    Verifica_32_Temperature_Ambiente = 99
    Verifica_CollaudoVMC_Standard = 100
    Verifica_CollaudoVMC_ZoneClimatiche = 101
End Enum
End Namespace
