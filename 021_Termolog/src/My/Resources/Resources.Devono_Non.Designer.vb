Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property _devono_essere_minori_di_10() As String
            Get
                Return ResourceManager.GetString("_devono_essere_minori_di_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _di_ACS() As String
            Get
                Return ResourceManager.GetString("_di_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _di_riscaldamento() As String
            Get
                Return ResourceManager.GetString("_di_riscaldamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Dic() As String
            Get
                Return ResourceManager.GetString("_Dic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Differenza_di_temperatura_equ() As String
            Get
                Return ResourceManager.GetString("_Differenza_di_temperatura_equ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Differenza_tra_umidità_specif() As String
            Get
                Return ResourceManager.GetString("_Differenza_tra_umidità_specif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _DOPPIO_CLIC_per_modificare() As String
            Get
                Return ResourceManager.GetString("_DOPPIO_CLIC_per_modificare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Doppio_clic_per_modificare0() As String
            Get
                Return ResourceManager.GetString("_Doppio_clic_per_modificare0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _DUPLICATA() As String
            Get
                Return ResourceManager.GetString("_DUPLICATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_bloccato_Attendi_qualche_is() As String
            Get
                Return ResourceManager.GetString("_è_bloccato_Attendi_qualche_is", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_fatto_obbligo_di_eseguire_i() As String
            Get
                Return ResourceManager.GetString("_è_fatto_obbligo_di_eseguire_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_inferiore_a_15_dB_Il_calcol() As String
            Get
                Return ResourceManager.GetString("_è_inferiore_a_15_dB_Il_calcol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_molto_elevato_Verificare_i_() As String
            Get
                Return ResourceManager.GetString("_è_molto_elevato_Verificare_i_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_molto_piccolo_Verificare_i_() As String
            Get
                Return ResourceManager.GetString("_è_molto_piccolo_Verificare_i_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_necessario_che_il_computer_() As String
            Get
                Return ResourceManager.GetString("_è_necessario_che_il_computer_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_nulla() As String
            Get
                Return ResourceManager.GetString("_è_nulla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_nulla_o_negativa() As String
            Get
                Return ResourceManager.GetString("_è_nulla_o_negativa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_nullo_E_necessario_inserire() As String
            Get
                Return ResourceManager.GetString("_è_nullo_E_necessario_inserire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_nullo_È_necessario_selezion() As String
            Get
                Return ResourceManager.GetString("_è_nullo_È_necessario_selezion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_nullo_o_negativo() As String
            Get
                Return ResourceManager.GetString("_è_nullo_o_negativo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_sovradimensionato_pertanto_() As String
            Get
                Return ResourceManager.GetString("_è_sovradimensionato_pertanto_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_stato_aperto_in_sola_lettur() As String
            Get
                Return ResourceManager.GetString("_è_stato_aperto_in_sola_lettur", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_superiore_a_5_C_i_risultati() As String
            Get
                Return ResourceManager.GetString("_è_superiore_a_5_C_i_risultati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_superiore_a_5_C_i_risultati0() As String
            Get
                Return ResourceManager.GetString("_è_superiore_a_5_C_i_risultati0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_superiore_a_5_C_i_risultati1() As String
            Get
                Return ResourceManager.GetString("_è_superiore_a_5_C_i_risultati1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_uguale_a_quella_nominale_Co() As String
            Get
                Return ResourceManager.GetString("_è_uguale_a_quella_nominale_Co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _è_un_misto_aria_acqua_E_neces() As String
            Get
                Return ResourceManager.GetString("_è_un_misto_aria_acqua_E_neces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Edificio_isolato_ad_es_villet() As String
            Get
                Return ResourceManager.GetString("_Edificio_isolato_ad_es_villet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _elementi() As String
            Get
                Return ResourceManager.GetString("_elementi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _elementi_Prova_a_modificare_i() As String
            Get
                Return ResourceManager.GetString("_elementi_Prova_a_modificare_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _elemento() As String
            Get
                Return ResourceManager.GetString("_elemento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _elettrico_AT() As String
            Get
                Return ResourceManager.GetString("_elettrico_AT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _elettrico_BT() As String
            Get
                Return ResourceManager.GetString("_elettrico_BT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _eliminata_dalle_strutture_dis() As String
            Get
                Return ResourceManager.GetString("_eliminata_dalle_strutture_dis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _eliminata_dalle_strutture_dis0() As String
            Get
                Return ResourceManager.GetString("_eliminata_dalle_strutture_dis0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_dovuta_agli_apporti_i() As String
            Get
                Return ResourceManager.GetString("_Energia_dovuta_agli_apporti_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_dovuta_agli_apporti_s() As String
            Get
                Return ResourceManager.GetString("_Energia_dovuta_agli_apporti_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_dovuta_agli_apporti_s0() As String
            Get
                Return ResourceManager.GetString("_Energia_dovuta_agli_apporti_s0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_dovuta_agli_apporti_t() As String
            Get
                Return ResourceManager.GetString("_Energia_dovuta_agli_apporti_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_elettrica_parassita() As String
            Get
                Return ResourceManager.GetString("_Energia_elettrica_parassita", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_elettrica_per_illumin() As String
            Get
                Return ResourceManager.GetString("_Energia_elettrica_per_illumin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_elettrica_per_illumin0() As String
            Get
                Return ResourceManager.GetString("_Energia_elettrica_per_illumin0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_elettrica_per_illumin1() As String
            Get
                Return ResourceManager.GetString("_Energia_elettrica_per_illumin1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_media_assorbita_dal_g() As String
            Get
                Return ResourceManager.GetString("_Energia_media_assorbita_dal_g", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_media_erogata_dal_gen() As String
            Get
                Return ResourceManager.GetString("_Energia_media_erogata_dal_gen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_media_in_ingresso_ric() As String
            Get
                Return ResourceManager.GetString("_Energia_media_in_ingresso_ric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_media_in_ingresso_ric0() As String
            Get
                Return ResourceManager.GetString("_Energia_media_in_ingresso_ric0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_scambiata_per_trasmis() As String
            Get
                Return ResourceManager.GetString("_Energia_scambiata_per_trasmis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_scambiata_per_trasmis0() As String
            Get
                Return ResourceManager.GetString("_Energia_scambiata_per_trasmis0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_scambiata_per_trasmis1() As String
            Get
                Return ResourceManager.GetString("_Energia_scambiata_per_trasmis1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_scambiata_per_trasmis2() As String
            Get
                Return ResourceManager.GetString("_Energia_scambiata_per_trasmis2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_termica_complessiva_s() As String
            Get
                Return ResourceManager.GetString("_Energia_termica_complessiva_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_termica_complessiva_s0() As String
            Get
                Return ResourceManager.GetString("_Energia_termica_complessiva_s0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_termica_scambiata_per() As String
            Get
                Return ResourceManager.GetString("_Energia_termica_scambiata_per", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_termica_scambiata_per0() As String
            Get
                Return ResourceManager.GetString("_Energia_termica_scambiata_per0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_termica_scambiata_per1() As String
            Get
                Return ResourceManager.GetString("_Energia_termica_scambiata_per1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Energia_termica_scambiata_per2() As String
            Get
                Return ResourceManager.GetString("_Energia_termica_scambiata_per2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Errore_durante_la_lettura_dei() As String
            Get
                Return ResourceManager.GetString("_Errore_durante_la_lettura_dei", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Errore_durante_la_lettura_dei0() As String
            Get
                Return ResourceManager.GetString("_Errore_durante_la_lettura_dei0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _errore_rilevante_si_consiglia() As String
            Get
                Return ResourceManager.GetString("_errore_rilevante_si_consiglia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _ERRORE_verifica_i_calori_spec() As String
            Get
                Return ResourceManager.GetString("_ERRORE_verifica_i_calori_spec", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _esiste_già_Vuoi_sovrascriverl() As String
            Get
                Return ResourceManager.GetString("_esiste_già_Vuoi_sovrascriverl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _esponente_della_curva_caratte() As String
            Get
                Return ResourceManager.GetString("_esponente_della_curva_caratte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Extra_flusso_termico_per_radi() As String
            Get
                Return ResourceManager.GetString("_Extra_flusso_termico_per_radi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fabbisogni_di_energia_primari() As String
            Get
                Return ResourceManager.GetString("_Fabbisogni_di_energia_primari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _fabbisogni_di_energia_primari0() As String
            Get
                Return ResourceManager.GetString("_fabbisogni_di_energia_primari0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fabbisogni_di_energia_termica() As String
            Get
                Return ResourceManager.GetString("_Fabbisogni_di_energia_termica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fabbisogno_di_energia_elettri() As String
            Get
                Return ResourceManager.GetString("_Fabbisogno_di_energia_elettri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fabbisogno_di_energia_elettri0() As String
            Get
                Return ResourceManager.GetString("_Fabbisogno_di_energia_elettri0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fabbisogno_di_energia_elettri1() As String
            Get
                Return ResourceManager.GetString("_Fabbisogno_di_energia_elettri1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fabbisogno_ideale_di_energia_() As String
            Get
                Return ResourceManager.GetString("_Fabbisogno_ideale_di_energia_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fabbisogno_ideale_di_energia_0() As String
            Get
                Return ResourceManager.GetString("_Fabbisogno_ideale_di_energia_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fattore_di_accumulo() As String
            Get
                Return ResourceManager.GetString("_Fattore_di_accumulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fattore_di_by_pass_dell_impia() As String
            Get
                Return ResourceManager.GetString("_Fattore_di_by_pass_dell_impia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _fattore_di_riduzione_equivale() As String
            Get
                Return ResourceManager.GetString("_fattore_di_riduzione_equivale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fattore_di_riduzione_equivale0() As String
            Get
                Return ResourceManager.GetString("_Fattore_di_riduzione_equivale0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fattore_di_scambio_termico_me() As String
            Get
                Return ResourceManager.GetString("_Fattore_di_scambio_termico_me", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fattore_di_schermatura_del_se() As String
            Get
                Return ResourceManager.GetString("_Fattore_di_schermatura_del_se", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Fattore_di_telaio() As String
            Get
                Return ResourceManager.GetString("_Fattore_di_telaio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Feb() As String
            Get
                Return ResourceManager.GetString("_Feb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Associazione_ponti_termici() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Associazione_ponti_termici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Calcola_e_e_v() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Calcola_e_e_v", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Calcola_e_mos() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Calcola_e_mos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Calcola_e_mos0() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Calcola_e_mos0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Calcola_e_mos1() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Calcola_e_mos1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Calcola_FLDM() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Calcola_FLDM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Calcola_U() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Calcola_U", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Esporta_un_ed() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Esporta_un_ed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Importa_un_ed() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Importa_un_ed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Superficie_disperdente() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Superficie_disperdente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_color_Gray_Visulizza_le_() As String
            Get
                Return ResourceManager.GetString("_font_color_Gray_Visulizza_le_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_size_11_Allegati_font_0() As String
            Get
                Return ResourceManager.GetString("_font_size_11_Allegati_font_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_size_11_Geometria_font_0() As String
            Get
                Return ResourceManager.GetString("_font_size_11_Geometria_font_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_size_11_Impostazioni_di_() As String
            Get
                Return ResourceManager.GetString("_font_size_11_Impostazioni_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_size_11_Normativa_font_0() As String
            Get
                Return ResourceManager.GetString("_font_size_11_Normativa_font_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _font_size_11_Temperature_di_p() As String
            Get
                Return ResourceManager.GetString("_font_size_11_Temperature_di_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Frsi_ammissibile() As String
            Get
                Return ResourceManager.GetString("_Frsi_ammissibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Frsi_ammissibile0() As String
            Get
                Return ResourceManager.GetString("_Frsi_ammissibile0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _G() As String
            Get
                Return ResourceManager.GetString("_G", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Gen() As String
            Get
                Return ResourceManager.GetString("_Gen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _GG() As String
            Get
                Return ResourceManager.GetString("_GG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _giorni() As String
            Get
                Return ResourceManager.GetString("_giorni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Giorno() As String
            Get
                Return ResourceManager.GetString("_Giorno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Giu() As String
            Get
                Return ResourceManager.GetString("_Giu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _ha_una_destinazione_d_uso_residenziale_() As String
            Get
                Return ResourceManager.GetString("_ha_una_destinazione_d_uso_residenziale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _ha_valore_nullo() As String
            Get
                Return ResourceManager.GetString("_ha_valore_nullo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _hanno_area_nulla_o_negativa() As String
            Get
                Return ResourceManager.GetString("_hanno_area_nulla_o_negativa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _hanno_trasmittanza_nulla() As String
            Get
                Return ResourceManager.GetString("_hanno_trasmittanza_nulla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Il_calcolo_della_prestazione_() As String
            Get
                Return ResourceManager.GetString("_Il_calcolo_della_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Il_file_XML_compatibile_con_i() As String
            Get
                Return ResourceManager.GetString("_Il_file_XML_compatibile_con_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Il_sistema_impiantistico_ad_a() As String
            Get
                Return ResourceManager.GetString("_Il_sistema_impiantistico_ad_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Il_sistema_impiantistico_ad_a0() As String
            Get
                Return ResourceManager.GetString("_Il_sistema_impiantistico_ad_a0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Il_sistema_impiantistico_dire() As String
            Get
                Return ResourceManager.GetString("_Il_sistema_impiantistico_dire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _il_valore_del_coefficiente_di() As String
            Get
                Return ResourceManager.GetString("_il_valore_del_coefficiente_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _il_valore_del_coefficiente_di0() As String
            Get
                Return ResourceManager.GetString("_il_valore_del_coefficiente_di0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _il_valore_del_volume_è_nullo_() As String
            Get
                Return ResourceManager.GetString("_il_valore_del_volume_è_nullo_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _il_valore_della_conducibilità() As String
            Get
                Return ResourceManager.GetString("_il_valore_della_conducibilità", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Il_valore_della_potenza_dei_t() As String
            Get
                Return ResourceManager.GetString("_Il_valore_della_potenza_dei_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _il_valore_dello_spessore_dell() As String
            Get
                Return ResourceManager.GetString("_il_valore_dello_spessore_dell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _il_valore_di_n50_inserito_per() As String
            Get
                Return ResourceManager.GetString("_il_valore_di_n50_inserito_per", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _il_valore_di_n50_supera_il_va() As String
            Get
                Return ResourceManager.GetString("_il_valore_di_n50_supera_il_va", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Illuminazione() As String
            Get
                Return ResourceManager.GetString("_Illuminazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _impianto_a_tuttaria() As String
            Get
                Return ResourceManager.GetString("_impianto_a_tuttaria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _impianto_ACS_autonomo() As String
            Get
                Return ResourceManager.GetString("_impianto_ACS_autonomo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _impianto_ACS_centralizzato() As String
            Get
                Return ResourceManager.GetString("_impianto_ACS_centralizzato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _impianto_centralizzato() As String
            Get
                Return ResourceManager.GetString("_impianto_centralizzato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _impianto_misto() As String
            Get
                Return ResourceManager.GetString("_impianto_misto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Irraggiamento() As String
            Get
                Return ResourceManager.GetString("_Irraggiamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _iscritto_a() As String
            Get
                Return ResourceManager.GetString("_iscritto_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _kWh_G() As String
            Get
                Return ResourceManager.GetString("_kWh_G", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _L_eliminazione_è_definitiva() As String
            Get
                Return ResourceManager.GetString("_L_eliminazione_è_definitiva", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _La_classificazione_energetica() As String
            Get
                Return ResourceManager.GetString("_La_classificazione_energetica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _La_condensa_interstiziale_for() As String
            Get
                Return ResourceManager.GetString("_La_condensa_interstiziale_for", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _La_struttura_è_oggetto_di_int() As String
            Get
                Return ResourceManager.GetString("_La_struttura_è_oggetto_di_int", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Lambda() As String
            Get
                Return ResourceManager.GetString("_Lambda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Lana_di_roccia_0_06_W_mK() As String
            Get
                Return ResourceManager.GetString("_Lana_di_roccia_0_06_W_mK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Lana_di_vetro_massa_volumica_() As String
            Get
                Return ResourceManager.GetString("_Lana_di_vetro_massa_volumica_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Lana_di_vetro_massa_volumica_0() As String
            Get
                Return ResourceManager.GetString("_Lana_di_vetro_massa_volumica_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Legenda() As String
            Get
                Return ResourceManager.GetString("_Legenda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _locale() As String
            Get
                Return ResourceManager.GetString("_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Lug() As String
            Get
                Return ResourceManager.GetString("_Lug", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _m_ad_una_struttura_di_area_in() As String
            Get
                Return ResourceManager.GetString("_m_ad_una_struttura_di_area_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Mag() As String
            Get
                Return ResourceManager.GetString("_Mag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Magg() As String
            Get
                Return ResourceManager.GetString("_Magg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Manut() As String
            Get
                Return ResourceManager.GetString("_Manut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Mar() As String
            Get
                Return ResourceManager.GetString("_Mar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Massa_superficiale() As String
            Get
                Return ResourceManager.GetString("_Massa_superficiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Materiali_espansi_organici_a_() As String
            Get
                Return ResourceManager.GetString("_Materiali_espansi_organici_a_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Mese_critico() As String
            Get
                Return ResourceManager.GetString("_Mese_critico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _MIGLIORATA() As String
            Get
                Return ResourceManager.GetString("_MIGLIORATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Modulo() As String
            Get
                Return ResourceManager.GetString("_Modulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _nel_nome_del_generatore() As String
            Get
                Return ResourceManager.GetString("_nel_nome_del_generatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _nell_archivio() As String
            Get
                Return ResourceManager.GetString("_nell_archivio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nessuna_correzione() As String
            Get
                Return ResourceManager.GetString("_Nessuna_correzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _Nessuna_porta_o_finestra_tutt() As String
            Get
                Return ResourceManager.GetString("_Nessuna_porta_o_finestra_tutt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _nessuna_zona_con_raffrescamen() As String
            Get
                Return ResourceManager.GetString("_nessuna_zona_con_raffrescamen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _nessuna_zona_presente() As String
            Get
                Return ResourceManager.GetString("_nessuna_zona_presente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ancora_determinata() As String
            Get
                Return ResourceManager.GetString("_non_ancora_determinata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_corrisponde_al_valore_del() As String
            Get
                Return ResourceManager.GetString("_non_corrisponde_al_valore_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_corrisponde_al_valore_del0() As String
            Get
                Return ResourceManager.GetString("_non_corrisponde_al_valore_del0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_ben_definito_E_necessar() As String
            Get
                Return ResourceManager.GetString("_non_è_ben_definito_E_necessar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_congruo_confronta_parag() As String
            Get
                Return ResourceManager.GetString("_non_è_congruo_confronta_parag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_corretta_Verifica_il_da() As String
            Get
                Return ResourceManager.GetString("_non_è_corretta_Verifica_il_da", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_correttamente_collegato() As String
            Get
                Return ResourceManager.GetString("_non_è_correttamente_collegato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_corretto_Verifica_il_da() As String
            Get
                Return ResourceManager.GetString("_non_è_corretto_Verifica_il_da", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_definito_Inserisci_un_m() As String
            Get
                Return ResourceManager.GetString("_non_è_definito_Inserisci_un_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_raggiungibile_o_è_stato() As String
            Get
                Return ResourceManager.GetString("_non_è_raggiungibile_o_è_stato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_selezionabile() As String
            Get
                Return ResourceManager.GetString("_non_è_selezionabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_stata_definita_corretta() As String
            Get
                Return ResourceManager.GetString("_non_è_stata_definita_corretta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_stato_associato_ad_alcu() As String
            Get
                Return ResourceManager.GetString("_non_è_stato_associato_ad_alcu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_stato_definito_Verifica() As String
            Get
                Return ResourceManager.GetString("_non_è_stato_definito_Verifica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_stato_trovato_in_archiv() As String
            Get
                Return ResourceManager.GetString("_non_è_stato_trovato_in_archiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_sufficiente_a_coprire_i() As String
            Get
                Return ResourceManager.GetString("_non_è_sufficiente_a_coprire_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_sufficiente_per_coprire() As String
            Get
                Return ResourceManager.GetString("_non_è_sufficiente_per_coprire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_sufficiente_per_coprire0() As String
            Get
                Return ResourceManager.GetString("_non_è_sufficiente_per_coprire0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_è_utilizzata() As String
            Get
                Return ResourceManager.GetString("_non_è_utilizzata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_esiste_Puoi_scaricarlo_da() As String
            Get
                Return ResourceManager.GetString("_non_esiste_Puoi_scaricarlo_da", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_potenza_sufficiente_a_() As String
            Get
                Return ResourceManager.GetString("_non_ha_potenza_sufficiente_a_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_potenza_sufficiente_pe() As String
            Get
                Return ResourceManager.GetString("_non_ha_potenza_sufficiente_pe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_potenza_sufficiente_pe0() As String
            Get
                Return ResourceManager.GetString("_non_ha_potenza_sufficiente_pe0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_ramificazioni_attive_p() As String
            Get
                Return ResourceManager.GetString("_non_ha_ramificazioni_attive_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_ramificazioni_attive_p0() As String
            Get
                Return ResourceManager.GetString("_non_ha_ramificazioni_attive_p0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_ramificazioni_attive_p1() As String
            Get
                Return ResourceManager.GetString("_non_ha_ramificazioni_attive_p1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_una_potenza_sufficient() As String
            Get
                Return ResourceManager.GetString("_non_ha_una_potenza_sufficient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_una_potenza_sufficient0() As String
            Get
                Return ResourceManager.GetString("_non_ha_una_potenza_sufficient0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_ha_una_potenza_sufficient1() As String
            Get
                Return ResourceManager.GetString("_non_ha_una_potenza_sufficient1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_i_valori_delle_schermatur() As String
            Get
                Return ResourceManager.GetString("_non_i_valori_delle_schermatur", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_presente() As String
            Get
                Return ResourceManager.GetString("_non_presente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_può_essere_maggiore_di_10() As String
            Get
                Return ResourceManager.GetString("_non_può_essere_maggiore_di_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_può_essere_maggiore_o_ugu() As String
            Get
                Return ResourceManager.GetString("_non_può_essere_maggiore_o_ugu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_può_essere_nullo_o_negati() As String
            Get
                Return ResourceManager.GetString("_non_può_essere_nullo_o_negati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_risulta_connesso_ad_alcun() As String
            Get
                Return ResourceManager.GetString("_non_risulta_connesso_ad_alcun", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _non_risulta_connesso_ad_alcun0() As String
            Get
                Return ResourceManager.GetString("_non_risulta_connesso_ad_alcun0", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
