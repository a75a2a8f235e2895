Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Elimina0() As String
            Get
                Return ResourceManager.GetString("Elimina0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminando_l_elemento_cancelli() As String
            Get
                Return ResourceManager.GetString("Eliminando_l_elemento_cancelli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminandola_cancelli_anche_tu() As String
            Get
                Return ResourceManager.GetString("Eliminandola_cancelli_anche_tu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminandola_cancelli_anche_tu0() As String
            Get
                Return ResourceManager.GetString("Eliminandola_cancelli_anche_tu0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminandole_cancellerai_anche() As String
            Get
                Return ResourceManager.GetString("Eliminandole_cancellerai_anche", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminandolo_cancelli_anche_tu() As String
            Get
                Return ResourceManager.GetString("Eliminandolo_cancelli_anche_tu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminare_la_riga_selezionata() As String
            Get
                Return ResourceManager.GetString("Eliminare_la_riga_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminare_la_voce_selezionata() As String
            Get
                Return ResourceManager.GetString("Eliminare_la_voce_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminazione() As String
            Get
                Return ResourceManager.GetString("Eliminazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminazione_dei_ponti_termici() As String
            Get
                Return ResourceManager.GetString("Eliminazione_dei_ponti_termici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eliminazione_del_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Eliminazione_del_ponte_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_i_terminali_di_emissio() As String
            Get
                Return ResourceManager.GetString("Elimino_i_terminali_di_emissio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_cogeneratore_selezi() As String
            Get
                Return ResourceManager.GetString("Elimino_il_cogeneratore_selezi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_combustibile_corren() As String
            Get
                Return ResourceManager.GetString("Elimino_il_combustibile_corren", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_documento_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimino_il_documento_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_generatore_minieoli() As String
            Get
                Return ResourceManager.GetString("Elimino_il_generatore_minieoli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ELimino_il_Intervento_selezion() As String
            Get
                Return ResourceManager.GetString("ELimino_il_Intervento_selezion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_montacarico_selezio() As String
            Get
                Return ResourceManager.GetString("Elimino_il_montacarico_selezio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_montascale_selezion() As String
            Get
                Return ResourceManager.GetString("Elimino_il_montascale_selezion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_pannello_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimino_il_pannello_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_proprietario_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimino_il_proprietario_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_riferimento_al_file() As String
            Get
                Return ResourceManager.GetString("Elimino_il_riferimento_al_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_sistema_di_generazi() As String
            Get
                Return ResourceManager.GetString("Elimino_il_sistema_di_generazi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_sistema_impiantisti() As String
            Get
                Return ResourceManager.GetString("Elimino_il_sistema_impiantisti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ELimino_il_sopralluogo_selezio() As String
            Get
                Return ResourceManager.GetString("ELimino_il_sopralluogo_selezio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_terminale_di_emissi() As String
            Get
                Return ResourceManager.GetString("Elimino_il_terminale_di_emissi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_il_tubo() As String
            Get
                Return ResourceManager.GetString("Elimino_il_tubo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_l_accumulo_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimino_l_accumulo_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_l_aggetto() As String
            Get
                Return ResourceManager.GetString("Elimino_l_aggetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_l_ascensore_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimino_l_ascensore_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_l_edificio_0_L_operazi() As String
            Get
                Return ResourceManager.GetString("Elimino_l_edificio_0_L_operazi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_l_intervento_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimino_l_intervento_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_l_unità_immobiliare_se() As String
            Get
                Return ResourceManager.GetString("Elimino_l_unità_immobiliare_se", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_l_UTA_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimino_l_UTA_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_la_dispersione_selezio() As String
            Get
                Return ResourceManager.GetString("Elimino_la_dispersione_selezio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_la_formula_selezionata() As String
            Get
                Return ResourceManager.GetString("Elimino_la_formula_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_la_riga_selezionata() As String
            Get
                Return ResourceManager.GetString("Elimino_la_riga_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_la_scala_mobile_selezi() As String
            Get
                Return ResourceManager.GetString("Elimino_la_scala_mobile_selezi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_la_struttura_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimino_la_struttura_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_la_temperatura() As String
            Get
                Return ResourceManager.GetString("Elimino_la_temperatura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_lo_scenario_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimino_lo_scenario_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutte_le_bollette_regi() As String
            Get
                Return ResourceManager.GetString("Elimino_tutte_le_bollette_regi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutte_le_letture_regis() As String
            Get
                Return ResourceManager.GetString("Elimino_tutte_le_letture_regis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutte_le_righe_compila() As String
            Get
                Return ResourceManager.GetString("Elimino_tutte_le_righe_compila", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutte_le_scale_mobili() As String
            Get
                Return ResourceManager.GetString("Elimino_tutte_le_scale_mobili", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property elimino_tutti_elementi() As String
            Get
                Return ResourceManager.GetString("elimino_tutti_elementi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutti_gli_ascensori() As String
            Get
                Return ResourceManager.GetString("Elimino_tutti_gli_ascensori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutti_gli_oggetti_calc() As String
            Get
                Return ResourceManager.GetString("Elimino_tutti_gli_oggetti_calc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutti_i_montacarichi() As String
            Get
                Return ResourceManager.GetString("Elimino_tutti_i_montacarichi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutti_i_montascale() As String
            Get
                Return ResourceManager.GetString("Elimino_tutti_i_montascale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimino_tutti_i_ponti_termici_disegnati_() As String
            Get
                Return ResourceManager.GetString("Elimino_tutti_i_ponti_termici_disegnati_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Emissione() As String
            Get
                Return ResourceManager.GetString("Emissione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EMISSIONE_REGOLAZIONE() As String
            Get
                Return ResourceManager.GetString("EMISSIONE_REGOLAZIONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Emissioni_CO2() As String
            Get
                Return ResourceManager.GetString("Emissioni_CO2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Emissioni_di_CO2() As String
            Get
                Return ResourceManager.GetString("Emissioni_di_CO2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Emissività_normale_vetro_lato() As String
            Get
                Return ResourceManager.GetString("Emissività_normale_vetro_lato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ENEA_stampe_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ENEA_stampe_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Energia_captata_da_irradiazion() As String
            Get
                Return ResourceManager.GetString("Energia_captata_da_irradiazion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_da_fonti_energetiche_o() As String
            Get
                Return ResourceManager.GetString("Energia_da_fonti_energetiche_o", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property energia_elettrica() As String
            Get
                Return ResourceManager.GetString("energia_elettrica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_da_cogenerat() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_da_cogenerat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_da_Cogeneraz() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_da_Cogeneraz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_da_cogeneraz0() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_da_cogeneraz0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_da_fotov_min() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_da_fotov_min", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_da_fotov_min0() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_da_fotov_min0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ENERGIA_ELETTRICA_DA_INTEGRARE() As String
            Get
                Return ResourceManager.GetString("ENERGIA_ELETTRICA_DA_INTEGRARE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_da_rete() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_da_rete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_da_Solare_Fo() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_da_Solare_Fo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_esportata_pr() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_esportata_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_esportata_pr0() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_esportata_pr0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ENERGIA_ELETTRICA_IMMEDIATAMEN() As String
            Get
                Return ResourceManager.GetString("ENERGIA_ELETTRICA_IMMEDIATAMEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ENERGIA_ELETTRICA_IN_ECCESSO() As String
            Get
                Return ResourceManager.GetString("ENERGIA_ELETTRICA_IN_ECCESSO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica_prodotta_da_() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica_prodotta_da_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_elettrica0() As String
            Get
                Return ResourceManager.GetString("Energia_elettrica0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_esportata() As String
            Get
                Return ResourceManager.GetString("Energia_esportata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_esportata_alla_rete() As String
            Get
                Return ResourceManager.GetString("Energia_esportata_alla_rete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_estratta_dalla_pompa_d() As String
            Get
                Return ResourceManager.GetString("Energia_estratta_dalla_pompa_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_estratta_dalla_pompa_d0() As String
            Get
                Return ResourceManager.GetString("Energia_estratta_dalla_pompa_d0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_fornita_da_vettori_ene() As String
            Get
                Return ResourceManager.GetString("Energia_fornita_da_vettori_ene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property energia_inverter() As String
            Get
                Return ResourceManager.GetString("energia_inverter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_kWh() As String
            Get
                Return ResourceManager.GetString("Energia_kWh", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_media_assorbita_dal_ge() As String
            Get
                Return ResourceManager.GetString("Energia_media_assorbita_dal_ge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_media_erogata_dal_gene() As String
            Get
                Return ResourceManager.GetString("Energia_media_erogata_dal_gene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ENERGIA_PRIMARIA() As String
            Get
                Return ResourceManager.GetString("ENERGIA_PRIMARIA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_ACS() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_acs_non_rinno() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_acs_non_rinno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_globale() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_globale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_globale_ed_ef() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_globale_ed_ef", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_illuminazione() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_illuminazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_illuminazione0() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_illuminazione0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_non_rinnovabi() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_non_rinnovabi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_raffrescament() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_raffrescament", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_raffrescament0() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_raffrescament0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_rinnovabile() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_rinnovabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_riscaldamento() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_riscaldamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_riscaldamento0() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_riscaldamento0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_totale() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_totale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_trasporto_non() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_trasporto_non", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_ventilazione() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_ventilazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria_ventilazione_() As String
            Get
                Return ResourceManager.GetString("Energia_primaria_ventilazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_primaria0() As String
            Get
                Return ResourceManager.GetString("Energia_primaria0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property energia_termica() As String
            Get
                Return ResourceManager.GetString("energia_termica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_termica_da_collettori_() As String
            Get
                Return ResourceManager.GetString("Energia_termica_da_collettori_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_termica_da_rete_telera() As String
            Get
                Return ResourceManager.GetString("Energia_termica_da_rete_telera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_termica_da_rete_teleri() As String
            Get
                Return ResourceManager.GetString("Energia_termica_da_rete_teleri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_termica_da_solare_term() As String
            Get
                Return ResourceManager.GetString("Energia_termica_da_solare_term", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_termica_da_solare_term0() As String
            Get
                Return ResourceManager.GetString("Energia_termica_da_solare_term0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_termica_dall_ambiente_() As String
            Get
                Return ResourceManager.GetString("Energia_termica_dall_ambiente_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_termica_dall_ambiente_0() As String
            Get
                Return ResourceManager.GetString("Energia_termica_dall_ambiente_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property energia_termica_in_ingresso_al() As String
            Get
                Return ResourceManager.GetString("energia_termica_in_ingresso_al", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_termica_prelevata_dall() As String
            Get
                Return ResourceManager.GetString("Energia_termica_prelevata_dall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property energia_termica_prodotta_dal_p() As String
            Get
                Return ResourceManager.GetString("energia_termica_prodotta_dal_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property energia_termica_richiesta_per_() As String
            Get
                Return ResourceManager.GetString("energia_termica_richiesta_per_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Energia_utilizzata() As String
            Get
                Return ResourceManager.GetString("Energia_utilizzata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property entalpia_dell_aria_esterna_del() As String
            Get
                Return ResourceManager.GetString("entalpia_dell_aria_esterna_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Entro_lo_spazio_riscaldato() As String
            Get
                Return ResourceManager.GetString("Entro_lo_spazio_riscaldato", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ep() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ep", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ep_non_rinnovabile() As String
            Get
                Return ResourceManager.GetString("Ep_non_rinnovabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ep_nren_Indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("Ep_nren_Indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ep_ren_Indice_di_prestazione_r() As String
            Get
                Return ResourceManager.GetString("Ep_ren_Indice_di_prestazione_r", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ep_rinnovabile() As String
            Get
                Return ResourceManager.GetString("Ep_rinnovabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ep_tot_Indice_di_prestazione_t() As String
            Get
                Return ResourceManager.GetString("Ep_tot_Indice_di_prestazione_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ep_totale() As String
            Get
                Return ResourceManager.GetString("Ep_totale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ep_W_Indice_di_prestazione_ene() As String
            Get
                Return ResourceManager.GetString("Ep_W_Indice_di_prestazione_ene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPC_nd_Indice_di_prestazione_t() As String
            Get
                Return ResourceManager.GetString("EPC_nd_Indice_di_prestazione_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPC_nd_indice_di_prestazione_t0() As String
            Get
                Return ResourceManager.GetString("EPC_nd_indice_di_prestazione_t0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPC_nren_indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("EPC_nren_indice_di_prestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPC_ren_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPC_ren_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPC_tot_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPC_tot_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Epgl_Indice_di_prestazione_ene() As String
            Get
                Return ResourceManager.GetString("Epgl_Indice_di_prestazione_ene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPgl_nren_indice_di_prestazion() As String
            Get
                Return ResourceManager.GetString("EPgl_nren_indice_di_prestazion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPgl_ren_indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("EPgl_ren_indice_di_prestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPgl_tot_Indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("EPgl_tot_Indice_di_prestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPgl_tot_indice_di_prestazione0() As String
            Get
                Return ResourceManager.GetString("EPgl_tot_indice_di_prestazione0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Epglnr() As String
            Get
                Return ResourceManager.GetString("Epglnr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPh_limite_m() As String
            Get
                Return ResourceManager.GetString("EPh_limite_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPh_limite_m0() As String
            Get
                Return ResourceManager.GetString("EPh_limite_m0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPH_nd_Indice_di_prestazione_t() As String
            Get
                Return ResourceManager.GetString("EPH_nd_Indice_di_prestazione_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPH_nd_indice_di_prestazione_t0() As String
            Get
                Return ResourceManager.GetString("EPH_nd_indice_di_prestazione_t0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPH_nren_indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("EPH_nren_indice_di_prestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPH_ren_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPH_ren_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPH_tot_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPH_tot_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Epi_Indice_di_prestazione_ener() As String
            Get
                Return ResourceManager.GetString("Epi_Indice_di_prestazione_ener", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPi_limite_m() As String
            Get
                Return ResourceManager.GetString("EPi_limite_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPi_limite_m0() As String
            Get
                Return ResourceManager.GetString("EPi_limite_m0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPL_nren_indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("EPL_nren_indice_di_prestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPL_ren_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPL_ren_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPL_tot_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPL_tot_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eportazione_file_XML_per_ARES() As String
            Get
                Return ResourceManager.GetString("Eportazione_file_XML_per_ARES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eportazione_file_XML_per_CELES() As String
            Get
                Return ResourceManager.GetString("Eportazione_file_XML_per_CELES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Epsilon_esterna_non_accettabil() As String
            Get
                Return ResourceManager.GetString("Epsilon_esterna_non_accettabil", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Epsilon_interna_non_accettabil() As String
            Get
                Return ResourceManager.GetString("Epsilon_interna_non_accettabil", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPT_nren_indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("EPT_nren_indice_di_prestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPT_ren_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPT_ren_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPT_tot_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPT_tot_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPV_nren_indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("EPV_nren_indice_di_prestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPV_ren_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPV_ren_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPV_tot_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPV_tot_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPW_nd_Indice_di_prestazione_t() As String
            Get
                Return ResourceManager.GetString("EPW_nd_Indice_di_prestazione_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPW_nd_indice_di_prestazione_t0() As String
            Get
                Return ResourceManager.GetString("EPW_nd_indice_di_prestazione_t0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPW_nren_indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("EPW_nren_indice_di_prestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPW_ren_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPW_ren_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPW_tot_indice_di_prestazione_() As String
            Get
                Return ResourceManager.GetString("EPW_tot_indice_di_prestazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Erogazione() As String
            Get
                Return ResourceManager.GetString("Erogazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EROGAZIONE0() As String
            Get
                Return ResourceManager.GetString("EROGAZIONE0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Errore() As String
            Get
                Return ResourceManager.GetString("Errore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Errore_CRC() As String
            Get
                Return ResourceManager.GetString("Errore_CRC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Errore_durante_il_calcolo_cont() As String
            Get
                Return ResourceManager.GetString("Errore_durante_il_calcolo_cont", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Errore_imprevisto_durante_la_c() As String
            Get
                Return ResourceManager.GetString("Errore_imprevisto_durante_la_c", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property errore_n() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("errore_n", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Errore0() As String
            Get
                Return ResourceManager.GetString("Errore0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Errori_di_esportazione() As String
            Get
                Return ResourceManager.GetString("Errori_di_esportazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esegue_una_diagnosi_energetica() As String
            Get
                Return ResourceManager.GetString("Esegue_una_diagnosi_energetica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esegui_le_verifiche_CAM() As String
            Get
                Return ResourceManager.GetString("Esegui_le_verifiche_CAM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esempi() As String
            Get
                Return ResourceManager.GetString("Esempi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_un_edificio_con_que() As String
            Get
                Return ResourceManager.GetString("Esiste_già_un_edificio_con_que", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_un_locale_chiamato() As String
            Get
                Return ResourceManager.GetString("Esiste_già_un_locale_chiamato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_un_locale_con_quest() As String
            Get
                Return ResourceManager.GetString("Esiste_già_un_locale_con_quest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_un_locale_con_quest0() As String
            Get
                Return ResourceManager.GetString("Esiste_già_un_locale_con_quest0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_un_pavimento_con_il() As String
            Get
                Return ResourceManager.GetString("Esiste_già_un_pavimento_con_il", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_un_ponte_termico_co() As String
            Get
                Return ResourceManager.GetString("Esiste_già_un_ponte_termico_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_un_serramento_con_i() As String
            Get
                Return ResourceManager.GetString("Esiste_già_un_serramento_con_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_un_unità_con_questo() As String
            Get
                Return ResourceManager.GetString("Esiste_già_un_unità_con_questo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_una_centrale_colleg() As String
            Get
                Return ResourceManager.GetString("Esiste_già_una_centrale_colleg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_una_centrale_colleg0() As String
            Get
                Return ResourceManager.GetString("Esiste_già_una_centrale_colleg0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_una_struttura_con_q() As String
            Get
                Return ResourceManager.GetString("Esiste_già_una_struttura_con_q", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_una_zona_con_questo() As String
            Get
                Return ResourceManager.GetString("Esiste_già_una_zona_con_questo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esiste_già_una_zona_con_questo0() As String
            Get
                Return ResourceManager.GetString("Esiste_già_una_zona_con_questo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Esito() As String
            Get
                Return ResourceManager.GetString("Esito", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
