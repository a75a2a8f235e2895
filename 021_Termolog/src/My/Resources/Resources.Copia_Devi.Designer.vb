Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property Copia_la_struttura_nell_Archiv() As String
            Get
                Return ResourceManager.GetString("Copia_la_struttura_nell_Archiv", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_nell_Archivio_generale() As String
            Get
                Return ResourceManager.GetString("Copia_nell_Archivio_generale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property copia_selezione() As String
            Get
                Return ResourceManager.GetString("copia_selezione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_Serre_solari() As String
            Get
                Return ResourceManager.GetString("Copia_Serre_solari", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_Unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("Copia_Unità_immobiliare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_Zona_climatizzata() As String
            Get
                Return ResourceManager.GetString("Copia_Zona_climatizzata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_Zona_confinante() As String
            Get
                Return ResourceManager.GetString("Copia_Zona_confinante", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_Zone_confinanti_non_risc() As String
            Get
                Return ResourceManager.GetString("Copia_Zone_confinanti_non_risc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_Zone_confinanti_riscalda() As String
            Get
                Return ResourceManager.GetString("Copia_Zone_confinanti_riscalda", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copia_Zone_riscaldate() As String
            Get
                Return ResourceManager.GetString("Copia_Zone_riscaldate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copio_i_dati_correnti_in_tutti() As String
            Get
                Return ResourceManager.GetString("Copio_i_dati_correnti_in_tutti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Correggi_usando_una_nuova_stru() As String
            Get
                Return ResourceManager.GetString("Correggi_usando_una_nuova_stru", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Correzione_a_carico_ridotto() As String
            Get
                Return ResourceManager.GetString("Correzione_a_carico_ridotto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property corsa_max_totale() As String
            Get
                Return ResourceManager.GetString("corsa_max_totale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Corsa_media() As String
            Get
                Return ResourceManager.GetString("Corsa_media", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costante_dichiarata_dal_fabbri() As String
            Get
                Return ResourceManager.GetString("Costante_dichiarata_dal_fabbri", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costante_dichiarata_dal_fabbri0() As String
            Get
                Return ResourceManager.GetString("Costante_dichiarata_dal_fabbri0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo() As String
            Get
                Return ResourceManager.GetString("Costo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_combustibile() As String
            Get
                Return ResourceManager.GetString("Costo_combustibile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_del_combustibile() As String
            Get
                Return ResourceManager.GetString("Costo_del_combustibile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_effettivo() As String
            Get
                Return ResourceManager.GetString("Costo_effettivo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_fisso_manutenzione_annua() As String
            Get
                Return ResourceManager.GetString("Costo_fisso_manutenzione_annua", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_fisso_smaltimento_annual() As String
            Get
                Return ResourceManager.GetString("Costo_fisso_smaltimento_annual", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_globale_dell_operazione() As String
            Get
                Return ResourceManager.GetString("Costo_globale_dell_operazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_in() As String
            Get
                Return ResourceManager.GetString("Costo_in", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_in_euro_riportato_in_bol() As String
            Get
                Return ResourceManager.GetString("Costo_in_euro_riportato_in_bol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_Manut() As String
            Get
                Return ResourceManager.GetString("Costo_Manut", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_Smalt() As String
            Get
                Return ResourceManager.GetString("Costo_Smalt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_teorico() As String
            Get
                Return ResourceManager.GetString("Costo_teorico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COSTO_TEORICO_PER_VETTORE_ENER() As String
            Get
                Return ResourceManager.GetString("COSTO_TEORICO_PER_VETTORE_ENER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_unitario_del_combustibil() As String
            Get
                Return ResourceManager.GetString("Costo_unitario_del_combustibil", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo0() As String
            Get
                Return ResourceManager.GetString("Costo0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_documento_per_facilitare_() As String
            Get
                Return ResourceManager.GetString("Crea_documento_per_facilitare_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_IMPIANTO() As String
            Get
                Return ResourceManager.GetString("Crea_IMPIANTO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_la_struttura_dell_edifici() As String
            Get
                Return ResourceManager.GetString("Crea_la_struttura_dell_edifici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_le_zone_climatizzate_e_co() As String
            Get
                Return ResourceManager.GetString("Crea_le_zone_climatizzate_e_co", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuova_diagnosi() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuova_diagnosi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_aggetto_ostruzio() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_aggetto_ostruzio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_cassonetto() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_cassonetto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_edificio() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_edificio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_elemento_su_terr() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_elemento_su_terr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_elemento_tasto_I() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_elemento_tasto_I", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_locale() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_locale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_pavimento_o_un_n() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_pavimento_o_un_n", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_ponte_termico_Ct() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_ponte_termico_Ct", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_progetto_o_caric() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_progetto_o_caric", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_di_tipo() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_di_tipo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_di_tipo0() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_di_tipo0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_di_tipo1() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_di_tipo1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_di_tipo2() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_di_tipo2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_di_tipo3() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_di_tipo3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_di_tipo4() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_di_tipo4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_di_tipo9() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_di_tipo9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_precalc() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_precalc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_scenario_sommand() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_scenario_sommand", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_serramento() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_serramento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_vetro_per_i_serr() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_vetro_per_i_serr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Crea_un_ponte_termico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_copia_del_sistema_di_() As String
            Get
                Return ResourceManager.GetString("Crea_una_copia_del_sistema_di_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_nuova_copertura() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_copertura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_nuova_parete() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_parete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_nuova_unità_immobilia() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_unità_immobilia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_nuova_zona_climatizza() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_zona_climatizza", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_nuova_zona_confinante() As String
            Get
                Return ResourceManager.GetString("Crea_una_nuova_zona_confinante", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_porta() As String
            Get
                Return ResourceManager.GetString("Crea_una_porta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_serie_di_finestre_ret() As String
            Get
                Return ResourceManager.GetString("Crea_una_serie_di_finestre_ret", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_struttura_dall_Abaco_() As String
            Get
                Return ResourceManager.GetString("Crea_una_struttura_dall_Abaco_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_zona_climatizzata() As String
            Get
                Return ResourceManager.GetString("Crea_una_zona_climatizzata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_zona_confinante_non_r() As String
            Get
                Return ResourceManager.GetString("Crea_una_zona_confinante_non_r", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_allegati_tecnici() As String
            Get
                Return ResourceManager.GetString("Creazione_allegati_tecnici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_default() As String
            Get
                Return ResourceManager.GetString("Creazione_default", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_dettaglio_impianto_s() As String
            Get
                Return ResourceManager.GetString("Creazione_dettaglio_impianto_s", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_dettaglio_impianto_s0() As String
            Get
                Return ResourceManager.GetString("Creazione_dettaglio_impianto_s0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_dettaglio_isolamento() As String
            Get
                Return ResourceManager.GetString("Creazione_dettaglio_isolamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_documento_in_corso() As String
            Get
                Return ResourceManager.GetString("Creazione_documento_in_corso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_e_preparazione_dati_() As String
            Get
                Return ResourceManager.GetString("Creazione_e_preparazione_dati_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_file_di_trassmission() As String
            Get
                Return ResourceManager.GetString("Creazione_file_di_trassmission", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_guidata_dell_impiant() As String
            Get
                Return ResourceManager.GetString("Creazione_guidata_dell_impiant", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_immagini_relative_al() As String
            Get
                Return ResourceManager.GetString("Creazione_immagini_relative_al", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Creazione_unità_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Creazione_unità_di_calcolo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Credenziali_proxy_font_color_G() As String
            Get
                Return ResourceManager.GetString("Credenziali_proxy_font_color_G", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Credenziali_proxy_font_color_G0() As String
            Get
                Return ResourceManager.GetString("Credenziali_proxy_font_color_G0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Cucine() As String
            Get
                Return ResourceManager.GetString("Cucine", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Da() As String
            Get
                Return ResourceManager.GetString("Da", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property da_10_a_20() As String
            Get
                Return ResourceManager.GetString("da_10_a_20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property da_20_a_30() As String
            Get
                Return ResourceManager.GetString("da_20_a_30", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Da_200_a_400_m_h() As String
            Get
                Return ResourceManager.GetString("Da_200_a_400_m_h", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property da_30_a_40() As String
            Get
                Return ResourceManager.GetString("da_30_a_40", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property da_40_a_50() As String
            Get
                Return ResourceManager.GetString("da_40_a_50", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Da_400_a_600_m_h() As String
            Get
                Return ResourceManager.GetString("Da_400_a_600_m_h", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property da_50_a_60() As String
            Get
                Return ResourceManager.GetString("da_50_a_60", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property da_60_a_70() As String
            Get
                Return ResourceManager.GetString("da_60_a_70", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property da_70_a_80() As String
            Get
                Return ResourceManager.GetString("da_70_a_80", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property da_80_a_90() As String
            Get
                Return ResourceManager.GetString("da_80_a_90", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Da_ora_in_poi_il_Motore_verrà_() As String
            Get
                Return ResourceManager.GetString("Da_ora_in_poi_il_Motore_verrà_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Da_ZNR_verso_esterno() As String
            Get
                Return ResourceManager.GetString("Da_ZNR_verso_esterno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dal() As String
            Get
                Return ResourceManager.GetString("Dal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dal_1_gennaio_2008() As String
            Get
                Return ResourceManager.GetString("Dal_1_gennaio_2008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dal_1_gennaio_2010() As String
            Get
                Return ResourceManager.GetString("Dal_1_gennaio_2010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dal_14_marzo_2010() As String
            Get
                Return ResourceManager.GetString("Dal_14_marzo_2010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Data() As String
            Get
                Return ResourceManager.GetString("Data", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Data_fine() As String
            Get
                Return ResourceManager.GetString("Data_fine", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Data_inizio() As String
            Get
                Return ResourceManager.GetString("Data_inizio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Database_ripristinato_corretta() As String
            Get
                Return ResourceManager.GetString("Database_ripristinato_corretta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_caratteristici_dei_termin() As String
            Get
                Return ResourceManager.GetString("Dati_caratteristici_dei_termin", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DATI_CATASTALI_GRAFFATI() As String
            Get
                Return ResourceManager.GetString("DATI_CATASTALI_GRAFFATI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_climatici_10349_1994() As String
            Get
                Return ResourceManager.GetString("Dati_climatici_10349_1994", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_climatici_10349_2016() As String
            Get
                Return ResourceManager.GetString("Dati_climatici_10349_2016", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_climatici_del_comune_dell() As String
            Get
                Return ResourceManager.GetString("Dati_climatici_del_comune_dell", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DATI_CLIMATICI_UNI_10349_2016() As String
            Get
                Return ResourceManager.GetString("DATI_CLIMATICI_UNI_10349_2016", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_del_fabbricato() As String
            Get
                Return ResourceManager.GetString("Dati_del_fabbricato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_del_locale() As String
            Get
                Return ResourceManager.GetString("Dati_del_locale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_del_mio_studio_font_color() As String
            Get
                Return ResourceManager.GetString("Dati_del_mio_studio_font_color", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Dati_di_calcolo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_di_illuminazione() As String
            Get
                Return ResourceManager.GetString("Dati_di_illuminazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_di_impianto() As String
            Get
                Return ResourceManager.GetString("Dati_di_impianto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_di_involucro() As String
            Get
                Return ResourceManager.GetString("Dati_di_involucro", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DATI_GENERALI() As String
            Get
                Return ResourceManager.GetString("DATI_GENERALI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_generali_dell_edificio_co() As String
            Get
                Return ResourceManager.GetString("Dati_generali_dell_edificio_co", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_generali_della_serra_sola() As String
            Get
                Return ResourceManager.GetString("Dati_generali_della_serra_sola", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_generali_della_zona_non_r() As String
            Get
                Return ResourceManager.GetString("Dati_generali_della_zona_non_r", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property dati_generali_FLAT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dati_generali_FLAT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_generali0() As String
            Get
                Return ResourceManager.GetString("Dati_generali0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_geometrici() As String
            Get
                Return ResourceManager.GetString("Dati_geometrici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_geometrici_del_progetto() As String
            Get
                Return ResourceManager.GetString("Dati_geometrici_del_progetto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_geometrici_delle_unità_im() As String
            Get
                Return ResourceManager.GetString("Dati_geometrici_delle_unità_im", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_input_per_calcolo_del_pun() As String
            Get
                Return ResourceManager.GetString("Dati_input_per_calcolo_del_pun", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_intermedi_per_BIN() As String
            Get
                Return ResourceManager.GetString("Dati_intermedi_per_BIN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Decomprimo() As String
            Get
                Return ResourceManager.GetString("Decomprimo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_gli_impianti_present() As String
            Get
                Return ResourceManager.GetString("Definisci_gli_impianti_present", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_i_ponti_termici() As String
            Get
                Return ResourceManager.GetString("Definisci_i_ponti_termici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_i_serramenti() As String
            Get
                Return ResourceManager.GetString("Definisci_i_serramenti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_l_impianto_di_produz() As String
            Get
                Return ResourceManager.GetString("Definisci_l_impianto_di_produz", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_l_impianto_di_raffre() As String
            Get
                Return ResourceManager.GetString("Definisci_l_impianto_di_raffre", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_l_impianto_di_riscal() As String
            Get
                Return ResourceManager.GetString("Definisci_l_impianto_di_riscal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_la_struttura_dell_im() As String
            Get
                Return ResourceManager.GetString("Definisci_la_struttura_dell_im", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_la_struttura_dell_im0() As String
            Get
                Return ResourceManager.GetString("Definisci_la_struttura_dell_im0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_le_strutture_disperd() As String
            Get
                Return ResourceManager.GetString("Definisci_le_strutture_disperd", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_un_intervento() As String
            Get
                Return ResourceManager.GetString("Definisci_un_intervento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property definisci_un_nuovo_scenario() As String
            Get
                Return ResourceManager.GetString("definisci_un_nuovo_scenario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property definisci_un_nuovo_scenario_precalcolato() As String
            Get
                Return ResourceManager.GetString("definisci_un_nuovo_scenario_precalcolato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Definisci_un_ulteriore_impiant() As String
            Get
                Return ResourceManager.GetString("Definisci_un_ulteriore_impiant", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property del_nuovo_Edificio_riscaldato_() As String
            Get
                Return ResourceManager.GetString("del_nuovo_Edificio_riscaldato_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property del_valore_di_trasmittanza_deg() As String
            Get
                Return ResourceManager.GetString("del_valore_di_trasmittanza_deg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DELIVERED_FROM_NEARBY_OR_DISTA() As String
            Get
                Return ResourceManager.GetString("DELIVERED_FROM_NEARBY_OR_DISTA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DELIVERED_FROM_ON_SITE_ENERGIA() As String
            Get
                Return ResourceManager.GetString("DELIVERED_FROM_ON_SITE_ENERGIA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property della_nuova_Serra_solare() As String
            Get
                Return ResourceManager.GetString("della_nuova_Serra_solare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property della_nuova_Zona_non_riscaldat() As String
            Get
                Return ResourceManager.GetString("della_nuova_Zona_non_riscaldat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property demo() As String
            Get
                Return ResourceManager.GetString("demo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Densità_del_materiale_kg_m() As String
            Get
                Return ResourceManager.GetString("Densità_del_materiale_kg_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrivi_la_geometria_dell_app() As String
            Get
                Return ResourceManager.GetString("Descrivi_la_geometria_dell_app", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrivi_se_il_soffitto_e_il_p() As String
            Get
                Return ResourceManager.GetString("Descrivi_se_il_soffitto_e_il_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione() As String
            Get
                Return ResourceManager.GetString("Descrizione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione_della_voce_di_cost() As String
            Get
                Return ResourceManager.GetString("Descrizione_della_voce_di_cost", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione_della_voce_di_ince() As String
            Get
                Return ResourceManager.GetString("Descrizione_della_voce_di_ince", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione_della_voce_di_rica() As String
            Get
                Return ResourceManager.GetString("Descrizione_della_voce_di_rica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione_delle_funzioni() As String
            Get
                Return ResourceManager.GetString("Descrizione_delle_funzioni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Desideri_applicare_i_testi_vis() As String
            Get
                Return ResourceManager.GetString("Desideri_applicare_i_testi_vis", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Desideri_proseguire_e_verifica() As String
            Get
                Return ResourceManager.GetString("Desideri_proseguire_e_verifica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Desideri_sovrascrivere_i_mater() As String
            Get
                Return ResourceManager.GetString("Desideri_sovrascrivere_i_mater", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Destinazione() As String
            Get
                Return ResourceManager.GetString("Destinazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Destinazione_d_uso() As String
            Get
                Return ResourceManager.GetString("Destinazione_d_uso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Detrai_A() As String
            Get
                Return ResourceManager.GetString("Detrai_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Detrai_A_Area_delle_strutture_() As String
            Get
                Return ResourceManager.GetString("Detrai_A_Area_delle_strutture_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Detrai_la_struttura_da_quella_() As String
            Get
                Return ResourceManager.GetString("Detrai_la_struttura_da_quella_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Detraibile() As String
            Get
                Return ResourceManager.GetString("Detraibile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dettagli_APE() As String
            Get
                Return ResourceManager.GetString("Dettagli_APE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dettagli_del_fabbisogno_termic() As String
            Get
                Return ResourceManager.GetString("Dettagli_del_fabbisogno_termic", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DETTAGLI_DI_CALCOLO() As String
            Get
                Return ResourceManager.GetString("DETTAGLI_DI_CALCOLO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dettagli_di_calcolo0() As String
            Get
                Return ResourceManager.GetString("Dettagli_di_calcolo0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dettagli_per_la_composizione_d() As String
            Get
                Return ResourceManager.GetString("Dettagli_per_la_composizione_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DETTAGLIO_DELLE_VERIFICHE_DI_L() As String
            Get
                Return ResourceManager.GetString("DETTAGLIO_DELLE_VERIFICHE_DI_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_aggiungere_almeno_un_sopr() As String
            Get
                Return ResourceManager.GetString("Devi_aggiungere_almeno_un_sopr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_aggiungere_il_codice_iden() As String
            Get
                Return ResourceManager.GetString("Devi_aggiungere_il_codice_iden", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_aggiungere_le_centrali() As String
            Get
                Return ResourceManager.GetString("Devi_aggiungere_le_centrali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_aggiungere_una_descrizion() As String
            Get
                Return ResourceManager.GetString("Devi_aggiungere_una_descrizion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_associare_il_locale_non_r() As String
            Get
                Return ResourceManager.GetString("Devi_associare_il_locale_non_r", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_cambiare_il_nome_dei_serr() As String
            Get
                Return ResourceManager.GetString("Devi_cambiare_il_nome_dei_serr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_il_codice_Istat_() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_il_codice_Istat_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_il_foglio_dei_da() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_il_foglio_dei_da", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_il_numero_civico() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_il_numero_civico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_il_numero_dell_A() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_il_numero_dell_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_il_numero_identi() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_il_numero_identi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_l_anno_dell_APE_() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_l_anno_dell_APE_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_l_anno_di_costru() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_l_anno_di_costru", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_l_indirizzo_dell() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_l_indirizzo_dell", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_la_particella_de() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_la_particella_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_un_anno_dell_APE() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_un_anno_dell_APE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_un_codice_dell_A() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_un_codice_dell_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_indicare_un_codice_Istat_() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_un_codice_Istat_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_inserire_il_tuo_nome_uten() As String
            Get
                Return ResourceManager.GetString("Devi_inserire_il_tuo_nome_uten", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_inserire_la_tua_password() As String
            Get
                Return ResourceManager.GetString("Devi_inserire_la_tua_password", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_prima_salvare_il_file_cor() As String
            Get
                Return ResourceManager.GetString("Devi_prima_salvare_il_file_cor", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
