Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Nel_caso_di_intervento_di_nuov() As String
            Get
                Return ResourceManager.GetString("Nel_caso_di_intervento_di_nuov", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nel_caso_di_regolazione_di_pot() As String
            Get
                Return ResourceManager.GetString("Nel_caso_di_regolazione_di_pot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nel_caso_di_ristrutturazione_r() As String
            Get
                Return ResourceManager.GetString("Nel_caso_di_ristrutturazione_r", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nel_menù() As String
            Get
                Return ResourceManager.GetString("Nel_menù", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nel_progetto_non_risultano_zon() As String
            Get
                Return ResourceManager.GetString("Nel_progetto_non_risultano_zon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nell_inserimento_delle_zone_cl() As String
            Get
                Return ResourceManager.GetString("Nell_inserimento_delle_zone_cl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_centrale_0_è_ammessa_la_() As String
            Get
                Return ResourceManager.GetString("Nella_centrale_0_è_ammessa_la_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_centrale_termica_0_non_p() As String
            Get
                Return ResourceManager.GetString("Nella_centrale_termica_0_non_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_centrale_termica_0_non_p0() As String
            Get
                Return ResourceManager.GetString("Nella_centrale_termica_0_non_p0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_cloud_puoi_condividere_s() As String
            Get
                Return ResourceManager.GetString("Nella_cloud_puoi_condividere_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_colonna_EP_nd_si_evidenz() As String
            Get
                Return ResourceManager.GetString("Nella_colonna_EP_nd_si_evidenz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_colonna_var_variazioni_p() As String
            Get
                Return ResourceManager.GetString("Nella_colonna_var_variazioni_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_normativa_regionale_Lomb() As String
            Get
                Return ResourceManager.GetString("Nella_normativa_regionale_Lomb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_relazione_è_presente_un_() As String
            Get
                Return ResourceManager.GetString("Nella_relazione_è_presente_un_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_relazione_non_risultano_() As String
            Get
                Return ResourceManager.GetString("Nella_relazione_non_risultano_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_relazione_non_risultano_0() As String
            Get
                Return ResourceManager.GetString("Nella_relazione_non_risultano_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_relazione_non_sono_prese() As String
            Get
                Return ResourceManager.GetString("Nella_relazione_non_sono_prese", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_relazione_sono_presenti_() As String
            Get
                Return ResourceManager.GetString("Nella_relazione_sono_presenti_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_relazione_sono_presenti_0() As String
            Get
                Return ResourceManager.GetString("Nella_relazione_sono_presenti_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_relazione_sono_presenti_1() As String
            Get
                Return ResourceManager.GetString("Nella_relazione_sono_presenti_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_relazione_sono_stati_ins() As String
            Get
                Return ResourceManager.GetString("Nella_relazione_sono_stati_ins", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_versione_dimostrativa_qu() As String
            Get
                Return ResourceManager.GetString("Nella_versione_dimostrativa_qu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_versione_HD_Academy_la_z() As String
            Get
                Return ResourceManager.GetString("Nella_versione_HD_Academy_la_z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property nella_versione_TERMOLOG_LT_il_() As String
            Get
                Return ResourceManager.GetString("nella_versione_TERMOLOG_LT_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_versione_TERMOLOG_LT_il_0() As String
            Get
                Return ResourceManager.GetString("Nella_versione_TERMOLOG_LT_il_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_versione_TERMOLOG_LT_la_() As String
            Get
                Return ResourceManager.GetString("Nella_versione_TERMOLOG_LT_la_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_versione_TERMOLOG_LT_non() As String
            Get
                Return ResourceManager.GetString("Nella_versione_TERMOLOG_LT_non", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_versione_TERMOLOG_LT_puo() As String
            Get
                Return ResourceManager.GetString("Nella_versione_TERMOLOG_LT_puo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property nella_versione_TERMOLOG_LT_puo0() As String
            Get
                Return ResourceManager.GetString("nella_versione_TERMOLOG_LT_puo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_versione_TERMOLOG_LT_puo1() As String
            Get
                Return ResourceManager.GetString("Nella_versione_TERMOLOG_LT_puo1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_zona_0_non_hai_seleziona() As String
            Get
                Return ResourceManager.GetString("Nella_zona_0_non_hai_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_zona_0_non_hai_seleziona0() As String
            Get
                Return ResourceManager.GetString("Nella_zona_0_non_hai_seleziona0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_zona_0_non_hai_seleziona1() As String
            Get
                Return ResourceManager.GetString("Nella_zona_0_non_hai_seleziona1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_zona_0_non_hai_seleziona2() As String
            Get
                Return ResourceManager.GetString("Nella_zona_0_non_hai_seleziona2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_zona_climatizzata_0_l_al() As String
            Get
                Return ResourceManager.GetString("Nella_zona_climatizzata_0_l_al", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nella_zona_climatizzata_0_l_al0() As String
            Get
                Return ResourceManager.GetString("Nella_zona_climatizzata_0_l_al0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_comune_in_archivio_cont() As String
            Get
                Return ResourceManager.GetString("Nessun_comune_in_archivio_cont", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_materiale_proveniente_d() As String
            Get
                Return ResourceManager.GetString("Nessun_materiale_proveniente_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_materiale_riciclato_o_r() As String
            Get
                Return ResourceManager.GetString("Nessun_materiale_riciclato_o_r", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_risultato() As String
            Get
                Return ResourceManager.GetString("Nessun_risultato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_sistema_di_trasporto_mi() As String
            Get
                Return ResourceManager.GetString("Nessun_sistema_di_trasporto_mi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessun_ventilatore() As String
            Get
                Return ResourceManager.GetString("Nessun_ventilatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_contabilizzazione() As String
            Get
                Return ResourceManager.GetString("Nessuna_contabilizzazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_finestra_creata() As String
            Get
                Return ResourceManager.GetString("Nessuna_finestra_creata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_nota() As String
            Get
                Return ResourceManager.GetString("Nessuna_nota", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_porta_o_finestra_giunt() As String
            Get
                Return ResourceManager.GetString("Nessuna_porta_o_finestra_giunt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_tenuta_all_aria_a_caus() As String
            Get
                Return ResourceManager.GetString("Nessuna_tenuta_all_aria_a_caus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_tenuta_all_aria_a_caus0() As String
            Get
                Return ResourceManager.GetString("Nessuna_tenuta_all_aria_a_caus0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_tenuta_all_aria_giunti() As String
            Get
                Return ResourceManager.GetString("Nessuna_tenuta_all_aria_giunti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_tenuta_all_aria_numero() As String
            Get
                Return ResourceManager.GetString("Nessuna_tenuta_all_aria_numero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuna_tubazione_presente() As String
            Get
                Return ResourceManager.GetString("Nessuna_tubazione_presente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nessuno_dei_ponti_termici_defi() As String
            Get
                Return ResourceManager.GetString("Nessuno_dei_ponti_termici_defi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property neve() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("neve", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NO() As String
            Get
                Return ResourceManager.GetString("NO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOFavoriteStar_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NOFavoriteStar_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NoIrraggiamento() As String
            Get
                Return ResourceManager.GetString("NoIrraggiamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOME() As String
            Get
                Return ResourceManager.GetString("NOME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_ASC() As String
            Get
                Return ResourceManager.GetString("Nome_ASC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_certificato_APE_attuale() As String
            Get
                Return ResourceManager.GetString("Nome_certificato_APE_attuale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_del_combustibile() As String
            Get
                Return ResourceManager.GetString("Nome_del_combustibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_del_locale() As String
            Get
                Return ResourceManager.GetString("Nome_del_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_del_locale_ad_uso_comune() As String
            Get
                Return ResourceManager.GetString("Nome_del_locale_ad_uso_comune", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_del_progetto() As String
            Get
                Return ResourceManager.GetString("Nome_del_progetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_del_serramento() As String
            Get
                Return ResourceManager.GetString("Nome_del_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Nome_dell_appartamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_dell_edificio() As String
            Get
                Return ResourceManager.GetString("Nome_dell_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_dell_elemento_disperdente() As String
            Get
                Return ResourceManager.GetString("Nome_dell_elemento_disperdente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_dell_inquilino() As String
            Get
                Return ResourceManager.GetString("Nome_dell_inquilino", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_dell_unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("Nome_dell_unità_immobiliare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_della_struttura() As String
            Get
                Return ResourceManager.GetString("Nome_della_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_della_struttura_obbligato() As String
            Get
                Return ResourceManager.GetString("Nome_della_struttura_obbligato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_DESC() As String
            Get
                Return ResourceManager.GetString("Nome_DESC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_materiale() As String
            Get
                Return ResourceManager.GetString("Nome_materiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome_progetto_ex_L10_attuale() As String
            Get
                Return ResourceManager.GetString("Nome_progetto_ex_L10_attuale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nome0() As String
            Get
                Return ResourceManager.GetString("Nome0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_associato_a_nessuna_strutt() As String
            Get
                Return ResourceManager.GetString("Non_associato_a_nessuna_strutt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property non_calcolabile() As String
            Get
                Return ResourceManager.GetString("non_calcolabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_ci_sono_finestre_da_copiar() As String
            Get
                Return ResourceManager.GetString("Non_ci_sono_finestre_da_copiar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_ci_sono_scenari_da_utilizz() As String
            Get
                Return ResourceManager.GetString("Non_ci_sono_scenari_da_utilizz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NON_COLLEGATA() As String
            Get
                Return ResourceManager.GetString("NON_COLLEGATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_detrarre_la_struttura() As String
            Get
                Return ResourceManager.GetString("Non_detrarre_la_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_consentito_l_assegnament() As String
            Get
                Return ResourceManager.GetString("Non_è_consentito_l_assegnament", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_permesso_utilizzare_gene() As String
            Get
                Return ResourceManager.GetString("Non_è_permesso_utilizzare_gene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_pertanto_possibile_esegu() As String
            Get
                Return ResourceManager.GetString("Non_è_pertanto_possibile_esegu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_pertanto_possibile_esegu0() As String
            Get
                Return ResourceManager.GetString("Non_è_pertanto_possibile_esegu0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_possibile_accedere_al_So() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_accedere_al_So", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_possibile_accedere_al_So0() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_accedere_al_So0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_possibile_attribuire_que() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_attribuire_que", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_possibile_detrarre_una_s() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_detrarre_una_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_possibile_duplicare_una_() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_duplicare_una_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_possibile_inserire_eleme() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_inserire_eleme", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_possibile_inserire_un_ma() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_inserire_un_ma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_possibile_salvare_la_rel() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_salvare_la_rel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_previsto_alcun_impianto_() As String
            Get
                Return ResourceManager.GetString("Non_è_previsto_alcun_impianto_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_previsto_alcun_impianto_0() As String
            Get
                Return ResourceManager.GetString("Non_è_previsto_alcun_impianto_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_quindi_possibile_cambiar() As String
            Get
                Return ResourceManager.GetString("Non_è_quindi_possibile_cambiar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_stata_assegnata_alcuna_d() As String
            Get
                Return ResourceManager.GetString("Non_è_stata_assegnata_alcuna_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_stata_assegnata_alcuna_d0() As String
            Get
                Return ResourceManager.GetString("Non_è_stata_assegnata_alcuna_d0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_è_stato_selezionato_nulla_() As String
            Get
                Return ResourceManager.GetString("Non_è_stato_selezionato_nulla_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_esistono_sistemi_impiantis() As String
            Get
                Return ResourceManager.GetString("Non_esistono_sistemi_impiantis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_ancora_effettuato_il_calcolo_() As String
            Get
                Return ResourceManager.GetString("Non_hai_ancora_effettuato_il_calcolo_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_creato_le_zone_non_ris() As String
            Get
                Return ResourceManager.GetString("Non_hai_creato_le_zone_non_ris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_creato_le_zone_termich() As String
            Get
                Return ResourceManager.GetString("Non_hai_creato_le_zone_termich", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_definito_alcuno_scenar() As String
            Get
                Return ResourceManager.GetString("Non_hai_definito_alcuno_scenar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_definito_le_strutture_() As String
            Get
                Return ResourceManager.GetString("Non_hai_definito_le_strutture_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_definito_nessuna_centr() As String
            Get
                Return ResourceManager.GetString("Non_hai_definito_nessuna_centr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_definito_nessuna_centr0() As String
            Get
                Return ResourceManager.GetString("Non_hai_definito_nessuna_centr0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_definito_nessuna_centr1() As String
            Get
                Return ResourceManager.GetString("Non_hai_definito_nessuna_centr1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_impostato_i_dati_del_t() As String
            Get
                Return ResourceManager.GetString("Non_hai_impostato_i_dati_del_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_impostato_l_anno_di_in() As String
            Get
                Return ResourceManager.GetString("Non_hai_impostato_l_anno_di_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_impostato_la_temperatu() As String
            Get
                Return ResourceManager.GetString("Non_hai_impostato_la_temperatu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_impostato_la_zona_non_() As String
            Get
                Return ResourceManager.GetString("Non_hai_impostato_la_zona_non_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_i_dati_relati() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_i_dati_relati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_i_dati_relati0() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_i_dati_relati0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_il_foglio_dat() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_il_foglio_dat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_il_nome_del_c() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_il_nome_del_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_il_numero_di_() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_il_numero_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_la_particella() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_la_particella", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_la_profondità() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_la_profondità", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_la_sezione_am() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_la_sezione_am", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_la_sezione_ur() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_la_sezione_ur", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_indicato_nessuna_dimen() As String
            Get
                Return ResourceManager.GetString("Non_hai_indicato_nessuna_dimen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_inserito_nessuna_zona_() As String
            Get
                Return ResourceManager.GetString("Non_hai_inserito_nessuna_zona_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_alcun_elem() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_alcun_elem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_alcuna_dis() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_alcuna_dis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_i_ponti_te() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_i_ponti_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_il() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_il_certifi() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_certifi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_il_respons() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_respons", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_il_respons0() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_il_respons0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_la_zona_te() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_la_zona_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_selezionato_nessun_doc() As String
            Get
                Return ResourceManager.GetString("Non_hai_selezionato_nessun_doc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_hai_specificato_l_ambiente() As String
            Get
                Return ResourceManager.GetString("Non_hai_specificato_l_ambiente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_ho_trovato_le_schede_tecni() As String
            Get
                Return ResourceManager.GetString("Non_ho_trovato_le_schede_tecni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_ho_trovato_nessuna_version() As String
            Get
                Return ResourceManager.GetString("Non_ho_trovato_nessuna_version", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_ho_trovato_nessuno_scenari() As String
            Get
                Return ResourceManager.GetString("Non_ho_trovato_nessuno_scenari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_isolata() As String
            Get
                Return ResourceManager.GetString("Non_isolata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_mi_risulta_un_VideoCORSO_a() As String
            Get
                Return ResourceManager.GetString("Non_mi_risulta_un_VideoCORSO_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_copiare_i_terminali_() As String
            Get
                Return ResourceManager.GetString("Non_posso_copiare_i_terminali_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_effettuare_il_salvat() As String
            Get
                Return ResourceManager.GetString("Non_posso_effettuare_il_salvat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property non_posso_effettuare_questa_operazione() As String
            Get
                Return ResourceManager.GetString("non_posso_effettuare_questa_operazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_il_sistema() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_il_sistema", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_il_sistema0() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_il_sistema0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_l_unica_te() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_l_unica_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_l_unica_te0() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_l_unica_te0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_l_unica_un() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_l_unica_un", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_l_unico_si() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_l_unico_si", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property non_posso_eliminare_materiale() As String
            Get
                Return ResourceManager.GetString("non_posso_eliminare_materiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_questa_rig() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_questa_rig", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_un_materia() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_un_materia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_eliminare_un_termina() As String
            Get
                Return ResourceManager.GetString("Non_posso_eliminare_un_termina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_riesco_a_connettermi_al_se() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_connettermi_al_se", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_riesco_a_creare_il_progett() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_creare_il_progett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_riesco_ad_importare_il_pro() As String
            Get
                Return ResourceManager.GetString("Non_riesco_ad_importare_il_pro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property non_riscaldato() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("non_riscaldato", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_riuscito_a_creare_il_() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_a_creare_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_riuscito_a_creare_il_0() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_a_creare_il_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_riuscito_ad_esportare() As String
            Get
                Return ResourceManager.GetString("Non_sono_riuscito_ad_esportare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_state_inserite_le_pot() As String
            Get
                Return ResourceManager.GetString("Non_sono_state_inserite_le_pot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_state_inserite_le_pot0() As String
            Get
                Return ResourceManager.GetString("Non_sono_state_inserite_le_pot0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_stati_inseriti_i_dati() As String
            Get
                Return ResourceManager.GetString("Non_sono_stati_inseriti_i_dati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_sono_stati_inseriti_i_gene() As String
            Get
                Return ResourceManager.GetString("Non_sono_stati_inseriti_i_gene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_verificata_Frsi_max() As String
            Get
                Return ResourceManager.GetString("Non_verificata_Frsi_max", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NON_VERIFICATO() As String
            Get
                Return ResourceManager.GetString("NON_VERIFICATO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_verificato0() As String
            Get
                Return ResourceManager.GetString("Non_verificato0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Norma_non_più_in_vigore() As String
            Get
                Return ResourceManager.GetString("Norma_non_più_in_vigore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOTA() As String
            Get
                Return ResourceManager.GetString("NOTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Note() As String
            Get
                Return ResourceManager.GetString("Note", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Note_associate_facoltative() As String
            Get
                Return ResourceManager.GetString("Note_associate_facoltative", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Note_libere() As String
            Get
                Return ResourceManager.GetString("Note_libere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nov() As String
            Get
                Return ResourceManager.GetString("Nov", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NOV0() As String
            Get
                Return ResourceManager.GetString("NOV0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Novembre() As String
            Get
                Return ResourceManager.GetString("Novembre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nulla_edifici_in_zone_ventose_() As String
            Get
                Return ResourceManager.GetString("Nulla_edifici_in_zone_ventose_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Num() As String
            Get
                Return ResourceManager.GetString("Num", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Num_apparecchi() As String
            Get
                Return ResourceManager.GetString("Num_apparecchi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Num_lati() As String
            Get
                Return ResourceManager.GetString("Num_lati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Num_livelli_di_programmazione_() As String
            Get
                Return ResourceManager.GetString("Num_livelli_di_programmazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero() As String
            Get
                Return ResourceManager.GetString("Numero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_apparecchi() As String
            Get
                Return ResourceManager.GetString("Numero_apparecchi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_del_piano() As String
            Get
                Return ResourceManager.GetString("Numero_del_piano", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_dell_interno() As String
            Get
                Return ResourceManager.GetString("Numero_dell_interno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_della_scala() As String
            Get
                Return ResourceManager.GetString("Numero_della_scala", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_di_appartamenti() As String
            Get
                Return ResourceManager.GetString("Numero_di_appartamenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_di_divisori_orizzontal() As String
            Get
                Return ResourceManager.GetString("Numero_di_divisori_orizzontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_di_divisori_verticali() As String
            Get
                Return ResourceManager.GetString("Numero_di_divisori_verticali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_di_elementi() As String
            Get
                Return ResourceManager.GetString("Numero_di_elementi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_di_finestre_presenti() As String
            Get
                Return ResourceManager.GetString("Numero_di_finestre_presenti", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
