Namespace My.Resources

    Partial Public Module Resources

        Public ReadOnly Property comune_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("comune_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property comuni() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("comuni", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property comuni_() As String
            Get
                Return ResourceManager.GetString("comuni_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Condensa_assente() As String
            Get
                Return ResourceManager.GetString("Condensa_assente", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Condensa_eccessiva() As String
            Get
                Return ResourceManager.GetString("Condensa_eccessiva", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Condensa_interstiziale() As String
            Get
                Return ResourceManager.GetString("Condensa_interstiziale", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Condensa_superficiale() As String
            Get
                Return ResourceManager.GetString("Condensa_superficiale", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Condensa_superficiale_assente() As String
            Get
                Return ResourceManager.GetString("Condensa_superficiale_assente", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Condensa_superficiale0() As String
            Get
                Return ResourceManager.GetString("Condensa_superficiale0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property condividi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condividi_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property condividi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condividi_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Condividi_il_materiale_nella_c() As String
            Get
                Return ResourceManager.GetString("Condividi_il_materiale_nella_c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Condividi_l_elemento_seleziona() As String
            Get
                Return ResourceManager.GetString("Condividi_l_elemento_seleziona", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property condizioni_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condizioni_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Condizioni_d_uso_del_servizio_() As String
            Get
                Return ResourceManager.GetString("Condizioni_d_uso_del_servizio_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Conduttività_del_materiale_W_m() As String
            Get
                Return ResourceManager.GetString("Conduttività_del_materiale_W_m", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Confermi_l_operazione() As String
            Get
                Return ResourceManager.GetString("Confermi_l_operazione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Confermi_le_modifiche_inserite() As String
            Get
                Return ResourceManager.GetString("Confermi_le_modifiche_inserite", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property confinante_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("confinante_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Connessiona_ad_internet_mancan() As String
            Get
                Return ResourceManager.GetString("Connessiona_ad_internet_mancan", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Contatore_di_calore() As String
            Get
                Return ResourceManager.GetString("Contatore_di_calore", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Contatore_volumetrico() As String
            Get
                Return ResourceManager.GetString("Contatore_volumetrico", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Contatto_VCard_vcf_vcf() As String
            Get
                Return ResourceManager.GetString("Contatto_VCard_vcf_vcf", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Controlla_i_dati_dei_locali_ho() As String
            Get
                Return ResourceManager.GetString("Controlla_i_dati_dei_locali_ho", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Controlla_i_dati_dei_locali_ho0() As String
            Get
                Return ResourceManager.GetString("Controlla_i_dati_dei_locali_ho0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Controlla_i_dati_dei_locali_ho1() As String
            Get
                Return ResourceManager.GetString("Controlla_i_dati_dei_locali_ho1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Controlla_le_temperature_medie() As String
            Get
                Return ResourceManager.GetString("Controlla_le_temperature_medie", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Controllo() As String
            Get
                Return ResourceManager.GetString("Controllo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property controsoffitto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("controsoffitto", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Cooling_set_point_temperature() As String
            Get
                Return ResourceManager.GetString("Cooling_set_point_temperature", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property coordinate_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("coordinate_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property copertina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copertina", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property copertinaNew() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copertinaNew", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property copertura_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copertura_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property copertura_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copertura_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Coperture() As String
            Get
                Return ResourceManager.GetString("Coperture", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property copia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copia_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Copia_di() As String
            Get
                Return ResourceManager.GetString("Copia_di", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Copia_di_backup_effettuata() As String
            Get
                Return ResourceManager.GetString("Copia_di_backup_effettuata", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Copia_di_sicurezza_dell_archiv() As String
            Get
                Return ResourceManager.GetString("Copia_di_sicurezza_dell_archiv", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Copia_di_sicurezza_dell_archiv0() As String
            Get
                Return ResourceManager.GetString("Copia_di_sicurezza_dell_archiv0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Copia_di_sicurezza_dell_archiv1() As String
            Get
                Return ResourceManager.GetString("Copia_di_sicurezza_dell_archiv1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Copia_di_sicurezza_dell_archiv2() As String
            Get
                Return ResourceManager.GetString("Copia_di_sicurezza_dell_archiv2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property copia_formato_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copia_formato_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property copia_sfondo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copia_sfondo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Correzione_a_carico_ridotto() As String
            Get
                Return ResourceManager.GetString("Correzione_a_carico_ridotto", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property corsicfp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("corsicfp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property corsicfp_big() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("corsicfp_big", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property cosavuo() As String
            Get
                Return ResourceManager.GetString("cosavuo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Costo_dell_intervento() As String
            Get
                Return ResourceManager.GetString("Costo_dell_intervento", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_cassonetto() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_cassonetto", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_elemento() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_elemento", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_elemento_tasto_I() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_elemento_tasto_I", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_generatore() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_generatore", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_materiale() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_materiale", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_pavimento() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_pavimento", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_ponte_termico", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_serramento() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_serramento", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_soffitto() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_soffitto", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_un_nuovo_vetro() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_vetro", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_una_nuova_copertura() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_copertura", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_una_nuova_parete() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_parete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_una_nuova_porta() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_porta", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Crea_una_nuova_struttura_preca() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_struttura_preca", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Creato_da() As String
            Get
                Return ResourceManager.GetString("Creato_da", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Creato_da_te_il() As String
            Get
                Return ResourceManager.GetString("Creato_da_te_il", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Creazione_nuova_sincronizzazio() As String
            Get
                Return ResourceManager.GetString("Creazione_nuova_sincronizzazio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Creazione_rapida_tabelle() As String
            Get
                Return ResourceManager.GetString("Creazione_rapida_tabelle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cura_della_salute_attività_cli() As String
            Get
                Return ResourceManager.GetString("Cura_della_salute_attività_cli", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cura_della_salute_attività_non() As String
            Get
                Return ResourceManager.GetString("Cura_della_salute_attività_non", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Da() As String
            Get
                Return ResourceManager.GetString("Da", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Da_zona_non_riscaldata_verso_e() As String
            Get
                Return ResourceManager.GetString("Da_zona_non_riscaldata_verso_e", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Data_inserimento() As String
            Get
                Return ResourceManager.GetString("Data_inserimento", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property dati_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dati_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Dati_anagrafici() As String
            Get
                Return ResourceManager.GetString("Dati_anagrafici", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Dati_catastali() As String
            Get
                Return ResourceManager.GetString("Dati_catastali", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Dati_climatici() As String
            Get
                Return ResourceManager.GetString("Dati_climatici", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property dati_generali_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dati_generali_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Dati_incoerenti_Il_primo_comun() As String
            Get
                Return ResourceManager.GetString("Dati_incoerenti_Il_primo_comun", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Dati_incoerenti_Il_secondo_com() As String
            Get
                Return ResourceManager.GetString("Dati_incoerenti_Il_secondo_com", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property dati_studio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dati_studio_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property dati_studio_60() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dati_studio_60", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Dati_temperatura_verificati() As String
            Get
                Return ResourceManager.GetString("Dati_temperatura_verificati", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property day_of_the_week() As String
            Get
                Return ResourceManager.GetString("day_of_the_week", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property default_livello() As String
            Get
                Return ResourceManager.GetString("default_livello", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property default_pareti() As String
            Get
                Return ResourceManager.GetString("default_pareti", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property default_UI() As String
            Get
                Return ResourceManager.GetString("default_UI", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delete() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delete_all() As String
            Get
                Return ResourceManager.GetString("Delete_all", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delete_analysis() As String
            Get
                Return ResourceManager.GetString("Delete_analysis", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delete_column() As String
            Get
                Return ResourceManager.GetString("Delete_column", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delete_selected_analysis() As String
            Get
                Return ResourceManager.GetString("Delete_selected_analysis", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delete_selected_structure() As String
            Get
                Return ResourceManager.GetString("Delete_selected_structure", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delete_selected_structures() As String
            Get
                Return ResourceManager.GetString("Delete_selected_structures", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delta_T_non_assegnato_ai_colle() As String
            Get
                Return ResourceManager.GetString("Delta_T_non_assegnato_ai_colle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Delta_teta_C_Escursione_media_() As String
            Get
                Return ResourceManager.GetString("Delta_teta_C_Escursione_media_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property demolizione_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("demolizione_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property demolizione_ricostruzione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("demolizione_ricostruzione", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Densità_del_materiale_kg_m() As String
            Get
                Return ResourceManager.GetString("Densità_del_materiale_kg_m", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property descrizione() As String
            Get
                Return ResourceManager.GetString("descrizione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Desideri_sovrascrivere_i_mater() As String
            Get
                Return ResourceManager.GetString("Desideri_sovrascrivere_i_mater", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property det1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("det1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property detrai_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("detrai_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property deumidificazione() As String
            Get
                Return ResourceManager.GetString("deumidificazione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Devi_indicare_il_modello_del_g() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_il_modello_del_g", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Devi_indicare_l_utilizzo_del_g() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_l_utilizzo_del_g", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Devi_indicare_l_utilizzo_della() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_l_utilizzo_della", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Devi_indicare_la_marca_del_gen() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_la_marca_del_gen", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Devi_inserire_il_tuo_nome_uten() As String
            Get
                Return ResourceManager.GetString("Devi_inserire_il_tuo_nome_uten", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Devi_inserire_la_tua_password() As String
            Get
                Return ResourceManager.GetString("Devi_inserire_la_tua_password", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_a() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_a0() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_a0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_d() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_d", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_d0() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_d0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_d1() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_d1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_d2() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_d2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_d3() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_d3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_d4() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_d4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_d5() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_d5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_i() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_i", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_i0() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_i0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_i1() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_i1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_isolate_i2() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_isolate_i2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_non_isola() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_non_isola", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_due_pareti_uguali_non_isola0() As String
            Get
                Return ResourceManager.GetString("di_due_pareti_uguali_non_isola0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_esterna_isolata_() As String
            Get
                Return ResourceManager.GetString("di_una_parete_esterna_isolata_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_esterna_isolata_0() As String
            Get
                Return ResourceManager.GetString("di_una_parete_esterna_isolata_0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_esterna_isolata_1() As String
            Get
                Return ResourceManager.GetString("di_una_parete_esterna_isolata_1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_esterna_isolata_2() As String
            Get
                Return ResourceManager.GetString("di_una_parete_esterna_isolata_2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_esterna_isolata_3() As String
            Get
                Return ResourceManager.GetString("di_una_parete_esterna_isolata_3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_esterna_isolata_4() As String
            Get
                Return ResourceManager.GetString("di_una_parete_esterna_isolata_4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_esterna_non_isol() As String
            Get
                Return ResourceManager.GetString("di_una_parete_esterna_non_isol", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_interna_e_una_pa() As String
            Get
                Return ResourceManager.GetString("di_una_parete_interna_e_una_pa", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_interna_e_una_pa0() As String
            Get
                Return ResourceManager.GetString("di_una_parete_interna_e_una_pa0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_interna_e_una_pa1() As String
            Get
                Return ResourceManager.GetString("di_una_parete_interna_e_una_pa1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_interna_e_una_pa2() As String
            Get
                Return ResourceManager.GetString("di_una_parete_interna_e_una_pa2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_all_inte() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_all_inte", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_all_inte0() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_all_inte0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_dall_est() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_dall_est", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_dall_est0() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_dall_est0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_dall_est1() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_dall_est1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_dall_est2() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_dall_est2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_dall_est3() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_dall_est3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_dall_int() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_dall_int", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_dall_int0() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_dall_int0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_dall_int1() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_dall_int1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_in_mezze() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_in_mezze", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_in_mezze0() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_in_mezze0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_in_mezze1() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_in_mezze1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_in_mezze2() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_in_mezze2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_in_mezze3() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_in_mezze3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_isolata_in_mezze4() As String
            Get
                Return ResourceManager.GetString("di_una_parete_isolata_in_mezze4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_non_isolata_con_() As String
            Get
                Return ResourceManager.GetString("di_una_parete_non_isolata_con_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_non_isolata_con_0() As String
            Get
                Return ResourceManager.GetString("di_una_parete_non_isolata_con_0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property di_una_parete_non_isolata_con_1() As String
            Get
                Return ResourceManager.GetString("di_una_parete_non_isolata_con_1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property diagnosi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diagnosi_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Diametro_esterno_del_tubo_comp() As String
            Get
                Return ResourceManager.GetString("Diametro_esterno_del_tubo_comp", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Diametro_esterno_della_sola_tu() As String
            Get
                Return ResourceManager.GetString("Diametro_esterno_della_sola_tu", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Dicembre() As String
            Get
                Return ResourceManager.GetString("Dicembre", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Digita_il_nome_del_gruppo() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_gruppo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Digita_il_nome_del_materiale() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_materiale", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Digita_il_nome_della_città() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_della_città", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Digita_il_testo_da_cercare_e_p() As String
            Get
                Return ResourceManager.GetString("Digita_il_testo_da_cercare_e_p", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Digita_il_testo_da_cercare_nel() As String
            Get
                Return ResourceManager.GetString("Digita_il_testo_da_cercare_nel", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property dimensioni1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dimensioni1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property diretto_caldo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diretto_caldo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property diretto_caldo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diretto_caldo_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property diretto_caldo2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diretto_caldo2_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property diretto_freddo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diretto_freddo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Discreto_Realizzazione_tra_il_() As String
            Get
                Return ResourceManager.GetString("Discreto_Realizzazione_tra_il_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property disegna_area_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disegna_area_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property dispersioni_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dispersioni_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Displuvio() As String
            Get
                Return ResourceManager.GetString("Displuvio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Distanza_di_produzione_del_mat() As String
            Get
                Return ResourceManager.GetString("Distanza_di_produzione_del_mat", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Distanza_km() As String
            Get
                Return ResourceManager.GetString("Distanza_km", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
