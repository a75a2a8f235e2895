' Declares the enumerations clProgetto uses for soil, building use, calculation method, kind of
' works and decree, plus shared helpers that convert between display text and enum values. Many
' members carry a Description attribute that serves as their text. The GetEnumFromDescription
' functions compare an incoming string with resource strings or literals in a Select Case and
' return the first matching member. The GetDescriptionFromEnum functions go the other way: they
' read the member field's DescriptionAttribute through reflection and fall back to the member
' name. Members without an explicit value take the previous value plus one, so declaration order
' fixes their integers.
Imports System.ComponentModel
Imports TERMOLOG.Archivi.Servizi

Imports TERMOLOG.Archivi.Servizi.geo
Imports TERMOLOG.Archivi.Strutture
Imports TERMOLOG.Archivi.Servizi.txt

Partial Public Class clProgetto

    ''' <summary>
    ''' Implicit values run from 0 to 22 in declaration order. Non_Specificato is 0, so a field of
    ''' this type that is never assigned reads as unspecified, and Materiale_non_consolidato_o_torba
    ''' is 22. Non_Specificato's Description is empty, so a reader of the attribute gets no text for
    ''' it rather than the member name.
    ''' </summary>
    Public Enum E_TIPO_TERRENO
        <Description("")>
        Non_Specificato

        <Description("Rocce magmatiche, basalto")>
        Rocce_magmatiche_o_basalto
        <Description("Rocce magmatiche, diorite")>
        Rocce_magmatiche_o_diorite
        <Description("Rocce magmatiche, gabbro")>
        Rocce_magmatiche_o_gabbro
        <Description("Rocce magmatiche, granito")>
        Rocce_magmatiche_o_granito
        <Description("Rocce magmatiche, riolite")>
        Rocce_magmatiche_o_riolite
        <Description("Rocce metamorfiche, gneiss")>
        Rocce_metamorfiche_o_gneiss
        <Description("Rocce metamorfiche, marmo")>
        Rocce_metamorfiche_o_marmo
        <Description("Rocce metamorfiche, quarzite")>
        Rocce_metamorfiche_o_quarzite
        <Description("Rocce metamorfiche, micascisti")>
        Rocce_metamorfiche_o_micascisti
        <Description("Rocce metamorfiche, anfibolite")>
        Rocce_metamorfiche_o_anfibolite
        <Description("Rocce sedimentarie, arenaria")>
        Rocce_sedimentarie_o_arenaria
        <Description("Rocce sedimentarie, calcare")>
        Rocce_sedimentarie_o_calcare
        <Description("Rocce sedimentarie, marna")>
        Rocce_sedimentarie_o_marna
        <Description("Rocce sedimentarie, argillose/limose")>
        Rocce_sedimentarie_o_argillose_limose
        <Description("Materiale non consolidato, argilla o limo secchi")>
        Materiale_non_consolidato_o_argilla_o_limo_secchi
        <Description("Materiale non consolidato, argilla o limo umidi")>
        Materiale_non_consolidato_o_argilla_o_limo_umidi
        <Description("Materiale non consolidato, argilla o ghiaia secca")>
        Materiale_non_consolidato_o_ghiaia_secca
        <Description("Materiale non consolidato, argilla o ghiaia umida")>
        Materiale_non_consolidato_o_ghiaia_umida
        <Description("Materiale non consolidato, depositi morenici")>
        Materiale_non_consolidato_o_depositi_morenici
        <Description("Materiale non consolidato, sabbia secca")>
        Materiale_non_consolidato_o_sabbia_secca
        <Description("Materiale non consolidato, sabbia umida")>
        Materiale_non_consolidato_o_sabbia_umida
        <Description("Materiale non consolidato, torba")>
        Materiale_non_consolidato_o_torba
    End Enum

    ''' <summary>
    ''' The explicit values are 0, 1, 3 and 4. No member has 2, so CType(2,
    ''' E_OGGETTO_ATTESTATO_APE2015) gives an unnamed value whose ToString is "2".
    ''' </summary>
    Public Enum E_OGGETTO_ATTESTATO_APE2015
        EDIFICIO_INTERO = 0
        UNITA_IMMOBILIARE = 1
        GRUPPO_UNITA = 3
        ' used by frmAPE2015_EsportaXML.vb
        Unita_Immobiliare_in_collegamento_satellite = 4
    End Enum
    ''' <summary>
    ''' Values follow declaration order (E_1_1 = 0 … E_8 = 13). Inserting a member in the middle
    ''' shifts every later integer value.
    ''' </summary>
    ''' <summary>What lies beyond a structure, in the order ClGlobal.DammiValoreBTRX lists the btr,x factors.</summary>
    Public Enum E_AMBIENTE_ESTERNO
        ''' <summary>
        ''' Each member's integer is its position, from CAVEDIO_SENZA_BASAMENTO = 0 to TERRENO = 11,
        ''' so ESTERNO is 10. Adding a member anywhere but the end renumbers every member after it.
        ''' </summary>
        CAVEDIO_SENZA_BASAMENTO
        CAVEDIO_SU_BASAMENTO
        VANO_ASCENSORE
        ESTERNO_PORTE
        ESTERNO_CASSONETTO
        ESTERNO_NON_PORTICATO_A
        ESTERNO_SOFFITTO_PORTICATO
        LOCALE_INTERNO_Alla_ZONA
        LOCALE_TERRENO_NON_CONTROTERRA
        LOCALE_CONFINANTE_RISCALDATO
        ESTERNO
        TERRENO
    End Enum

    ''' <summary>
    ''' E_1_1 to E_8 take implicit values 0 to 13, which is why the explicit block resumes at 14. A
    ''' member inserted among them would push E_8 to 14, the same value as AGIBILITA. A Case E_8
    ''' would then also match AGIBILITA, and ToString could return either name.
    ''' </summary>
    Public Enum E_CLASSIFICAZIONE
        E_1_1
        E_1_2
        E_1_3
        E_2
        E_3
        E_4_1
        E_4_2
        E_4_3
        E_5
        E_6_1
        E_6_2
        E_6_3
        E_7
        E_8
        ' the structural-check classes that 021's export to the structural program (gestioneFileTitanium) reads
        AGIBILITA = 14
        AMPLIAMENTO = 15
        ATTESTATO_IDONEITA_ABITATIVA = 16
        CAMBIO_DESTINAZIONE_USO = 17
        COPERTURA_PALO_SOLARE = 18
        PRATICA_DEPOSITO_STRUTTURA = 19
        RISTRUTTURAZIONE1 = 20
        SOPRAELEVAZIONE1 = 21
        STRUTTURA_MILITARE = 22
        PONTE_STRADALE = 23
        OPERE_IDRAULICHE = 24
        RISTRUTTURAZIONE2 = 25
        SOPRAELEVAZIONE2 = 26
        ' the humidity-load categories of 021's envelope calculation (vapour production per use, clInvolucro_2017)
        Commessa = 27
        CATA1 = 28
        CATAE = 29
        CATB = 30
        CATC = 31
        CATE = 32
        CATF = 33
        CATG = 34
        CATU1 = 35
        CATU2 = 36
        CATU3 = 37
        CATU4 = 38
        CATU5 = 39
        CATU6 = 40
        ' used by BonusFiscali/ctrWizard_Generali.vb
        __PREDEFINITO = 41
        COMPLESSO_PRODUTTIVO = 42
        EDIFICIO_ALIMENTATO_RETE_TERMICA = 43
        EDIFICIO_DI_NUOVA_COSTRUZIONE = 44
        EDIFICIO_VINCOLATO = 45
        PARROCCHIA = 46
        RIFUGI = 47
        STRUTTURE_STAGIONALI = 48
        CASA_DI_RIPOSO = 49
        ' used by ctrRelazione_Wizard.vb
        ElobSaV = 50
        ' used by ctrZONA_2013.Duplicare.vb
        E_NON_RESIDENZIALI = 51
        ''' <summary>
        ''' E_E0 holds the highest value, 52, so the next free value is 53.
        ''' </summary>
        E_E0 = 52
    End Enum
    ''' <summary>
    ''' The values are explicit (0, 1, 2), so reordering the members does not change what each
    ''' integer means.
    ''' </summary>
    Public Enum E_VEA_TipoEdificio
        <Description("Edificio unifamiliare")>
        Edificio_unifamiliare = 0
        <Description("Edificio plurifamiliare <= 4 piani")>
        Edificio_plurifamiliare_minore_uguale_4_piani = 1
        <Description("Edificio plurifamiliare > 4 piani")>
        Edificio_plurifamiliare_maggiore_4_piani = 2
    End Enum

    ''' <summary>
    ''' The first eight members take implicit values 0 to 7, so Nessuna is 7, has no Description,
    ''' and the explicit block starts at 8 right after it. Prefixes such as E_4_2_ echo
    ''' E_CLASSIFICAZIONE names, but the integers do not line up: E_4_2_Luoghi_di_culto_mostre_musei
    ''' is 2 while E_CLASSIFICAZIONE.E_4_2 is 6.
    ''' </summary>
    Public Enum E_SUBCLASSIFICAZIONE
        <Description("Edifici residenziali")>
        E_1_1_Edifici_residenziali
        <Description("Collegi, caserme, case di pena e conventi")>
        E_1_1_Collegi_caserme_case_di_pena_conventi
        <Description("Luoghi di culto, mostre e musei")>
        E_4_2_Luoghi_di_culto_mostre_musei
        <Description("Biblioteche")>
        E_4_2_Biblioteche
        <Description("Ristoranti")>
        E_4_3_Ristoranti
        <Description("Bar")>
        E_4_3_Bar
        <Description("Sale da ballo e discoteche")>
        E_4_3_Sale_da_ballo_discoteche
        Nessuna
        ' named by 021's envelope calculation (internal gains and vapour production per use)
        ProcessoProduttivoTurno = 8
        subCategoriaProgetto_Commesse_Commesse = 9
        subCategoriaProgetto_Commesse_Alberghi = 10
        subCategoriaProgetto_CAT_G_NONResidenziale = 11
        subCategoriaProgetto_CAT_G_Scuole = 12
        subCategoriaProgetto_CAT_AE_UnaOPiuUtenze = 13
        subCategoriaProgetto_CAT_AE_CondominioMultiUtenze = 14
        subCategoriaProgetto_CAT_AE_AltreUtenze = 15
        ' used by ctrZONA_2013.Duplicare.vb
        E_SOTTORETTANGOLARITA_EDILEa207 = 16
    End Enum

    ''' <summary>
    ''' Implicit values run from 0 to 3. A never-assigned field therefore means
    ''' Ripartizione_millesimi_riscaldamento.
    ''' </summary>
    Public Enum E_RIPARTIZIONE_IMPIANTO
        <Description("Ripartizione in funzione dei millesimi")>
        Ripartizione_millesimi_riscaldamento
        <Description("Ripartizione in funzione della superficie disperdente")>
        Ripartizione_superficie_disperdente
        <Description("Ripartizione in funzione del volume lordo")>
        Ripartizione_volume_lordo
        <Description("Ripartizione in funzione di una percentuale imposta")>
        Ripartizione_percentuale_imposta
    End Enum




    ''' <summary>
    ''' Semplificato to NormaUNI_TS_11300_2014 take implicit values 0 to 6, so the explicit block
    ''' continues at 7 without a gap or a clash. Inserting a member above that block would make its
    ''' last implicit member equal METODO_DI_CALCOLO_COMPLETO.
    ''' </summary>
    Public Enum METODO_DI_CALCOLO
        Semplificato
        Analitico_B2
        Analitico_B3
        ' the generator-of-record methods the plant wizard sets
        UNI_10348_2016
        NAEVLARIX
        LOMBARDIA
        NormaUNI_TS_11300_2014
        ' the generator methods of the CENED+ results 021's clSalvataggio_DettagliImpianto_2013 reads back (gas: complete,
        ' efficiencies, losses; biomass: POST ...), which none of the methods above stands for
        METODO_DI_CALCOLO_COMPLETO = 7
        METODO_DI_CALCOLO_RENDIMENTI = 8
        METODO_DI_CALCOLO_PERDITE = 9
        POST = 10
        POST_RENDIMENTO = 11
        POST_GENERATORE = 12
        ' used by Elementi/Attestato.EsportaXML.vb
        METODO_DLGS311_2006 = 13
        DAMMI_SOLO_ETAGLOBALESTAGIONALE = 14
        UNIEN_11300_2 = 15
    End Enum


    Public Enum E_ILL_SISTEMA_ACCENSIONE
        Centralizzato
        Per_Unita_Immobiliare
    End Enum

    ''' <summary>
    ''' The names suggest hours, but the values are positions: _12 = 0, _16 = 1 and _24 = 2.
    ''' CInt(_24) is therefore 2, and getting hours from a member needs a mapping, not a cast.
    ''' </summary>
    Public Enum E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO
        _12
        _16
        _24
    End Enum

    ''' <summary>
    ''' The first 24 members take implicit values 0 to 23, ending with
    ''' manutenzione_straordinaria_o_altro_intervento_su_parte_dell_involucro = 23, which is why
    ''' Nessuno is set to 24. NN_Diagnosi_CONSIP_3 is 16 because it comes after the two NN_Recupero
    ''' members (14 and 15), not beside the other CONSIP entries. The blank lines only group the
    ''' source and have no effect on the values.
    ''' </summary>
    Public Enum E_INTERVENTI_LEGGE90
        NN_Nuova_costruzione_o_demolizione_e_ricostruzione
        NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
        NN_Ampliamento_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico
        NN_Ristrutturazione_importante_di_primo_livello
        NN_Ristrutturazione_importante_di_secondo_livello
        NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
        NN_Riqualificazione_energetica_ristrutturazione_di_impianto
        NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore

        NN_Certificazione_edificio_esistente

        NN_Contabilizzazione
        NN_Diagnosi
        NN_Diagnosi_dinamica
        NN_Diagnosi_CONSIP
        NN_Diagnosi_CONSIP_2

        NN_Recupero_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
        NN_Recupero_di_un_edificio_esistente_dotato_di_nuovo_impianto_termico

        NN_Diagnosi_CONSIP_3

        ampliamenti_con_nuovo_volume_climatizzato
        ristrutturazione_importante_di_2_livello
        riqualificazione_energetica_su_edifici_maggiori_di_1000_mq
        ristrutturazione_importante_1_livello
        riqualificazione_energetica
        ampliamenti_senza_nuovo_volume_climatizzato
        manutenzione_straordinaria_o_altro_intervento_su_parte_dell_involucro
        ' named by part 014 (SOSTENIBILITA)
        Nessuno = 24
        ' named by 021's UNI/TS 11300 calculation
        Riqualificazione_a_2_stelle = 25
        Riqualificazione_a_3_stelle = 26
        AttoEdilizio = 27
        ' named by 021's CAM criteria (clCAM)
        Ampliamento_volumetrico = 28
        Ristrutturazione_totale = 29
        Ristruttuazoine_parziale_con_ampliamento = 30
        Rinnovo_Impianto_termico_con_Impianto_ibrido = 31
        Sostituzione_infissi_1000_100 = 32
        Intervento_su_pareti_orizzontali = 33
        INCENTIVO_PNRR_MOVIMENTO = 34
        ' named by 021's print helper (StampaGenerica: the schemas of the technical report)
        ImpiantoTermico_con_Nuova_Demolizione_Ricostruzione = 35
        ImpiantoTermico_STRUTTURA_Esistente = 36
        Nuova_Costruzione__UNA_sola_UI = 37
        DemolizioneCostruzione_UNA_sola_UI = 38
        ImpiantoTermico = 39
        Nuova_Costruzione = 40
        Ristrutturazione_importante_Ampliamento = 41
        nuovaPompaCaloreCoatricante = 42
        sostituzioneGeneratoreCalore = 43
        Ampliamento_UNA_SOLA_UNITA_IMMOBILIARE = 44
        ' named by 021's structure window (frm_Progetta): the kinds of works of the older Legge 10 reports
        Involucro = 45
        Sostituzione_infissi = 46
        Sostituzione_parziale_infissi = 47
        RiqualificazioneSrenili = 48
        Nuova_installazione = 49
        ManutStraordinaria = 50
        Contabilizzazione_individuale = 51
        VariazFunzImpianto = 52
        Demolizione_Fedele_Ricostruzione = 53
        Ristrutturazione_Importante = 54
        ' named by 021's structure panel (ctrOpaca_Norma)
        certificaz_maxmq_350_25 = 55
        certificaz_minmq_350_25 = 56
        certificaz_minmq_500_25 = 57
        limite_rapporto_alt_50 = 58
        Ampliamento_1piano = 59
        nuova_costrz = 60
        ProgModStrutture_ClimaMite = 61
        ProgModStrutture_ClimaFredd = 62
        ' named by 021's thermal-bridge window (the 2020 relaunch decree's works)
        INTERVENTO_SU_BASSO_DECRETO_RILANCIO = 63
        MIGLIORAMENTO_ENERGETICO_RILANCIO = 64
        ' named by 021's tax-bonus checks (clBonusFiscali)
        InterventoDiRiqualificazioneEnergeticaGlobale = 65
        InterventoDiRiqualificazioneEnergeticaParziale = 66
        ''' <summary>
        ''' Neither this member nor Nessuno (24) is what an unassigned field holds. The default is
        ''' 0, which is NN_Nuova_costruzione_o_demolizione_e_ricostruzione.
        ''' </summary>
        TipoIntervento_Undefined = 67
        ' named by 021's general-data panel (ctrHOME_DatiGenerali): the kinds of works of the regional, diagnosis and inspection reports
        ATTESTATO_DI_PRESTAZIONE_ENERGETICA = 68
        A_ZERO = 69
        AltriInterventi = 70
        B_QUATTRO = 71
        BagniLegge90 = 72
        BonusFiscali = 73
        CALCOLO_DELLA_PRESTAZIONE_ENERGETICA_STAGIONALE = 74
        CAPPOTTO = 75
        CONSIP_CERTIFICAZIONE_ENERGETICA = 76
        CORPO_QUADRANGOLARE = 77
        C_RISTRUTTURAZ_RILEVANTE = 78
        DIAGNOSI_CONSIP_DOMESTICO = 79
        DIAGNOSI_CONSIP_NONDOMESTICO = 80
        DIAGNOSI_ENERGETICA_DELL_E_DIFICIO_AVANZATA = 81
        DIAGNOSI_ENERGETICA_DELL_E_DIFICIO_BASE = 82
        DIAGNOSI_ENERGETICA_DELL_E_DIFICIO_POTENZIATA = 83
        DIAGNOSI_energetica_per_CERF_O_BONUS_FISCALI = 84
        D_SOSTITUZIONE_SOLO_GENERATORE = 85
        Diagnosi_PDR = 86
        Diagnosi_PTC = 87
        Diagnosi_Strumentale = 88
        Diagnosi_UTA = 89
        E_SOSTITUZIONE_ALTRO_NON_GENERATORE = 90
        F_NUOVA_COSTRUZIONE = 91
        INVOLUCRO_OPACO = 92
        INVOLUCRO_TRASPARENTE = 93
        ISPEZIONE_IMPIANTO = 94
        ISPEZIONE_SOLARI = 95
        LocaliNuovaCostruzioneInAmpliamento = 96
        Millesimi = 97
        PRESTAZIONI_ENERGETICHE_TEMPO_DINAMICO = 98
        ProgettoEnergiaQuasiZero = 99
        REDATTO_ATTESTATO_PRESTAZIONE_ENERGETICA_PER_MILLESIMI = 100
        Ristrutt_ImpiantoCalcare_PdcG = 101
        Ristrutt_Impianto_gasolio_metano = 102
        Ristrutt_Impianto_metano_pdc = 103
        Ristrutt_NonRilevante_Intera_U_M = 104
        Ristrutt_NonRilevante_Parziale_U_M = 105
        Ristrutt_NonRilevante_Riqualificazione = 106
        Ristrutt_NonRilevante_UmediadiCosa = 107
        Ristrutt_Rilevante = 108
        RistrutturazioneImportante_2LIVELLO = 109
        SERRAMENTI = 110
        SOSTITUZIONE_GENERATORE = 111
        SoloDiagnosi = 112
        UST = 113
        ZERO_DEMO_RICOSTRUZIONE = 114
        ZERO_DEMO_RICOSTR_ANCHE_IN_MANUT__STRAORD = 115
        ' used by CASACLIMA_PRO/CASACLIMA_PRO.vb
        incendio = 116
        analisicalini = 117
        variante = 118
        ' used by VerificheDiLegge/clCompilaVerificheDiLegge_CAM.vb
        Impianti = 119
        Involucro_Impianti = 120
        ''' <summary>
        ''' Su_richiesta_dimensionale holds the highest value, 121, so a new member should take 122
        ''' to avoid sharing a value.
        ''' </summary>
        Su_richiesta_dimensionale = 121
    End Enum



    ''' <summary>
    ''' Every member has an explicit value, and declaration order does not follow the numbers:
    ''' Nessuno = 0 and _20 = 20 sit among higher values. An unassigned field holds 0, which is
    ''' Nessuno. The values 1 to 19 and 26 to 29 have no member, so CType(26, eDECRETO).ToString()
    ''' gives "26".
    ''' </summary>
    Public Enum eDECRETO
        Legge90_NORMATIVA_NAEVLARIX = 21
        Legge90_LOMBARDIA = 22
        Legge90_EMILIA_ROMAGNA = 23
        legge90_VALLE_AOSTA = 24
        legge90_PROVINCIA_TRENTO = 25
        Iso52016 = 30
        ' named by 021's print helper (StampaGenerica)
        NZEB = 31
        ' named by 021's structure window (frm_Progetta): the 2009 decree, whose reports keep the year of the limits
        Decr_09 = 32
        ' named by 021's law-check results panel (ctrRisultatiVerifiche): no decree yet, the value a new panel starts from
        Nessuno = 0
        ' named by 021's general-data panel (ctrHOME_DatiGenerali)
        INCENTIVI_EE_ENEL = 33
        D_RECUPERO_PATRIMONIO_EDILIZIO_ESISTENTE = 34
        DECRETO_EPE_h2_Bonus = 35
        DECRETO_EPE_h1_ter_serramenti = 36
        D_CAPACITA_REG_DM_26_06_2015 = 37
        ' used by frmTermolog.Involucro3D.vb
        _20 = 20
        ' used by FrmStampaAutomatica.vb
        Decreto_SuperBonus = 38
        Decreto_Asseverazione_EcoBonus = 39
        Decreto_Requisiti_FER = 40
        Decreto_Attuativo = 41
        Decreto_SuperBonus_office = 42
        Decreto_SuperBonus_house = 43
    End Enum

    ''' <summary>
    ''' The fixed line of the building's drawing as kept in FiloFisso (an Integer): 0 and 2 take
    ''' the exterior value, 1 the interior one; 2 ("Esterno con aree nette") is offered only in
    ''' Lombardy, where a new report starts on it. Named by 021's general-data panel.
    ''' </summary>
    Public Enum E_FILO_FISSO
        ''' <summary>
        ''' Only 2 has a name. For 0 and 1, ToString returns "0" or "1" and Enum.IsDefined returns
        ''' False, so code that needs names or validation has to treat those integers itself.
        ''' </summary>
        Neutro = 2
    End Enum

    ''' <summary>
    ''' Maps a display text to its E_Struttura_APE_Legge90 member by comparing it with one resource
    ''' string per Case. Cases are tried top to bottom and the first equal one wins, so two
    ''' resources with the same text would always resolve to the earlier member.
    ''' </summary>
    Public Shared Function E_Struttura_APE_Legge90_GetEnumFromDescription(DescriptionConstant As String) As E_Struttura_APE_Legge90
        ' On Error Resume Next stops any exception raised in the method from reaching the caller.
        On Error Resume Next

        Select Case DescriptionConstant
            Case My.Resources.Muratura_portante
                Return E_Struttura_APE_Legge90.Muratura_portante
            Case My.Resources.Misto_cemento_armato_e_muratura
                Return E_Struttura_APE_Legge90.Misto_cemento_armato_e_muratura
            Case My.Resources.Struttura_cemento_armato_pannelli_prefabbricati
                Return E_Struttura_APE_Legge90.Struttura_cemento_armato_pannelli_prefabbricati
            Case My.Resources.Struttura_cemento_armato_vetro
                Return E_Struttura_APE_Legge90.Struttura_cemento_armato_vetro
            Case My.Resources.Acciaio_e_vetro
                Return E_Struttura_APE_Legge90.Acciaio_e_vetro
            Case My.Resources.Acciaio_e_muratura
                Return E_Struttura_APE_Legge90.Acciaio_e_muratura
            Case My.Resources.Acciaio_e_pannelli_prefabbricati
                Return E_Struttura_APE_Legge90.Acciaio_e_pannelli_prefabbricati
            Case My.Resources.Facciata_continua
                Return E_Struttura_APE_Legge90.Facciata_continua
            Case My.Resources.Altro
                Return E_Struttura_APE_Legge90.Altro
            ' Falling out of the Select without a Return yields the default of the return type,
            ' that is the value 0. Callers therefore cannot tell an unmatched text from a member
            ' whose value is 0.
            Case Else
                ' lasciare vuoto !!!
        End Select
    End Function


    ''' <summary>
    ''' Follows the same scheme as the structure lookup, but the texts are literals and only the
    ''' last case uses a resource. For example, "Struttura in legno" returns Legno, while the same
    ''' text with a trailing space matches no Case and ends with the zero value.
    ''' </summary>
    Public Shared Function E_TipoCostruttiva_APE_Legge90_GetEnumFromDescription(DescriptionConstant As String) As E_TipoCostruttiva_APE_Legge90
        On Error Resume Next

        Select Case DescriptionConstant
            Case "Struttura in muratura portante"
                Return E_TipoCostruttiva_APE_Legge90.Muratura_portante
            Case "Struttura in cemento armato (con chiusure in laterizi)"
                Return E_TipoCostruttiva_APE_Legge90.Cemento_armato_Laterizi
            Case "Struttura in cemento armato (con chiusure continue in vetro)"
                Return E_TipoCostruttiva_APE_Legge90.Cemento_armato_Vetro
            Case "Struttura in cemento armato (con chiusure in pannelli prefabbricati)"
                Return E_TipoCostruttiva_APE_Legge90.Cemento_armato_Prefabbricati
            Case "Struttura in acciaio (con chiusure in muratura)"
                Return E_TipoCostruttiva_APE_Legge90.Acciaio_Muratura
            Case "Struttura in acciaio (con facciate continue in vetro)"
                Return E_TipoCostruttiva_APE_Legge90.Acciaio_Vetro
            Case "Struttura in acciaio (con chiusure in pannelli prefabbricati)"
                Return E_TipoCostruttiva_APE_Legge90.Acciaio_Prefabbricati
            Case "Struttura in legno"
                Return E_TipoCostruttiva_APE_Legge90.Legno
            Case "Struttura prefabbricata in c.a."
                Return E_TipoCostruttiva_APE_Legge90.Pannelli_prefabbricati
            Case "Struttura mista (c.a. e laterizi)"
                Return E_TipoCostruttiva_APE_Legge90.Mista_CA_Laterizi
            Case "Struttura mista (c.a. e acciaio)"
                Return E_TipoCostruttiva_APE_Legge90.Mista_CA_Acciaio
            Case "Struttura mista (acciaio e muratura)"
                Return E_TipoCostruttiva_APE_Legge90.Mista_Acciaio_Muratura
            Case "Struttura mista (muratura e legno)"
                Return E_TipoCostruttiva_APE_Legge90.Mista_Muratura_legno
            Case "Struttura mista (altro)"
                Return E_TipoCostruttiva_APE_Legge90.Mista_Altro
            Case My.Resources.Altro
                Return E_TipoCostruttiva_APE_Legge90.Altro
            Case Else
                ' lasciare vuoto !!!
        End Select
    End Function

    ''' <summary>
    ''' Converts one of four roof-shape resource texts to its E_Copertura_APE_Legge90 member. The
    ''' first match wins, and any other text leaves the zero value.
    ''' </summary>
    Public Shared Function E_Copertura_APE_Legge90_GetEnumFromDescription(DescriptionConstant As String) As E_Copertura_APE_Legge90
        On Error Resume Next

        Select Case DescriptionConstant
            Case My.Resources.Piana
                Return E_Copertura_APE_Legge90.Piana
            Case My.Resources.A_falda_spiovente_singola
                Return E_Copertura_APE_Legge90.A_falda_spiovente_singola
            Case My.Resources.A_doppia_falda_spiovente_singo
                Return E_Copertura_APE_Legge90.A_doppia_falda_spiovente_singola
            Case My.Resources.Altro
                Return E_Copertura_APE_Legge90.Altro
            Case Else
                ' lasciare vuoto !!!
        End Select
    End Function

    ''' <summary>
    ''' The texts here, including "Altro", are literals, whereas the lookups above read
    ''' My.Resources.Altro. A change to that resource therefore does not reach this function.
    ''' </summary>
    Public Shared Function E_TipoEdificio_GetEnumFromDescription(DescriptionConstant As String) As E_TipoEdificio
        On Error Resume Next

        Select Case DescriptionConstant
            Case "Edificio isolato (monofamiliare)"
                Return E_TipoEdificio.Monofamiliare
            Case "Edificio isolato (bifamiliare)"
                Return E_TipoEdificio.Bifamiliare
            Case "Edificio isolato (plurifamiliare)"
                Return E_TipoEdificio.Plurifamiliare
            Case "Edificio in linea"
                Return E_TipoEdificio.In_linea
            Case "Edificio a schiera"
                Return E_TipoEdificio.A_schiera
            Case "Edificio a corte"
                Return E_TipoEdificio.A_corte
            Case "Edificio a torre"
                Return E_TipoEdificio.A_torre
            Case "Edificio a blocco"
                Return E_TipoEdificio.A_blocco
            Case "Edificio a piastra"
                Return E_TipoEdificio.A_piastra
            Case "Altro"
                Return E_TipoEdificio.Altro
            Case Else
                ' lasciare vuoto !!!
        End Select
    End Function

    ''' <summary>
    ''' Gets the member name from ToString, then fetches the enum type's field of that name by
    ''' reflection and returns the text of its first DescriptionAttribute. A member declared without
    ''' the attribute returns its own name, so a member Altro with no Description gives "Altro".
    ''' </summary>
    Public Shared Function E_Struttura_APE_Legge90_GetDescriptionFromEnum(EnumConstant As E_Struttura_APE_Legge90) As String
        On Error Resume Next

        Dim fi As System.Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())

        ' Passing False means only attributes declared directly on the field count. The DirectCast
        ' to DescriptionAttribute() works because GetCustomAttributes with a type argument returns
        ' an array of that attribute type.
        Dim attributes As DescriptionAttribute() = DirectCast(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())

        If attributes.Length > 0 Then
            Return attributes(0).Description
        Else
            Return EnumConstant.ToString()
        End If

    End Function

    ''' <summary>
    ''' Uses the same reflection scheme for E_Copertura_APE_Legge90: the Description text if one is
    ''' present, otherwise the member name.
    ''' </summary>
    Public Shared Function E_Copertura_APE_Legge90_GetDescriptionFromEnum(EnumConstant As E_Copertura_APE_Legge90) As String
        On Error Resume Next

        Dim fi As System.Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())

        Dim attributes As DescriptionAttribute() = DirectCast(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())

        If attributes.Length > 0 Then
            Return attributes(0).Description
        Else
            Return EnumConstant.ToString()
        End If

    End Function

    ''' <summary>
    ''' Uses the same reflection scheme for E_TipoCostruttiva_APE_Legge90. The text returned need
    ''' not equal the literal its lookup function above compares against.
    ''' </summary>
    Public Shared Function E_TipoCostruttiva_APE_Legge90_GetDescriptionFromEnum(EnumConstant As E_TipoCostruttiva_APE_Legge90) As String
        On Error Resume Next

        Dim fi As System.Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())

        Dim attributes As DescriptionAttribute() = DirectCast(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())

        If attributes.Length > 0 Then
            Return attributes(0).Description
        Else
            Return EnumConstant.ToString()
        End If

    End Function


End Class
