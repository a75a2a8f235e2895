Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property E_necessario_inserire_un_valor8() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_un_valor9() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_inserire_una_desc() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_una_desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_modificare_il_nom() As String
            Get
                Return ResourceManager.GetString("E_necessario_modificare_il_nom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_non_inserire_cara() As String
            Get
                Return ResourceManager.GetString("E_necessario_non_inserire_cara", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_ricontrollare_i_d() As String
            Get
                Return ResourceManager.GetString("E_necessario_ricontrollare_i_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_scegliere_un_altr() As String
            Get
                Return ResourceManager.GetString("E_necessario_scegliere_un_altr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_scegliere_un_altr0() As String
            Get
                Return ResourceManager.GetString("E_necessario_scegliere_un_altr0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_i_val() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_i_val", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_co() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_co0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_co0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_co1() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_co1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_ma() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_ma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_ma0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_ma0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_mu() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_mu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_se() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_se", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_se0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_se0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_si() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_si", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_si0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_si0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_si1() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_si1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_si2() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_si2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_si3() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_si3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_ti() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_ti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_ti0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_ti0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_ti1() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_ti1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_il_ti2() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_ti2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_l_acc() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_l_acc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_l_amb() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_l_amb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_l_edi() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_l_edi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_l_edi0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_l_edi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_l_uni() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_l_uni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_l_uni0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_l_uni0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_l_uni1() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_l_uni1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_ca() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_ca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_ma() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_ma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_po() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_po", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_po0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_po0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_st() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_st", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_st0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_st0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_ti() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_ti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_ti0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_ti0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_tr() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_tr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_zo() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_zo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_la_zo0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_zo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_le_co() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_le_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_le_po() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_le_po", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_le_pr() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_le_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_le_pr0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_le_pr0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_le_un() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_le_un", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_le_zo() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_le_zo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_tutte() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_tutte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_tutte0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_tutte0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_tutte1() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_tutte1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_tutte2() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_tutte2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_selezionare_un__anagrafica() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_un__anagrafica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_necessario_tornare_al_menù_S() As String
            Get
                Return ResourceManager.GetString("E_necessario_tornare_al_menù_S", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_pari_a() As String
            Get
                Return ResourceManager.GetString("E_pari_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_possibile_inserire_un() As String
            Get
                Return ResourceManager.GetString("E_possibile_inserire_un", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property È_possibile_quindi_specificare() As String
            Get
                Return ResourceManager.GetString("È_possibile_quindi_specificare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property È_possibile_richiamare_un_elem() As String
            Get
                Return ResourceManager.GetString("È_possibile_richiamare_un_elem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property È_presente_il_circuito_fra_gen() As String
            Get
                Return ResourceManager.GetString("È_presente_il_circuito_fra_gen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_prevista_l_installazione_di_() As String
            Get
                Return ResourceManager.GetString("E_prevista_l_installazione_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_prevista_l_installazione_di_0() As String
            Get
                Return ResourceManager.GetString("E_prevista_l_installazione_di_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_prevista_l_installazione_di_1() As String
            Get
                Return ResourceManager.GetString("E_prevista_l_installazione_di_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_prevista_l_installazione_di_2() As String
            Get
                Return ResourceManager.GetString("E_prevista_l_installazione_di_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_prima_necessario_salvare_il_() As String
            Get
                Return ResourceManager.GetString("E_prima_necessario_salvare_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property È_richiesto_che_tra_le_struttu() As String
            Get
                Return ResourceManager.GetString("È_richiesto_che_tra_le_struttu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property È_richiesto_che_tra_le_struttu0() As String
            Get
                Return ResourceManager.GetString("È_richiesto_che_tra_le_struttu0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_stato_rilevato_un_file_ancor() As String
            Get
                Return ResourceManager.GetString("E_stato_rilevato_un_file_ancor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Eccezione_non_disponibile() As String
            Get
                Return ResourceManager.GetString("Eccezione_non_disponibile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized object similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property ecobonus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ecobonus", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eCoefficiente_di_maggiorazione() As String
            Get
                Return ResourceManager.GetString("eCoefficiente_di_maggiorazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ed_tabRiepilogo_supDisp() As String
            Get
                Return ResourceManager.GetString("ed_tabRiepilogo_supDisp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ed_tabRiepilogo_supLorda() As String
            Get
                Return ResourceManager.GetString("ed_tabRiepilogo_supLorda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ed_tabRiepilogo_supUtile() As String
            Get
                Return ResourceManager.GetString("ed_tabRiepilogo_supUtile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ed_tabRiepilogo_vLordo() As String
            Get
                Return ResourceManager.GetString("ed_tabRiepilogo_vLordo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ed_tabRiepilogo_VlordoC() As String
            Get
                Return ResourceManager.GetString("ed_tabRiepilogo_VlordoC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ed_tabRiepilogo_vLordoH() As String
            Get
                Return ResourceManager.GetString("ed_tabRiepilogo_vLordoH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ed_tabRiepilogo_vNetto() As String
            Get
                Return ResourceManager.GetString("ed_tabRiepilogo_vNetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ed_tabRiepilogo_vNettoC() As String
            Get
                Return ResourceManager.GetString("ed_tabRiepilogo_vNettoC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edifici_impianto() As String
            Get
                Return ResourceManager.GetString("Edifici_impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edifici_impianto_dotati_di_imp() As String
            Get
                Return ResourceManager.GetString("Edifici_impianto_dotati_di_imp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edifici_impianto_dotati_di_imp0() As String
            Get
                Return ResourceManager.GetString("Edifici_impianto_dotati_di_imp0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edifici_impianto_dotati_di_pan() As String
            Get
                Return ResourceManager.GetString("Edifici_impianto_dotati_di_pan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edifici_impianto_dotati_di_pan0() As String
            Get
                Return ResourceManager.GetString("Edifici_impianto_dotati_di_pan0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edifici_riscaldati_confinanti() As String
            Get
                Return ResourceManager.GetString("Edifici_riscaldati_confinanti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edificio() As String
            Get
                Return ResourceManager.GetString("Edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edificio_completo() As String
            Get
                Return ResourceManager.GetString("Edificio_completo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property edificio_completo_centralizzato() As String
            Get
                Return ResourceManager.GetString("edificio_completo_centralizzato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EDIFICIO_CONFINANTE() As String
            Get
                Return ResourceManager.GetString("EDIFICIO_CONFINANTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edificio_confinante_riscaldato() As String
            Get
                Return ResourceManager.GetString("Edificio_confinante_riscaldato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edificio_confinante_riscaldato0() As String
            Get
                Return ResourceManager.GetString("Edificio_confinante_riscaldato0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edificio_confinante0() As String
            Get
                Return ResourceManager.GetString("Edificio_confinante0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edificio_energia_primaria_glob() As String
            Get
                Return ResourceManager.GetString("Edificio_energia_primaria_glob", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edificio_reale() As String
            Get
                Return ResourceManager.GetString("Edificio_reale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Edificio_riscaldato_confinante() As String
            Get
                Return ResourceManager.GetString("Edificio_riscaldato_confinante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EDIFICIO0() As String
            Get
                Return ResourceManager.GetString("EDIFICIO0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized object similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property edificio1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edificio1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Effettuato_sopralluogo_per_ril() As String
            Get
                Return ResourceManager.GetString("Effettuato_sopralluogo_per_ril", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Efficienza_COP() As String
            Get
                Return ResourceManager.GetString("Efficienza_COP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFFICIENZA_DEL_GENERATORE_DI_C() As String
            Get
                Return ResourceManager.GetString("EFFICIENZA_DEL_GENERATORE_DI_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFFICIENZA_DEL_GENERATORE_DI_C0() As String
            Get
                Return ResourceManager.GetString("EFFICIENZA_DEL_GENERATORE_DI_C0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFFICIENZA_DEL_GENERATORE_DI_C1() As String
            Get
                Return ResourceManager.GetString("EFFICIENZA_DEL_GENERATORE_DI_C1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Efficienza_del_generatore_di_c2() As String
            Get
                Return ResourceManager.GetString("Efficienza_del_generatore_di_c2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property efficienza_del_sistema_di_gene() As String
            Get
                Return ResourceManager.GetString("efficienza_del_sistema_di_gene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Efficienza_G_U_E() As String
            Get
                Return ResourceManager.GetString("Efficienza_G_U_E", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Efficienza_globale_limite() As String
            Get
                Return ResourceManager.GetString("Efficienza_globale_limite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Efficienza_globale_stagionale() As String
            Get
                Return ResourceManager.GetString("Efficienza_globale_stagionale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFFICIENZA_MEDIA_STAGIONALE() As String
            Get
                Return ResourceManager.GetString("EFFICIENZA_MEDIA_STAGIONALE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFFICIENZA_MINIMA_POMPA_DI_CAL() As String
            Get
                Return ResourceManager.GetString("EFFICIENZA_MINIMA_POMPA_DI_CAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EFFICIENZA_MINIMA_POMPA_DI_CAL0() As String
            Get
                Return ResourceManager.GetString("EFFICIENZA_MINIMA_POMPA_DI_CAL0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Efficienza_minima_pompe_di_cal() As String
            Get
                Return ResourceManager.GetString("Efficienza_minima_pompe_di_cal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elementi_trasparenti() As String
            Get
                Return ResourceManager.GetString("Elementi_trasparenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elementi_vetrati() As String
            Get
                Return ResourceManager.GetString("Elementi_vetrati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elemento_disperdente() As String
            Get
                Return ResourceManager.GetString("Elemento_disperdente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elemento_edilizio() As String
            Get
                Return ResourceManager.GetString("Elemento_edilizio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elemento_non_duplicabile() As String
            Get
                Return ResourceManager.GetString("Elemento_non_duplicabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elemento_non_eliminabile() As String
            Get
                Return ResourceManager.GetString("Elemento_non_eliminabile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elemento_trasparente() As String
            Get
                Return ResourceManager.GetString("Elemento_trasparente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized object similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property elenco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elenco", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Elenco_degli_accumuli_di_siste() As String
            Get
                Return ResourceManager.GetString("Elenco_degli_accumuli_di_siste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ELENCO_DEGLI_ELEMENTI_CHE_NON_() As String
            Get
                Return ResourceManager.GetString("ELENCO_DEGLI_ELEMENTI_CHE_NON_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_degli_elementi_disperde() As String
            Get
                Return ResourceManager.GetString("Elenco_degli_elementi_disperde", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_degli_interventi() As String
            Get
                Return ResourceManager.GetString("Elenco_degli_interventi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_degli_scenari_per_il_ti() As String
            Get
                Return ResourceManager.GetString("Elenco_degli_scenari_per_il_ti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_0_generatori_con_fl() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_0_generatori_con_fl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_0_generatori_con_fl0() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_0_generatori_con_fl0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_0_generatori_con_fl1() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_0_generatori_con_fl1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_generatori_mini_eol() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_generatori_mini_eol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_gruppi_termici_per_() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_gruppi_termici_per_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_pannelli_solari_fot() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_pannelli_solari_fot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_pannelli_solari_pre() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_pannelli_solari_pre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_pannelli_solari_ter() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_pannelli_solari_ter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ELENCO_DEI_PROBLEMI_RISCONTRAT() As String
            Get
                Return ResourceManager.GetString("ELENCO_DEI_PROBLEMI_RISCONTRAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_dei_sopralluoghi() As String
            Get
                Return ResourceManager.GetString("Elenco_dei_sopralluoghi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_delle_0_caldaie_a_bioma() As String
            Get
                Return ResourceManager.GetString("Elenco_delle_0_caldaie_a_bioma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_delle_0_pompe_di_calore() As String
            Get
                Return ResourceManager.GetString("Elenco_delle_0_pompe_di_calore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_delle_unità_di_accumulo() As String
            Get
                Return ResourceManager.GetString("Elenco_delle_unità_di_accumulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_delle_unità_di_trattame() As String
            Get
                Return ResourceManager.GetString("Elenco_delle_unità_di_trattame", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_delle_UTA_unità_di_trat() As String
            Get
                Return ResourceManager.GetString("Elenco_delle_UTA_unità_di_trat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elenco_delle_zone_e_dei_sistem() As String
            Get
                Return ResourceManager.GetString("Elenco_delle_zone_e_dei_sistem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elevata() As String
            Get
                Return ResourceManager.GetString("Elevata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ELIMINA() As String
            Get
                Return ResourceManager.GetString("ELIMINA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized object similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property elimina_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized object similar to (Bitmap).
        '''</summary>
        Friend ReadOnly Property elimina_contributo_serra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_contributo_serra", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Elimina_il_cogeneratore_selezi() As String
            Get
                Return ResourceManager.GetString("Elimina_il_cogeneratore_selezi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_il_documento_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimina_il_documento_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_il_generatore_selezion() As String
            Get
                Return ResourceManager.GetString("Elimina_il_generatore_selezion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_il_locale_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_il_locale_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_il_pannello_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimina_il_pannello_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_il_ponte_termico_corre() As String
            Get
                Return ResourceManager.GetString("Elimina_il_ponte_termico_corre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_il_sistema_impiantisti() As String
            Get
                Return ResourceManager.GetString("Elimina_il_sistema_impiantisti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_il_terminale_di_emissi() As String
            Get
                Return ResourceManager.GetString("Elimina_il_terminale_di_emissi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_accumulo_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_accumulo_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_aggetto_ostruzione_s() As String
            Get
                Return ResourceManager.GetString("Elimina_l_aggetto_ostruzione_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_allegato_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_allegato_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_edificio() As String
            Get
                Return ResourceManager.GetString("Elimina_l_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elemento_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_elemento_selezionato0() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elemento_selezionato0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_elenco_degli_ultimi_() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elenco_degli_ultimi_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_immagine_associata() As String
            Get
                Return ResourceManager.GetString("Elimina_l_immagine_associata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_intervento_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimina_l_intervento_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_oggetto_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_oggetto_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_unità_immobiliare() As String
            Get
                Return ResourceManager.GetString("Elimina_l_unità_immobiliare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_l_UTA_selezionata() As String
            Get
                Return ResourceManager.GetString("Elimina_l_UTA_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_bolletta_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimina_la_bolletta_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_centrale_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimina_la_centrale_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_diagnosi_corrente() As String
            Get
                Return ResourceManager.GetString("Elimina_la_diagnosi_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_riga_corrente() As String
            Get
                Return ResourceManager.GetString("Elimina_la_riga_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_riga_correnye() As String
            Get
                Return ResourceManager.GetString("Elimina_la_riga_correnye", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_struttura_seleziona() As String
            Get
                Return ResourceManager.GetString("Elimina_la_struttura_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_struttura_seleziona0() As String
            Get
                Return ResourceManager.GetString("Elimina_la_struttura_seleziona0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_voce_selezionata() As String
            Get
                Return ResourceManager.GetString("Elimina_la_voce_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_zona_climatizzata_s() As String
            Get
                Return ResourceManager.GetString("Elimina_la_zona_climatizzata_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_la_zona_confinante_sel() As String
            Get
                Return ResourceManager.GetString("Elimina_la_zona_confinante_sel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_lo_scenario_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimina_lo_scenario_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_lo_strato_corrente() As String
            Get
                Return ResourceManager.GetString("Elimina_lo_strato_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ELIMINA_SFONDO() As String
            Get
                Return ResourceManager.GetString("ELIMINA_SFONDO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_tutte_le_registrazioni() As String
            Get
                Return ResourceManager.GetString("Elimina_tutte_le_registrazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_tutte_le_righe() As String
            Get
                Return ResourceManager.GetString("Elimina_tutte_le_righe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_tutti_gli_aggetti_calc() As String
            Get
                Return ResourceManager.GetString("Elimina_tutti_gli_aggetti_calc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_un_vertice_di_un_local() As String
            Get
                Return ResourceManager.GetString("Elimina_un_vertice_di_un_local", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_una_porzione_di_un_loc() As String
            Get
                Return ResourceManager.GetString("Elimina_una_porzione_di_un_loc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_una_temperatura_della_() As String
            Get
                Return ResourceManager.GetString("Elimina_una_temperatura_della_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Elimina_una_temperatura_della_0() As String
            Get
                Return ResourceManager.GetString("Elimina_una_temperatura_della_0", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
