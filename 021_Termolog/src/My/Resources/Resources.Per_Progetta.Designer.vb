Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property Per_esportare_il_file_XML_per_1() As String
            Get
                Return ResourceManager.GetString("Per_esportare_il_file_XML_per_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_il_calcolo_della_pompa_di_() As String
            Get
                Return ResourceManager.GetString("Per_il_calcolo_della_pompa_di_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_il_calcolo_di_progetto_è_p() As String
            Get
                Return ResourceManager.GetString("Per_il_calcolo_di_progetto_è_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_il_portale_Regione_Liguria() As String
            Get
                Return ResourceManager.GetString("Per_il_portale_Regione_Liguria", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_il_portale_Regione_Liguria0() As String
            Get
                Return ResourceManager.GetString("Per_il_portale_Regione_Liguria0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_il_portale_Regione_Liguria1() As String
            Get
                Return ResourceManager.GetString("Per_il_portale_Regione_Liguria1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_il_portale_Regione_Liguria2() As String
            Get
                Return ResourceManager.GetString("Per_il_portale_Regione_Liguria2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_indicare_uno_scambio_di_ve() As String
            Get
                Return ResourceManager.GetString("Per_indicare_uno_scambio_di_ve", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_inserire_un_pannello_solar() As String
            Get
                Return ResourceManager.GetString("Per_inserire_un_pannello_solar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_intercapedine_5_cm_riempit() As String
            Get
                Return ResourceManager.GetString("Per_intercapedine_5_cm_riempit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_inviare_il_file_all_assist() As String
            Get
                Return ResourceManager.GetString("Per_inviare_il_file_all_assist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property per_la_certificazione_energeti() As String
            Get
                Return ResourceManager.GetString("per_la_certificazione_energeti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_la_struttura_selezionata_i() As String
            Get
                Return ResourceManager.GetString("Per_la_struttura_selezionata_i", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_la_struttura_selezionata_i0() As String
            Get
                Return ResourceManager.GetString("Per_la_struttura_selezionata_i0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_le_verifiche_richieste_sul() As String
            Get
                Return ResourceManager.GetString("Per_le_verifiche_richieste_sul", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_maggiori_dettagli_relativi() As String
            Get
                Return ResourceManager.GetString("Per_maggiori_dettagli_relativi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_maggiori_dettagli_relativi0() As String
            Get
                Return ResourceManager.GetString("Per_maggiori_dettagli_relativi0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_ogni_voce_di_costo_è_possi() As String
            Get
                Return ResourceManager.GetString("Per_ogni_voce_di_costo_è_possi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_partizioni_orizzontali_par() As String
            Get
                Return ResourceManager.GetString("Per_partizioni_orizzontali_par", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_questa_procedura_gli_alleg() As String
            Get
                Return ResourceManager.GetString("Per_questa_procedura_gli_alleg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_scaricare_l_aggiornamento_() As String
            Get
                Return ResourceManager.GetString("Per_scaricare_l_aggiornamento_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_singolo_ambiente_climatica() As String
            Get
                Return ResourceManager.GetString("Per_singolo_ambiente_climatica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_tubazioni_incassate_nella_() As String
            Get
                Return ResourceManager.GetString("Per_tubazioni_incassate_nella_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_tubazioni_interrate_Lambda() As String
            Get
                Return ResourceManager.GetString("Per_tubazioni_interrate_Lambda", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_tutte_le_zone_climatiche_a() As String
            Get
                Return ResourceManager.GetString("Per_tutte_le_zone_climatiche_a", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("Per_unità_immobiliare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_utilizzare_questa_funzione() As String
            Get
                Return ResourceManager.GetString("Per_utilizzare_questa_funzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_valutare_correttamente_la_() As String
            Get
                Return ResourceManager.GetString("Per_valutare_correttamente_la_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_valutare_correttamente_la_0() As String
            Get
                Return ResourceManager.GetString("Per_valutare_correttamente_la_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_visualizzare_i_dettagli_di() As String
            Get
                Return ResourceManager.GetString("Per_visualizzare_i_dettagli_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Percent_carico() As String
            Get
                Return ResourceManager.GetString("Percent_carico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Percentuale_di_potenza_effetti() As String
            Get
                Return ResourceManager.GetString("Percentuale_di_potenza_effetti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Percentuale_di_verifiche_soddi() As String
            Get
                Return ResourceManager.GetString("Percentuale_di_verifiche_soddi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Percentuale_imposta_sul_totale() As String
            Get
                Return ResourceManager.GetString("Percentuale_imposta_sul_totale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Percorso_0() As String
            Get
                Return ResourceManager.GetString("Percorso_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Percorso_di_installazione_0() As String
            Get
                Return ResourceManager.GetString("Percorso_di_installazione_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdita_di_energia_termica_del() As String
            Get
                Return ResourceManager.GetString("perdita_di_energia_termica_del", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_del_sottosistema_di_di() As String
            Get
                Return ResourceManager.GetString("perdite_del_sottosistema_di_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_del_sottosistema_di_em() As String
            Get
                Return ResourceManager.GetString("perdite_del_sottosistema_di_em", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_del_sottosistema_di_ge() As String
            Get
                Return ResourceManager.GetString("perdite_del_sottosistema_di_ge", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_del_sottosistema_di_re() As String
            Get
                Return ResourceManager.GetString("perdite_del_sottosistema_di_re", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_di_distribuzione_dei_c() As String
            Get
                Return ResourceManager.GetString("perdite_di_distribuzione_dei_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_di_distribuzione_delci() As String
            Get
                Return ResourceManager.GetString("perdite_di_distribuzione_delci", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_di_distribuzione_recup() As String
            Get
                Return ResourceManager.GetString("perdite_di_distribuzione_recup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_di_distribuzione_recup0() As String
            Get
                Return ResourceManager.GetString("perdite_di_distribuzione_recup0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_di_energia_termica_del() As String
            Get
                Return ResourceManager.GetString("perdite_di_energia_termica_del", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_di_energia_termica_per() As String
            Get
                Return ResourceManager.GetString("perdite_di_energia_termica_per", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_di_energia_termica_per0() As String
            Get
                Return ResourceManager.GetString("perdite_di_energia_termica_per0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_recuperate_di_energia_() As String
            Get
                Return ResourceManager.GetString("perdite_recuperate_di_energia_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_termiche_del_sottosist() As String
            Get
                Return ResourceManager.GetString("perdite_termiche_del_sottosist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property perdite_totali_del_singolo_tra() As String
            Get
                Return ResourceManager.GetString("perdite_totali_del_singolo_tra", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo() As String
            Get
                Return ResourceManager.GetString("Periodo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_raffrescamento() As String
            Get
                Return ResourceManager.GetString("Periodo_raffrescamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_raffrescamento_ventila() As String
            Get
                Return ResourceManager.GetString("Periodo_raffrescamento_ventila", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_raffrescamento0() As String
            Get
                Return ResourceManager.GetString("Periodo_raffrescamento0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_riscaldamento() As String
            Get
                Return ResourceManager.GetString("Periodo_riscaldamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_riscaldamento_ventilaz() As String
            Get
                Return ResourceManager.GetString("Periodo_riscaldamento_ventilaz", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_riscaldamento0() As String
            Get
                Return ResourceManager.GetString("Periodo_riscaldamento0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_ventilazione() As String
            Get
                Return ResourceManager.GetString("Periodo_ventilazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_ventilazione_ventilazi() As String
            Get
                Return ResourceManager.GetString("Periodo_ventilazione_ventilazi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Periodo_ventilazione0() As String
            Get
                Return ResourceManager.GetString("Periodo_ventilazione0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property persona_m() As String
            Get
                Return ResourceManager.GetString("persona_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Persone() As String
            Get
                Return ResourceManager.GetString("Persone", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pesante_edifici_di_altezza_med() As String
            Get
                Return ResourceManager.GetString("Pesante_edifici_di_altezza_med", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Peso_kg() As String
            Get
                Return ResourceManager.GetString("Peso_kg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PI_o_PID() As String
            Get
                Return ResourceManager.GetString("PI_o_PID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PIANI() As String
            Get
                Return ResourceManager.GetString("PIANI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PIANO() As String
            Get
                Return ResourceManager.GetString("PIANO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Piano_interrato_costituito_da_() As String
            Get
                Return ResourceManager.GetString("Piano_interrato_costituito_da_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Piano_interrato_e_ambiente_ris() As String
            Get
                Return ResourceManager.GetString("Piano_interrato_e_ambiente_ris", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Piano_interrato_non_riscaldato() As String
            Get
                Return ResourceManager.GetString("Piano_interrato_non_riscaldato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Piano_interrato_o_seminterrato() As String
            Get
                Return ResourceManager.GetString("Piano_interrato_o_seminterrato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Piano_interrato_o_seminterrato0() As String
            Get
                Return ResourceManager.GetString("Piano_interrato_o_seminterrato0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Piano_interrato_riscaldato() As String
            Get
                Return ResourceManager.GetString("Piano_interrato_riscaldato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Piastrelle() As String
            Get
                Return ResourceManager.GetString("Piastrelle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Più_di_una_facciata_esposta() As String
            Get
                Return ResourceManager.GetString("Più_di_una_facciata_esposta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property POMPE_DI_CALORE() As String
            Get
                Return ResourceManager.GetString("POMPE_DI_CALORE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ponte() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponte", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Ponte_termico_calcolato_con_Ab() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_calcolato_con_Ab", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponte_termico_calcolato_con_Ab0() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_calcolato_con_Ab0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponte_termico_di_valore_noto() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_di_valore_noto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponte_termico_L() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PonteTermico() As String
            Get
                Return ResourceManager.GetString("PonteTermico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponti() As String
            Get
                Return ResourceManager.GetString("Ponti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponti_orizzontali() As String
            Get
                Return ResourceManager.GetString("Ponti_orizzontali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponti_termici() As String
            Get
                Return ResourceManager.GetString("Ponti_termici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ponti_termici_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponti_termici_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Ponti_termici_associati_0() As String
            Get
                Return ResourceManager.GetString("Ponti_termici_associati_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponti_termici_associati_nessun() As String
            Get
                Return ResourceManager.GetString("Ponti_termici_associati_nessun", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponti_termici0() As String
            Get
                Return ResourceManager.GetString("Ponti_termici0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PONTI_TERMICI1() As String
            Get
                Return ResourceManager.GetString("PONTI_TERMICI1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ponti_verticali() As String
            Get
                Return ResourceManager.GetString("Ponti_verticali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property pORIZZONTALE1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pORIZZONTALE1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Porta() As String
            Get
                Return ResourceManager.GetString("Porta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property porta_select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("porta_select", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property porta_unselect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("porta_unselect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property porta0() As String
            Get
                Return ResourceManager.GetString("porta0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_acqua() As String
            Get
                Return ResourceManager.GetString("Portata_acqua", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_aria() As String
            Get
                Return ResourceManager.GetString("Portata_aria", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_d_aria() As String
            Get
                Return ResourceManager.GetString("Portata_d_aria", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_di_raffrescamento_del_() As String
            Get
                Return ResourceManager.GetString("Portata_di_raffrescamento_del_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_di_raffrescamento_del_0() As String
            Get
                Return ResourceManager.GetString("Portata_di_raffrescamento_del_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_di_riscaldamento_del_l() As String
            Get
                Return ResourceManager.GetString("Portata_di_riscaldamento_del_l", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_di_riscaldamento_del_l0() As String
            Get
                Return ResourceManager.GetString("Portata_di_riscaldamento_del_l0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_di_ventilazione_meccan() As String
            Get
                Return ResourceManager.GetString("Portata_di_ventilazione_meccan", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_di_ventilazione_meccan0() As String
            Get
                Return ResourceManager.GetString("Portata_di_ventilazione_meccan0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_di_ventilazione_natura() As String
            Get
                Return ResourceManager.GetString("Portata_di_ventilazione_natura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_effettiva() As String
            Get
                Return ResourceManager.GetString("Portata_effettiva", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_kg() As String
            Get
                Return ResourceManager.GetString("Portata_kg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_massima() As String
            Get
                Return ResourceManager.GetString("Portata_massima", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_minima() As String
            Get
                Return ResourceManager.GetString("Portata_minima", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_nominale() As String
            Get
                Return ResourceManager.GetString("Portata_nominale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portata_volumica_d_aria_circol() As String
            Get
                Return ResourceManager.GetString("Portata_volumica_d_aria_circol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property portate_bilanciate() As String
            Get
                Return ResourceManager.GetString("portate_bilanciate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Portate_d_aria_servite_da_ques() As String
            Get
                Return ResourceManager.GetString("Portate_d_aria_servite_da_ques", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property portate_sbilanciate() As String
            Get
                Return ResourceManager.GetString("portate_sbilanciate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Porte() As String
            Get
                Return ResourceManager.GetString("Porte", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Posizione_del_tubo() As String
            Get
                Return ResourceManager.GetString("Posizione_del_tubo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Posizione_isolante() As String
            Get
                Return ResourceManager.GetString("Posizione_isolante", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pot_media_g() As String
            Get
                Return ResourceManager.GetString("Pot_media_g", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pot_media_giornaliera() As String
            Get
                Return ResourceManager.GetString("Pot_media_giornaliera", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza() As String
            Get
                Return ResourceManager.GetString("Potenza", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_di_riferimento_del_sin() As String
            Get
                Return ResourceManager.GetString("Potenza_di_riferimento_del_sin", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_installata() As String
            Get
                Return ResourceManager.GetString("Potenza_installata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_media_giornaliera() As String
            Get
                Return ResourceManager.GetString("Potenza_media_giornaliera", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_media_giornaliera_line() As String
            Get
                Return ResourceManager.GetString("Potenza_media_giornaliera_line", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_media_giornaliera_rile() As String
            Get
                Return ResourceManager.GetString("Potenza_media_giornaliera_rile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property POTENZA_MINIMA_INSTALLATA_PER_() As String
            Get
                Return ResourceManager.GetString("POTENZA_MINIMA_INSTALLATA_PER_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_più_alta_per_interpola() As String
            Get
                Return ResourceManager.GetString("Potenza_più_alta_per_interpola", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_più_bassa_per_interpol() As String
            Get
                Return ResourceManager.GetString("Potenza_più_bassa_per_interpol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_richiesta_in_condizion() As String
            Get
                Return ResourceManager.GetString("Potenza_richiesta_in_condizion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_termica_di_riferimento() As String
            Get
                Return ResourceManager.GetString("Potenza_termica_di_riferimento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_termica_di_riferimento0() As String
            Get
                Return ResourceManager.GetString("Potenza_termica_di_riferimento0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_termica_media_interna() As String
            Get
                Return ResourceManager.GetString("Potenza_termica_media_interna", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_W() As String
            Get
                Return ResourceManager.GetString("Potenza_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Potere_calorifico_inferiore() As String
            Get
                Return ResourceManager.GetString("Potere_calorifico_inferiore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pozzo_caldo() As String
            Get
                Return ResourceManager.GetString("Pozzo_caldo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property precalcolate() As String
            Get
                Return ResourceManager.GetString("precalcolate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Precalcolate0() As String
            Get
                Return ResourceManager.GetString("Precalcolate0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PREFERITA() As String
            Get
                Return ResourceManager.GetString("PREFERITA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PREFERITE() As String
            Get
                Return ResourceManager.GetString("PREFERITE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Premendo_Sì_il_file_sarà_conve() As String
            Get
                Return ResourceManager.GetString("Premendo_Sì_il_file_sarà_conve", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Premendo_Sì_il_file_sarà_conve0() As String
            Get
                Return ResourceManager.GetString("Premendo_Sì_il_file_sarà_conve0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Premendo_Sì_il_file_sarà_conve1() As String
            Get
                Return ResourceManager.GetString("Premendo_Sì_il_file_sarà_conve1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Premendo_Sì_il_file_sarà_conve2() As String
            Get
                Return ResourceManager.GetString("Premendo_Sì_il_file_sarà_conve2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_al_calcolo() As String
            Get
                Return ResourceManager.GetString("Preparazione_al_calcolo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_ambiente() As String
            Get
                Return ResourceManager.GetString("Preparazione_ambiente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_ambiente_per_nuov() As String
            Get
                Return ResourceManager.GetString("Preparazione_ambiente_per_nuov", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_dei_dati() As String
            Get
                Return ResourceManager.GetString("Preparazione_dei_dati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_del_calcolo() As String
            Get
                Return ResourceManager.GetString("Preparazione_del_calcolo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_documenti_U_C_R_E() As String
            Get
                Return ResourceManager.GetString("Preparazione_documenti_U_C_R_E", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_input_grafico() As String
            Get
                Return ResourceManager.GetString("Preparazione_input_grafico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_stampa_in_corso() As String
            Get
                Return ResourceManager.GetString("Preparazione_stampa_in_corso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_strutture_per_la_() As String
            Get
                Return ResourceManager.GetString("Preparazione_strutture_per_la_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Presenza() As String
            Get
                Return ResourceManager.GetString("Presenza", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Presenza_di_balcone_sovrastant() As String
            Get
                Return ResourceManager.GetString("Presenza_di_balcone_sovrastant", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pressione() As String
            Get
                Return ResourceManager.GetString("Pressione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pressione_di_saturazione_Pa() As String
            Get
                Return ResourceManager.GetString("Pressione_di_saturazione_Pa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pressione_di_vapore_Pa() As String
            Get
                Return ResourceManager.GetString("Pressione_di_vapore_Pa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PRESTAZIONE_ENERGETICA_PER_IL_() As String
            Get
                Return ResourceManager.GetString("PRESTAZIONE_ENERGETICA_PER_IL_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prestazione_globale() As String
            Get
                Return ResourceManager.GetString("Prestazione_globale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prestazione_invernale() As String
            Get
                Return ResourceManager.GetString("Prestazione_invernale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prestazione_limite() As String
            Get
                Return ResourceManager.GetString("Prestazione_limite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrestazioneEnergeticaGlobale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrestazioneEnergeticaGlobale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Prevalenza() As String
            Get
                Return ResourceManager.GetString("Prevalenza", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_devi_salvare_il_lavoro_c() As String
            Get
                Return ResourceManager.GetString("Prima_devi_salvare_il_lavoro_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_condividere_devi_effe() As String
            Get
                Return ResourceManager.GetString("Prima_di_condividere_devi_effe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_esportare_devi_correg() As String
            Get
                Return ResourceManager.GetString("Prima_di_esportare_devi_correg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_iniziare_ad_utilizzar() As String
            Get
                Return ResourceManager.GetString("Prima_di_iniziare_ad_utilizzar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_inserire_il_generatore_() As String
            Get
                Return ResourceManager.GetString("Prima_di_inserire_il_generatore_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_rimuovere_l_unità_imm() As String
            Get
                Return ResourceManager.GetString("Prima_di_rimuovere_l_unità_imm", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_rimuovere_l_unità_imm0() As String
            Get
                Return ResourceManager.GetString("Prima_di_rimuovere_l_unità_imm0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_stampare_è_necessario() As String
            Get
                Return ResourceManager.GetString("Prima_di_stampare_è_necessario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_stampare_è_necessario0() As String
            Get
                Return ResourceManager.GetString("Prima_di_stampare_è_necessario0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrimaryKeyHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrimaryKeyHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property primo() As String
            Get
                Return ResourceManager.GetString("primo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Primo_Livello() As String
            Get
                Return ResourceManager.GetString("Primo_Livello", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PRIORITÀ() As String
            Get
                Return ResourceManager.GetString("PRIORITÀ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Priorità_sulla_produzione_ACS() As String
            Get
                Return ResourceManager.GetString("Priorità_sulla_produzione_ACS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Priorità0() As String
            Get
                Return ResourceManager.GetString("Priorità0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Probe() As String
            Get
                Return ResourceManager.GetString("Probe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Problema_non_ho_trovato_la_tub() As String
            Get
                Return ResourceManager.GetString("Problema_non_ho_trovato_la_tub", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Procedura_guidata_per_la_creaz() As String
            Get
                Return ResourceManager.GetString("Procedura_guidata_per_la_creaz", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Produce_l_APE_nei_formati_XML_() As String
            Get
                Return ResourceManager.GetString("Produce_l_APE_nei_formati_XML_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Produce_un_documento_Word_comp() As String
            Get
                Return ResourceManager.GetString("Produce_un_documento_Word_comp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Produci_una_relazione_di_calco() As String
            Get
                Return ResourceManager.GetString("Produci_una_relazione_di_calco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PRODUCIBILITA_DEGLI_IMPIANTI_I() As String
            Get
                Return ResourceManager.GetString("PRODUCIBILITA_DEGLI_IMPIANTI_I", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PRODUCIBILITA_DEGLI_IMPIANTI_I0() As String
            Get
                Return ResourceManager.GetString("PRODUCIBILITA_DEGLI_IMPIANTI_I0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property produzione_ACS() As String
            Get
                Return ResourceManager.GetString("produzione_ACS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Produzione_del_riscaldamento_d() As String
            Get
                Return ResourceManager.GetString("Produzione_del_riscaldamento_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PRODUZIONE_ENERGIA_TERMICA_DA_() As String
            Get
                Return ResourceManager.GetString("PRODUZIONE_ENERGIA_TERMICA_DA_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Profon_posa_mm() As String
            Get
                Return ResourceManager.GetString("Profon_posa_mm", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Profondità_del_balcone_sovrast() As String
            Get
                Return ResourceManager.GetString("Profondità_del_balcone_sovrast", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Progetta_il_rinforzo_del_solaio() As String
            Get
                Return ResourceManager.GetString("Progetta_il_rinforzo_del_solaio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Progetta_il_tirante_per_il_rinforzo_strutturale() As String
            Get
                Return ResourceManager.GetString("Progetta_il_tirante_per_il_rinforzo_strutturale", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
