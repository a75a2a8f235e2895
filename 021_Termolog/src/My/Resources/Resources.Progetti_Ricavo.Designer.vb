Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Progetti_certificazioni_e_diag() As String
            Get
                Return ResourceManager.GetString("Progetti_certificazioni_e_diag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Progetto_estivo() As String
            Get
                Return ResourceManager.GetString("Progetto_estivo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Progetto_invernale() As String
            Get
                Return ResourceManager.GetString("Progetto_invernale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property progetto_termotecnico_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("progetto_termotecnico_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property progetto_termotecnico2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("progetto_termotecnico2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Proprietà() As String
            Get
                Return ResourceManager.GetString("Proprietà", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property proprieta_grafiche() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("proprieta_grafiche", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Proseguendo_nel_calcolo_l_even() As String
            Get
                Return ResourceManager.GetString("Proseguendo_nel_calcolo_l_even", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Proseguendo_nel_calcolo_sarann() As String
            Get
                Return ResourceManager.GetString("Proseguendo_nel_calcolo_sarann", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property prova_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prova_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Prova_a_calcolare_le_unità_imm() As String
            Get
                Return ResourceManager.GetString("Prova_a_calcolare_le_unità_imm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Prova_in_sito_durante_rilievo() As String
            Get
                Return ResourceManager.GetString("Prova_in_sito_durante_rilievo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Provider_Microsoft_Jet_OLEDB_4() As String
            Get
                Return ResourceManager.GetString("Provider_Microsoft_Jet_OLEDB_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property punti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("punti", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Puoi_importare_nel_software_CE() As String
            Get
                Return ResourceManager.GetString("Puoi_importare_nel_software_CE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Puoi_modificare_il_verso_di_di() As String
            Get
                Return ResourceManager.GetString("Puoi_modificare_il_verso_di_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Puoi_modificare_il_verso_di_di0() As String
            Get
                Return ResourceManager.GetString("Puoi_modificare_il_verso_di_di0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Puoi_specificare_più_di_un_sub() As String
            Get
                Return ResourceManager.GetString("Puoi_specificare_più_di_un_sub", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Puoi_visualizzare_la_guida_rap() As String
            Get
                Return ResourceManager.GetString("Puoi_visualizzare_la_guida_rap", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pVERTICALE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pVERTICALE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Q_nd_Fabbisogno_ideale_di_ener() As String
            Get
                Return ResourceManager.GetString("Q_nd_Fabbisogno_ideale_di_ener", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Q_ta() As String
            Get
                Return ResourceManager.GetString("Q_ta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Q_tr_Energia_termica_scambiata() As String
            Get
                Return ResourceManager.GetString("Q_tr_Energia_termica_scambiata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Q_ve_Energia_termica_scambiata() As String
            Get
                Return ResourceManager.GetString("Q_ve_Energia_termica_scambiata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qaux_d_ricircolo() As String
            Get
                Return ResourceManager.GetString("Qaux_d_ricircolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QC_nd_Fabbisogno_di_energia_te() As String
            Get
                Return ResourceManager.GetString("QC_nd_Fabbisogno_di_energia_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QH_nd_Fabbisogno_di_energia_te() As String
            Get
                Return ResourceManager.GetString("QH_nd_Fabbisogno_di_energia_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QH_nd_Fabbisogno_ideale_di_ene() As String
            Get
                Return ResourceManager.GetString("QH_nd_Fabbisogno_ideale_di_ene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QH_tr_Energia_termica_scambiat() As String
            Get
                Return ResourceManager.GetString("QH_tr_Energia_termica_scambiat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QH_ve_Energia_termica_scambiat() As String
            Get
                Return ResourceManager.GetString("QH_ve_Energia_termica_scambiat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qh_W_Fabbisogno_di_energia_ter() As String
            Get
                Return ResourceManager.GetString("Qh_W_Fabbisogno_di_energia_ter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qi_Energia_dovuta_agli_apporti() As String
            Get
                Return ResourceManager.GetString("Qi_Energia_dovuta_agli_apporti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ql_d_ricircolo() As String
            Get
                Return ResourceManager.GetString("Ql_d_ricircolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_H_Energia_primaria_non_rinn() As String
            Get
                Return ResourceManager.GetString("Qp_H_Energia_primaria_non_rinn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_H_ren_Energia_primaria_rinn() As String
            Get
                Return ResourceManager.GetString("Qp_H_ren_Energia_primaria_rinn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_HW_Fabbisogno_di_energia_pr() As String
            Get
                Return ResourceManager.GetString("Qp_HW_Fabbisogno_di_energia_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_HW_ren_Fabbisogno_di_energi() As String
            Get
                Return ResourceManager.GetString("Qp_HW_ren_Fabbisogno_di_energi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_nren_Energia_primaria_non_r() As String
            Get
                Return ResourceManager.GetString("Qp_nren_Energia_primaria_non_r", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_ren_Energia_primaria_rinnov() As String
            Get
                Return ResourceManager.GetString("Qp_ren_Energia_primaria_rinnov", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_tot_Energia_primaria_totale() As String
            Get
                Return ResourceManager.GetString("Qp_tot_Energia_primaria_totale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_W_Fabbisogno_di_energia_pri() As String
            Get
                Return ResourceManager.GetString("Qp_W_Fabbisogno_di_energia_pri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qp_W_ren_Fabbisogno_di_energia() As String
            Get
                Return ResourceManager.GetString("Qp_W_ren_Fabbisogno_di_energia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QR_Quota_di_energia_rinnovabil() As String
            Get
                Return ResourceManager.GetString("QR_Quota_di_energia_rinnovabil", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qsol_e_Energia_dovuta_agli_app() As String
            Get
                Return ResourceManager.GetString("Qsol_e_Energia_dovuta_agli_app", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qsol_i_Energia_dovuta_agli_app() As String
            Get
                Return ResourceManager.GetString("Qsol_i_Energia_dovuta_agli_app", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Qualsiasi() As String
            Get
                Return ResourceManager.GetString("Qualsiasi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Quantità() As String
            Get
                Return ResourceManager.GetString("Quantità", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Quantità_di_combustibile_utili() As String
            Get
                Return ResourceManager.GetString("Quantità_di_combustibile_utili", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_funzione_è_disponibile_() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_è_disponibile_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_funzione_è_disponibile_0() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_è_disponibile_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_funzione_non_è_disponib() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_disponib", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_funzione_non_è_disponib0() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_disponib0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_funzione_non_è_disponib1() As String
            Get
                Return ResourceManager.GetString("Questa_funzione_non_è_disponib1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_procedura_guidata_perme() As String
            Get
                Return ResourceManager.GetString("Questa_procedura_guidata_perme", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_procedura_NON_è_in_vigo() As String
            Get
                Return ResourceManager.GetString("Questa_procedura_NON_è_in_vigo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_tubazione_non_è_duplica() As String
            Get
                Return ResourceManager.GetString("Questa_tubazione_non_è_duplica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questa_tubazione_non_è_modific() As String
            Get
                Return ResourceManager.GetString("Questa_tubazione_non_è_modific", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_aggetto_non_può_essere_() As String
            Get
                Return ResourceManager.GetString("Questo_aggetto_non_può_essere_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_comando_non_è_disponibi() As String
            Get
                Return ResourceManager.GetString("Questo_comando_non_è_disponibi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_comando_non_elimina_la_() As String
            Get
                Return ResourceManager.GetString("Questo_comando_non_elimina_la_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_elemento_non_può_essere() As String
            Get
                Return ResourceManager.GetString("Questo_elemento_non_può_essere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_elemento_non_può_essere0() As String
            Get
                Return ResourceManager.GetString("Questo_elemento_non_può_essere0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_file_è_stato_creato_con() As String
            Get
                Return ResourceManager.GetString("Questo_file_è_stato_creato_con", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_file_è_stato_creato_con0() As String
            Get
                Return ResourceManager.GetString("Questo_file_è_stato_creato_con0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_file_è_stato_creato_con1() As String
            Get
                Return ResourceManager.GetString("Questo_file_è_stato_creato_con1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_file_è_stato_creato_con2() As String
            Get
                Return ResourceManager.GetString("Questo_file_è_stato_creato_con2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_file_è_stato_creato_con3() As String
            Get
                Return ResourceManager.GetString("Questo_file_è_stato_creato_con3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_generatore_non_eroga_() As String
            Get
                Return ResourceManager.GetString("Questo_generatore_non_eroga_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_generatore_non_possiede() As String
            Get
                Return ResourceManager.GetString("Questo_generatore_non_possiede", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_materiale_è_protetto_e_() As String
            Get
                Return ResourceManager.GetString("Questo_materiale_è_protetto_e_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_ponte_termico_non_è_ass() As String
            Get
                Return ResourceManager.GetString("Questo_ponte_termico_non_è_ass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Questo_tipo_di_struttura_può_e() As String
            Get
                Return ResourceManager.GetString("Questo_tipo_di_struttura_può_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property quota_di_energia_fornita_dalla() As String
            Get
                Return ResourceManager.GetString("quota_di_energia_fornita_dalla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property quota_di_energia_recuperata_da() As String
            Get
                Return ResourceManager.GetString("quota_di_energia_recuperata_da", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Quota_rinnovabile() As String
            Get
                Return ResourceManager.GetString("Quota_rinnovabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property qve_ext_portata_di_estrazione_() As String
            Get
                Return ResourceManager.GetString("qve_ext_portata_di_estrazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property qve_sup_portata_di_immissione_() As String
            Get
                Return ResourceManager.GetString("qve_sup_portata_di_immissione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QW_nd_Fabbisogno_di_energia_te() As String
            Get
                Return ResourceManager.GetString("QW_nd_Fabbisogno_di_energia_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_1_3_ottava() As String
            Get
                Return ResourceManager.GetString("R_1_3_ottava", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property R_ottave() As String
            Get
                Return ResourceManager.GetString("R_ottave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property raccomandazioni() As String
            Get
                Return ResourceManager.GetString("raccomandazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Raccorda_tra_loro_due_pareti_s() As String
            Get
                Return ResourceManager.GetString("Raccorda_tra_loro_due_pareti_s", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property radiatori_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatori_", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Radiatori_n_1_3() As String
            Get
                Return ResourceManager.GetString("Radiatori_n_1_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Raffrescamento() As String
            Get
                Return ResourceManager.GetString("Raffrescamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property raffrescamento_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raffrescamento_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RAFFRESCAMENTO_fabbisogni_di_e() As String
            Get
                Return ResourceManager.GetString("RAFFRESCAMENTO_fabbisogni_di_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAFFRESCAMENTO_fabbisogni_di_e0() As String
            Get
                Return ResourceManager.GetString("RAFFRESCAMENTO_fabbisogni_di_e0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAFFRESCAMENTO_Fabbisogni_di_i() As String
            Get
                Return ResourceManager.GetString("RAFFRESCAMENTO_Fabbisogni_di_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Raffrescamento_involucro() As String
            Get
                Return ResourceManager.GetString("Raffrescamento_involucro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Raffrescamento_mancano_i_termi() As String
            Get
                Return ResourceManager.GetString("Raffrescamento_mancano_i_termi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAFFRESCAMENTO_non_hai_associa() As String
            Get
                Return ResourceManager.GetString("RAFFRESCAMENTO_non_hai_associa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Raffrescamento_zona_0_per_ogni() As String
            Get
                Return ResourceManager.GetString("Raffrescamento_zona_0_per_ogni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property raffrescamento0() As String
            Get
                Return ResourceManager.GetString("raffrescamento0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAFFRESCAMENTO1() As String
            Get
                Return ResourceManager.GetString("RAFFRESCAMENTO1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RAFFRESCAMENTO2() As String
            Get
                Return ResourceManager.GetString("RAFFRESCAMENTO2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_103() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa 103", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_104() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa 104", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_105() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa 105", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_108() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa_108", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_109() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa_109", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa_110", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa 24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_25() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa 25", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Raggruppa_27() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Raggruppa 27", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rapporto_apporti_dispersioni() As String
            Get
                Return ResourceManager.GetString("rapporto_apporti_dispersioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rapporto_tra_apporti_termici_s() As String
            Get
                Return ResourceManager.GetString("Rapporto_tra_apporti_termici_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rapporto_tra_la_differenza_cum() As String
            Get
                Return ResourceManager.GetString("Rapporto_tra_la_differenza_cum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RECUPERATORE_DI_CALORE() As String
            Get
                Return ResourceManager.GetString("RECUPERATORE_DI_CALORE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property recuperi_degli_ausiliari_elett() As String
            Get
                Return ResourceManager.GetString("recuperi_degli_ausiliari_elett", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property recuperi_degli_ausiliari_elett0() As String
            Get
                Return ResourceManager.GetString("recuperi_degli_ausiliari_elett0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Recupero_dati_relativi_alla_st() As String
            Get
                Return ResourceManager.GetString("Recupero_dati_relativi_alla_st", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property recupero_di_energia_termica_da() As String
            Get
                Return ResourceManager.GetString("recupero_di_energia_termica_da", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Recupero_fiscale() As String
            Get
                Return ResourceManager.GetString("Recupero_fiscale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Recupero_risultati_della_certi() As String
            Get
                Return ResourceManager.GetString("Recupero_risultati_della_certi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property redimento_del_sottosistema_di_() As String
            Get
                Return ResourceManager.GetString("redimento_del_sottosistema_di_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshArrow_Green_16x16_72", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Registra() As String
            Get
                Return ResourceManager.GetString("Registra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Registra_le_bollette_dei_consumi() As String
            Get
                Return ResourceManager.GetString("Registra_le_bollette_dei_consumi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Registrazione_dei_serramenti() As String
            Get
                Return ResourceManager.GetString("Registrazione_dei_serramenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Registrazione_della_distribuzi() As String
            Get
                Return ResourceManager.GetString("Registrazione_della_distribuzi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Registrazione_delle_strutture_() As String
            Get
                Return ResourceManager.GetString("Registrazione_delle_strutture_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Registrazione_delle_zone_confi() As String
            Get
                Return ResourceManager.GetString("Registrazione_delle_zone_confi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Registrazione_delle_zone_confi0() As String
            Get
                Return ResourceManager.GetString("Registrazione_delle_zone_confi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Registrazione_delle_zone_risca() As String
            Get
                Return ResourceManager.GetString("Registrazione_delle_zone_risca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolamento_edilizio_Comune_di() As String
            Get
                Return ResourceManager.GetString("Regolamento_edilizio_Comune_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolamento_edilizio_Milano() As String
            Get
                Return ResourceManager.GetString("Regolamento_edilizio_Milano", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolazione() As String
            Get
                Return ResourceManager.GetString("Regolazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolazione_centralizzata() As String
            Get
                Return ResourceManager.GetString("Regolazione_centralizzata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolazione_manuale_termostato() As String
            Get
                Return ResourceManager.GetString("Regolazione_manuale_termostato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolazione_modulante() As String
            Get
                Return ResourceManager.GetString("Regolazione_modulante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolazione_modulante_banda_1_() As String
            Get
                Return ResourceManager.GetString("Regolazione_modulante_banda_1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolazione_modulante_banda_2_() As String
            Get
                Return ResourceManager.GetString("Regolazione_modulante_banda_2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Regolazione_ON_OFF() As String
            Get
                Return ResourceManager.GetString("Regolazione_ON_OFF", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RelationshipsHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RelationshipsHS1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Relazione_corrente() As String
            Get
                Return ResourceManager.GetString("Relazione_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Relazione_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Relazione_di_calcolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Relazione_di_dettaglio_del_mod() As String
            Get
                Return ResourceManager.GetString("Relazione_di_dettaglio_del_mod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Relazione_di_valutazione_file() As String
            Get
                Return ResourceManager.GetString("Relazione_di_valutazione_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Relazione_energetica_depositat() As String
            Get
                Return ResourceManager.GetString("Relazione_energetica_depositat", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ren5_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ren5_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Rende_orizzontali_gli_elementi() As String
            Get
                Return ResourceManager.GetString("Rende_orizzontali_gli_elementi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rende_verticali_gli_elementi_p() As String
            Get
                Return ResourceManager.GetString("Rende_verticali_gli_elementi_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendi_orizzontali_le_pareti_se() As String
            Get
                Return ResourceManager.GetString("Rendi_orizzontali_le_pareti_se", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendi_verticali_le_pareti_sele() As String
            Get
                Return ResourceManager.GetString("Rendi_verticali_le_pareti_sele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendimenti_di_generazione_prec() As String
            Get
                Return ResourceManager.GetString("Rendimenti_di_generazione_prec", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rendimento_del_sottosistema_di() As String
            Get
                Return ResourceManager.GetString("rendimento_del_sottosistema_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property rendimento_del_sottosistema_di0() As String
            Get
                Return ResourceManager.GetString("rendimento_del_sottosistema_di0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendimento_della_pompa() As String
            Get
                Return ResourceManager.GetString("Rendimento_della_pompa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendimento_elettroventilatore() As String
            Get
                Return ResourceManager.GetString("Rendimento_elettroventilatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendimento_globale_imposto_ACS() As String
            Get
                Return ResourceManager.GetString("Rendimento_globale_imposto_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendimento_globale_imposto_Pro() As String
            Get
                Return ResourceManager.GetString("Rendimento_globale_imposto_Pro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendimento_globale_imposto_Ris() As String
            Get
                Return ResourceManager.GetString("Rendimento_globale_imposto_Ris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendimento_globale_imposto_Ris0() As String
            Get
                Return ResourceManager.GetString("Rendimento_globale_imposto_Ris0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rendimento_globale_imposto_RIS1() As String
            Get
                Return ResourceManager.GetString("Rendimento_globale_imposto_RIS1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RENDIMENTO_GLOBALE_MEDIO_STAGI() As String
            Get
                Return ResourceManager.GetString("RENDIMENTO_GLOBALE_MEDIO_STAGI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RENDIMENTO_GLOBALE_MEDIO_STAGI0() As String
            Get
                Return ResourceManager.GetString("RENDIMENTO_GLOBALE_MEDIO_STAGI0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property requisiti_ecobonus__Zona() As String
            Get
                Return ResourceManager.GetString("requisiti_ecobonus__Zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_della_soletta_modif() As String
            Get
                Return ResourceManager.GetString("Resistenza_della_soletta_modif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_termica() As String
            Get
                Return ResourceManager.GetString("Resistenza_termica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_termica_aerica_dell() As String
            Get
                Return ResourceManager.GetString("Resistenza_termica_aerica_dell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_termica_aerica_este() As String
            Get
                Return ResourceManager.GetString("Resistenza_termica_aerica_este", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_termica_aerica_este0() As String
            Get
                Return ResourceManager.GetString("Resistenza_termica_aerica_este0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_termica_dello_strat() As String
            Get
                Return ResourceManager.GetString("Resistenza_termica_dello_strat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_termica_isolamento_() As String
            Get
                Return ResourceManager.GetString("Resistenza_termica_isolamento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Resistenza_termica0() As String
            Get
                Return ResourceManager.GetString("Resistenza_termica0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rettangolare() As String
            Get
                Return ResourceManager.GetString("Rettangolare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RIASSUNTO_ED_ESITO_DELLE_VERIF() As String
            Get
                Return ResourceManager.GetString("RIASSUNTO_ED_ESITO_DELLE_VERIF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Riassunto_strutture() As String
            Get
                Return ResourceManager.GetString("Riassunto_strutture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ricalcola_lo_scenario_attuale_() As String
            Get
                Return ResourceManager.GetString("Ricalcola_lo_scenario_attuale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ricambi_d_aria() As String
            Get
                Return ResourceManager.GetString("Ricambi_d_aria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ricambi_d_aria_naturale() As String
            Get
                Return ResourceManager.GetString("Ricambi_d_aria_naturale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ricavo() As String
            Get
                Return ResourceManager.GetString("Ricavo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ricavo_in() As String
            Get
                Return ResourceManager.GetString("Ricavo_in", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
