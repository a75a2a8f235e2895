Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property I_valori_di_correzione_del_fat() As String
            Get
                Return ResourceManager.GetString("I_valori_di_correzione_del_fat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_valori_di_EER_devono_essere_() As String
            Get
                Return ResourceManager.GetString("I_valori_di_EER_devono_essere_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_valori_di_Potenza_Utile_devo() As String
            Get
                Return ResourceManager.GetString("I_valori_di_Potenza_Utile_devo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_valori_inseriti_con_segno_po() As String
            Get
                Return ResourceManager.GetString("I_valori_inseriti_con_segno_po", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_valori_limite_degli_indici_d() As String
            Get
                Return ResourceManager.GetString("I_valori_limite_degli_indici_d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ico_cic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_cic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ico_cic_24_new() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_cic_24_new", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ico_cic_new() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_cic_new", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ico_subalterno() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_subalterno", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IGs_Calibrazione_del_disegno_di_sfondo() As String
            Get
                Return ResourceManager.GetString("IGs_Calibrazione_del_disegno_di_sfondo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IGs_Clicca_due_punti_per_calibrare_la_scala_del_disegno() As String
            Get
                Return ResourceManager.GetString("IGs_Clicca_due_punti_per_calibrare_la_scala_del_disegno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IGs_ESTERNO() As String
            Get
                Return ResourceManager.GetString("IGs_ESTERNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IGs_Ora_puoi_ripassare_sul_filo_interno_tutte_le_pareti_che_() As String
            Get
                Return ResourceManager.GetString("IGs_Ora_puoi_ripassare_sul_filo_interno_tutte_le_pareti_che_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IGs_Vuoi_inserire_una_piantina_() As String
            Get
                Return ResourceManager.GetString("IGs_Vuoi_inserire_una_piantina_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_beneficio_energetico_ottenu() As String
            Get
                Return ResourceManager.GetString("Il_beneficio_energetico_ottenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_Bonus_fiscale_deve_essere_u() As String
            Get
                Return ResourceManager.GetString("Il_Bonus_fiscale_deve_essere_u", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_calcolo_cancellerà_i_valori() As String
            Get
                Return ResourceManager.GetString("Il_calcolo_cancellerà_i_valori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_calcolo_dei_carichi_termici() As String
            Get
                Return ResourceManager.GetString("Il_calcolo_dei_carichi_termici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_calcolo_del_coefficiente_H_() As String
            Get
                Return ResourceManager.GetString("Il_calcolo_del_coefficiente_H_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_calcolo_del_fabbisogno_è_ne() As String
            Get
                Return ResourceManager.GetString("Il_calcolo_del_fabbisogno_è_ne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_calcolo_dettagliato_del_sot() As String
            Get
                Return ResourceManager.GetString("Il_calcolo_dettagliato_del_sot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_calcolo_in_questa_scheda_è_() As String
            Get
                Return ResourceManager.GetString("Il_calcolo_in_questa_scheda_è_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_cambiamento_di_metodo_di_ca() As String
            Get
                Return ResourceManager.GetString("Il_cambiamento_di_metodo_di_ca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_cambiamento_di_tipologia_di() As String
            Get
                Return ResourceManager.GetString("Il_cambiamento_di_tipologia_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_campo_spessore_è_vuoto_dati() As String
            Get
                Return ResourceManager.GetString("Il_campo_spessore_è_vuoto_dati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_certificatore_non_può_esser() As String
            Get
                Return ResourceManager.GetString("Il_certificatore_non_può_esser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_di_abilitazione_è_ne() As String
            Get
                Return ResourceManager.GetString("Il_codice_di_abilitazione_è_ne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_di_abilitazione_non_() As String
            Get
                Return ResourceManager.GetString("Il_codice_di_abilitazione_non_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_di_iscrizione_all_al() As String
            Get
                Return ResourceManager.GetString("Il_codice_di_iscrizione_all_al", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_codice_è_necessario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_fiscale_del() As String
            Get
                Return ResourceManager.GetString("Il_codice_fiscale_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_fiscale_del_certific() As String
            Get
                Return ResourceManager.GetString("Il_codice_fiscale_del_certific", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_fiscale_del_responsa() As String
            Get
                Return ResourceManager.GetString("Il_codice_fiscale_del_responsa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_codice_fiscale_dell_amminis() As String
            Get
                Return ResourceManager.GetString("Il_codice_fiscale_dell_amminis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_scambio_ter() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_scambio_ter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_scambio_ter0() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_scambio_ter0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_scambio_ter1() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_scambio_ter1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_scambio_ter2() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_scambio_ter2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_scambio_ter3() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_scambio_ter3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_scambio_ter4() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_scambio_ter4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_scambio_ter5() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_scambio_ter5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_scambio_ter6() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_scambio_ter6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_utilizzazio() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_utilizzazio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_coefficiente_di_utilizzazio0() As String
            Get
                Return ResourceManager.GetString("Il_coefficiente_di_utilizzazio0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_comando_APE_2015_ti_mostra_() As String
            Get
                Return ResourceManager.GetString("Il_comando_APE_2015_ti_mostra_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_comando_è_attivo_solo_se_il() As String
            Get
                Return ResourceManager.GetString("Il_comando_è_attivo_solo_se_il", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_combustibile() As String
            Get
                Return ResourceManager.GetString("Il_combustibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_combustibile_0_non_è_consen() As String
            Get
                Return ResourceManager.GetString("Il_combustibile_0_non_è_consen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_combustibile_0_non_è_consen0() As String
            Get
                Return ResourceManager.GetString("Il_combustibile_0_non_è_consen0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_comune_scelto_non_è_in_prov() As String
            Get
                Return ResourceManager.GetString("Il_comune_scelto_non_è_in_prov", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_comune_scelto_non_fa_parte_() As String
            Get
                Return ResourceManager.GetString("Il_comune_scelto_non_fa_parte_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_COP_della_pompa_di_calore_0() As String
            Get
                Return ResourceManager.GetString("Il_COP_della_pompa_di_calore_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_costo_di_smaltimento_viene_() As String
            Get
                Return ResourceManager.GetString("Il_costo_di_smaltimento_viene_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_decreto_selezionato_permett() As String
            Get
                Return ResourceManager.GetString("Il_decreto_selezionato_permett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_diametro_della_tubazione_ac() As String
            Get
                Return ResourceManager.GetString("Il_diametro_della_tubazione_ac", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_disegno_non_esiste() As String
            Get
                Return ResourceManager.GetString("Il_disegno_non_esiste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_fabbisogno_di_energia_termi() As String
            Get
                Return ResourceManager.GetString("Il_fabbisogno_di_energia_termi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_fabbisogno_di_energia_termi0() As String
            Get
                Return ResourceManager.GetString("Il_fabbisogno_di_energia_termi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_fattore_di_by_pass_dell_imp() As String
            Get
                Return ResourceManager.GetString("Il_fattore_di_by_pass_dell_imp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_fattore_di_bypass_dipende_d() As String
            Get
                Return ResourceManager.GetString("Il_fattore_di_bypass_dipende_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_fattore_di_perdita_della_so() As String
            Get
                Return ResourceManager.GetString("Il_fattore_di_perdita_della_so", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_fattore_di_perdita_percentu() As String
            Get
                Return ResourceManager.GetString("Il_fattore_di_perdita_percentu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file() As String
            Get
                Return ResourceManager.GetString("Il_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_CSV_è_stato_creato() As String
            Get
                Return ResourceManager.GetString("Il_file_CSV_è_stato_creato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_richiesto_non_esiste() As String
            Get
                Return ResourceManager.GetString("Il_file_richiesto_non_esiste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_richiesto_non_esiste0() As String
            Get
                Return ResourceManager.GetString("Il_file_richiesto_non_esiste0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_XML_compatibile_con_il() As String
            Get
                Return ResourceManager.GetString("Il_file_XML_compatibile_con_il", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_XML_compatibile_con_il0() As String
            Get
                Return ResourceManager.GetString("Il_file_XML_compatibile_con_il0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_XML_compatibile_con_il1() As String
            Get
                Return ResourceManager.GetString("Il_file_XML_compatibile_con_il1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_XML_è_stato_esportato() As String
            Get
                Return ResourceManager.GetString("Il_file_XML_è_stato_esportato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_XML_non_è_disponibile() As String
            Get
                Return ResourceManager.GetString("Il_file_XML_non_è_disponibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_file_XML_SIAPEL_è_stato_esp() As String
            Get
                Return ResourceManager.GetString("Il_file_XML_SIAPEL_è_stato_esp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_foglio_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_foglio_è_necessario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_0_della_centrale() As String
            Get
                Return ResourceManager.GetString("Il_generatore_0_della_centrale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_0_ha_una_potenza() As String
            Get
                Return ResourceManager.GetString("Il_generatore_0_ha_una_potenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_0_non_ammette_un() As String
            Get
                Return ResourceManager.GetString("Il_generatore_0_non_ammette_un", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_0_può_essere_sol() As String
            Get
                Return ResourceManager.GetString("Il_generatore_0_può_essere_sol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_a_biomassa_0_non() As String
            Get
                Return ResourceManager.GetString("Il_generatore_a_biomassa_0_non", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_che_hai_selezion() As String
            Get
                Return ResourceManager.GetString("Il_generatore_che_hai_selezion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_che_hai_selezion0() As String
            Get
                Return ResourceManager.GetString("Il_generatore_che_hai_selezion0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_di_calore() As String
            Get
                Return ResourceManager.GetString("Il_generatore_di_calore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_generatore_presente_è_di_ca() As String
            Get
                Return ResourceManager.GetString("Il_generatore_presente_è_di_ca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_locale_0_della_zona_1_ha_su() As String
            Get
                Return ResourceManager.GetString("Il_locale_0_della_zona_1_ha_su", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_locale_0_della_zona_1_non_h() As String
            Get
                Return ResourceManager.GetString("Il_locale_0_della_zona_1_non_h", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_locale_0_ha_una_portata_con() As String
            Get
                Return ResourceManager.GetString("Il_locale_0_ha_una_portata_con", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_locale_che_vuoi_eliminare_è() As String
            Get
                Return ResourceManager.GetString("Il_locale_che_vuoi_eliminare_è", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_locale_con_la_descrizione_i() As String
            Get
                Return ResourceManager.GetString("Il_locale_con_la_descrizione_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_locale_non_climatizzato_0_n() As String
            Get
                Return ResourceManager.GetString("Il_locale_non_climatizzato_0_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_materiale() As String
            Get
                Return ResourceManager.GetString("Il_materiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_materiale_0_ha_capacità_ter() As String
            Get
                Return ResourceManager.GetString("Il_materiale_0_ha_capacità_ter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_materiale_con_la_descrizion() As String
            Get
                Return ResourceManager.GetString("Il_materiale_con_la_descrizion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_metodo_tabellare_per_il_cal() As String
            Get
                Return ResourceManager.GetString("Il_metodo_tabellare_per_il_cal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_mio_abbonamento_font_color_() As String
            Get
                Return ResourceManager.GetString("Il_mio_abbonamento_font_color_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_Modulo_LOMBARDIA_calcolo_so() As String
            Get
                Return ResourceManager.GetString("Il_Modulo_LOMBARDIA_calcolo_so", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_motore_CENED_2_deve_essere_() As String
            Get
                Return ResourceManager.GetString("Il_motore_CENED_2_deve_essere_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_motore_CENED_2_non_permette() As String
            Get
                Return ResourceManager.GetString("Il_motore_CENED_2_non_permette", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_motore_CENED_2_non_permette0() As String
            Get
                Return ResourceManager.GetString("Il_motore_CENED_2_non_permette0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_motore_CENED_2_può_calcolar() As String
            Get
                Return ResourceManager.GetString("Il_motore_CENED_2_può_calcolar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_motore_CENED_2_può_calcolar0() As String
            Get
                Return ResourceManager.GetString("Il_motore_CENED_2_può_calcolar0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_motore_di_calcolo_sta_incon() As String
            Get
                Return ResourceManager.GetString("Il_motore_di_calcolo_sta_incon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_motore_segnala_la_presenza_() As String
            Get
                Return ResourceManager.GetString("Il_motore_segnala_la_presenza_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_nome_del_generatore_è_neces() As String
            Get
                Return ResourceManager.GetString("Il_nome_del_generatore_è_neces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_nome_del_locale_è_già_stato() As String
            Get
                Return ResourceManager.GetString("Il_nome_del_locale_è_già_stato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_nome_dell_unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("Il_nome_dell_unità_immobiliare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_nome_della_voce_non_può_ess() As String
            Get
                Return ResourceManager.GetString("Il_nome_della_voce_non_può_ess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_nome_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_nome_è_necessario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_nome_è_obbligatorio() As String
            Get
                Return ResourceManager.GetString("Il_nome_è_obbligatorio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_numero_civico_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_numero_civico_è_necessario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_numero_di_corse_giornaliere() As String
            Get
                Return ResourceManager.GetString("Il_numero_di_corse_giornaliere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_numero_di_unità_immobiliari() As String
            Get
                Return ResourceManager.GetString("Il_numero_di_unità_immobiliari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_pannello_Solare_termico() As String
            Get
                Return ResourceManager.GetString("Il_pannello_Solare_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_pannello_solare_termico0() As String
            Get
                Return ResourceManager.GetString("Il_pannello_solare_termico0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_parametro_b_dell_aggetto_è_() As String
            Get
                Return ResourceManager.GetString("Il_parametro_b_dell_aggetto_è_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_parametro_B_dell_aggetto_è_0() As String
            Get
                Return ResourceManager.GetString("Il_parametro_B_dell_aggetto_è_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_parametro_d_dell_aggetto_è_() As String
            Get
                Return ResourceManager.GetString("Il_parametro_d_dell_aggetto_è_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_passaggio_alla_DGR_6480_201() As String
            Get
                Return ResourceManager.GetString("Il_passaggio_alla_DGR_6480_201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_pavimento_0_non_è_definito_() As String
            Get
                Return ResourceManager.GetString("Il_pavimento_0_non_è_definito_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_periodo_di_payback_richiest() As String
            Get
                Return ResourceManager.GetString("Il_periodo_di_payback_richiest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_periodo_di_prova_del_VideoC() As String
            Get
                Return ResourceManager.GetString("Il_periodo_di_prova_del_VideoC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Il_ponte_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_ponte_termico_corrente_è_pr() As String
            Get
                Return ResourceManager.GetString("Il_ponte_termico_corrente_è_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_ponte_termico_deve_essere_a() As String
            Get
                Return ResourceManager.GetString("Il_ponte_termico_deve_essere_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_portale_Regione_Valle_d_Aos() As String
            Get
                Return ResourceManager.GetString("Il_portale_Regione_Valle_d_Aos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_portale_Regione_Valle_d_Aos0() As String
            Get
                Return ResourceManager.GetString("Il_portale_Regione_Valle_d_Aos0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_progetto_0_non_è_stato_crea() As String
            Get
                Return ResourceManager.GetString("Il_progetto_0_non_è_stato_crea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_progetto_non_ha_un_immagine() As String
            Get
                Return ResourceManager.GetString("Il_progetto_non_ha_un_immagine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_progetto_può_essere_sostenu() As String
            Get
                Return ResourceManager.GetString("Il_progetto_può_essere_sostenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_programma_consente_di_selez() As String
            Get
                Return ResourceManager.GetString("Il_programma_consente_di_selez", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_programma_non_è_stato_avvia() As String
            Get
                Return ResourceManager.GetString("Il_programma_non_è_stato_avvia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_programma_verrà_ora_avviato() As String
            Get
                Return ResourceManager.GetString("Il_programma_verrà_ora_avviato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_proprietario_2_non_ha_i_dat() As String
            Get
                Return ResourceManager.GetString("Il_proprietario_2_non_ha_i_dat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_proprietario_3_non_ha_i_dat() As String
            Get
                Return ResourceManager.GetString("Il_proprietario_3_non_ha_i_dat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_proprietario_4_non_ha_i_dat() As String
            Get
                Return ResourceManager.GetString("Il_proprietario_4_non_ha_i_dat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_0_H_ha_un_valore() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_0_H_ha_un_valore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_al_100_deve_esse() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_al_100_deve_esse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_al_30_deve_esser() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_al_30_deve_esser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_di_distribuzione() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_di_distribuzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_etaw_d_è_maggior() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_etaw_d_è_maggior", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_etaw_d_non_può_e() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_etaw_d_non_può_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_relativo_al_risc() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_relativo_al_risc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_relativo_al_risc0() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_relativo_al_risc0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_relativo_all_ACS() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_relativo_all_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_rendimento_relativo_all_ACS0() As String
            Get
                Return ResourceManager.GetString("Il_rendimento_relativo_all_ACS0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_ricambio_d_aria_della_zona() As String
            Get
                Return ResourceManager.GetString("Il_ricambio_d_aria_della_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_riscaldamento_è_termoautono() As String
            Get
                Return ResourceManager.GetString("Il_riscaldamento_è_termoautono", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_riscaldamento_è_termoautono0() As String
            Get
                Return ResourceManager.GetString("Il_riscaldamento_è_termoautono0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_salto_di_temperatura_tra_ma() As String
            Get
                Return ResourceManager.GetString("Il_salto_di_temperatura_tra_ma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_salto_termico_per_uno_dei_m() As String
            Get
                Return ResourceManager.GetString("Il_salto_termico_per_uno_dei_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_salvataggio_automatico_è_di() As String
            Get
                Return ResourceManager.GetString("Il_salvataggio_automatico_è_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_salvataggio_dell_APE_non_è_() As String
            Get
                Return ResourceManager.GetString("Il_salvataggio_dell_APE_non_è_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_ha_un_valore_d() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_ha_un_valore_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_ha_un_valore_n() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_ha_un_valore_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_ha_un_valore_n0() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_ha_un_valore_n0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_ha_un_valore_n1() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_ha_un_valore_n1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_non_ha_un_valo() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_non_ha_un_valo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_non_ha_un_valo0() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_non_ha_un_valo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_non_ha_un_valo1() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_non_ha_un_valo1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_non_ha_un_valo2() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_non_ha_un_valo2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_non_ha_un_valo3() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_non_ha_un_valo3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_non_ha_un_valo4() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_non_ha_un_valo4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_0_non_ha_un_valo5() As String
            Get
                Return ResourceManager.GetString("Il_serramento_0_non_ha_un_valo5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_è_stato_registra() As String
            Get
                Return ResourceManager.GetString("Il_serramento_è_stato_registra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_ha_delle_scherma() As String
            Get
                Return ResourceManager.GetString("Il_serramento_ha_delle_scherma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_ha_un_cassonetto() As String
            Get
                Return ResourceManager.GetString("Il_serramento_ha_un_cassonetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_serramento_ha_un_cassonetto0() As String
            Get
                Return ResourceManager.GetString("Il_serramento_ha_un_cassonetto0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_servizio_illuminazione_non_e_attivo() As String
            Get
                Return ResourceManager.GetString("Il_servizio_illuminazione_non_e_attivo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_sistema_impiantistico_0_1_n() As String
            Get
                Return ResourceManager.GetString("Il_sistema_impiantistico_0_1_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_sistema_impiantistico_0_1_n0() As String
            Get
                Return ResourceManager.GetString("Il_sistema_impiantistico_0_1_n0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_sistema_impiantistico_aerau() As String
            Get
                Return ResourceManager.GetString("Il_sistema_impiantistico_aerau", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_sistema_impiantistico_con_i() As String
            Get
                Return ResourceManager.GetString("Il_sistema_impiantistico_con_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_sistema_impiantistico_con_i0() As String
            Get
                Return ResourceManager.GetString("Il_sistema_impiantistico_con_i0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_sistema_impiantistico_per_A() As String
            Get
                Return ResourceManager.GetString("Il_sistema_impiantistico_per_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_sistema_impiantistico_per_R() As String
            Get
                Return ResourceManager.GetString("Il_sistema_impiantistico_per_R", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_sistema_impiantistico_per_R0() As String
            Get
                Return ResourceManager.GetString("Il_sistema_impiantistico_per_R0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_software_in_oggetto_è_confo() As String
            Get
                Return ResourceManager.GetString("Il_software_in_oggetto_è_confo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_subalterno_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_subalterno_è_necessario", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
