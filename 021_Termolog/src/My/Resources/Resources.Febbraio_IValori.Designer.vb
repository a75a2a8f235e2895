Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Febbraio() As String
            Get
                Return ResourceManager.GetString("Febbraio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fiamma() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fiamma", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property File_compatibile_CENED_xml_xml() As String
            Get
                Return ResourceManager.GetString("File_compatibile_CENED_xml_xml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_compatibile_PROITACA_xml_() As String
            Get
                Return ResourceManager.GetString("File_compatibile_PROITACA_xml_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_compatibile_SACE_xml_xml() As String
            Get
                Return ResourceManager.GetString("File_compatibile_SACE_xml_xml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_compatibile_SACERT_xml_xm() As String
            Get
                Return ResourceManager.GetString("File_compatibile_SACERT_xml_xm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_compatibile_SICEE_xml_xml() As String
            Get
                Return ResourceManager.GetString("File_compatibile_SICEE_xml_xml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_compatibile_Ve_Net_xml_xm() As String
            Get
                Return ResourceManager.GetString("File_compatibile_Ve_Net_xml_xm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_COMPULOG_compatibile_cmp_() As String
            Get
                Return ResourceManager.GetString("File_COMPULOG_compatibile_cmp_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_CSV_delimitato_dal_separa() As String
            Get
                Return ResourceManager.GetString("File_CSV_delimitato_dal_separa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_di_Excel_xls_xls() As String
            Get
                Return ResourceManager.GetString("File_di_Excel_xls_xls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_Excel_compatibile_xls_xls() As String
            Get
                Return ResourceManager.GetString("File_Excel_compatibile_xls_xls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_Word_compatibile_rtf_rtf() As String
            Get
                Return ResourceManager.GetString("File_Word_compatibile_rtf_rtf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_XML_xml_xml() As String
            Get
                Return ResourceManager.GetString("File_XML_xml_xml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Finché_non_avrai_attivato_il_t() As String
            Get
                Return ResourceManager.GetString("Finché_non_avrai_attivato_il_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fine_periodo_di_rilevazione() As String
            Get
                Return ResourceManager.GetString("Fine_periodo_di_rilevazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Finestre() As String
            Get
                Return ResourceManager.GetString("Finestre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Finestre_create() As String
            Get
                Return ResourceManager.GetString("Finestre_create", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Finestre0() As String
            Get
                Return ResourceManager.GetString("Finestre0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Finito() As String
            Get
                Return ResourceManager.GetString("Finito", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Finitura() As String
            Get
                Return ResourceManager.GetString("Finitura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property fino_a_10() As String
            Get
                Return ResourceManager.GetString("fino_a_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fino_a_200_m_h() As String
            Get
                Return ResourceManager.GetString("Fino_a_200_m_h", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fino_al_31_dicembre_2007() As String
            Get
                Return ResourceManager.GetString("Fino_al_31_dicembre_2007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fino_al_31_dicembre_2009() As String
            Get
                Return ResourceManager.GetString("Fino_al_31_dicembre_2009", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property firma() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("firma", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Firma_energetica() As String
            Get
                Return ResourceManager.GetString("Firma_energetica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fluido_refrigerante() As String
            Get
                Return ResourceManager.GetString("Fluido_refrigerante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Flusso_aria_immessa_attraversa() As String
            Get
                Return ResourceManager.GetString("Flusso_aria_immessa_attraversa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Flusso_aria_immessa_dal_diffus() As String
            Get
                Return ResourceManager.GetString("Flusso_aria_immessa_dal_diffus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Flusso_aria_immessa_non_attrav() As String
            Get
                Return ResourceManager.GetString("Flusso_aria_immessa_non_attrav", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Flusso_d_aria_prelevato_dall_e() As String
            Get
                Return ResourceManager.GetString("Flusso_d_aria_prelevato_dall_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Flusso_d_aria_proveniente_da_a() As String
            Get
                Return ResourceManager.GetString("Flusso_d_aria_proveniente_da_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FOGLIO() As String
            Get
                Return ResourceManager.GetString("FOGLIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Foglio_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Foglio_dell_appartamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Foglio_di_calcolo_xls_csv_xls_() As String
            Get
                Return ResourceManager.GetString("Foglio_di_calcolo_xls_csv_xls_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Foglio0() As String
            Get
                Return ResourceManager.GetString("Foglio0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fonti_rinnovabili() As String
            Get
                Return ResourceManager.GetString("Fonti_rinnovabili", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Formato_A_LOG_massa_B_LOG_d_C_() As String
            Get
                Return ResourceManager.GetString("Formato_A_LOG_massa_B_LOG_d_C_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Formazione_di_condensa() As String
            Get
                Return ResourceManager.GetString("Formazione_di_condensa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property foto() As String
            Get
                Return ResourceManager.GetString("foto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Frazione_bilanciata_della_mass() As String
            Get
                Return ResourceManager.GetString("Frazione_bilanciata_della_mass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Free_Cooling() As String
            Get
                Return ResourceManager.GetString("Free_Cooling", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Frequenza_f() As String
            Get
                Return ResourceManager.GetString("Frequenza_f", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property funnel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("funnel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Funziona_non_disponibile_per_g() As String
            Get
                Return ResourceManager.GetString("Funziona_non_disponibile_per_g", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Funzionamento_contemporaneo() As String
            Get
                Return ResourceManager.GetString("Funzionamento_contemporaneo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Funzionamento_in_priorità() As String
            Get
                Return ResourceManager.GetString("Funzionamento_in_priorità", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Funzionamento_intermittente_co() As String
            Get
                Return ResourceManager.GetString("Funzionamento_intermittente_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Funzione_non_attiva_nella_vers() As String
            Get
                Return ResourceManager.GetString("Funzione_non_attiva_nella_vers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Funzioni_generali() As String
            Get
                Return ResourceManager.GetString("Funzioni_generali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property G_w_d_Rendimento_del_sottosist() As String
            Get
                Return ResourceManager.GetString("G_w_d_Rendimento_del_sottosist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property G_w_s_Rendimento_del_sottosist() As String
            Get
                Return ResourceManager.GetString("G_w_s_Rendimento_del_sottosist", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GAIA_LOW_OK_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA-LOW-OK 1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Garage() As String
            Get
                Return ResourceManager.GetString("Garage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gas_naturale() As String
            Get
                Return ResourceManager.GetString("Gas_naturale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gasolio() As String
            Get
                Return ResourceManager.GetString("Gasolio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gen() As String
            Get
                Return ResourceManager.GetString("Gen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GEN0() As String
            Get
                Return ResourceManager.GetString("GEN0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore() As String
            Get
                Return ResourceManager.GetString("Generatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_a_parete_generatori() As String
            Get
                Return ResourceManager.GetString("Generatore_a_parete_generatori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_alimentato_elettric() As String
            Get
                Return ResourceManager.GetString("Generatore_alimentato_elettric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_all_esterno() As String
            Get
                Return ResourceManager.GetString("Generatore_all_esterno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_alto_rendimento_ben() As String
            Get
                Return ResourceManager.GetString("Generatore_alto_rendimento_ben", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_atmosferico_tipo_B() As String
            Get
                Return ResourceManager.GetString("Generatore_atmosferico_tipo_B", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_ben_isolato_e_mante() As String
            Get
                Return ResourceManager.GetString("Generatore_ben_isolato_e_mante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_con_bruciatore_ad_a() As String
            Get
                Return ResourceManager.GetString("Generatore_con_bruciatore_ad_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_con_bruciatore_atmo() As String
            Get
                Return ResourceManager.GetString("Generatore_con_bruciatore_atmo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_di_acciaio() As String
            Get
                Return ResourceManager.GetString("Generatore_di_acciaio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_di_tipo_B_installat() As String
            Get
                Return ResourceManager.GetString("Generatore_di_tipo_B_installat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_di_tipo_C11_tiraggi() As String
            Get
                Return ResourceManager.GetString("Generatore_di_tipo_C11_tiraggi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_in_centrale_termica() As String
            Get
                Return ResourceManager.GetString("Generatore_in_centrale_termica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_in_ghisa() As String
            Get
                Return ResourceManager.GetString("Generatore_in_ghisa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_installato_all_este() As String
            Get
                Return ResourceManager.GetString("Generatore_installato_all_este", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_installato_all_este0() As String
            Get
                Return ResourceManager.GetString("Generatore_installato_all_este0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_installato_all_inte() As String
            Get
                Return ResourceManager.GetString("Generatore_installato_all_inte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_installato_all_inte0() As String
            Get
                Return ResourceManager.GetString("Generatore_installato_all_inte0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_installato_entro_lo() As String
            Get
                Return ResourceManager.GetString("Generatore_installato_entro_lo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_non_isolato() As String
            Get
                Return ResourceManager.GetString("Generatore_non_isolato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_vecchio_isolamento_() As String
            Get
                Return ResourceManager.GetString("Generatore_vecchio_isolamento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatore_vecchio_isolamento_0() As String
            Get
                Return ResourceManager.GetString("Generatore_vecchio_isolamento_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property generatori_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatori_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Generatori_ACS() As String
            Get
                Return ResourceManager.GetString("Generatori_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_con_bruciatori_ad_a() As String
            Get
                Return ResourceManager.GetString("Generatori_con_bruciatori_ad_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_con_bruciatori_ad_a0() As String
            Get
                Return ResourceManager.GetString("Generatori_con_bruciatori_ad_a0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_con_bruciatori_ad_a1() As String
            Get
                Return ResourceManager.GetString("Generatori_con_bruciatori_ad_a1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_con_bruciatori_atmo() As String
            Get
                Return ResourceManager.GetString("Generatori_con_bruciatori_atmo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_con_bruciatori_atmo0() As String
            Get
                Return ResourceManager.GetString("Generatori_con_bruciatori_atmo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_con_scarico_a_paret() As String
            Get
                Return ResourceManager.GetString("Generatori_con_scarico_a_paret", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_d_aria_calda_canali() As String
            Get
                Return ResourceManager.GetString("Generatori_d_aria_calda_canali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_d_aria_calda_non_ca() As String
            Get
                Return ResourceManager.GetString("Generatori_d_aria_calda_non_ca", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property generatori_est_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatori_est_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property generatori_inv_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatori_inv_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Generatori_Riscaldamento() As String
            Get
                Return ResourceManager.GetString("Generatori_Riscaldamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generatori_Riscaldamento_ACS() As String
            Get
                Return ResourceManager.GetString("Generatori_Riscaldamento_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GENERAZIONE() As String
            Get
                Return ResourceManager.GetString("GENERAZIONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generazione_edificio_di_riferi() As String
            Get
                Return ResourceManager.GetString("Generazione_edificio_di_riferi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generazione_senza_impianto() As String
            Get
                Return ResourceManager.GetString("Generazione_senza_impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Generazione0() As String
            Get
                Return ResourceManager.GetString("Generazione0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gennaio() As String
            Get
                Return ResourceManager.GetString("Gennaio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property geometria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("geometria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GEOMETRIA_APPARTAMENTO_EDIFICI() As String
            Get
                Return ResourceManager.GetString("GEOMETRIA_APPARTAMENTO_EDIFICI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gesso() As String
            Get
                Return ResourceManager.GetString("Gesso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property giorni() As String
            Get
                Return ResourceManager.GetString("giorni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Giorno_e_mese_massimi() As String
            Get
                Return ResourceManager.GetString("Giorno_e_mese_massimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Giu() As String
            Get
                Return ResourceManager.GetString("Giu", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property giu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("giu_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GIU0() As String
            Get
                Return ResourceManager.GetString("GIU0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Giugno() As String
            Get
                Return ResourceManager.GetString("Giugno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Giunti_tra_i_componenti_ben_si() As String
            Get
                Return ResourceManager.GetString("Giunti_tra_i_componenti_ben_si", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Giunti_tra_i_componenti_ben_si0() As String
            Get
                Return ResourceManager.GetString("Giunti_tra_i_componenti_ben_si0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GPL() As String
            Get
                Return ResourceManager.GetString("GPL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gradi_giorno() As String
            Get
                Return ResourceManager.GetString("Gradi_giorno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gradi_giorno_nel_periodo_consi() As String
            Get
                Return ResourceManager.GetString("Gradi_giorno_nel_periodo_consi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GRAFICA() As String
            Get
                Return ResourceManager.GetString("GRAFICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property grafico() As String
            Get
                Return ResourceManager.GetString("grafico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property grafico1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grafico1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Gruppo() As String
            Get
                Return ResourceManager.GetString("Gruppo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gruppo_di_appartenenza_della_s() As String
            Get
                Return ResourceManager.GetString("Gruppo_di_appartenenza_della_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gruppo_termico() As String
            Get
                Return ResourceManager.GetString("Gruppo_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Guarda_il_MiniCORSO() As String
            Get
                Return ResourceManager.GetString("Guarda_il_MiniCORSO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Guida_rapida() As String
            Get
                Return ResourceManager.GetString("Guida_rapida", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property h_acc() As String
            Get
                Return ResourceManager.GetString("h_acc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_efficienza_media_stagionale_() As String
            Get
                Return ResourceManager.GetString("H_efficienza_media_stagionale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_finestra_cm() As String
            Get
                Return ResourceManager.GetString("H_finestra_cm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_impianto_centralizzato_n() As String
            Get
                Return ResourceManager.GetString("H_impianto_centralizzato_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_Involucro() As String
            Get
                Return ResourceManager.GetString("H_Involucro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_LORDA_m() As String
            Get
                Return ResourceManager.GetString("H_LORDA_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_NETTA_m() As String
            Get
                Return ResourceManager.GetString("H_NETTA_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_portafinestra_cm() As String
            Get
                Return ResourceManager.GetString("H_portafinestra_cm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_Singola_unità_centralizzata() As String
            Get
                Return ResourceManager.GetString("H_Singola_unità_centralizzata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_Singola_unità_termoautonoma() As String
            Get
                Return ResourceManager.GetString("H_Singola_unità_termoautonoma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_Sottosistemi_di_utilizzazion() As String
            Get
                Return ResourceManager.GetString("H_Sottosistemi_di_utilizzazion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_T_edificio_intero() As String
            Get
                Return ResourceManager.GetString("H_T_edificio_intero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_T_Fattore_medio_globale_di_s() As String
            Get
                Return ResourceManager.GetString("H_T_Fattore_medio_globale_di_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_T_limite() As String
            Get
                Return ResourceManager.GetString("H_T_limite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property H_unità_termoautonome_n() As String
            Get
                Return ResourceManager.GetString("H_unità_termoautonome_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_attivato_il_servizio_di_tr() As String
            Get
                Return ResourceManager.GetString("Hai_attivato_il_servizio_di_tr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_attivato_il_servizio_TRASP() As String
            Get
                Return ResourceManager.GetString("Hai_attivato_il_servizio_TRASP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_attivato_il_servizio_TRASP1() As String
            Get
                Return ResourceManager.GetString("Hai_attivato_il_servizio_TRASP1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_deciso_di_calcolare_un_num() As String
            Get
                Return ResourceManager.GetString("Hai_deciso_di_calcolare_un_num", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_deciso_di_passare_a_CENTRA() As String
            Get
                Return ResourceManager.GetString("Hai_deciso_di_passare_a_CENTRA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_deciso_di_passare_a_CENTRA0() As String
            Get
                Return ResourceManager.GetString("Hai_deciso_di_passare_a_CENTRA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_deciso_di_passare_a_TERMOA() As String
            Get
                Return ResourceManager.GetString("Hai_deciso_di_passare_a_TERMOA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_deciso_di_passare_a_TERMOA0() As String
            Get
                Return ResourceManager.GetString("Hai_deciso_di_passare_a_TERMOA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_già_inserito_le_adduttanze() As String
            Get
                Return ResourceManager.GetString("Hai_già_inserito_le_adduttanze", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_inserito_il_carattere_viet() As String
            Get
                Return ResourceManager.GetString("Hai_inserito_il_carattere_viet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_ricevuto_un_messaggio_via_() As String
            Get
                Return ResourceManager.GetString("Hai_ricevuto_un_messaggio_via_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_scelto_di_passare_al_metod() As String
            Get
                Return ResourceManager.GetString("Hai_scelto_di_passare_al_metod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_selezionato_Altro_come_mot() As String
            Get
                Return ResourceManager.GetString("Hai_selezionato_Altro_come_mot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_selezionato_il_metodo_anal() As String
            Get
                Return ResourceManager.GetString("Hai_selezionato_il_metodo_anal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hai_selezionato_L_impianto_è_d() As String
            Get
                Return ResourceManager.GetString("Hai_selezionato_L_impianto_è_d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ho_aggiunto_il_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Ho_aggiunto_il_ponte_termico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_aggiunto_il_serramento() As String
            Get
                Return ResourceManager.GetString("Ho_aggiunto_il_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_aggiunto_l_elemento() As String
            Get
                Return ResourceManager.GetString("Ho_aggiunto_l_elemento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_aggiunto_l_elemento_vetrato() As String
            Get
                Return ResourceManager.GetString("Ho_aggiunto_l_elemento_vetrato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_aggiunto_la_struttura() As String
            Get
                Return ResourceManager.GetString("Ho_aggiunto_la_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_sovrascritto_il_ponte_termi() As String
            Get
                Return ResourceManager.GetString("Ho_sovrascritto_il_ponte_termi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_sovrascritto_il_serramento() As String
            Get
                Return ResourceManager.GetString("Ho_sovrascritto_il_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_sovrascritto_l_elemento() As String
            Get
                Return ResourceManager.GetString("Ho_sovrascritto_l_elemento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_sovrascritto_l_elemento_vet() As String
            Get
                Return ResourceManager.GetString("Ho_sovrascritto_l_elemento_vet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ho_sovrascritto_la_struttura() As String
            Get
                Return ResourceManager.GetString("Ho_sovrascritto_la_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property hydro() As String
            Get
                Return ResourceManager.GetString("hydro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_coefficienti_di_scambio_term() As String
            Get
                Return ResourceManager.GetString("I_coefficienti_di_scambio_term", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_costi_di_investimento_inizia() As String
            Get
                Return ResourceManager.GetString("I_costi_di_investimento_inizia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_costi_periodici_comprendono_() As String
            Get
                Return ResourceManager.GetString("I_costi_periodici_comprendono_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_anagrafici_del_certific() As String
            Get
                Return ResourceManager.GetString("I_dati_anagrafici_del_certific", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_catastali_non_sono_comp() As String
            Get
                Return ResourceManager.GetString("I_dati_catastali_non_sono_comp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_delle_irradizione_solar() As String
            Get
                Return ResourceManager.GetString("I_dati_delle_irradizione_solar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_delle_temperature_mensi() As String
            Get
                Return ResourceManager.GetString("I_dati_delle_temperature_mensi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_modificati_andranno_per() As String
            Get
                Return ResourceManager.GetString("I_dati_modificati_andranno_per", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_precedenti_andranno_per() As String
            Get
                Return ResourceManager.GetString("I_dati_precedenti_andranno_per", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_precedenti_saranno_sovr() As String
            Get
                Return ResourceManager.GetString("I_dati_precedenti_saranno_sovr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_precedenti_verranno_can() As String
            Get
                Return ResourceManager.GetString("I_dati_precedenti_verranno_can", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_sono_OK() As String
            Get
                Return ResourceManager.GetString("I_dati_sono_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_dati_sono_stati_correttament() As String
            Get
                Return ResourceManager.GetString("I_dati_sono_stati_correttament", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_due_metodi_possono_dar_luogo() As String
            Get
                Return ResourceManager.GetString("I_due_metodi_possono_dar_luogo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_file_selezionati_saranno_can() As String
            Get
                Return ResourceManager.GetString("I_file_selezionati_saranno_can", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_grafici_delle_energie_e_degl() As String
            Get
                Return ResourceManager.GetString("I_grafici_delle_energie_e_degl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_materiali_di_archivio_che_so() As String
            Get
                Return ResourceManager.GetString("I_materiali_di_archivio_che_so", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_parametri_a_e_H_dell_aggetto() As String
            Get
                Return ResourceManager.GetString("I_parametri_a_e_H_dell_aggetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_ponti_termici_d_archivio() As String
            Get
                Return ResourceManager.GetString("I_ponti_termici_d_archivio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_ponti_termici_di_archivio_ch() As String
            Get
                Return ResourceManager.GetString("I_ponti_termici_di_archivio_ch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_rendimenti_devono_essere_ind() As String
            Get
                Return ResourceManager.GetString("I_rendimenti_devono_essere_ind", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_risultati_saranno_disponibil() As String
            Get
                Return ResourceManager.GetString("I_risultati_saranno_disponibil", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_terminali_con_regolazione_di() As String
            Get
                Return ResourceManager.GetString("I_terminali_con_regolazione_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_valori_correnti_saranno_canc() As String
            Get
                Return ResourceManager.GetString("I_valori_correnti_saranno_canc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_valori_dell_efficienza() As String
            Get
                Return ResourceManager.GetString("I_valori_dell_efficienza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property I_valori_di_area_e_perimetro_n() As String
            Get
                Return ResourceManager.GetString("I_valori_di_area_e_perimetro_n", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
