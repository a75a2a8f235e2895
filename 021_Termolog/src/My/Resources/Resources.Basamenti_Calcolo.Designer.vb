Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Basamenti_su_vespaio_o_cantina() As String
            Get
                Return ResourceManager.GetString("Basamenti_su_vespaio_o_cantina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Basamento_in_calcestruzzo_su_t() As String
            Get
                Return ResourceManager.GetString("Basamento_in_calcestruzzo_su_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Bassa() As String
            Get
                Return ResourceManager.GetString("Bassa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Basso() As String
            Get
                Return ResourceManager.GetString("Basso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Basso_Vetri_singoli() As String
            Get
                Return ResourceManager.GetString("Basso_Vetri_singoli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BILANCIO_DI_ENERGIA_ELETTRICA() As String
            Get
                Return ResourceManager.GetString("BILANCIO_DI_ENERGIA_ELETTRICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BILANCIO_DI_ENERGIA_TOTALE_DEL() As String
            Get
                Return ResourceManager.GetString("BILANCIO_DI_ENERGIA_TOTALE_DEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Bilancio_energetico_edificio() As String
            Get
                Return ResourceManager.GetString("Bilancio_energetico_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Bilancio_termico_di_involucro_() As String
            Get
                Return ResourceManager.GetString("Bilancio_termico_di_involucro_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Biomassa_liquida_o_gassosa() As String
            Get
                Return ResourceManager.GetString("Biomassa_liquida_o_gassosa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Biomassa_solida() As String
            Get
                Return ResourceManager.GetString("Biomassa_solida", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Biomasse_liquide_e_gassose() As String
            Get
                Return ResourceManager.GetString("Biomasse_liquide_e_gassose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Biomasse_solide() As String
            Get
                Return ResourceManager.GetString("Biomasse_solide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Biomasse_solide_liquide_e_gass() As String
            Get
                Return ResourceManager.GetString("Biomasse_solide_liquide_e_gass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Bollitore_elettrico_ad_accumul() As String
            Get
                Return ResourceManager.GetString("Bollitore_elettrico_ad_accumul", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Bollitore_elettrico_ad_accumul0() As String
            Get
                Return ResourceManager.GetString("Bollitore_elettrico_ad_accumul0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_copertura() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_copertura", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_copertura_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_copertura_ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_importa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_importa", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_nuovo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_nuovo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_parete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_parete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_parete_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_parete_ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_pavimento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_pavimento", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_pavimento_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_pavimento_ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_serramenti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_serramenti", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_serramenti_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_serramenti_ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_soffitto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_soffitto", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_soffitto_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_soffitto_ok", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_SUPERBONUS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_SUPERBONUS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bonx_tabella() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_tabella", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C_efficienza_media_stagionale_() As String
            Get
                Return ResourceManager.GetString("C_efficienza_media_stagionale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property C_Globale() As String
            Get
                Return ResourceManager.GetString("C_Globale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property C_Involucro() As String
            Get
                Return ResourceManager.GetString("C_Involucro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property C_Sottosistemi_di_utilizzazion() As String
            Get
                Return ResourceManager.GetString("C_Sottosistemi_di_utilizzazion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola() As String
            Get
                Return ResourceManager.GetString("Calcola", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_APE() As String
            Get
                Return ResourceManager.GetString("Calcola_APE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_CENED_2_0() As String
            Get
                Return ResourceManager.GetString("Calcola_CENED_2_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_con_il_Modulo_PONTI_TE() As String
            Get
                Return ResourceManager.GetString("Calcola_con_il_Modulo_PONTI_TE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_con_Modulo_PONTI_TERMI() As String
            Get
                Return ResourceManager.GetString("Calcola_con_Modulo_PONTI_TERMI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_con_Modulo_PONTI_TERMI0() As String
            Get
                Return ResourceManager.GetString("Calcola_con_Modulo_PONTI_TERMI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_con_Modulo_PONTI_TERMI1() As String
            Get
                Return ResourceManager.GetString("Calcola_con_Modulo_PONTI_TERMI1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_e_mostra_gli_scambi_te() As String
            Get
                Return ResourceManager.GetString("Calcola_e_mostra_gli_scambi_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_e_verifica_di_H_T_br() As String
            Get
                Return ResourceManager.GetString("Calcola_e_verifica_di_H_T_br", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_e_verifica_di_U_br() As String
            Get
                Return ResourceManager.GetString("Calcola_e_verifica_di_U_br", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_e_verifica_il_coeffici() As String
            Get
                Return ResourceManager.GetString("Calcola_e_verifica_il_coeffici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_e_visualizza_il_comput() As String
            Get
                Return ResourceManager.GetString("Calcola_e_visualizza_il_comput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_e_visualizza_l_incenti() As String
            Get
                Return ResourceManager.GetString("Calcola_e_visualizza_l_incenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_Fldm() As String
            Get
                Return ResourceManager.GetString("Calcola_Fldm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_gli_scenari() As String
            Get
                Return ResourceManager.GetString("Calcola_gli_scenari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_il_fabbisogno() As String
            Get
                Return ResourceManager.GetString("Calcola_il_fabbisogno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_il_fabbisogno_del_tuo_() As String
            Get
                Return ResourceManager.GetString("Calcola_il_fabbisogno_del_tuo_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_il_fabbisogno_di_energ() As String
            Get
                Return ResourceManager.GetString("Calcola_il_fabbisogno_di_energ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_il_fabbisogno_estivo_d() As String
            Get
                Return ResourceManager.GetString("Calcola_il_fabbisogno_estivo_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_il_fabbisogno_invernal() As String
            Get
                Return ResourceManager.GetString("Calcola_il_fabbisogno_invernal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_il_modello_in_condizioni_tailored() As String
            Get
                Return ResourceManager.GetString("Calcola_il_modello_in_condizioni_tailored", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_l_edificio() As String
            Get
                Return ResourceManager.GetString("Calcola_l_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_la_prestazione_energet() As String
            Get
                Return ResourceManager.GetString("Calcola_la_prestazione_energet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_la_resistenza_superfic() As String
            Get
                Return ResourceManager.GetString("Calcola_la_resistenza_superfic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_la_struttura_con_la_pr() As String
            Get
                Return ResourceManager.GetString("Calcola_la_struttura_con_la_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_lo_scenario_selezionat() As String
            Get
                Return ResourceManager.GetString("Calcola_lo_scenario_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola_utilizzando_CENED_2_Mo() As String
            Get
                Return ResourceManager.GetString("Calcola_utilizzando_CENED_2_Mo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcola0() As String
            Get
                Return ResourceManager.GetString("Calcola0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property calcolata() As String
            Get
                Return ResourceManager.GetString("calcolata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property calcolato() As String
            Get
                Return ResourceManager.GetString("calcolato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo() As String
            Get
                Return ResourceManager.GetString("Calcolo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calcolo_24_lombardia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_24_lombardia", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calcolo_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_apporti_solari_relativ() As String
            Get
                Return ResourceManager.GetString("Calcolo_apporti_solari_relativ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_apporti_solari_relativ0() As String
            Get
                Return ResourceManager.GetString("Calcolo_apporti_solari_relativ0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_automatico() As String
            Get
                Return ResourceManager.GetString("Calcolo_automatico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_automatico_disattivato() As String
            Get
                Return ResourceManager.GetString("Calcolo_automatico_disattivato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_ba_edifici_confinanti_() As String
            Get
                Return ResourceManager.GetString("Calcolo_ba_edifici_confinanti_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_capacità_termica_anali() As String
            Get
                Return ResourceManager.GetString("Calcolo_capacità_termica_anali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_capacità_termica_tabel() As String
            Get
                Return ResourceManager.GetString("Calcolo_capacità_termica_tabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_carichi_elettrici_al_n() As String
            Get
                Return ResourceManager.GetString("Calcolo_carichi_elettrici_al_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_carichi_elettrici_al_n0() As String
            Get
                Return ResourceManager.GetString("Calcolo_carichi_elettrici_al_n0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_carichi_estivi() As String
            Get
                Return ResourceManager.GetString("Calcolo_carichi_estivi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_carico_aggiuntivo_da_U() As String
            Get
                Return ResourceManager.GetString("Calcolo_carico_aggiuntivo_da_U", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_carico_aggiuntivo_da_U0() As String
            Get
                Return ResourceManager.GetString("Calcolo_carico_aggiuntivo_da_U0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_certificazione_unità_i() As String
            Get
                Return ResourceManager.GetString("Calcolo_certificazione_unità_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_certificazione_unità_i0() As String
            Get
                Return ResourceManager.GetString("Calcolo_certificazione_unità_i0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_CO2_ettari_di_bosco() As String
            Get
                Return ResourceManager.GetString("Calcolo_CO2_ettari_di_bosco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_CO2_generatori() As String
            Get
                Return ResourceManager.GetString("Calcolo_CO2_generatori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_con_fattore_di_accumul() As String
            Get
                Return ResourceManager.GetString("Calcolo_con_fattore_di_accumul", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_con_profilo_d_uso_idea() As String
            Get
                Return ResourceManager.GetString("Calcolo_con_profilo_d_uso_idea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_con_profilo_d_uso_real() As String
            Get
                Return ResourceManager.GetString("Calcolo_con_profilo_d_uso_real", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_con_profilo_d_uso_real0() As String
            Get
                Return ResourceManager.GetString("Calcolo_con_profilo_d_uso_real0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_con_profilo_d_uso_real1() As String
            Get
                Return ResourceManager.GetString("Calcolo_con_profilo_d_uso_real1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_contributi_stagionali_() As String
            Get
                Return ResourceManager.GetString("Calcolo_contributi_stagionali_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_contributi_uscita_gene() As String
            Get
                Return ResourceManager.GetString("Calcolo_contributi_uscita_gene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_contributi_uscita_gene0() As String
            Get
                Return ResourceManager.GetString("Calcolo_contributi_uscita_gene0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_contributi_uscita_gene1() As String
            Get
                Return ResourceManager.GetString("Calcolo_contributi_uscita_gene1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_copertura_ed_eccedenza() As String
            Get
                Return ResourceManager.GetString("Calcolo_copertura_ed_eccedenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_copertura_ed_eccedenza0() As String
            Get
                Return ResourceManager.GetString("Calcolo_copertura_ed_eccedenza0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_copertura_ed_eccedenza1() As String
            Get
                Return ResourceManager.GetString("Calcolo_copertura_ed_eccedenza1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_degli_scambi_termici_d() As String
            Get
                Return ResourceManager.GetString("Calcolo_degli_scambi_termici_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_dei_carichi_estivi_rel() As String
            Get
                Return ResourceManager.GetString("Calcolo_dei_carichi_estivi_rel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_dei_componenti() As String
            Get
                Return ResourceManager.GetString("Calcolo_dei_componenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_del_fabbisogno_di_ener() As String
            Get
                Return ResourceManager.GetString("Calcolo_del_fabbisogno_di_ener", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CALCOLO_DEL_FABBISOGNO_DI_ENER0() As String
            Get
                Return ResourceManager.GetString("CALCOLO_DEL_FABBISOGNO_DI_ENER0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_del_fabbisogno_di_ener1() As String
            Get
                Return ResourceManager.GetString("Calcolo_del_fabbisogno_di_ener1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_del_punteggio_certific() As String
            Get
                Return ResourceManager.GetString("Calcolo_del_punteggio_certific", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_di_fabbisogno() As String
            Get
                Return ResourceManager.GetString("Calcolo_di_fabbisogno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CALCOLO_DI_FABBISOGNO0() As String
            Get
                Return ResourceManager.GetString("CALCOLO_DI_FABBISOGNO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_di_progetto_estivo() As String
            Get
                Return ResourceManager.GetString("Calcolo_di_progetto_estivo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_di_progetto_invernale() As String
            Get
                Return ResourceManager.GetString("Calcolo_di_progetto_invernale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CALCOLO_DI_PROGETTO_INVERNALE0() As String
            Get
                Return ResourceManager.GetString("CALCOLO_DI_PROGETTO_INVERNALE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_distribuzione_aeraulic() As String
            Get
                Return ResourceManager.GetString("Calcolo_distribuzione_aeraulic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_distribuzione_edificio() As String
            Get
                Return ResourceManager.GetString("Calcolo_distribuzione_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_distribuzione_idronica() As String
            Get
                Return ResourceManager.GetString("Calcolo_distribuzione_idronica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_distribuzione_idronica0() As String
            Get
                Return ResourceManager.GetString("Calcolo_distribuzione_idronica0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_distribuzione_idronica1() As String
            Get
                Return ResourceManager.GetString("Calcolo_distribuzione_idronica1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_durata_ACS_progetto() As String
            Get
                Return ResourceManager.GetString("Calcolo_durata_ACS_progetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_durate_e_potenze_gener() As String
            Get
                Return ResourceManager.GetString("Calcolo_durate_e_potenze_gener", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_durate_impianto() As String
            Get
                Return ResourceManager.GetString("Calcolo_durate_impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_durate_Raffrescamento_() As String
            Get
                Return ResourceManager.GetString("Calcolo_durate_Raffrescamento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_durate_Riscaldamento_s() As String
            Get
                Return ResourceManager.GetString("Calcolo_durate_Riscaldamento_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_e_diagnosi() As String
            Get
                Return ResourceManager.GetString("Calcolo_e_diagnosi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CALCOLO_E_VERIFICA_DEL_COEFFIC() As String
            Get
                Return ResourceManager.GetString("CALCOLO_E_VERIFICA_DEL_COEFFIC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_e_verifica_H_T() As String
            Get
                Return ResourceManager.GetString("Calcolo_e_verifica_H_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_e_verifica_U() As String
            Get
                Return ResourceManager.GetString("Calcolo_e_verifica_U", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_EDIFICIO_DI_RIFERIMENT() As String
            Get
                Return ResourceManager.GetString("Calcolo_EDIFICIO_DI_RIFERIMENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_EDIFICIO_DI_RIFERIMENT0() As String
            Get
                Return ResourceManager.GetString("Calcolo_EDIFICIO_DI_RIFERIMENT0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_effettuato() As String
            Get
                Return ResourceManager.GetString("Calcolo_effettuato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_effettuato_il_() As String
            Get
                Return ResourceManager.GetString("Calcolo_effettuato_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_elettrico_primario() As String
            Get
                Return ResourceManager.GetString("Calcolo_elettrico_primario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_elettrico_unità_immobi() As String
            Get
                Return ResourceManager.GetString("Calcolo_elettrico_unità_immobi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_elettrico_unità_immobi0() As String
            Get
                Return ResourceManager.GetString("Calcolo_elettrico_unità_immobi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_elettrico_unità_immobi1() As String
            Get
                Return ResourceManager.GetString("Calcolo_elettrico_unità_immobi1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_elettrico_unità_immobi2() As String
            Get
                Return ResourceManager.GetString("Calcolo_elettrico_unità_immobi2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_elettrico_unità_immobi3() As String
            Get
                Return ResourceManager.GetString("Calcolo_elettrico_unità_immobi3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_energia_primaria_al_ne() As String
            Get
                Return ResourceManager.GetString("Calcolo_energia_primaria_al_ne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_energia_primaria_al_ne0() As String
            Get
                Return ResourceManager.GetString("Calcolo_energia_primaria_al_ne0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_energia_primaria_al_ne1() As String
            Get
                Return ResourceManager.GetString("Calcolo_energia_primaria_al_ne1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_EtaD_corretto_Riscalda() As String
            Get
                Return ResourceManager.GetString("Calcolo_EtaD_corretto_Riscalda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogni_e_rendiment() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogni_e_rendiment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_di_cottura() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_di_cottura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ideale_nett() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ideale_nett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ideale_nett0() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ideale_nett0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ideale_nett1() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ideale_nett1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_ac() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_ac", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_ac0() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_ac0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_ac1() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_ac1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_ac2() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_ac2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_di() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_di0() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_di0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_di1() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_di1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_di2() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_di2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_di3() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_di3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_di4() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_di4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_di5() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_di5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_di6() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_di6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_si() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_si", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_si0() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_si0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_si1() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_si1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_ingresso_si2() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_ingresso_si2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_uscita_accu() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_uscita_accu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_fabbisogno_uscita_sist() As String
            Get
                Return ResourceManager.GetString("Calcolo_fabbisogno_uscita_sist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_FCclima() As String
            Get
                Return ResourceManager.GetString("Calcolo_FCclima", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_frazione_di_fabbisogno() As String
            Get
                Return ResourceManager.GetString("Calcolo_frazione_di_fabbisogno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_giorni_e_durate_involu() As String
            Get
                Return ResourceManager.GetString("Calcolo_giorni_e_durate_involu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_gli_interventi_miglior() As String
            Get
                Return ResourceManager.GetString("Calcolo_gli_interventi_miglior", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property calcolo_il_superbonus() As String
            Get
                Return ResourceManager.GetString("calcolo_il_superbonus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_illuminazione() As String
            Get
                Return ResourceManager.GetString("Calcolo_illuminazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_in_corso() As String
            Get
                Return ResourceManager.GetString("Calcolo_in_corso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_infiltrazione_Raffresc() As String
            Get
                Return ResourceManager.GetString("Calcolo_infiltrazione_Raffresc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_infiltrazione_Riscalda() As String
            Get
                Return ResourceManager.GetString("Calcolo_infiltrazione_Riscalda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_irradianza_con_40_lati() As String
            Get
                Return ResourceManager.GetString("Calcolo_irradianza_con_40_lati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_irradianza_latitudine_() As String
            Get
                Return ResourceManager.GetString("Calcolo_irradianza_latitudine_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calcolo_irradianza_per_beta_e_() As String
            Get
                Return ResourceManager.GetString("Calcolo_irradianza_per_beta_e_", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
