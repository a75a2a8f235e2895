Namespace My.Resources

    Partial Module Resources

        Friend ReadOnly Property Strutture_che_disperdono_verso() As String
            Get
                Return ResourceManager.GetString("Strutture_che_disperdono_verso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_che_disperdono_verso0() As String
            Get
                Return ResourceManager.GetString("Strutture_che_disperdono_verso0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_che_disperdono_verso1() As String
            Get
                Return ResourceManager.GetString("Strutture_che_disperdono_verso1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_che_disperdono_verso2() As String
            Get
                Return ResourceManager.GetString("Strutture_che_disperdono_verso2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_coibentate() As String
            Get
                Return ResourceManager.GetString("Strutture_coibentate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_con_stratigrafia() As String
            Get
                Return ResourceManager.GetString("Strutture_con_stratigrafia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_dell_archivio_del_pr() As String
            Get
                Return ResourceManager.GetString("Strutture_dell_archivio_del_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_di_una_zona_non_risc() As String
            Get
                Return ResourceManager.GetString("Strutture_di_una_zona_non_risc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STRUTTURE_DISPERDENTI() As String
            Get
                Return ResourceManager.GetString("STRUTTURE_DISPERDENTI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_interne_ad_una_zona_() As String
            Get
                Return ResourceManager.GetString("Strutture_interne_ad_una_zona_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_non_coibentate() As String
            Get
                Return ResourceManager.GetString("Strutture_non_coibentate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strutture_opache() As String
            Get
                Return ResourceManager.GetString("strutture_opache", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_orizzontali_opache_d() As String
            Get
                Return ResourceManager.GetString("Strutture_orizzontali_opache_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_orizzontali_opache_d0() As String
            Get
                Return ResourceManager.GetString("Strutture_orizzontali_opache_d0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_precalcolate() As String
            Get
                Return ResourceManager.GetString("Strutture_precalcolate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_precalcolate0() As String
            Get
                Return ResourceManager.GetString("Strutture_precalcolate0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_verso_terreno() As String
            Get
                Return ResourceManager.GetString("Strutture_verso_terreno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Strutture_verticali_opache() As String
            Get
                Return ResourceManager.GetString("Strutture_verticali_opache", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Su() As String
            Get
                Return ResourceManager.GetString("Su", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Su_raff() As String
            Get
                Return ResourceManager.GetString("Su_raff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Su_raff_Superficie_utile_raffr() As String
            Get
                Return ResourceManager.GetString("Su_raff_Superficie_utile_raffr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Su_risc() As String
            Get
                Return ResourceManager.GetString("Su_risc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Su_risc_Superficie_utile_risca() As String
            Get
                Return ResourceManager.GetString("Su_risc_Superficie_utile_risca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Subalt() As String
            Get
                Return ResourceManager.GetString("Subalt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUBALTERNO() As String
            Get
                Return ResourceManager.GetString("SUBALTERNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Subalterno_0_intervento_1_non_() As String
            Get
                Return ResourceManager.GetString("Subalterno_0_intervento_1_non_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Subalterno_0_l_anno_di_costruz() As String
            Get
                Return ResourceManager.GetString("Subalterno_0_l_anno_di_costruz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Subalterno_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Subalterno_dell_appartamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Subalterno0() As String
            Get
                Return ResourceManager.GetString("Subalterno0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suggerimenti() As String
            Get
                Return ResourceManager.GetString("Suggerimenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUGGERIMENTI_PER_LA_RISOLUZIONE() As String
            Get
                Return ResourceManager.GetString("SUGGERIMENTI_PER_LA_RISOLUZIONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sup_disp() As String
            Get
                Return ResourceManager.GetString("Sup_disp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUP_LORDA() As String
            Get
                Return ResourceManager.GetString("SUP_LORDA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUP_LORDA_m() As String
            Get
                Return ResourceManager.GetString("SUP_LORDA_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sup_m() As String
            Get
                Return ResourceManager.GetString("Sup_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sup_sala_cucina() As String
            Get
                Return ResourceManager.GetString("Sup_sala_cucina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUP_UTILE() As String
            Get
                Return ResourceManager.GetString("SUP_UTILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sup_utile_di_pav_appartam_m() As String
            Get
                Return ResourceManager.GetString("Sup_utile_di_pav_appartam_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sup_utile_di_pavimento_apparta() As String
            Get
                Return ResourceManager.GetString("Sup_utile_di_pavimento_apparta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUP_UTILE_m() As String
            Get
                Return ResourceManager.GetString("SUP_UTILE_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sup_utile_unità_imm() As String
            Get
                Return ResourceManager.GetString("Sup_utile_unità_imm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sup_utile_unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("Sup_utile_unità_immobiliare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sup_utile_zona() As String
            Get
                Return ResourceManager.GetString("Sup_utile_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_ASC() As String
            Get
                Return ResourceManager.GetString("Superficie_ASC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_coperta_dal_pannell() As String
            Get
                Return ResourceManager.GetString("Superficie_coperta_dal_pannell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SUPERFICIE_DEI_COMPONENTI_FINE() As String
            Get
                Return ResourceManager.GetString("SUPERFICIE_DEI_COMPONENTI_FINE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_DESC() As String
            Get
                Return ResourceManager.GetString("Superficie_DESC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_disperdente() As String
            Get
                Return ResourceManager.GetString("Superficie_disperdente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_disperdente_dell_in() As String
            Get
                Return ResourceManager.GetString("Superficie_disperdente_dell_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_disperdente_in_m() As String
            Get
                Return ResourceManager.GetString("Superficie_disperdente_in_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_disperdente_Sdisp() As String
            Get
                Return ResourceManager.GetString("Superficie_disperdente_Sdisp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_e_Volume() As String
            Get
                Return ResourceManager.GetString("Superficie_e_Volume", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_finestre() As String
            Get
                Return ResourceManager.GetString("Superficie_finestre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_m() As String
            Get
                Return ResourceManager.GetString("Superficie_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_utile_di_pavimento_() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_di_pavimento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_utile_finestre() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_finestre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_utile_lorda_in_metr() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_lorda_in_metr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_utile_netta_in_metr() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_netta_in_metr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_utile_raffrescata_S() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_raffrescata_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_utile_riscaldata_Su() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_riscaldata_Su", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superficie_utile_Su() As String
            Get
                Return ResourceManager.GetString("Superficie_utile_Su", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Superiore_a_10_metri() As String
            Get
                Return ResourceManager.GetString("Superiore_a_10_metri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Supermercato() As String
            Get
                Return ResourceManager.GetString("Supermercato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_acqua_in_ingresso() As String
            Get
                Return ResourceManager.GetString("T_acqua_in_ingresso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_acqua_ingr() As String
            Get
                Return ResourceManager.GetString("T_acqua_ingr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_ambiente_esterno() As String
            Get
                Return ResourceManager.GetString("T_ambiente_esterno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_di_erogazione() As String
            Get
                Return ResourceManager.GetString("T_di_erogazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_di_riferimento_C() As String
            Get
                Return ResourceManager.GetString("T_di_riferimento_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_efficienza_media_stagionale_() As String
            Get
                Return ResourceManager.GetString("T_efficienza_media_stagionale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_erogazione() As String
            Get
                Return ResourceManager.GetString("T_erogazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_EstMax() As String
            Get
                Return ResourceManager.GetString("T_EstMax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_media() As String
            Get
                Return ResourceManager.GetString("T_media", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_media_mensile_C() As String
            Get
                Return ResourceManager.GetString("T_media_mensile_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_SupEst() As String
            Get
                Return ResourceManager.GetString("T_SupEst", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property T_SupInt() As String
            Get
                Return ResourceManager.GetString("T_SupInt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabella_A_1() As String
            Get
                Return ResourceManager.GetString("Tabella_A_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabella_A_2() As String
            Get
                Return ResourceManager.GetString("Tabella_A_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabella_A_3() As String
            Get
                Return ResourceManager.GetString("Tabella_A_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabella_A_4() As String
            Get
                Return ResourceManager.GetString("Tabella_A_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabellare() As String
            Get
                Return ResourceManager.GetString("tabellare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabellare_Analitica() As String
            Get
                Return ResourceManager.GetString("Tabellare_Analitica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabellare0() As String
            Get
                Return ResourceManager.GetString("Tabellare0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tabellare1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabellare1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabInvolucro_footer() As String
            Get
                Return ResourceManager.GetString("TabInvolucro_footer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TabLT_footer() As String
            Get
                Return ResourceManager.GetString("TabLT_footer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TabRelazione_footer() As String
            Get
                Return ResourceManager.GetString("TabRelazione_footer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TabRelazione_tooltip() As String
            Get
                Return ResourceManager.GetString("TabRelazione_tooltip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TabStrutture_footer() As String
            Get
                Return ResourceManager.GetString("TabStrutture_footer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TabZone_footer() As String
            Get
                Return ResourceManager.GetString("TabZone_footer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property taglia_selezione() As String
            Get
                Return ResourceManager.GetString("taglia_selezione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tasso_di_crescita() As String
            Get
                Return ResourceManager.GetString("Tasso_di_crescita", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tasso_di_crescita_annuo() As String
            Get
                Return ResourceManager.GetString("Tasso_di_crescita_annuo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tasso_di_incremento_annuo_del_() As String
            Get
                Return ResourceManager.GetString("Tasso_di_incremento_annuo_del_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tasso_di_incremento_annuo_del_0() As String
            Get
                Return ResourceManager.GetString("Tasso_di_incremento_annuo_del_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tasso_minimo_di_ventilazione_e() As String
            Get
                Return ResourceManager.GetString("Tasso_minimo_di_ventilazione_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Teleraffrescamento() As String
            Get
                Return ResourceManager.GetString("Teleraffrescamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Teleriscaldamento() As String
            Get
                Return ResourceManager.GetString("Teleriscaldamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_all_ingresso_della() As String
            Get
                Return ResourceManager.GetString("temperatura_all_ingresso_della", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_all_uscita_della_c() As String
            Get
                Return ResourceManager.GetString("temperatura_all_uscita_della_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_b_u_dell_aria_nell() As String
            Get
                Return ResourceManager.GetString("Temperatura_b_u_dell_aria_nell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_bulbo_secco_dell_a() As String
            Get
                Return ResourceManager.GetString("Temperatura_bulbo_secco_dell_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_C() As String
            Get
                Return ResourceManager.GetString("Temperatura_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TEMPERATURA_DEL_FLUIDO_IN_CALD() As String
            Get
                Return ResourceManager.GetString("TEMPERATURA_DEL_FLUIDO_IN_CALD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_del_pozzo_caldo_in() As String
            Get
                Return ResourceManager.GetString("Temperatura_del_pozzo_caldo_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_dell_acqua_all_int() As String
            Get
                Return ResourceManager.GetString("temperatura_dell_acqua_all_int", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_dell_acqua_in_usci() As String
            Get
                Return ResourceManager.GetString("Temperatura_dell_acqua_in_usci", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_dell_ambiente_conf() As String
            Get
                Return ResourceManager.GetString("temperatura_dell_ambiente_conf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_dell_ambiente_di_t() As String
            Get
                Return ResourceManager.GetString("temperatura_dell_ambiente_di_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_dell_aria_in_ingre() As String
            Get
                Return ResourceManager.GetString("temperatura_dell_aria_in_ingre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_di_erogazione() As String
            Get
                Return ResourceManager.GetString("Temperatura_di_erogazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_di_immissione_del_() As String
            Get
                Return ResourceManager.GetString("Temperatura_di_immissione_del_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_di_ingresso_acqua() As String
            Get
                Return ResourceManager.GetString("Temperatura_di_ingresso_acqua", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_di_ingresso_acqua_() As String
            Get
                Return ResourceManager.GetString("Temperatura_di_ingresso_acqua_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_di_ingresso_acqua_0() As String
            Get
                Return ResourceManager.GetString("Temperatura_di_ingresso_acqua_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_di_ingresso_dell_a() As String
            Get
                Return ResourceManager.GetString("Temperatura_di_ingresso_dell_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_di_mandata_incondi() As String
            Get
                Return ResourceManager.GetString("temperatura_di_mandata_incondi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_di_utilizzo_Marzo_() As String
            Get
                Return ResourceManager.GetString("Temperatura_di_utilizzo_Marzo_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_di_utilizzo_Ottobr() As String
            Get
                Return ResourceManager.GetString("Temperatura_di_utilizzo_Ottobr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_estiva_di_immissio() As String
            Get
                Return ResourceManager.GetString("Temperatura_estiva_di_immissio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_in_ingresso_al_rec() As String
            Get
                Return ResourceManager.GetString("temperatura_in_ingresso_al_rec", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperatura_in_uscita_dal_recu() As String
            Get
                Return ResourceManager.GetString("temperatura_in_uscita_dal_recu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_interna_della_zona() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_della_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_interna_di_regolaz() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_di_regolaz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_interna_di_regolaz0() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_di_regolaz0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_interna_prefissata() As String
            Get
                Return ResourceManager.GetString("Temperatura_interna_prefissata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_invernale_di_immis() As String
            Get
                Return ResourceManager.GetString("Temperatura_invernale_di_immis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_acqua_serbat() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_acqua_serbat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_acqua_serbat0() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_acqua_serbat0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_acqua_serbat1() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_acqua_serbat1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_della_caldai() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_della_caldai", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_della_caldai0() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_della_caldai0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_della_caldai1() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_della_caldai1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_della_caldai2() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_della_caldai2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_esterna_C() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_esterna_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_giornaliera_() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_giornaliera_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperatura_media_pesata() As String
            Get
                Return ResourceManager.GetString("Temperatura_media_pesata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperature_di_progetto_raff() As String
            Get
                Return ResourceManager.GetString("temperature_di_progetto_raff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperature_di_progetto_risc() As String
            Get
                Return ResourceManager.GetString("temperature_di_progetto_risc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property temperature_di_progetto_risc_ACS() As String
            Get
                Return ResourceManager.GetString("temperature_di_progetto_risc_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperature_esterne_medie_mens() As String
            Get
                Return ResourceManager.GetString("Temperature_esterne_medie_mens", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Temperature_esterne_medie_mens0() As String
            Get
                Return ResourceManager.GetString("Temperature_esterne_medie_mens0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tempo_di_ritorno_attualizzato_() As String
            Get
                Return ResourceManager.GetString("Tempo_di_ritorno_attualizzato_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tempo_di_ritorno_semplice_dell() As String
            Get
                Return ResourceManager.GetString("Tempo_di_ritorno_semplice_dell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tempo_previsto() As String
            Get
                Return ResourceManager.GetString("tempo_previsto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TERMINALE_1() As String
            Get
                Return ResourceManager.GetString("TERMINALE_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminale_10() As String
            Get
                Return ResourceManager.GetString("Terminale_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TERMINALE_2() As String
            Get
                Return ResourceManager.GetString("TERMINALE_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminale_2_attivo() As String
            Get
                Return ResourceManager.GetString("Terminale_2_attivo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminale_2_non_presente() As String
            Get
                Return ResourceManager.GetString("Terminale_2_non_presente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminale_20() As String
            Get
                Return ResourceManager.GetString("Terminale_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminale_di_emissione_associa() As String
            Get
                Return ResourceManager.GetString("Terminale_di_emissione_associa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminale_introdotto_da_input_() As String
            Get
                Return ResourceManager.GetString("Terminale_introdotto_da_input_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminali() As String
            Get
                Return ResourceManager.GetString("Terminali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminali_di_erogazione_ad_acq() As String
            Get
                Return ResourceManager.GetString("Terminali_di_erogazione_ad_acq", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminali_di_erogazione_per_im() As String
            Get
                Return ResourceManager.GetString("Terminali_di_erogazione_per_im", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terminali_privi_di_ventilatore() As String
            Get
                Return ResourceManager.GetString("Terminali_privi_di_ventilatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Termoconvettori_n_1_5() As String
            Get
                Return ResourceManager.GetString("Termoconvettori_n_1_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Terreno() As String
            Get
                Return ResourceManager.GetString("Terreno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TERRENO0() As String
            Get
                Return ResourceManager.GetString("TERRENO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tessile() As String
            Get
                Return ResourceManager.GetString("Tessile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Test() As String
            Get
                Return ResourceManager.GetString("Test", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tetto_a_falde_in_laterizio_non() As String
            Get
                Return ResourceManager.GetString("Tetto_a_falde_in_laterizio_non", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tetto_in_legno_non_coibentato() As String
            Get
                Return ResourceManager.GetString("Tetto_in_legno_non_coibentato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ti_mostro_i_file_generati() As String
            Get
                Return ResourceManager.GetString("Ti_mostro_i_file_generati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ti_permette_di_aggiungere_con_() As String
            Get
                Return ResourceManager.GetString("Ti_permette_di_aggiungere_con_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ti_permette_di_eliminare_con_u() As String
            Get
                Return ResourceManager.GetString("Ti_permette_di_eliminare_con_u", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ti_permette_di_misurare_distan() As String
            Get
                Return ResourceManager.GetString("Ti_permette_di_misurare_distan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ti_permette_di_tagliare_una_po() As String
            Get
                Return ResourceManager.GetString("Ti_permette_di_tagliare_una_po", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ti_permette_di_trasferire_tutt() As String
            Get
                Return ResourceManager.GetString("Ti_permette_di_trasferire_tutt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ti_permette_di_unire_due_o_più() As String
            Get
                Return ResourceManager.GetString("Ti_permette_di_unire_due_o_più", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tint() As String
            Get
                Return ResourceManager.GetString("Tint", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TIP_TRASCINA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TIP_TRASCINA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TIP_TRASCINA_ENG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TIP_TRASCINA_ENG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TIPO() As String
            Get
                Return ResourceManager.GetString("TIPO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo_di_apparecchio() As String
            Get
                Return ResourceManager.GetString("Tipo_di_apparecchio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo_di_attività() As String
            Get
                Return ResourceManager.GetString("Tipo_di_attività", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo_di_elemento_disperdente_p() As String
            Get
                Return ResourceManager.GetString("Tipo_di_elemento_disperdente_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo_di_impianto_ACS() As String
            Get
                Return ResourceManager.GetString("Tipo_di_impianto_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo_di_intervento() As String
            Get
                Return ResourceManager.GetString("Tipo_di_intervento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo_di_produzione() As String
            Get
                Return ResourceManager.GetString("Tipo_di_produzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo_regolazione() As String
            Get
                Return ResourceManager.GetString("Tipo_regolazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipo0() As String
            Get
                Return ResourceManager.GetString("Tipo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipologia() As String
            Get
                Return ResourceManager.GetString("Tipologia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipologia_apparecchio() As String
            Get
                Return ResourceManager.GetString("Tipologia_apparecchio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipologia_edificio_Edificio_co() As String
            Get
                Return ResourceManager.GetString("Tipologia_edificio_Edificio_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipologia_edificio_Edificio_di() As String
            Get
                Return ResourceManager.GetString("Tipologia_edificio_Edificio_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipologia_edificio_Singola_uni() As String
            Get
                Return ResourceManager.GetString("Tipologia_edificio_Singola_uni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tipologia_edificio_Singola_uni0() As String
            Get
                Return ResourceManager.GetString("Tipologia_edificio_Singola_uni0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_ai_dati_generali() As String
            Get
                Return ResourceManager.GetString("Torna_ai_dati_generali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_al_calcolo_del_fabbisogn() As String
            Get
                Return ResourceManager.GetString("Torna_al_calcolo_del_fabbisogn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_alla_definizione_del_sis() As String
            Get
                Return ResourceManager.GetString("Torna_alla_definizione_del_sis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_alla_definizione_del_sis0() As String
            Get
                Return ResourceManager.GetString("Torna_alla_definizione_del_sis0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_alla_definizione_delle_z() As String
            Get
                Return ResourceManager.GetString("Torna_alla_definizione_delle_z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_alla_scheda_relativa_al_() As String
            Get
                Return ResourceManager.GetString("Torna_alla_scheda_relativa_al_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_alla_selezione_delle_str() As String
            Get
                Return ResourceManager.GetString("Torna_alla_selezione_delle_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_alla_verifica_degli_indi() As String
            Get
                Return ResourceManager.GetString("Torna_alla_verifica_degli_indi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Torna_alla_visualizzazione_2D_() As String
            Get
                Return ResourceManager.GetString("Torna_alla_visualizzazione_2D_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TOT() As String
            Get
                Return ResourceManager.GetString("TOT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tot_w_s_Rendimento_del_sottosi() As String
            Get
                Return ResourceManager.GetString("tot_w_s_Rendimento_del_sottosi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Totale() As String
            Get
                Return ResourceManager.GetString("Totale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TOTALE_annuale() As String
            Get
                Return ResourceManager.GetString("TOTALE_annuale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TOTALI() As String
            Get
                Return ResourceManager.GetString("TOTALI", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
