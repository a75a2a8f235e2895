Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property Immagini_eliminate() As String
            Get
                Return ResourceManager.GetString("Immagini_eliminate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Immissione() As String
            Get
                Return ResourceManager.GetString("Immissione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de0() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_adesso_creo_un_file_excel_() As String
            Get
                Return ResourceManager.GetString("impD_adesso_creo_un_file_excel_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_colonna() As String
            Get
                Return ResourceManager.GetString("impD_colonna", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_detrazioni_errate() As String
            Get
                Return ResourceManager.GetString("impD_detrazioni_errate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_errmsg0() As String
            Get
                Return ResourceManager.GetString("impD_errmsg0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_errmsg1() As String
            Get
                Return ResourceManager.GetString("impD_errmsg1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_errmsg2() As String
            Get
                Return ResourceManager.GetString("impD_errmsg2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_foglio_di_calcolo() As String
            Get
                Return ResourceManager.GetString("impD_foglio_di_calcolo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_il_file_non_e_accessibile_() As String
            Get
                Return ResourceManager.GetString("impD_il_file_non_e_accessibile_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_importazione_dispersioni_completata_() As String
            Get
                Return ResourceManager.GetString("impD_importazione_dispersioni_completata_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_importazione_in_corso() As String
            Get
                Return ResourceManager.GetString("impD_importazione_in_corso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_importazione_terminata() As String
            Get
                Return ResourceManager.GetString("impD_importazione_terminata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_incongruenze_riscontrate() As String
            Get
                Return ResourceManager.GetString("impD_incongruenze_riscontrate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_nome() As String
            Get
                Return ResourceManager.GetString("impD_nome", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_risultato() As String
            Get
                Return ResourceManager.GetString("impD_risultato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_seleziona_un_file_xls_da_importare() As String
            Get
                Return ResourceManager.GetString("impD_seleziona_un_file_xls_da_importare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_selezionare_il_file_da_importare() As String
            Get
                Return ResourceManager.GetString("impD_selezionare_il_file_da_importare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_struttura_personalizzata() As String
            Get
                Return ResourceManager.GetString("impD_struttura_personalizzata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_strutture_con_versi_di_dispersione_() As String
            Get
                Return ResourceManager.GetString("impD_strutture_con_versi_di_dispersione_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_strutture_gia_presenti_ma_() As String
            Get
                Return ResourceManager.GetString("impD_strutture_gia_presenti_ma_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_tipo() As String
            Get
                Return ResourceManager.GetString("impD_tipo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_tipologia_strutturaA() As String
            Get
                Return ResourceManager.GetString("impD_tipologia_strutturaA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property impD_tipologia_strutturaB() As String
            Get
                Return ResourceManager.GetString("impD_tipologia_strutturaB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IMPIANTI_DI_RISCALDAMENTO_ACQU() As String
            Get
                Return ResourceManager.GetString("IMPIANTI_DI_RISCALDAMENTO_ACQU", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IMPIANTO_Calcolo() As String
            Get
                Return ResourceManager.GetString("IMPIANTO_Calcolo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IMPIANTO_Caricamento_da_DB() As String
            Get
                Return ResourceManager.GetString("IMPIANTO_Caricamento_da_DB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_con_pannelli_a_pavime() As String
            Get
                Return ResourceManager.GetString("Impianto_con_pannelli_a_pavime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_di_acqua_calda_sanita() As String
            Get
                Return ResourceManager.GetString("Impianto_di_acqua_calda_sanita", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_di_acqua_calda_sanita0() As String
            Get
                Return ResourceManager.GetString("Impianto_di_acqua_calda_sanita0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_di_acqua_calda_sanita1() As String
            Get
                Return ResourceManager.GetString("Impianto_di_acqua_calda_sanita1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_di_distribuzione_dell() As String
            Get
                Return ResourceManager.GetString("Impianto_di_distribuzione_dell", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_di_distribuzione_dell0() As String
            Get
                Return ResourceManager.GetString("Impianto_di_distribuzione_dell0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_di_raffrescamento_hai() As String
            Get
                Return ResourceManager.GetString("Impianto_di_raffrescamento_hai", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_di_riscaldamento_hai_() As String
            Get
                Return ResourceManager.GetString("Impianto_di_riscaldamento_hai_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_di_riscaldamento_perd() As String
            Get
                Return ResourceManager.GetString("Impianto_di_riscaldamento_perd", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_per_la_climatizzazion() As String
            Get
                Return ResourceManager.GetString("Impianto_per_la_climatizzazion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_per_la_climatizzazion0() As String
            Get
                Return ResourceManager.GetString("Impianto_per_la_climatizzazion0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_per_la_climatizzazion1() As String
            Get
                Return ResourceManager.GetString("Impianto_per_la_climatizzazion1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impianto_per_la_climatizzazion2() As String
            Get
                Return ResourceManager.GetString("Impianto_per_la_climatizzazion2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imponi() As String
            Get
                Return ResourceManager.GetString("Imponi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imponi_area_m() As String
            Get
                Return ResourceManager.GetString("Imponi_area_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imponi_lunghezza_m() As String
            Get
                Return ResourceManager.GetString("Imponi_lunghezza_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imponi_lunghezza_struttura() As String
            Get
                Return ResourceManager.GetString("Imponi_lunghezza_struttura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IMPORTA() As String
            Get
                Return ResourceManager.GetString("IMPORTA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_da_formato_IFC_br() As String
            Get
                Return ResourceManager.GetString("Importa_da_formato_IFC_br", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_dati_da_Excel() As String
            Get
                Return ResourceManager.GetString("Importa_dati_da_Excel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_dati_da_file() As String
            Get
                Return ResourceManager.GetString("Importa_dati_da_file", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_dati_da_TERMOLOG() As String
            Get
                Return ResourceManager.GetString("Importa_dati_da_TERMOLOG", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_dati_da_un_file_CSV() As String
            Get
                Return ResourceManager.GetString("Importa_dati_da_un_file_CSV", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property importa_excel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("importa_excel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property importa_excel_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("importa_excel_over", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_l_edificio_da_formato_() As String
            Get
                Return ResourceManager.GetString("Importa_l_edificio_da_formato_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_una_o_più_strutture_da() As String
            Get
                Return ResourceManager.GetString("Importa_una_o_più_strutture_da", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_una_voce_di_costo_dall() As String
            Get
                Return ResourceManager.GetString("Importa_una_voce_di_costo_dall", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_uno_o_più_unità_immobi() As String
            Get
                Return ResourceManager.GetString("Importa_uno_o_più_unità_immobi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importazione_Cened_2_0() As String
            Get
                Return ResourceManager.GetString("Importazione_Cened_2_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importazione_dati_generali() As String
            Get
                Return ResourceManager.GetString("Importazione_dati_generali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importazione_dispersioni() As String
            Get
                Return ResourceManager.GetString("Importazione_dispersioni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importazione_in_corso() As String
            Get
                Return ResourceManager.GetString("Importazione_in_corso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property importazione_terminata() As String
            Get
                Return ResourceManager.GetString("importazione_terminata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impossibile_archiviare_il_mode() As String
            Get
                Return ResourceManager.GetString("Impossibile_archiviare_il_mode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impossibile_caricare_il_modell() As String
            Get
                Return ResourceManager.GetString("Impossibile_caricare_il_modell", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impossibile_generare_la_stampa() As String
            Get
                Return ResourceManager.GetString("Impossibile_generare_la_stampa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impossibile_trovare_il_file() As String
            Get
                Return ResourceManager.GetString("Impossibile_trovare_il_file", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_apporti_interni_temper() As String
            Get
                Return ResourceManager.GetString("Imposta_apporti_interni_temper", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_i_parametri_del_sistem() As String
            Get
                Return ResourceManager.GetString("Imposta_i_parametri_del_sistem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_il_filo_di_riferimento() As String
            Get
                Return ResourceManager.GetString("Imposta_il_filo_di_riferimento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_il_sotto_tipo_della_me() As String
            Get
                Return ResourceManager.GetString("Imposta_il_sotto_tipo_della_me", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_il_tipo_della_struttur() As String
            Get
                Return ResourceManager.GetString("Imposta_il_tipo_della_struttur", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_l_impianto() As String
            Get
                Return ResourceManager.GetString("Imposta_l_impianto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_la_disposizione_della_() As String
            Get
                Return ResourceManager.GetString("Imposta_la_disposizione_della_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_la_tipologia_di_distri() As String
            Get
                Return ResourceManager.GetString("Imposta_la_tipologia_di_distri", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_le_temperature_di_mand() As String
            Get
                Return ResourceManager.GetString("Imposta_le_temperature_di_mand", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_presenza_settimanale() As String
            Get
                Return ResourceManager.GetString("Imposta_presenza_settimanale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_qui_l_uso_dei_nuovi_da() As String
            Get
                Return ResourceManager.GetString("Imposta_qui_l_uso_dei_nuovi_da", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impostazione_dati_generali_per() As String
            Get
                Return ResourceManager.GetString("Impostazione_dati_generali_per", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impostazioni_generali() As String
            Get
                Return ResourceManager.GetString("Impostazioni_generali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impostazioni_generali_dell_imp() As String
            Get
                Return ResourceManager.GetString("Impostazioni_generali_dell_imp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property impostazioniGenerali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("impostazioniGenerali", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property In_ambiente_esterno() As String
            Get
                Return ResourceManager.GetString("In_ambiente_esterno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_ambiente_non_riscaldato() As String
            Get
                Return ResourceManager.GetString("In_ambiente_non_riscaldato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_ambiente_riscaldato() As String
            Get
                Return ResourceManager.GetString("In_ambiente_riscaldato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property in_ambiente_riscaldato0() As String
            Get
                Return ResourceManager.GetString("in_ambiente_riscaldato0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_APESMART_non_è_possibile_el() As String
            Get
                Return ResourceManager.GetString("In_APESMART_non_è_possibile_el", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_APESMART_non_è_possibile_el0() As String
            Get
                Return ResourceManager.GetString("In_APESMART_non_è_possibile_el0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property in_archivio() As String
            Get
                Return ResourceManager.GetString("in_archivio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_assenza_di_informazioni_più() As String
            Get
                Return ResourceManager.GetString("In_assenza_di_informazioni_più", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_assenza_di_informazioni_più0() As String
            Get
                Return ResourceManager.GetString("In_assenza_di_informazioni_più0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_assenza_di_informazioni_più1() As String
            Get
                Return ResourceManager.GetString("In_assenza_di_informazioni_più1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property in_assenza_di_questi_valori_la_verifica_non_() As String
            Get
                Return ResourceManager.GetString("in_assenza_di_questi_valori_la_verifica_non_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property in_base_alle_caratteristiche_c() As String
            Get
                Return ResourceManager.GetString("in_base_alle_caratteristiche_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_caso_di_produzione_combinat() As String
            Get
                Return ResourceManager.GetString("In_caso_di_produzione_combinat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_centrale_termica() As String
            Get
                Return ResourceManager.GetString("In_centrale_termica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_murature_affacciate_all_int() As String
            Get
                Return ResourceManager.GetString("In_murature_affacciate_all_int", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property in_murature_affacciate_all_int0() As String
            Get
                Return ResourceManager.GetString("in_murature_affacciate_all_int0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_presenza_di_un_sistema_diretto() As String
            Get
                Return ResourceManager.GetString("In_presenza_di_un_sistema_diretto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property in_questa_finestra_puoi() As String
            Get
                Return ResourceManager.GetString("in_questa_finestra_puoi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property in_questa_finestra_puoi_creare() As String
            Get
                Return ResourceManager.GetString("in_questa_finestra_puoi_creare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_questa_unità_immobiliare_ne() As String
            Get
                Return ResourceManager.GetString("In_questa_unità_immobiliare_ne", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_questo_menù_inserisci_gli_A() As String
            Get
                Return ResourceManager.GetString("In_questo_menù_inserisci_gli_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_tutti_gli_altri_casi() As String
            Get
                Return ResourceManager.GetString("In_tutti_gli_altri_casi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Incentivo_o_prestito_in() As String
            Get
                Return ResourceManager.GetString("Incentivo_o_prestito_in", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Incentivo_Prestito() As String
            Get
                Return ResourceManager.GetString("Incentivo_Prestito", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inclinata() As String
            Get
                Return ResourceManager.GetString("Inclinata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Includi_nel_certificato() As String
            Get
                Return ResourceManager.GetString("Includi_nel_certificato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Includi_tutte_le_strutture_vis() As String
            Get
                Return ResourceManager.GetString("Includi_tutte_le_strutture_vis", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_la_potenza_elettrica_no() As String
            Get
                Return ResourceManager.GetString("Indica_la_potenza_elettrica_no", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_la_presenza_del_servizio() As String
            Get
                Return ResourceManager.GetString("Indica_la_presenza_del_servizio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_la_producibilità_del_ge() As String
            Get
                Return ResourceManager.GetString("Indica_la_producibilità_del_ge", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_per_ogni_zona_climatizz() As String
            Get
                Return ResourceManager.GetString("Indica_per_ogni_zona_climatizz", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_se_il_materiale_è_da_ri() As String
            Get
                Return ResourceManager.GetString("Indica_se_il_materiale_è_da_ri", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_se_il_materiale_provien() As String
            Get
                Return ResourceManager.GetString("Indica_se_il_materiale_provien", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_affollamento() As String
            Get
                Return ResourceManager.GetString("Indice_di_affollamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property INDICE_DI_PRESTAZIONE_ENERGETI() As String
            Get
                Return ResourceManager.GetString("INDICE_DI_PRESTAZIONE_ENERGETI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_energeti0() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_energeti0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_energeti1() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_energeti1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property INDICE_DI_PRESTAZIONE_GLOBALE_() As String
            Get
                Return ResourceManager.GetString("INDICE_DI_PRESTAZIONE_GLOBALE_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_non_rinn() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_non_rinn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_rinnovab() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_rinnovab", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property INDICE_DI_PRESTAZIONE_TERMICA_() As String
            Get
                Return ResourceManager.GetString("INDICE_DI_PRESTAZIONE_TERMICA_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property INDICE_DI_PRESTAZIONE_TERMICA_0() As String
            Get
                Return ResourceManager.GetString("INDICE_DI_PRESTAZIONE_TERMICA_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_termica_1() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_termica_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_termica_2() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_termica_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_termica_3() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_termica_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_termica_4() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_termica_4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_termica_5() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_termica_5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_termica_6() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_termica_6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_prestazione_totale() As String
            Get
                Return ResourceManager.GetString("Indice_di_prestazione_totale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_profitto() As String
            Get
                Return ResourceManager.GetString("Indice_di_profitto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indice_di_riciclabilità_del_ma() As String
            Get
                Return ResourceManager.GetString("Indice_di_riciclabilità_del_ma", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property INDICI_DI_ENERGIA_TERMICA_UTIL() As String
            Get
                Return ResourceManager.GetString("INDICI_DI_ENERGIA_TERMICA_UTIL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property INDIETRO_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INDIETRO_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property INDIETRO_2_ENG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INDIETRO_2_ENG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Inerzia_elementi_opachi() As String
            Get
                Return ResourceManager.GetString("Inerzia_elementi_opachi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inerzia_termica() As String
            Get
                Return ResourceManager.GetString("Inerzia_termica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inferiore_a_10_metri() As String
            Get
                Return ResourceManager.GetString("Inferiore_a_10_metri", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Infiltrazioni() As String
            Get
                Return ResourceManager.GetString("Infiltrazioni", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property info_pdf_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("info_pdf_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Informazione() As String
            Get
                Return ResourceManager.GetString("Informazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Informazioni() As String
            Get
                Return ResourceManager.GetString("Informazioni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inizia_un_nuovo_lavoro() As String
            Get
                Return ResourceManager.GetString("Inizia_un_nuovo_lavoro", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inizia_una_nuova_struttura() As String
            Get
                Return ResourceManager.GetString("Inizia_una_nuova_struttura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inizializzazione() As String
            Get
                Return ResourceManager.GetString("Inizializzazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inizializzazione_dell_APE_in_c() As String
            Get
                Return ResourceManager.GetString("Inizializzazione_dell_APE_in_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inizio_periodo_di_rilevazione() As String
            Get
                Return ResourceManager.GetString("Inizio_periodo_di_rilevazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserimento_guidato_dei_ponti_() As String
            Get
                Return ResourceManager.GetString("Inserimento_guidato_dei_ponti_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserimento_nuova_zona_riscald() As String
            Get
                Return ResourceManager.GetString("Inserimento_nuova_zona_riscald", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserimento_nuovi_valori_limit() As String
            Get
                Return ResourceManager.GetString("Inserimento_nuovi_valori_limit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserimento_nuovo_locale() As String
            Get
                Return ResourceManager.GetString("Inserimento_nuovo_locale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_la_superficie_alla_ri() As String
            Get
                Return ResourceManager.GetString("Inserire_la_superficie_alla_ri", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_nome_per_i_limiti_() As String
            Get
                Return ResourceManager.GetString("Inserire_un_nome_per_i_limiti_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe0() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_una_data_successiva_a() As String
            Get
                Return ResourceManager.GetString("Inserire_una_data_successiva_a", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisce_la_struttura_selezio() As String
            Get
                Return ResourceManager.GetString("Inserisce_la_struttura_selezio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property INSERISCI() As String
            Get
                Return ResourceManager.GetString("INSERISCI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisci_i_dati() As String
            Get
                Return ResourceManager.GetString("Inserisci_i_dati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisci_le_tipologie_di_appa() As String
            Get
                Return ResourceManager.GetString("Inserisci_le_tipologie_di_appa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisci_le_tipologie_di_atti() As String
            Get
                Return ResourceManager.GetString("Inserisci_le_tipologie_di_atti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisci_particelle_e_o_subal() As String
            Get
                Return ResourceManager.GetString("Inserisci_particelle_e_o_subal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property inserisci_struttura_bonx_tasto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("inserisci_struttura_bonx_tasto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisci_struttura_vs_terreno() As String
            Get
                Return ResourceManager.GetString("Inserisci_struttura_vs_terreno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisci_un_nuovo_generatore() As String
            Get
                Return ResourceManager.GetString("Inserisci_un_nuovo_generatore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisci_un_sistema_impiantist() As String
            Get
                Return ResourceManager.GetString("Inserisci_un_sistema_impiantist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property installazione_all_interno_cami() As String
            Get
                Return ResourceManager.GetString("installazione_all_interno_cami", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Installazione_effettuata() As String
            Get
                Return ResourceManager.GetString("Installazione_effettuata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property installazione_in_centrale_term() As String
            Get
                Return ResourceManager.GetString("installazione_in_centrale_term", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Installazione_non_corretta() As String
            Get
                Return ResourceManager.GetString("Installazione_non_corretta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_CASSONETTO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_CASSONETTO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_CASSONETTO_OVER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_CASSONETTO_OVER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_COPERTURA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_COPERTURA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_COPERTURA_OVER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_COPERTURA_OVER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_PARETE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_PARETE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_PARETE_OVER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_PARETE_OVER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_PAVIMENTO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_PAVIMENTO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_PAVIMENTO_OVER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_PAVIMENTO_OVER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Int_PONTI_TERMICI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_PONTI_TERMICI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
