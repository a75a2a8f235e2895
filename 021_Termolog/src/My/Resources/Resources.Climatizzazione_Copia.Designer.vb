Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property CLIMATIZZAZIONE_ESTIVA_fabbiso() As String
            Get
                Return ResourceManager.GetString("CLIMATIZZAZIONE_ESTIVA_fabbiso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_estiva_il_coef() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_estiva_il_coef", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_estiva_l_espon() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_estiva_l_espon", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_estiva_la_diff() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_estiva_la_diff", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_estiva_la_port() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_estiva_la_port", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_estiva_la_pote() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_estiva_la_pote", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_estiva_la_temp() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_estiva_la_temp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_estiva_la_temp0() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_estiva_la_temp0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_invernale() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_invernale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CLIMATIZZAZIONE_INVERNALE_fabb() As String
            Get
                Return ResourceManager.GetString("CLIMATIZZAZIONE_INVERNALE_fabb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_invernale_il_c() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_invernale_il_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_invernale_l_es() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_invernale_l_es", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_invernale_la_d() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_invernale_la_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_invernale_la_p() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_invernale_la_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_invernale_la_p0() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_invernale_la_p0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_invernale_la_t() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_invernale_la_t", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Climatizzazione_invernale_la_t0() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_invernale_la_t0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property cmbTipologiaVentilazione() As String
            Get
                Return ResourceManager.GetString("cmbTipologiaVentilazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Codice() As String
            Get
                Return ResourceManager.GetString("Codice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Codice_catastale_del_comune() As String
            Get
                Return ResourceManager.GetString("Codice_catastale_del_comune", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Codice_CURIT() As String
            Get
                Return ResourceManager.GetString("Codice_CURIT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Codice_e_descrizione_dello_sce() As String
            Get
                Return ResourceManager.GetString("Codice_e_descrizione_dello_sce", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Codice_e_intervento() As String
            Get
                Return ResourceManager.GetString("Codice_e_intervento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Codice_impianto() As String
            Get
                Return ResourceManager.GetString("Codice_impianto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Codice_PA_per_le_pareti_PV_per() As String
            Get
                Return ResourceManager.GetString("Codice_PA_per_le_pareti_PV_per", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Codice_sbagliato() As String
            Get
                Return ResourceManager.GetString("Codice_sbagliato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_bilanciamento_() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_bilanciamento_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_maggiorazione_() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_maggiorazione_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_prestazione_pe() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_prestazione_pe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_prestazione_pe0() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_prestazione_pe0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_recupero_energ() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_recupero_energ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_recupero_energ0() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_recupero_energ0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_scambio_termic() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_scambio_termic", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_scambio_termic0() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_scambio_termic0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_scambio_termic1() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_scambio_termic1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_scambio_termic2() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_scambio_termic2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COEFFICIENTE_MEDIO_GLOBALE_DI_() As String
            Get
                Return ResourceManager.GetString("COEFFICIENTE_MEDIO_GLOBALE_DI_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property coefficiente_moltiplicativo_de() As String
            Get
                Return ResourceManager.GetString("coefficiente_moltiplicativo_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property coefficiente_moltiplicativo_de0() As String
            Get
                Return ResourceManager.GetString("coefficiente_moltiplicativo_de0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_moltiplicatore() As String
            Get
                Return ResourceManager.GetString("Coefficiente_moltiplicatore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Cogeneratore() As String
            Get
                Return ResourceManager.GetString("Cogeneratore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property COGENERAZIONE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COGENERAZIONE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property COGNOME() As String
            Get
                Return ResourceManager.GetString("COGNOME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Cognome_dell_inquilino() As String
            Get
                Return ResourceManager.GetString("Cognome_dell_inquilino", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Collega_il_computer_ad_interne() As String
            Get
                Return ResourceManager.GetString("Collega_il_computer_ad_interne", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Colorazione_canale() As String
            Get
                Return ResourceManager.GetString("Colorazione_canale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COLORE() As String
            Get
                Return ResourceManager.GetString("COLORE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Colore_dell_unità_immobiliare_() As String
            Get
                Return ResourceManager.GetString("Colore_dell_unità_immobiliare_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comandi_per_disegnare_un_local() As String
            Get
                Return ResourceManager.GetString("Comandi_per_disegnare_un_local", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comando_eseguito() As String
            Get
                Return ResourceManager.GetString("Comando_eseguito", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Combustibile() As String
            Get
                Return ResourceManager.GetString("Combustibile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property combustibile_non_compat() As String
            Get
                Return ResourceManager.GetString("combustibile_non_compat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Combustibile_protetto_da_modif() As String
            Get
                Return ResourceManager.GetString("Combustibile_protetto_da_modif", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property combustibile0() As String
            Get
                Return ResourceManager.GetString("combustibile0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property compensi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("compensi_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_i_dati_dei_servizi_di_() As String
            Get
                Return ResourceManager.GetString("Compila_i_dati_dei_servizi_di_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_i_dati_dell_acqua_cald() As String
            Get
                Return ResourceManager.GetString("Compila_i_dati_dell_acqua_cald", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_i_dati_dell_impianto() As String
            Get
                Return ResourceManager.GetString("Compila_i_dati_dell_impianto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_i_dati_dell_impianto_d() As String
            Get
                Return ResourceManager.GetString("Compila_i_dati_dell_impianto_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_i_dati_generali() As String
            Get
                Return ResourceManager.GetString("Compila_i_dati_generali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_in_sequenza_corretta_i() As String
            Get
                Return ResourceManager.GetString("Compila_in_sequenza_corretta_i", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_l_allegato_ministerial() As String
            Get
                Return ResourceManager.GetString("Compila_l_allegato_ministerial", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_l_attestato_di_prestaz() As String
            Get
                Return ResourceManager.GetString("Compila_l_attestato_di_prestaz", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_l_attestato_di_prestaz0() As String
            Get
                Return ResourceManager.GetString("Compila_l_attestato_di_prestaz0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_l_attestato_di_qualifi() As String
            Get
                Return ResourceManager.GetString("Compila_l_attestato_di_qualifi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property compila_la_relazione_di_analisi_energetica_dinamica() As String
            Get
                Return ResourceManager.GetString("compila_la_relazione_di_analisi_energetica_dinamica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_la_relazione_di_calcol() As String
            Get
                Return ResourceManager.GetString("Compila_la_relazione_di_calcol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_la_relazione_di_proget() As String
            Get
                Return ResourceManager.GetString("Compila_la_relazione_di_proget", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_la_relazione_di_proget0() As String
            Get
                Return ResourceManager.GetString("Compila_la_relazione_di_proget0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_la_relazione_ex_Legge_() As String
            Get
                Return ResourceManager.GetString("Compila_la_relazione_ex_Legge_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_le_strutture_disperden() As String
            Get
                Return ResourceManager.GetString("Compila_le_strutture_disperden", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compila_un_APE_con_la_procedur() As String
            Get
                Return ResourceManager.GetString("Compila_un_APE_con_la_procedur", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compilazione_stampe_relative_a() As String
            Get
                Return ResourceManager.GetString("Compilazione_stampe_relative_a", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compilazione_stampe_relative_a0() As String
            Get
                Return ResourceManager.GetString("Compilazione_stampe_relative_a0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compilazione_stampe_relative_a1() As String
            Get
                Return ResourceManager.GetString("Compilazione_stampe_relative_a1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compilazione_XML() As String
            Get
                Return ResourceManager.GetString("Compilazione_XML", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Completo_br_font_color_Gray_Ca() As String
            Get
                Return ResourceManager.GetString("Completo_br_font_color_Gray_Ca", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Componi_l_involucro_dell_edifi() As String
            Get
                Return ResourceManager.GetString("Componi_l_involucro_dell_edifi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comprende_intervento_sull_impi() As String
            Get
                Return ResourceManager.GetString("Comprende_intervento_sull_impi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comprende_la_sostituzione_del_() As String
            Get
                Return ResourceManager.GetString("Comprende_la_sostituzione_del_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compresa_tra_12_e_24() As String
            Get
                Return ResourceManager.GetString("Compresa_tra_12_e_24", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compresa_tra_40_e_50() As String
            Get
                Return ResourceManager.GetString("Compresa_tra_40_e_50", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Compresa_tra_50_e_60() As String
            Get
                Return ResourceManager.GetString("Compresa_tra_50_e_60", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COMPUTO_TOTALE_DEI_MATERIALI_U() As String
            Get
                Return ResourceManager.GetString("COMPUTO_TOTALE_DEI_MATERIALI_U", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comune() As String
            Get
                Return ResourceManager.GetString("Comune", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property comune_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("comune_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Comune_catastale() As String
            Get
                Return ResourceManager.GetString("Comune_catastale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property comune_msgAcademy() As String
            Get
                Return ResourceManager.GetString("comune_msgAcademy", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property comuni_24_MI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("comuni_24_MI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Con_arresto_al_raggiungimento_() As String
            Get
                Return ResourceManager.GetString("Con_arresto_al_raggiungimento_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_fattore_di_accumulo() As String
            Get
                Return ResourceManager.GetString("con_fattore_di_accumulo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Con_il_comune_scelto_non_è_pos() As String
            Get
                Return ResourceManager.GetString("Con_il_comune_scelto_non_è_pos", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Con_il_metodo_analitico_occorr() As String
            Get
                Return ResourceManager.GetString("Con_il_metodo_analitico_occorr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Con_il_metodo_analitico_occorr0() As String
            Get
                Return ResourceManager.GetString("Con_il_metodo_analitico_occorr0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Con_lo_strumenti_Confronta_puo() As String
            Get
                Return ResourceManager.GetString("Con_lo_strumenti_Confronta_puo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Con_partizioni_interne() As String
            Get
                Return ResourceManager.GetString("Con_partizioni_interne", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConAccumulo() As String
            Get
                Return ResourceManager.GetString("ConAccumulo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Concludi_il_tuo_lavoro_con_l_o() As String
            Get
                Return ResourceManager.GetString("Concludi_il_tuo_lavoro_con_l_o", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Cond_Termica() As String
            Get
                Return ResourceManager.GetString("Cond_Termica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condensa() As String
            Get
                Return ResourceManager.GetString("Condensa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condensa_assente() As String
            Get
                Return ResourceManager.GetString("Condensa_assente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condensa_eccessiva() As String
            Get
                Return ResourceManager.GetString("Condensa_eccessiva", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condensa_interst_Demo() As String
            Get
                Return ResourceManager.GetString("Condensa_interst_Demo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CONDENSA_INTERSTIZIALE() As String
            Get
                Return ResourceManager.GetString("CONDENSA_INTERSTIZIALE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CONDENSA_SUPERFICIALE() As String
            Get
                Return ResourceManager.GetString("CONDENSA_SUPERFICIALE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condensa_superficiale_assente() As String
            Get
                Return ResourceManager.GetString("Condensa_superficiale_assente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condensa_superficiale_Demo() As String
            Get
                Return ResourceManager.GetString("Condensa_superficiale_Demo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condensa_superficiale_e_inters() As String
            Get
                Return ResourceManager.GetString("Condensa_superficiale_e_inters", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condensa_superficiale0() As String
            Get
                Return ResourceManager.GetString("Condensa_superficiale0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condivide_un_elemento_con_la_c() As String
            Get
                Return ResourceManager.GetString("Condivide_un_elemento_con_la_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condividi() As String
            Get
                Return ResourceManager.GetString("Condividi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condividi_il_materiale_nella_c() As String
            Get
                Return ResourceManager.GetString("Condividi_il_materiale_nella_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condividi_l_elemento_seleziona() As String
            Get
                Return ResourceManager.GetString("Condividi_l_elemento_seleziona", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condividi_la_struttura_nella_c() As String
            Get
                Return ResourceManager.GetString("Condividi_la_struttura_nella_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CONDIVIDI0() As String
            Get
                Return ResourceManager.GetString("CONDIVIDI0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condivisione() As String
            Get
                Return ResourceManager.GetString("Condivisione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condivisione_di() As String
            Get
                Return ResourceManager.GetString("Condivisione_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condivisione_nella_cloud() As String
            Get
                Return ResourceManager.GetString("Condivisione_nella_cloud", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condizioni_di_verifica() As String
            Get
                Return ResourceManager.GetString("Condizioni_di_verifica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condizioni_STANDARD() As String
            Get
                Return ResourceManager.GetString("Condizioni_STANDARD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condizioni_TAILORED() As String
            Get
                Return ResourceManager.GetString("Condizioni_TAILORED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condominio() As String
            Get
                Return ResourceManager.GetString("Condominio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Conduttività_del_materiale_W_m() As String
            Get
                Return ResourceManager.GetString("Conduttività_del_materiale_W_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Conduzione_continua_con_attenu() As String
            Get
                Return ResourceManager.GetString("Conduzione_continua_con_attenu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Conduzione_intermittente() As String
            Get
                Return ResourceManager.GetString("Conduzione_intermittente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Confermi_l_operazione() As String
            Get
                Return ResourceManager.GetString("Confermi_l_operazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Confermi_le_modifiche_inserite() As String
            Get
                Return ResourceManager.GetString("Confermi_le_modifiche_inserite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta() As String
            Get
                Return ResourceManager.GetString("confronta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Confronta_interventi_migliorat() As String
            Get
                Return ResourceManager.GetString("Confronta_interventi_migliorat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_lo_stato_di_fatto() As String
            Get
                Return ResourceManager.GetString("confronta_lo_stato_di_fatto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren1() As String
            Get
                Return ResourceManager.GetString("confronta_ren1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren2() As String
            Get
                Return ResourceManager.GetString("confronta_ren2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren3() As String
            Get
                Return ResourceManager.GetString("confronta_ren3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren4() As String
            Get
                Return ResourceManager.GetString("confronta_ren4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren5() As String
            Get
                Return ResourceManager.GetString("confronta_ren5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren6() As String
            Get
                Return ResourceManager.GetString("confronta_ren6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren7() As String
            Get
                Return ResourceManager.GetString("confronta_ren7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren8() As String
            Get
                Return ResourceManager.GetString("confronta_ren8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_ren9() As String
            Get
                Return ResourceManager.GetString("confronta_ren9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Confronta_scenari() As String
            Get
                Return ResourceManager.GetString("Confronta_scenari", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Confronta_tra_le_unità_immobil() As String
            Get
                Return ResourceManager.GetString("Confronta_tra_le_unità_immobil", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Confronta_uno_o_più_scenari() As String
            Get
                Return ResourceManager.GetString("Confronta_uno_o_più_scenari", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property confronta_wizard() As String
            Get
                Return ResourceManager.GetString("confronta_wizard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property confronta2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("confronta2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Confronto_di_scenari() As String
            Get
                Return ResourceManager.GetString("Confronto_di_scenari", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Connessiona_ad_internet_mancan() As String
            Get
                Return ResourceManager.GetString("Connessiona_ad_internet_mancan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property consip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("consip", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Consulta_il_decreto_CAM() As String
            Get
                Return ResourceManager.GetString("Consulta_il_decreto_CAM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Consulta_il_log_dell_applicazi() As String
            Get
                Return ResourceManager.GetString("Consulta_il_log_dell_applicazi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Consumo() As String
            Get
                Return ResourceManager.GetString("Consumo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Consumo_effettivo() As String
            Get
                Return ResourceManager.GetString("Consumo_effettivo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Consumo_medio_g() As String
            Get
                Return ResourceManager.GetString("Consumo_medio_g", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Consumo_medio_giornaliero() As String
            Get
                Return ResourceManager.GetString("Consumo_medio_giornaliero", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Consumo_teorico() As String
            Get
                Return ResourceManager.GetString("Consumo_teorico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Consumo0() As String
            Get
                Return ResourceManager.GetString("Consumo0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Contatore_di_calore() As String
            Get
                Return ResourceManager.GetString("Contatore_di_calore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Contatore_volumetrico() As String
            Get
                Return ResourceManager.GetString("Contatore_volumetrico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CONTROL_Clic_per_inserire_un_n() As String
            Get
                Return ResourceManager.GetString("CONTROL_Clic_per_inserire_un_n", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controlla_dati() As String
            Get
                Return ResourceManager.GetString("Controlla_dati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controlla_di_aver_selezionato_() As String
            Get
                Return ResourceManager.GetString("Controlla_di_aver_selezionato_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controlla_i_dati() As String
            Get
                Return ResourceManager.GetString("Controlla_i_dati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controlla_il_valore_del_volume() As String
            Get
                Return ResourceManager.GetString("Controlla_il_valore_del_volume", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controlla_il_valore_della_supe() As String
            Get
                Return ResourceManager.GetString("Controlla_il_valore_della_supe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controllo() As String
            Get
                Return ResourceManager.GetString("Controllo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controllo_degli_impianti() As String
            Get
                Return ResourceManager.GetString("Controllo_degli_impianti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controllo_dei_dati_di_input() As String
            Get
                Return ResourceManager.GetString("Controllo_dei_dati_di_input", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controllo_l_involucro() As String
            Get
                Return ResourceManager.GetString("Controllo_l_involucro", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controllo_singolo_ambiente() As String
            Get
                Return ResourceManager.GetString("Controllo_singolo_ambiente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Controllori_zona() As String
            Get
                Return ResourceManager.GetString("Controllori_zona", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property coordinate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("coordinate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property COPERTINA() As String
            Get
                Return ResourceManager.GetString("COPERTINA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura() As String
            Get
                Return ResourceManager.GetString("Copertura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_consumi_globali() As String
            Get
                Return ResourceManager.GetString("Copertura_consumi_globali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_consumo_ACS() As String
            Get
                Return ResourceManager.GetString("Copertura_consumo_ACS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_inclinata_in_legno_1() As String
            Get
                Return ResourceManager.GetString("Copertura_inclinata_in_legno_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_inclinata_in_legno_2() As String
            Get
                Return ResourceManager.GetString("Copertura_inclinata_in_legno_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_inclinata_in_legno_3() As String
            Get
                Return ResourceManager.GetString("Copertura_inclinata_in_legno_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_inclinata_solaio_lat() As String
            Get
                Return ResourceManager.GetString("Copertura_inclinata_solaio_lat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_inclinata_solaio_lat0() As String
            Get
                Return ResourceManager.GetString("Copertura_inclinata_solaio_lat0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_percentuale() As String
            Get
                Return ResourceManager.GetString("Copertura_percentuale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COPERTURA_PERCENTUALE_DEI_CONS() As String
            Get
                Return ResourceManager.GetString("COPERTURA_PERCENTUALE_DEI_CONS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COPERTURA_PERCENTUALE_PER_LA_P() As String
            Get
                Return ResourceManager.GetString("COPERTURA_PERCENTUALE_PER_LA_P", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_piana_non_praticabil() As String
            Get
                Return ResourceManager.GetString("Copertura_piana_non_praticabil", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_piana_non_praticabil0() As String
            Get
                Return ResourceManager.GetString("Copertura_piana_non_praticabil0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_piana_praticabile_1() As String
            Get
                Return ResourceManager.GetString("Copertura_piana_praticabile_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copertura_piana_praticabile_2() As String
            Get
                Return ResourceManager.GetString("Copertura_piana_praticabile_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property copertura_select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copertura_select", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property copertura_unselect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copertura_unselect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property copertura0() As String
            Get
                Return ResourceManager.GetString("copertura0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coperture() As String
            Get
                Return ResourceManager.GetString("Coperture", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coperture_vetrate() As String
            Get
                Return ResourceManager.GetString("Coperture_vetrate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property copia_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copia_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_di() As String
            Get
                Return ResourceManager.GetString("Copia_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_i_dati_nel_periodo_di() As String
            Get
                Return ResourceManager.GetString("Copia_i_dati_nel_periodo_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_il_generatore_selezionato() As String
            Get
                Return ResourceManager.GetString("Copia_il_generatore_selezionato", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
