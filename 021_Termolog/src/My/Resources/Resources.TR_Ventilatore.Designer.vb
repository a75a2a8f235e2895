Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Traccia_una_linea_sul_disegno__con_il_tasto_sinistro_() As String
            Get
                Return ResourceManager.GetString("Traccia_una_linea_sul_disegno__con_il_tasto_sinistro_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Traccia_una_polilinea_sul_disegno__con_il_tasto_sinistro_() As String
            Get
                Return ResourceManager.GetString("Traccia_una_polilinea_sul_disegno__con_il_tasto_sinistro_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tramezzi_interni() As String
            Get
                Return ResourceManager.GetString("Tramezzi_interni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trascina_il_materiale_nella_gr() As String
            Get
                Return ResourceManager.GetString("Trascina_il_materiale_nella_gr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trascina_nella_griglia_per_agg() As String
            Get
                Return ResourceManager.GetString("Trascina_nella_griglia_per_agg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasforma_gli_elementi_orizzon() As String
            Get
                Return ResourceManager.GetString("Trasforma_gli_elementi_orizzon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasforma_in_aggetto_verticale() As String
            Get
                Return ResourceManager.GetString("Trasforma_in_aggetto_verticale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasforma_l_elemento_seleziona() As String
            Get
                Return ResourceManager.GetString("Trasforma_l_elemento_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasforma_la_parete_selezionat() As String
            Get
                Return ResourceManager.GetString("Trasforma_la_parete_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmetti_un_immagine() As String
            Get
                Return ResourceManager.GetString("Trasmetti_un_immagine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmissione_dell_immagine_in_() As String
            Get
                Return ResourceManager.GetString("Trasmissione_dell_immagine_in_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_ASC() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_ASC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_dei_serramenti() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_dei_serramenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_dell_elemento_in_() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_dell_elemento_in_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_Demo() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_Demo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_DESC() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_DESC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_equiv_porzione_in() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_equiv_porzione_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_equiv_porzione_in0() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_equiv_porzione_in0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_equivalente_pavim() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_equivalente_pavim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_globale_elemento_() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_globale_elemento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_in_W_m_K_dell_ele() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_in_W_m_K_dell_ele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_limite() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_limite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_non_verificata() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_non_verificata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_OK() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property trasmittanza_oltre_i_limiti_di_legge() As String
            Get
                Return ResourceManager.GetString("trasmittanza_oltre_i_limiti_di_legge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_parete_Upar() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_parete_Upar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_pareti_porzione_i() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_pareti_porzione_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRASMITTANZA_PARTIZIONI_INTERN() As String
            Get
                Return ResourceManager.GetString("TRASMITTANZA_PARTIZIONI_INTERN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_partizioni_intern0() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_partizioni_intern0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_per_le_strutture_() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_per_le_strutture_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_periodica_Y() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_periodica_Y", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_serramento_Demo() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_serramento_Demo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_struttura() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRASMITTANZA_STRUTTURE() As String
            Get
                Return ResourceManager.GetString("TRASMITTANZA_STRUTTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_strutture_opache() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_strutture_opache", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_strutture0() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_strutture0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_superbonus_OK() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_superbonus_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_aggiuntiv() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_aggiuntiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property trasmittanza_termica_del_tubo() As String
            Get
                Return ResourceManager.GetString("trasmittanza_termica_del_tubo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_della_par() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_della_par", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_della_par0() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_della_par0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_equiv_por() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_equiv_por", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_equiv_por0() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_equiv_por0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_esterna_t() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_esterna_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_interna_t() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_interna_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_pavimento() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_pavimento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_termica_periodica() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_termica_periodica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanza_verificata() As String
            Get
                Return ResourceManager.GetString("Trasmittanza_verificata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanze() As String
            Get
                Return ResourceManager.GetString("Trasmittanze", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasmittanze_lineiche_ponte_te() As String
            Get
                Return ResourceManager.GetString("Trasmittanze_lineiche_ponte_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRASPORTO() As String
            Get
                Return ResourceManager.GetString("TRASPORTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasporto_Ascensori() As String
            Get
                Return ResourceManager.GetString("Trasporto_Ascensori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRASPORTO_fabbisogni_di_energi() As String
            Get
                Return ResourceManager.GetString("TRASPORTO_fabbisogni_di_energi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasporto_involucro() As String
            Get
                Return ResourceManager.GetString("Trasporto_involucro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasporto_persone_o_cose() As String
            Get
                Return ResourceManager.GetString("Trasporto_persone_o_cose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasporto0() As String
            Get
                Return ResourceManager.GetString("Trasporto0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trasporto1() As String
            Get
                Return ResourceManager.GetString("Trasporto1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TRM_CENED_form() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TRM_CENED_form", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TROVA() As String
            Get
                Return ResourceManager.GetString("TROVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trova_il_materiale_selezionato() As String
            Get
                Return ResourceManager.GetString("Trova_il_materiale_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trova_un_materiale_equivalente() As String
            Get
                Return ResourceManager.GetString("Trova_un_materiale_equivalente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trova0() As String
            Get
                Return ResourceManager.GetString("Trova0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property trv_Download_completato_avvio_il_setup() As String
            Get
                Return ResourceManager.GetString("trv_Download_completato_avvio_il_setup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property trv_Non_sei_connesso_a_internet() As String
            Get
                Return ResourceManager.GetString("trv_Non_sei_connesso_a_internet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property trv_Si_e_verificato_un_errore_nel_download() As String
            Get
                Return ResourceManager.GetString("trv_Si_e_verificato_un_errore_nel_download", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property trv_Travilog_non_risulta_installato_() As String
            Get
                Return ResourceManager.GetString("trv_Travilog_non_risulta_installato_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TUBI_ACQUA_PERDITE_E_RECUPERI() As String
            Get
                Return ResourceManager.GetString("TUBI_ACQUA_PERDITE_E_RECUPERI", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TUBO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TUBO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tubo_0_dimensioni() As String
            Get
                Return ResourceManager.GetString("Tubo_0_dimensioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tubo_0_il_diametro_interno() As String
            Get
                Return ResourceManager.GetString("Tubo_0_il_diametro_interno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tubo_0_il_valore_della_trasmit() As String
            Get
                Return ResourceManager.GetString("Tubo_0_il_valore_della_trasmit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tubo_0_l_ambiente_di_transito_() As String
            Get
                Return ResourceManager.GetString("Tubo_0_l_ambiente_di_transito_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tubo_0_l_ambiente_di_transito_0() As String
            Get
                Return ResourceManager.GetString("Tubo_0_l_ambiente_di_transito_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tubo_0_la_trasmittanza_della_p() As String
            Get
                Return ResourceManager.GetString("Tubo_0_la_trasmittanza_della_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tubo_0_la_trasmittanza_della_p0() As String
            Get
                Return ResourceManager.GetString("Tubo_0_la_trasmittanza_della_p0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutte_le_coperture() As String
            Get
                Return ResourceManager.GetString("Tutte_le_coperture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutte_le_pareti() As String
            Get
                Return ResourceManager.GetString("Tutte_le_pareti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutte_le_porte() As String
            Get
                Return ResourceManager.GetString("Tutte_le_porte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutte_le_precalcolate() As String
            Get
                Return ResourceManager.GetString("Tutte_le_precalcolate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutte_le_strutture() As String
            Get
                Return ResourceManager.GetString("Tutte_le_strutture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutte_le_zone() As String
            Get
                Return ResourceManager.GetString("Tutte_le_zone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_gli_elementi_trasparenti() As String
            Get
                Return ResourceManager.GetString("Tutti_gli_elementi_trasparenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_gli_interventi_dello_sce() As String
            Get
                Return ResourceManager.GetString("Tutti_gli_interventi_dello_sce", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_gli_scenari_br_font_colo() As String
            Get
                Return ResourceManager.GetString("Tutti_gli_scenari_br_font_colo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_gli_scenari_superbonus() As String
            Get
                Return ResourceManager.GetString("Tutti_gli_scenari_superbonus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_i_cassonetti() As String
            Get
                Return ResourceManager.GetString("Tutti_i_cassonetti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_i_giunti_tra_componenti_() As String
            Get
                Return ResourceManager.GetString("Tutti_i_giunti_tra_componenti_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_i_giunti_tra_componenti_0() As String
            Get
                Return ResourceManager.GetString("Tutti_i_giunti_tra_componenti_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_i_pavimenti() As String
            Get
                Return ResourceManager.GetString("Tutti_i_pavimenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_i_serramenti() As String
            Get
                Return ResourceManager.GetString("Tutti_i_serramenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tutti_i_soffitti() As String
            Get
                Return ResourceManager.GetString("Tutti_i_soffitti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_facciata() As String
            Get
                Return ResourceManager.GetString("U_facciata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_media() As String
            Get
                Return ResourceManager.GetString("U_media", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_muro_seminterrato() As String
            Get
                Return ResourceManager.GetString("U_muro_seminterrato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_o_Psi_Trasmittanza_per_le_st() As String
            Get
                Return ResourceManager.GetString("U_o_Psi_Trasmittanza_per_le_st", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_parete() As String
            Get
                Return ResourceManager.GetString("U_parete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_parete_di_facciata() As String
            Get
                Return ResourceManager.GetString("U_parete_di_facciata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_parete_esterna() As String
            Get
                Return ResourceManager.GetString("U_parete_esterna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_soletta() As String
            Get
                Return ResourceManager.GetString("U_soletta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property U_tetto() As String
            Get
                Return ResourceManager.GetString("U_tetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Uffici_a_spazio_aperto() As String
            Get
                Return ResourceManager.GetString("Uffici_a_spazio_aperto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ufficio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ufficio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ufficio_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ufficio_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ufficio_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ufficio_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ufficio_on1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ufficio_on1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ufficio_singolo() As String
            Get
                Return ResourceManager.GetString("Ufficio_singolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Um() As String
            Get
                Return ResourceManager.GetString("Um", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Umidità_relativa_dell_ambiente() As String
            Get
                Return ResourceManager.GetString("Umidità_relativa_dell_ambiente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Umidità_relativa_dell_ambiente0() As String
            Get
                Return ResourceManager.GetString("Umidità_relativa_dell_ambiente0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Un_accumulo_di_sistema_impiant() As String
            Get
                Return ResourceManager.GetString("Un_accumulo_di_sistema_impiant", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Un_accumulo_non_può_essere_col() As String
            Get
                Return ResourceManager.GetString("Un_accumulo_non_può_essere_col", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Un_costo_di_smaltimento_non_pu() As String
            Get
                Return ResourceManager.GetString("Un_costo_di_smaltimento_non_pu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Un_costo_iniziale_deve_avere_u() As String
            Get
                Return ResourceManager.GetString("Un_costo_iniziale_deve_avere_u", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property una_struttura() As String
            Get
                Return ResourceManager.GetString("una_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Una_volta_registrato_il_sistem() As String
            Get
                Return ResourceManager.GetString("Una_volta_registrato_il_sistem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNI_12354_2_La_massa_deve_esse() As String
            Get
                Return ResourceManager.GetString("UNI_12354_2_La_massa_deve_esse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unisce_tra_loro_due_pareti_con() As String
            Get
                Return ResourceManager.GetString("Unisce_tra_loro_due_pareti_con", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unisci_due_o_più_aree_in_un_un() As String
            Get
                Return ResourceManager.GetString("Unisci_due_o_più_aree_in_un_un", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unisci_tra_loro_due_pareti_sel() As String
            Get
                Return ResourceManager.GetString("Unisci_tra_loro_due_pareti_sel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unità_immobiliare_0() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unità_immobiliare_0_il_codice_() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare_0_il_codice_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unità_immobiliare_0_l_anno_del() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare_0_l_anno_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unità_immobiliare_0_non_hai_in() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare_0_non_hai_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unità_immobiliare_Zona() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare_Zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unità_immobiliare_Zona0() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare_Zona0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unità_immobiliare0() As String
            Get
                Return ResourceManager.GetString("Unità_immobiliare0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UNITÀ_IMMOBILIARE1() As String
            Get
                Return ResourceManager.GetString("UNITÀ_IMMOBILIARE1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unitario() As String
            Get
                Return ResourceManager.GetString("Unitario", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property unlock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unlock_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Usato_da() As String
            Get
                Return ResourceManager.GetString("Usato_da", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Uso_ASC() As String
            Get
                Return ResourceManager.GetString("Uso_ASC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Uso_DESC() As String
            Get
                Return ResourceManager.GetString("Uso_DESC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property USO_DI_MATERIALI_DA_FONTE_RINN() As String
            Get
                Return ResourceManager.GetString("USO_DI_MATERIALI_DA_FONTE_RINN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property USO_DI_MATERIALI_DI_RECUPERO_O() As String
            Get
                Return ResourceManager.GetString("USO_DI_MATERIALI_DI_RECUPERO_O", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTA() As String
            Get
                Return ResourceManager.GetString("UTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTA_0_manca_il_collegamento_al() As String
            Get
                Return ResourceManager.GetString("UTA_0_manca_il_collegamento_al", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTA_0_manca_il_collegamento_al0() As String
            Get
                Return ResourceManager.GetString("UTA_0_manca_il_collegamento_al0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTA_0_manca_la_portata_d_acqua() As String
            Get
                Return ResourceManager.GetString("UTA_0_manca_la_portata_d_acqua", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTA_0_manca_la_potenza_elettri() As String
            Get
                Return ResourceManager.GetString("UTA_0_manca_la_potenza_elettri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTA_RAFFRESCAMENTO() As String
            Get
                Return ResourceManager.GetString("UTA_RAFFRESCAMENTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UTA_RISCALDAMENTO() As String
            Get
                Return ResourceManager.GetString("UTA_RISCALDAMENTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Utilizza_i_comandi_posti_sulla() As String
            Get
                Return ResourceManager.GetString("Utilizza_i_comandi_posti_sulla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property V_acqua_unità_imm_Vw() As String
            Get
                Return ResourceManager.GetString("V_acqua_unità_imm_Vw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property V_efficienza_media_stagionale_() As String
            Get
                Return ResourceManager.GetString("V_efficienza_media_stagionale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property V_lordo_C() As String
            Get
                Return ResourceManager.GetString("V_lordo_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property V_lordo_H() As String
            Get
                Return ResourceManager.GetString("V_lordo_H", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property V_volume_lordo_delle_parti_di_() As String
            Get
                Return ResourceManager.GetString("V_volume_lordo_delle_parti_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vai_a() As String
            Get
                Return ResourceManager.GetString("Vai_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore() As String
            Get
                Return ResourceManager.GetString("Valore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_base_riferito_a_caldaia() As String
            Get
                Return ResourceManager.GetString("Valore_base_riferito_a_caldaia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_base_riferito_a_caldaia0() As String
            Get
                Return ResourceManager.GetString("Valore_base_riferito_a_caldaia0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_base_riferito_a_caldaia1() As String
            Get
                Return ResourceManager.GetString("Valore_base_riferito_a_caldaia1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_base_riferito_a_caldaia2() As String
            Get
                Return ResourceManager.GetString("Valore_base_riferito_a_caldaia2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_della_trasmittanza_U_nu() As String
            Get
                Return ResourceManager.GetString("Valore_della_trasmittanza_U_nu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_dello_spessore_nullo_o_() As String
            Get
                Return ResourceManager.GetString("Valore_dello_spessore_nullo_o_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_Fi_int() As String
            Get
                Return ResourceManager.GetString("Valore_Fi_int", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_medio_mensile_della_tem() As String
            Get
                Return ResourceManager.GetString("Valore_medio_mensile_della_tem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_minimo() As String
            Get
                Return ResourceManager.GetString("Valore_minimo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_non_accettabile() As String
            Get
                Return ResourceManager.GetString("Valore_non_accettabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_non_numerico() As String
            Get
                Return ResourceManager.GetString("Valore_non_numerico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_prima() As String
            Get
                Return ResourceManager.GetString("Valore_prima", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_relativo_della_portata_() As String
            Get
                Return ResourceManager.GetString("Valore_relativo_della_portata_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valore_utente() As String
            Get
                Return ResourceManager.GetString("Valore_utente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valori_di_tramittanza_del_muro() As String
            Get
                Return ResourceManager.GetString("Valori_di_tramittanza_del_muro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valori_indicativi_della_condut() As String
            Get
                Return ResourceManager.GetString("Valori_indicativi_della_condut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valori_limite_dell_indice_di_p() As String
            Get
                Return ResourceManager.GetString("Valori_limite_dell_indice_di_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valori_limite_dell_indice_di_p0() As String
            Get
                Return ResourceManager.GetString("Valori_limite_dell_indice_di_p0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valori_limite_dell_indice_di_p1() As String
            Get
                Return ResourceManager.GetString("Valori_limite_dell_indice_di_p1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valori_limite_dell_indice_di_p2() As String
            Get
                Return ResourceManager.GetString("Valori_limite_dell_indice_di_p2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valori_limite_di_riferimento() As String
            Get
                Return ResourceManager.GetString("Valori_limite_di_riferimento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valuta_il_tempo_di_risposta() As String
            Get
                Return ResourceManager.GetString("Valuta_il_tempo_di_risposta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valuta_UNI_15459() As String
            Get
                Return ResourceManager.GetString("Valuta_UNI_15459", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property valuta_uno_degli_scenari_creati() As String
            Get
                Return ResourceManager.GetString("valuta_uno_degli_scenari_creati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property valutazione_economica() As String
            Get
                Return ResourceManager.GetString("valutazione_economica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valutazione_economica_15459() As String
            Get
                Return ResourceManager.GetString("Valutazione_economica_15459", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valutazione_economica_15459_br() As String
            Get
                Return ResourceManager.GetString("Valutazione_economica_15459_br", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Valutazione_economica_UNI15459() As String
            Get
                Return ResourceManager.GetString("Valutazione_economica_UNI15459", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property VALVOLA_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VALVOLA_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property VAN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VAN", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property VAN_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VAN_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VanoScale() As String
            Get
                Return ResourceManager.GetString("VanoScale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Var_Variazione_percentuale_tra() As String
            Get
                Return ResourceManager.GetString("Var_Variazione_percentuale_tra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property variabile() As String
            Get
                Return ResourceManager.GetString("variabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vengono_mostrate_solo_le_verif() As String
            Get
                Return ResourceManager.GetString("Vengono_mostrate_solo_le_verif", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ventilatore_aria_comburente_e_() As String
            Get
                Return ResourceManager.GetString("Ventilatore_aria_comburente_e_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ventilatore_aria_comburente_e_0() As String
            Get
                Return ResourceManager.GetString("Ventilatore_aria_comburente_e_0", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
