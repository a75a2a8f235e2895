Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property schIdr_Per_visualizzare_questo_schema_e_necessario_uno_dei_seguenti_moduli_() As String
            Get
                Return ResourceManager.GetString("schIdr_Per_visualizzare_questo_schema_e_necessario_uno_dei_seguenti_moduli_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Scollega() As String
            Get
                Return ResourceManager.GetString("schIdr_Scollega", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property schIdr_Scollega_dalla_relazione_ex_Legge_10() As String
            Get
                Return ResourceManager.GetString("schIdr_Scollega_dalla_relazione_ex_Legge_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scrittura_dati_generali() As String
            Get
                Return ResourceManager.GetString("Scrittura_dati_generali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scuola_materna() As String
            Get
                Return ResourceManager.GetString("Scuola_materna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Scuro() As String
            Get
                Return ResourceManager.GetString("Scuro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sdisp() As String
            Get
                Return ResourceManager.GetString("Sdisp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sdisp_Superficie_disperdente_d() As String
            Get
                Return ResourceManager.GetString("Sdisp_Superficie_disperdente_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_hai_introdotto_tutti_i_dati() As String
            Get
                Return ResourceManager.GetString("Se_hai_introdotto_tutti_i_dati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_hai_ricevuto_il_VideoCORSO_() As String
            Get
                Return ResourceManager.GetString("Se_hai_ricevuto_il_VideoCORSO_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_il_problema_persiste_contat() As String
            Get
                Return ResourceManager.GetString("Se_il_problema_persiste_contat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_il_valore_di_potenza_della_() As String
            Get
                Return ResourceManager.GetString("Se_il_valore_di_potenza_della_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_l_accumulo_è_utilizzato_dai() As String
            Get
                Return ResourceManager.GetString("Se_l_accumulo_è_utilizzato_dai", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_non_è_presente_un_secondo_terminale() As String
            Get
                Return ResourceManager.GetString("Se_non_è_presente_un_secondo_terminale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_non_hai_ancora_il_VideoCORS() As String
            Get
                Return ResourceManager.GetString("Se_non_hai_ancora_il_VideoCORS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_non_si_specificano_valori_d() As String
            Get
                Return ResourceManager.GetString("Se_non_si_specificano_valori_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Se_vuoi_acquistarlo_chiedi_inf() As String
            Get
                Return ResourceManager.GetString("Se_vuoi_acquistarlo_chiedi_inf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property search_glyph() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search_glyph", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property secondo() As String
            Get
                Return ResourceManager.GetString("secondo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Secondo_Livello() As String
            Get
                Return ResourceManager.GetString("Secondo_Livello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Segui_i_suggerimenti_di_TERMOLOG() As String
            Get
                Return ResourceManager.GetString("Segui_i_suggerimenti_di_TERMOLOG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sei_sicuro_di_voler_eliminare_() As String
            Get
                Return ResourceManager.GetString("Sei_sicuro_di_voler_eliminare_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sei_sicuro_di_voler_eliminare_0() As String
            Get
                Return ResourceManager.GetString("Sei_sicuro_di_voler_eliminare_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sei_sicuro_di_voler_procedere() As String
            Get
                Return ResourceManager.GetString("Sei_sicuro_di_voler_procedere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SELEZIONA() As String
            Get
                Return ResourceManager.GetString("SELEZIONA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_almeno_un_terminale_() As String
            Get
                Return ResourceManager.GetString("Seleziona_almeno_un_terminale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_almeno_un_terminale_0() As String
            Get
                Return ResourceManager.GetString("Seleziona_almeno_un_terminale_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_almeno_una_unità_imm() As String
            Get
                Return ResourceManager.GetString("Seleziona_almeno_una_unità_imm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property seleziona_comb() As String
            Get
                Return ResourceManager.GetString("seleziona_comb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_con_il_tasto_sinistro_del_mouse_un_segmento_() As String
            Get
                Return ResourceManager.GetString("Seleziona_con_il_tasto_sinistro_del_mouse_un_segmento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_e_trascina_a_destra_() As String
            Get
                Return ResourceManager.GetString("Seleziona_e_trascina_a_destra_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_e_trascina_qui_una_d() As String
            Get
                Return ResourceManager.GetString("Seleziona_e_trascina_qui_una_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_e_trasferisci_una_st() As String
            Get
                Return ResourceManager.GetString("Seleziona_e_trasferisci_una_st", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_gli_spessori() As String
            Get
                Return ResourceManager.GetString("Seleziona_gli_spessori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_i_dettagli_da_riport() As String
            Get
                Return ResourceManager.GetString("Seleziona_i_dettagli_da_riport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_documento_da_inse() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_documento_da_inse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_file_da_importare() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_file_da_importare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_file_DCT_da_aprir() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_file_DCT_da_aprir", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_file_XML_da_aprir() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_file_XML_da_aprir", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_generatore_che_vu() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_generatore_che_vu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_modello() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_modello", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_pannello_che_vuoi() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_pannello_che_vuoi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_pannello_che_vuoi0() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_pannello_che_vuoi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_percorso_per_salv() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_percorso_per_salv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_progetto_che_vuoi() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_progetto_che_vuoi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_progetto_che_vuoi0() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_progetto_che_vuoi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_proprietario_dell() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_proprietario_dell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_sistema_di_genera() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_sistema_di_genera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_sistema_di_genera0() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_sistema_di_genera0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_sistema_impiantis() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_sistema_impiantis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_tecnico_certifica() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_tecnico_certifica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_terminale_da_dupl() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_terminale_da_dupl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_terminale_da_elim() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_terminale_da_elim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_terminale_da_modi() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_terminale_da_modi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_tipo_di_ponte() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_tipo_di_ponte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_accumulo_che_vuoi_() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_accumulo_che_vuoi_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_accumulo_che_vuoi_0() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_accumulo_che_vuoi_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_aggetto_da_elimina() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_aggetto_da_elimina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_aggetto_da_modific() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_aggetto_da_modific", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_ambiente_confinant() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_ambiente_confinant", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_elemento_da_elimin() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_elemento_da_elimin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_elemento_da_modifi() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_elemento_da_modifi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_elemento_da_stampa() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_elemento_da_stampa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_immagine_che_vuoi_() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_immagine_che_vuoi_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_immagine_relativa_() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_immagine_relativa_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_opzione_di_disatti() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_opzione_di_disatti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_UTA_che_vuoi_Dupli() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_UTA_che_vuoi_Dupli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_l_UTA_che_vuoi_elimi() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_UTA_che_vuoi_elimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_cartella_dei_tuoi() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_cartella_dei_tuoi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_categoria_MiTE() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_categoria_MiTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_parete_da_divider() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_parete_da_divider", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_portata_indiretta() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_portata_indiretta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_portata_indiretta0() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_portata_indiretta0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_relazione_da_apri() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_relazione_da_apri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_riga_da_duplicare() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_riga_da_duplicare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_struttura_da_sost() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_da_sost", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_struttura_numero_() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_numero_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_struttura_numero_0() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_struttura_numero_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_tipologia_di_imp() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_tipologia_di_imp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_la_zona_sorgente() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_zona_sorgente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_le_opzioni_di_stampa() As String
            Get
                Return ResourceManager.GetString("Seleziona_le_opzioni_di_stampa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_o_crea_le_strutture_() As String
            Get
                Return ResourceManager.GetString("Seleziona_o_crea_le_strutture_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_quale_tipo_di_pannel() As String
            Get
                Return ResourceManager.GetString("Seleziona_quale_tipo_di_pannel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_quali_profili_intend() As String
            Get
                Return ResourceManager.GetString("Seleziona_quali_profili_intend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_aggetto_prima_di_() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_aggetto_prima_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_aggetto_prima_di_0() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_aggetto_prima_di_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_documento_da_elim() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_documento_da_elim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento_da_dupli() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_da_dupli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento_da_elimi() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_da_elimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento_da_modif() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_da_modif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_elemento_da_modif0() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento_da_modif0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_file_xls_da_impor() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_file_xls_da_impor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_gas_per_l_interca() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_gas_per_l_interca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_generatore() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_generatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_immagine() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_immagine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_immagine_da_assoc() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_immagine_da_assoc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_immagine_da_file() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_immagine_da_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_immagine_dell_edi() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_immagine_dell_edi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_locale() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_materiale_con_un_() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_materiale_con_un_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_modello_di_analis() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_modello_di_analis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_progetto_dall_ele() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_progetto_dall_ele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_un_tipo_di_ponte_ter() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_tipo_di_ponte_ter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_cartella_cartell() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_cartella_cartell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_colonna_da_elimi() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_colonna_da_elimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_finestra() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_finestra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_parete_da_cancellare() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_parete_da_cancellare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_riga() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_riga", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_riga_che_rappres() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_riga_che_rappres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_riga_da_duplicar() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_riga_da_duplicar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_riga_da_eliminar() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_riga_da_eliminar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_struttura() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_struttura_da_ass() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_struttura_da_ass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_struttura_dall_a() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_struttura_dall_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_struttura_dall_a0() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_struttura_dall_a0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_struttura_dall_e() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_struttura_dall_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_struttura_prima_() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_struttura_prima_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_voce() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_voce", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_zona() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_zona_riscaldata() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_zona_riscaldata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_uno_scenario_o_un_in() As String
            Get
                Return ResourceManager.GetString("Seleziona_uno_scenario_o_un_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_uno_scheduling() As String
            Get
                Return ResourceManager.GetString("Seleziona_uno_scheduling", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_uno_strato_di_materi() As String
            Get
                Return ResourceManager.GetString("Seleziona_uno_strato_di_materi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selezionare_correttamente_il_c() As String
            Get
                Return ResourceManager.GetString("Selezionare_correttamente_il_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selezionare_il_locale_da_elimi() As String
            Get
                Return ResourceManager.GetString("Selezionare_il_locale_da_elimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selezionare_il_materiale_da_el() As String
            Get
                Return ResourceManager.GetString("Selezionare_il_materiale_da_el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selezionare_un_tubo_prima_di_p() As String
            Get
                Return ResourceManager.GetString("Selezionare_un_tubo_prima_di_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property selezione_copia() As String
            Get
                Return ResourceManager.GetString("selezione_copia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property selezione_ruota() As String
            Get
                Return ResourceManager.GetString("selezione_ruota", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property selezione_specchia() As String
            Get
                Return ResourceManager.GetString("selezione_specchia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SELEZIONE_STRUTTURE() As String
            Get
                Return ResourceManager.GetString("SELEZIONE_STRUTTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property selezione_taglia() As String
            Get
                Return ResourceManager.GetString("selezione_taglia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Semplificata() As String
            Get
                Return ResourceManager.GetString("Semplificata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Semplificato_Paragrafo_6_8_UNI() As String
            Get
                Return ResourceManager.GetString("Semplificato_Paragrafo_6_8_UNI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Sempre_in_funzione() As String
            Get
                Return ResourceManager.GetString("Sempre_in_funzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property senza_fattore_di_accumulo() As String
            Get
                Return ResourceManager.GetString("senza_fattore_di_accumulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Senza_il_Modulo_SERRE_SOLARI_n() As String
            Get
                Return ResourceManager.GetString("Senza_il_Modulo_SERRE_SOLARI_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Senza_il_Modulo_SOLARE_non_sar() As String
            Get
                Return ResourceManager.GetString("Senza_il_Modulo_SOLARE_non_sar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Senza_partizioni_interne() As String
            Get
                Return ResourceManager.GetString("Senza_partizioni_interne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SenzaAccumulo() As String
            Get
                Return ResourceManager.GetString("SenzaAccumulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serie() As String
            Get
                Return ResourceManager.GetString("Serie", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Alluminio() As String
            Get
                Return ResourceManager.GetString("serr_Alluminio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Alta_permeabilità_all_aria() As String
            Get
                Return ResourceManager.GetString("serr_Alta_permeabilità_all_aria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_arciTriangolare_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_arciTriangolare_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_arciTriangolare_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_arciTriangolare_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_arco_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_arco_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_arco_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_arco_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_arcoAcuto_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_arcoAcuto_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_arcoAcuto_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_arcoAcuto_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_ArcoASestoAcuto() As String
            Get
                Return ResourceManager.GetString("serr_ArcoASestoAcuto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_ArcoATuttoSesto() As String
            Get
                Return ResourceManager.GetString("serr_ArcoATuttoSesto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_ArcoRibassato() As String
            Get
                Return ResourceManager.GetString("serr_ArcoRibassato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_ArcoTriangolare() As String
            Get
                Return ResourceManager.GetString("serr_ArcoTriangolare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Bassa_permeabilità_all_aria() As String
            Get
                Return ResourceManager.GetString("serr_Bassa_permeabilità_all_aria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Cened2() As String
            Get
                Return ResourceManager.GetString("serr_Cened2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Cerchio() As String
            Get
                Return ResourceManager.GetString("serr_Cerchio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_cerchio_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_cerchio_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_cerchio_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_cerchio_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_Con_anima_di_metallo() As String
            Get
                Return ResourceManager.GetString("serr_Con_anima_di_metallo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Con_cinque_camere() As String
            Get
                Return ResourceManager.GetString("serr_Con_cinque_camere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Con_due_camere() As String
            Get
                Return ResourceManager.GetString("serr_Con_due_camere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Con_sei_camere() As String
            Get
                Return ResourceManager.GetString("serr_Con_sei_camere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Con_taglio_termico() As String
            Get
                Return ResourceManager.GetString("serr_Con_taglio_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Con_tre_camere() As String
            Get
                Return ResourceManager.GetString("serr_Con_tre_camere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Dati_del_primo_serramento() As String
            Get
                Return ResourceManager.GetString("serr_Dati_del_primo_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Dati_del_secondo_serramento() As String
            Get
                Return ResourceManager.GetString("serr_Dati_del_secondo_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Doppia_finestra() As String
            Get
                Return ResourceManager.GetString("serr_Doppia_finestra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Doppio_vetro_con_rivestimento_basso_emissivo() As String
            Get
                Return ResourceManager.GetString("serr_Doppio_vetro_con_rivestimento_basso_emissivo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Doppio_vetro_normale() As String
            Get
                Return ResourceManager.GetString("serr_Doppio_vetro_normale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_DuplicaSerramento() As String
            Get
                Return ResourceManager.GetString("serr_DuplicaSerramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_EliminaSerramento() As String
            Get
                Return ResourceManager.GetString("serr_EliminaSerramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Ellisse() As String
            Get
                Return ResourceManager.GetString("serr_Ellisse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_ellisse_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_ellisse_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_ellisse_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serr_ellisse_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property serr_Frangisole_a_lamelle_orizzontali_o_verticali() As String
            Get
                Return ResourceManager.GetString("serr_Frangisole_a_lamelle_orizzontali_o_verticali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Legno() As String
            Get
                Return ResourceManager.GetString("serr_Legno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Legno_da_25_a_30_mm() As String
            Get
                Return ResourceManager.GetString("serr_Legno_da_25_a_30_mm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property serr_Legno_duro() As String
            Get
                Return ResourceManager.GetString("serr_Legno_duro", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
