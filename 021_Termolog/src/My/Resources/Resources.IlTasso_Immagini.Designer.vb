Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Il_tasso_di_interesse_non_può_() As String
            Get
                Return ResourceManager.GetString("Il_tasso_di_interesse_non_può_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_tecnico_certificatore_non_p() As String
            Get
                Return ResourceManager.GetString("Il_tecnico_certificatore_non_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_terminale_0_della_zona_1_ha() As String
            Get
                Return ResourceManager.GetString("Il_terminale_0_della_zona_1_ha", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_terminale_0_della_zona_1_ha0() As String
            Get
                Return ResourceManager.GetString("Il_terminale_0_della_zona_1_ha0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_terminale_della_zona_0_non_() As String
            Get
                Return ResourceManager.GetString("Il_terminale_della_zona_0_non_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_terminale_deve_essere_colle() As String
            Get
                Return ResourceManager.GetString("Il_terminale_deve_essere_colle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_testo_del_CONTO_TERMICO_201() As String
            Get
                Return ResourceManager.GetString("Il_testo_del_CONTO_TERMICO_201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_testo_eliminato_non_potrà_p() As String
            Get
                Return ResourceManager.GetString("Il_testo_eliminato_non_potrà_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_tipo_di_generatore_a_biomas() As String
            Get
                Return ResourceManager.GetString("Il_tipo_di_generatore_a_biomas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_tipo_di_generatore_a_biomas1() As String
            Get
                Return ResourceManager.GetString("Il_tipo_di_generatore_a_biomas1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_tipo_di_intervento_è_obblig() As String
            Get
                Return ResourceManager.GetString("Il_tipo_di_intervento_è_obblig", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_titolo_di_studio_del_Certif() As String
            Get
                Return ResourceManager.GetString("Il_titolo_di_studio_del_Certif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_degli_apporti_intern() As String
            Get
                Return ResourceManager.GetString("Il_valore_degli_apporti_intern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_carico_minimo_di() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_carico_minimo_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_coefficiente_Cc_() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_coefficiente_Cc_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_coefficiente_di_() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_coefficiente_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_comune_catastale() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_comune_catastale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_consumo_elettric() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_consumo_elettric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_consumo_elettric0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_consumo_elettric0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_consumo_elettric1() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_consumo_elettric1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_diametro_deve_es() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_diametro_deve_es", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_diametro_deve_es0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_diametro_deve_es0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_diametro_non_può() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_diametro_non_può", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fabbisogno_annuo() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fabbisogno_annuo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fabbisogno_di_en() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fabbisogno_di_en", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fabbisogno_di_en0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fabbisogno_di_en0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fabbisogno_utile() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fabbisogno_utile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fattore_di_by_pa() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fattore_di_by_pa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fattore_di_forma() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fattore_di_forma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fattore_di_forma0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fattore_di_forma0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fattore_di_forma1() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fattore_di_forma1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fattore_di_recup() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fattore_di_recup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_fattore_di_recup0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_fattore_di_recup0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_parametro_Y_del_() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_parametro_Y_del_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_parametro_Y_del_0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_parametro_Y_del_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_parametro_Y_dell() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_parametro_Y_dell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_qve_o_p_non_può_() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_qve_o_p_non_può_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_qve_o_p_non_può_0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_qve_o_p_non_può_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_qve_o_s_non_può_() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_qve_o_s_non_può_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_qve_o_s_non_può_0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_qve_o_s_non_può_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_a_pot() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_a_pot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_a_pot0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_a_pot0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_a_pot1() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_a_pot1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_a_pot2() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_a_pot2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_del_r() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_del_r", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_del_r0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_del_r0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_del_r1() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_del_r1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_del_s() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_del_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_di_di() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_di_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_elett() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_elett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_elett0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_elett0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_termi() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_termi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_rendimento_termi0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_rendimento_termi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_serbatoio_di_acc() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_serbatoio_di_acc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_volume_lordo_del() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_volume_lordo_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_volume_netto_del() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_volume_netto_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_volume_netto_del0() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_volume_netto_del0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_volume_netto_è_m() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_volume_netto_è_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_del_volume_netto_non() As String
            Get
                Return ResourceManager.GetString("Il_valore_del_volume_netto_non", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dell_altezza_non_può() As String
            Get
                Return ResourceManager.GetString("Il_valore_dell_altezza_non_può", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dell_area_totale_del() As String
            Get
                Return ResourceManager.GetString("Il_valore_dell_area_totale_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dell_efficienza() As String
            Get
                Return ResourceManager.GetString("Il_valore_dell_efficienza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dell_indice_di_affol() As String
            Get
                Return ResourceManager.GetString("Il_valore_dell_indice_di_affol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dell_indice_di_affol0() As String
            Get
                Return ResourceManager.GetString("Il_valore_dell_indice_di_affol0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dell_indice_GUE_non_() As String
            Get
                Return ResourceManager.GetString("Il_valore_dell_indice_GUE_non_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_capacità_termi() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_capacità_termi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_conduttività_i() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_conduttività_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_conduttivitò_d() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_conduttivitò_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_dell_altezza_m() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_dell_altezza_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_dell_altezza_m0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_dell_altezza_m0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_dell_altezza_m1() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_dell_altezza_m1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_frazione_delle() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_frazione_delle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_massa_volumica() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_massa_volumica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_perdita_a_cari() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_perdita_a_cari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_perdita_al_cam() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_perdita_al_cam", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_perdita_al_cam0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_perdita_al_cam0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_perdita_al_cam1() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_perdita_al_cam1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_perdita_al_man() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_perdita_al_man", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_portata_d_aria() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_portata_d_aria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_portata_di_est() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_portata_di_est", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_portata_di_est0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_portata_di_est0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property il_valore_della_portata_di_imm() As String
            Get
                Return ResourceManager.GetString("il_valore_della_portata_di_imm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_portata_di_imm0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_portata_di_imm0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_al_foc() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_al_foc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_al_foc0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_al_foc0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_di_rif() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_di_rif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_di_rif0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_di_rif0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_elettr() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_elettr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_elettr0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_elettr0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_elettr1() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_elettr1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_elettr2() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_elettr2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_interm() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_interm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_interm0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_interm0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_intermedia_() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_intermedia_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_minima() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_minima", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_minima0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_minima0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_nomina() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_nomina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_termic() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_termic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_utile_() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_utile_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_utile_0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_utile_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_utile_1() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_utile_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_utile_2() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_utile_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_utile_3() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_utile_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_potenza_utile_4() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_potenza_utile_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_quota_del_cons() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_quota_del_cons", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_superficie_est() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_superficie_est", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_superficie_in_() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_superficie_in_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_superficie_in_0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_superficie_in_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_superficie_in_1() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_superficie_in_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_superficie_uti() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_superficie_uti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_superficie_uti0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_superficie_uti0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_superficie_uti1() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_superficie_uti1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_T_media_dell_a() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_T_media_dell_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_T_minima_di_cu() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_T_minima_di_cu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_am() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_am", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_de() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_de", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_de0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_de0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_di() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_di0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_di0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_es() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_es", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_in() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_me() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_me", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_me0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_me0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_me1() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_me1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_me2() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_me2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_me3() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_me3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_me4() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_me4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_me5() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_me5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_temperatura_me6() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_temperatura_me6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d0() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d1() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d10() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d2() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d3() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d4() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d5() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d6() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d7() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d8() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_della_trasmittanza_d9() As String
            Get
                Return ResourceManager.GetString("Il_valore_della_trasmittanza_d9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_delle_ore_di_funzion() As String
            Get
                Return ResourceManager.GetString("Il_valore_delle_ore_di_funzion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dello_spessore_di_st() As String
            Get
                Return ResourceManager.GetString("Il_valore_dello_spessore_di_st", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dello_spessore_di_st0() As String
            Get
                Return ResourceManager.GetString("Il_valore_dello_spessore_di_st0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_dello_spessore_di_st1() As String
            Get
                Return ResourceManager.GetString("Il_valore_dello_spessore_di_st1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_Alfa_è_inferiore_() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_Alfa_è_inferiore_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_Beta_è_troppo_ele() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_Beta_è_troppo_ele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_capacità_termica_() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_capacità_termica_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_conduttività_util() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_conduttività_util", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_controllo_dell_um() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_controllo_dell_um", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_Kbol_non_può_esse() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_Kbol_non_può_esse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_n_non_può_essere_() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_n_non_può_essere_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_n_non_può_essere_0() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_n_non_può_essere_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_valore_di_pre_raffrescament() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_pre_raffrescament", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_verso_di_dispersione_selezi() As String
            Get
                Return ResourceManager.GetString("Il_verso_di_dispersione_selezi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_verso_di_dispersione_selezi0() As String
            Get
                Return ResourceManager.GetString("Il_verso_di_dispersione_selezi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_vetro() As String
            Get
                Return ResourceManager.GetString("Il_vetro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_volume_lordo_della_zona() As String
            Get
                Return ResourceManager.GetString("Il_volume_lordo_della_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_volume_lordo_della_zona_0_è() As String
            Get
                Return ResourceManager.GetString("Il_volume_lordo_della_zona_0_è", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_volume_lordo_riscaldato_tot() As String
            Get
                Return ResourceManager.GetString("Il_volume_lordo_riscaldato_tot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_volume_lordo_totale_dell_ed() As String
            Get
                Return ResourceManager.GetString("Il_volume_lordo_totale_dell_ed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_volume_netto_della_zona() As String
            Get
                Return ResourceManager.GetString("Il_volume_netto_della_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Il_volume_netto_non_può_essere() As String
            Get
                Return ResourceManager.GetString("Il_volume_netto_non_può_essere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property il_volume_riscaldato_V() As String
            Get
                Return ResourceManager.GetString("il_volume_riscaldato_V", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Illuminazione() As String
            Get
                Return ResourceManager.GetString("Illuminazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property illuminazione_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("illuminazione_", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property illuminazione_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("illuminazione_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Illuminazione_esterna() As String
            Get
                Return ResourceManager.GetString("Illuminazione_esterna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ILLUMINAZIONE_fabbisogni_di_en() As String
            Get
                Return ResourceManager.GetString("ILLUMINAZIONE_fabbisogni_di_en", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ILLUMINAZIONE_fabbisogni_di_en0() As String
            Get
                Return ResourceManager.GetString("ILLUMINAZIONE_fabbisogni_di_en0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Illuminazione_interna_energia_() As String
            Get
                Return ResourceManager.GetString("Illuminazione_interna_energia_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Illuminazione_interna_energia_0() As String
            Get
                Return ResourceManager.GetString("Illuminazione_interna_energia_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Illuminazione_involucro() As String
            Get
                Return ResourceManager.GetString("Illuminazione_involucro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ILLUMINAZIONE0() As String
            Get
                Return ResourceManager.GetString("ILLUMINAZIONE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Illuminazione1() As String
            Get
                Return ResourceManager.GetString("Illuminazione1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IMG_wizard_ponti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMG_wizard_ponti", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property immagine() As String
            Get
                Return ResourceManager.GetString("immagine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IMMAGINE_DELL_EDIFICIO() As String
            Get
                Return ResourceManager.GetString("IMMAGINE_DELL_EDIFICIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Immagine_della_copertina_clicc() As String
            Get
                Return ResourceManager.GetString("Immagine_della_copertina_clicc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property immagine_non_disponibile() As String
            Get
                Return ResourceManager.GetString("immagine_non_disponibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property immagine_non_presente() As String
            Get
                Return ResourceManager.GetString("immagine_non_presente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Immagini_e_documenti_allegati() As String
            Get
                Return ResourceManager.GetString("Immagini_e_documenti_allegati", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
