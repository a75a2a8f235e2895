Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Public Module Resources
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property gestione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gestione", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property gio() As String
            Get
                Return ResourceManager.GetString("gio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property giorno() As String
            Get
                Return ResourceManager.GetString("giorno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Giorno_0_lo_schedule_che_stai_() As String
            Get
                Return ResourceManager.GetString("Giorno_0_lo_schedule_che_stai_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property giorno_della_settimana() As String
            Get
                Return ResourceManager.GetString("giorno_della_settimana", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Giorno_della_settimana_da_1_Lu() As String
            Get
                Return ResourceManager.GetString("Giorno_della_settimana_da_1_Lu", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property giorno_notte_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("giorno_notte_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property giorno_notte_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("giorno_notte_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GiornoSett() As String
            Get
                Return ResourceManager.GetString("GiornoSett", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Giugno() As String
            Get
                Return ResourceManager.GetString("Giugno", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property glaser_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("glaser_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Gli_elementi_del_gruppo_sono_d() As String
            Get
                Return ResourceManager.GetString("Gli_elementi_del_gruppo_sono_d", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Gli_elementi_sconnessi_saranno() As String
            Get
                Return ResourceManager.GetString("Gli_elementi_sconnessi_saranno", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property gpl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gpl", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Gradi_Giorno() As String
            Get
                Return ResourceManager.GetString("Gradi_Giorno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Grazie_per_esserti_registrato() As String
            Get
                Return ResourceManager.GetString("Grazie_per_esserti_registrato", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property GRONDA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRONDA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GRUPPI_A_CUI_SONO_ISCRITTO() As String
            Get
                Return ResourceManager.GetString("GRUPPI_A_CUI_SONO_ISCRITTO", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property GRUPPI_CREATI_DA_ME() As String
            Get
                Return ResourceManager.GetString("GRUPPI_CREATI_DA_ME", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Gruppo_di_unità_immobiliari() As String
            Get
                Return ResourceManager.GetString("Gruppo_di_unità_immobiliari", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Guide() As String
            Get
                Return ResourceManager.GetString("Guide", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property guide_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("guide_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property h_apertura_h() As String
            Get
                Return ResourceManager.GetString("h_apertura_h", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property H_apertura_m() As String
            Get
                Return ResourceManager.GetString("H_apertura_m", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property H_E_O_MJ_m_Irradiazione_solare() As String
            Get
                Return ResourceManager.GetString("H_E_O_MJ_m_Irradiazione_solare", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property H_LORDA_m() As String
            Get
                Return ResourceManager.GetString("H_LORDA_m", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property H_N_MJ_m_Irradiazione_solare_g() As String
            Get
                Return ResourceManager.GetString("H_N_MJ_m_Irradiazione_solare_g", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property H_NE_NO_MJ_m_Irradiazione_sola() As String
            Get
                Return ResourceManager.GetString("H_NE_NO_MJ_m_Irradiazione_sola", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property H_NETTA_m() As String
            Get
                Return ResourceManager.GetString("H_NETTA_m", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property H_S_MJ_m_Irradiazione_solare_g() As String
            Get
                Return ResourceManager.GetString("H_S_MJ_m_Irradiazione_solare_g", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property H_SO_SE_MJ_m_Irradiazione_sola() As String
            Get
                Return ResourceManager.GetString("H_SO_SE_MJ_m_Irradiazione_sola", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_altezza_nulla() As String
            Get
                Return ResourceManager.GetString("ha_altezza_nulla", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_lunghezza_nulla() As String
            Get
                Return ResourceManager.GetString("ha_lunghezza_nulla", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_lunghezza_troppo_piccola() As String
            Get
                Return ResourceManager.GetString("ha_lunghezza_troppo_piccola", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_un_altezza_da_terra_ad_infi() As String
            Get
                Return ResourceManager.GetString("ha_un_altezza_da_terra_ad_infi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_un_area_nulla() As String
            Get
                Return ResourceManager.GetString("ha_un_area_nulla", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_un_area_troppo_piccola() As String
            Get
                Return ResourceManager.GetString("ha_un_area_troppo_piccola", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_un_punto_di_inserimento_ad_() As String
            Get
                Return ResourceManager.GetString("ha_un_punto_di_inserimento_ad_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_una_lunghezza_infinita() As String
            Get
                Return ResourceManager.GetString("ha_una_lunghezza_infinita", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_uno_spessore_infinito() As String
            Get
                Return ResourceManager.GetString("ha_uno_spessore_infinito", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ha_uno_spessore_nullo() As String
            Get
                Return ResourceManager.GetString("ha_uno_spessore_nullo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Hbh_MJ_m_Irradiazione_solare_g() As String
            Get
                Return ResourceManager.GetString("Hbh_MJ_m_Irradiazione_solare_g", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property HC_nd_Fabbisogno_di_energia() As String
            Get
                Return ResourceManager.GetString("HC_nd_Fabbisogno_di_energia", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Hdh_MJ_m_Irradiazione_solare_g() As String
            Get
                Return ResourceManager.GetString("Hdh_MJ_m_Irradiazione_solare_g", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Heating_set_point_temperature() As String
            Get
                Return ResourceManager.GetString("Heating_set_point_temperature", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property help_account() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_account", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property help_self() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_self", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property help_ticket() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_ticket", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property help_video() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_video", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property HIL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HIL", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ho_aggiunto_l_elemento() As String
            Get
                Return ResourceManager.GetString("Ho_aggiunto_l_elemento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ho_creato_una_copia_degli_arch() As String
            Get
                Return ResourceManager.GetString("Ho_creato_una_copia_degli_arch", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ho_sovrascritto_l_elemento() As String
            Get
                Return ResourceManager.GetString("Ho_sovrascritto_l_elemento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Hotel() As String
            Get
                Return ResourceManager.GetString("Hotel", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property hour_of_the_day() As String
            Get
                Return ResourceManager.GetString("hour_of_the_day", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_dati_correnti_saranno_cancel() As String
            Get
                Return ResourceManager.GetString("I_dati_correnti_saranno_cancel", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_dati_correnti_saranno_cancel0() As String
            Get
                Return ResourceManager.GetString("I_dati_correnti_saranno_cancel0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_dati_sono_corretti() As String
            Get
                Return ResourceManager.GetString("I_dati_sono_corretti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_generatori_di_archivio_che_s() As String
            Get
                Return ResourceManager.GetString("I_generatori_di_archivio_che_s", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_materiali_di_archivio_che_so() As String
            Get
                Return ResourceManager.GetString("I_materiali_di_archivio_che_so", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_parametri_caratterizzanti_gr() As String
            Get
                Return ResourceManager.GetString("I_parametri_caratterizzanti_gr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_parametri_caratterizzanti_gr0() As String
            Get
                Return ResourceManager.GetString("I_parametri_caratterizzanti_gr0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_parametri_caratterizzanti_il() As String
            Get
                Return ResourceManager.GetString("I_parametri_caratterizzanti_il", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_ponti_termici_d_archivio() As String
            Get
                Return ResourceManager.GetString("I_ponti_termici_d_archivio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_valori_attuali_dei_dati_clim() As String
            Get
                Return ResourceManager.GetString("I_valori_attuali_dei_dati_clim", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_valori_dell_efficienza() As String
            Get
                Return ResourceManager.GetString("I_valori_dell_efficienza", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_valori_di_correzione_del_fat() As String
            Get
                Return ResourceManager.GetString("I_valori_di_correzione_del_fat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_valori_di_EER_devono_essere_() As String
            Get
                Return ResourceManager.GetString("I_valori_di_EER_devono_essere_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property I_valori_di_Potenza_Utile_devo() As String
            Get
                Return ResourceManager.GetString("I_valori_di_Potenza_Utile_devo", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ico_emissioni() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_emissioni", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ico_metano() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_metano", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ICO_MOTORE_CENED_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICO_MOTORE_CENED_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ICO_MOTORE_CENED_ON() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICO_MOTORE_CENED_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ICO_MOTORE_TRM_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICO_MOTORE_TRM_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ICO_MOTORE_TRM_ON() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICO_MOTORE_TRM_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ico_stampa_ecobonus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_stampa_ecobonus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ico_stampa_facciate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_stampa_facciate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ico_stampa_superbonus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_stampa_superbonus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property ICO_TRV_TRM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICO_TRV_TRM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property idronico_caldo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("idronico_caldo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property idronico_caldo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("idronico_caldo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property idronico_caldo2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("idronico_caldo2_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property idronico_freddo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("idronico_freddo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Il_codice_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_codice_è_necessario", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_codice_fiscale_deve_avere_1() As String
            Get
                Return ResourceManager.GetString("Il_codice_fiscale_deve_avere_1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_codice_fiscale_deve_avere_10() As String
            Get
                Return ResourceManager.GetString("Il_codice_fiscale_deve_avere_10", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_codice_fiscale_è_obbligator() As String
            Get
                Return ResourceManager.GetString("Il_codice_fiscale_è_obbligator", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_combustibile_con_il_nome_in() As String
            Get
                Return ResourceManager.GetString("Il_combustibile_con_il_nome_in", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_comune_che_hai_selezionato_() As String
            Get
                Return ResourceManager.GetString("Il_comune_che_hai_selezionato_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_comune_con_il_nome_inserito() As String
            Get
                Return ResourceManager.GetString("Il_comune_con_il_nome_inserito", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_comune_selezionato_non_può_() As String
            Get
                Return ResourceManager.GetString("Il_comune_selezionato_non_può_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_disegno_è_bloccato_da_un_al() As String
            Get
                Return ResourceManager.GetString("Il_disegno_è_bloccato_da_un_al", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_file_0_non_esiste_più_o_non() As String
            Get
                Return ResourceManager.GetString("Il_file_0_non_esiste_più_o_non", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_file_richiesto_non_esiste() As String
            Get
                Return ResourceManager.GetString("Il_file_richiesto_non_esiste", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_file_richiesto_non_esiste0() As String
            Get
                Return ResourceManager.GetString("Il_file_richiesto_non_esiste0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_file_selezionato_non_esiste() As String
            Get
                Return ResourceManager.GetString("Il_file_selezionato_non_esiste", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_locale() As String
            Get
                Return ResourceManager.GetString("Il_locale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_con_la_descrizion() As String
            Get
                Return ResourceManager.GetString("Il_materiale_con_la_descrizion", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_materiale_è_protetto_e_non_() As String
            Get
                Return ResourceManager.GetString("Il_materiale_è_protetto_e_non_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_mese_deve_essere_compreso_t() As String
            Get
                Return ResourceManager.GetString("Il_mese_deve_essere_compreso_t", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_modello_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_modello_è_necessario", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_nome_contiene_dei_caratteri() As String
            Get
                Return ResourceManager.GetString("Il_nome_contiene_dei_caratteri", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_nome_del_gruppo_è_necessari() As String
            Get
                Return ResourceManager.GetString("Il_nome_del_gruppo_è_necessari", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_nome_e_il_cognome_sono_nece() As String
            Get
                Return ResourceManager.GetString("Il_nome_e_il_cognome_sono_nece", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_numero_indicativo_dello_str() As String
            Get
                Return ResourceManager.GetString("Il_numero_indicativo_dello_str", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_parametro_climatico_inserit() As String
            Get
                Return ResourceManager.GetString("Il_parametro_climatico_inserit", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_parametro_Foglio_non_ha_val() As String
            Get
                Return ResourceManager.GetString("Il_parametro_Foglio_non_ha_val", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_parametro_Sezione_amministr() As String
            Get
                Return ResourceManager.GetString("Il_parametro_Sezione_amministr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_parametro_Sezione_urbana_no() As String
            Get
                Return ResourceManager.GetString("Il_parametro_Sezione_urbana_no", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_parametro_Subalterno_non_ha() As String
            Get
                Return ResourceManager.GetString("Il_parametro_Subalterno_non_ha", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_parametro_Temperatura_deve_() As String
            Get
                Return ResourceManager.GetString("Il_parametro_Temperatura_deve_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_periodo_selezionato_non_è_c() As String
            Get
                Return ResourceManager.GetString("Il_periodo_selezionato_non_è_c", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_poligono_che_definisce_il_l() As String
            Get
                Return ResourceManager.GetString("Il_poligono_che_definisce_il_l", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_poligono_che_definisce_la_s() As String
            Get
                Return ResourceManager.GetString("Il_poligono_che_definisce_la_s", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_poligono_che_definisce_la_z() As String
            Get
                Return ResourceManager.GetString("Il_poligono_che_definisce_la_z", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Il_ponte_termico", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_testo_del_messaggio_è_neces() As String
            Get
                Return ResourceManager.GetString("Il_testo_del_messaggio_è_neces", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_testo_eliminato_non_potrà_p() As String
            Get
                Return ResourceManager.GetString("Il_testo_eliminato_non_potrà_p", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_del_carico_minimo_di() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_carico_minimo_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_del_coefficiente_Cc_() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_coefficiente_Cc_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_del_rendimento_elett() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_elett", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_del_rendimento_elett0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_elett0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_del_rendimento_termi() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_termi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_del_rendimento_termi0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_termi0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_dell_indice_GUE_non_() As String
            Get
                Return ResourceManager.GetString("Il_valore_dell_indice_GUE_non_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_conduttività_i() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_conduttività_i", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_massa_volumica() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_massa_volumica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_potenza_elettr() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_elettr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_potenza_nomina() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_nomina", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_potenza_termic() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_termic", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_T_minima_di_cu() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_T_minima_di_cu", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_temperatura_di() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_di", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_temperatura_di0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_di0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_della_trasmittanza_l() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_l", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_di_capacità_termica_() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_capacità_termica_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_di_conduttività_util() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_conduttività_util", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_di_uno_tra_i_paramet() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_uno_tra_i_paramet", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Il_valore_non_puo_essere_negat() As String
            Get
                Return ResourceManager.GetString("Il_valore_non_puo_essere_negat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property illuminazione() As String
            Get
                Return ResourceManager.GetString("illuminazione", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property illuminazione_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("illuminazione_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property illuminazione_tab() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("illuminazione_tab", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Immagine_di_sfondo() As String
            Get
                Return ResourceManager.GetString("Immagine_di_sfondo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Immagine_non_disponibile() As String
            Get
                Return ResourceManager.GetString("Immagine_non_disponibile", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property immissione() As String
            Get
                Return ResourceManager.GetString("immissione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianti() As String
            Get
                Return ResourceManager.GetString("Impianti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianto() As String
            Get
                Return ResourceManager.GetString("Impianto", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property impianto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("impianto_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Impianto_autonomi_con_generato() As String
            Get
                Return ResourceManager.GetString("Impianto_autonomi_con_generato", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianto_autonomi_in_edificio_() As String
            Get
                Return ResourceManager.GetString("Impianto_autonomi_in_edificio_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianto_autonomo_a_piano_inte() As String
            Get
                Return ResourceManager.GetString("Impianto_autonomo_a_piano_inte", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianto_autonomo_a_piano_terr() As String
            Get
                Return ResourceManager.GetString("Impianto_autonomo_a_piano_terr", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianto_autonomo_a_piano_terr0() As String
            Get
                Return ResourceManager.GetString("Impianto_autonomo_a_piano_terr0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianto_autonomo_a_piano_terr1() As String
            Get
                Return ResourceManager.GetString("Impianto_autonomo_a_piano_terr1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianto_autonomo_a_piano_terr2() As String
            Get
                Return ResourceManager.GetString("Impianto_autonomo_a_piano_terr2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property impianto_solare_fotovoltaico() As String
            Get
                Return ResourceManager.GetString("impianto_solare_fotovoltaico", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property impianto_solare_termico_per_AC() As String
            Get
                Return ResourceManager.GetString("impianto_solare_termico_per_AC", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property impianto_solare_termico_per_ri() As String
            Get
                Return ResourceManager.GetString("impianto_solare_termico_per_ri", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Impianto_unifamiliari_a_zone_i() As String
            Get
                Return ResourceManager.GetString("Impianto_unifamiliari_a_zone_i", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property impianto2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("impianto2_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property IMPORTA() As String
            Get
                Return ResourceManager.GetString("IMPORTA", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property importa_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("importa_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '</summary>
        Public ReadOnly Property importa_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("importa_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Importa_un_contatto() As String
            Get
                Return ResourceManager.GetString("Importa_un_contatto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importa_una_o_più_strutture_da() As String
            Get
                Return ResourceManager.GetString("Importa_una_o_più_strutture_da", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importa_uno_o_più_generatori_d() As String
            Get
                Return ResourceManager.GetString("Importa_uno_o_più_generatori_d", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importa0() As String
            Get
                Return ResourceManager.GetString("Importa0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Importazione_DXF() As String
            Get
                Return ResourceManager.GetString("Importazione_DXF", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
