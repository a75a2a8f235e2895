Namespace My.Resources

    Partial Public Module Resources

        Public ReadOnly Property AttivitaCarrier_3() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttivitaCarrier_4() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_4", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttivitaCarrier_5() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_5", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttivitaCarrier_6() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_6", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttivitaCarrier_7() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_7", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttivitaCarrier_8() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_8", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AttivitaCarrier_9() As String
            Get
                Return ResourceManager.GetString("AttivitaCarrier_9", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Attualizzazione_dei_valori() As String
            Get
                Return ResourceManager.GetString("Attualizzazione_dei_valori", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Autonomo() As String
            Get
                Return ResourceManager.GetString("Autonomo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property avanti2() As String
            Get
                Return ResourceManager.GetString("avanti2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Avvolgibili_alluminio() As String
            Get
                Return ResourceManager.GetString("Avvolgibili_alluminio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Avvolgibili_legno() As String
            Get
                Return ResourceManager.GetString("Avvolgibili_legno", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Avvolgibili_PVC() As String
            Get
                Return ResourceManager.GetString("Avvolgibili_PVC", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Avvolgibili_PVC_coibentati() As String
            Get
                Return ResourceManager.GetString("Avvolgibili_PVC_coibentati", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property azienda_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("azienda_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property azienda_60() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("azienda_60", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bacs_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bacs_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bacs_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bacs_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bacsSelezioneClasse() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bacsSelezioneClasse", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Banda_proporevlarix() As String
            Get
                Return ResourceManager.GetString("Banda_proporevlarix", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Bar() As String
            Get
                Return ResourceManager.GetString("Bar", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_all() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_all", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_apri_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_apri_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_cloud_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_cloud_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_next1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_next1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_nuovo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_nuovo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_prec() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_prec", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_redo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_redo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_salva_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_salva_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bar_undo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_undo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property barriere_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("barriere_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Biblioteche() As String
            Get
                Return ResourceManager.GetString("Biblioteche", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bilancio_35() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bilancio_35", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property biomasse() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("biomasse", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property biomasseliquidegassose() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("biomasseliquidegassose", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Bocchette_e_diffusori_in_siste() As String
            Get
                Return ResourceManager.GetString("Bocchette_e_diffusori_in_siste", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Bocchette_e_diffusori_in_siste0() As String
            Get
                Return ResourceManager.GetString("Bocchette_e_diffusori_in_siste0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Bocchette_in_sistemi_ad_aria_c() As String
            Get
                Return ResourceManager.GetString("Bocchette_in_sistemi_ad_aria_c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Boiler_autonomo_generico_con_i() As String
            Get
                Return ResourceManager.GetString("Boiler_autonomo_generico_con_i", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Bollitore_ad_accumulo_a_fuoco_() As String
            Get
                Return ResourceManager.GetString("Bollitore_ad_accumulo_a_fuoco_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bonus_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonus_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bonx_inserisci_copertura() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_inserisci_copertura", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bonx_inserisci_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_inserisci_finestra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bonx_inserisci_parete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_inserisci_parete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bonx_inserisci_pavimento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_inserisci_pavimento", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bonx_inserisci_soffitto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonx_inserisci_soffitto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property bussola() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bussola", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property butano() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butano", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property calcola_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcola_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property calcola_auto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcola_auto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property calcola_resistenza_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcola_resistenza_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Calcola_un_nuovo_ponte_termico() As String
            Get
                Return ResourceManager.GetString("Calcola_un_nuovo_ponte_termico", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Calcola_un_nuovo_ponte_termico0() As String
            Get
                Return ResourceManager.GetString("Calcola_un_nuovo_ponte_termico0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Calcola_valore_in_base_all_occ() As String
            Get
                Return ResourceManager.GetString("Calcola_valore_in_base_all_occ", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Calcolo_del_Costo_globale() As String
            Get
                Return ResourceManager.GetString("Calcolo_del_Costo_globale", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Calcolo_effettuato_il_() As String
            Get
                Return ResourceManager.GetString("Calcolo_effettuato_il_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property calcolo_estivo24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_estivo24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property calcolo_illuminazione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_illuminazione", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Calcolo_in_base_all_apertura_d() As String
            Get
                Return ResourceManager.GetString("Calcolo_in_base_all_apertura_d", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property calcolo_invernale24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_invernale24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property calcolo_orario() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_orario", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property caldaia2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property callout_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("callout_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Calore_specifico_kJ_kgK() As String
            Get
                Return ResourceManager.GetString("Calore_specifico_kJ_kgK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property cam() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cam", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Caminetti_inserti_a_focolare_c() As String
            Get
                Return ResourceManager.GetString("Caminetti_inserti_a_focolare_c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Canale_primario_fittizio_di_0() As String
            Get
                Return ResourceManager.GetString("Canale_primario_fittizio_di_0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cancella() As String
            Get
                Return ResourceManager.GetString("Cancella", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CAP() As String
            Get
                Return ResourceManager.GetString("CAP", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Capoluogo_di_provincia_più_vic() As String
            Get
                Return ResourceManager.GetString("Capoluogo_di_provincia_più_vic", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Capoluogo_di_provincia_più_vic0() As String
            Get
                Return ResourceManager.GetString("Capoluogo_di_provincia_più_vic0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Carattere_non_valido_alla_posi() As String
            Get
                Return ResourceManager.GetString("Carattere_non_valido_alla_posi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property carbone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carbone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Carico_50() As String
            Get
                Return ResourceManager.GetString("Carico_50", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Carico_70() As String
            Get
                Return ResourceManager.GetString("Carico_70", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Carico_minimo() As String
            Get
                Return ResourceManager.GetString("Carico_minimo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Carico_termico_latente_per_deu() As String
            Get
                Return ResourceManager.GetString("Carico_termico_latente_per_deu", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Carico_termico_latente_per_umi() As String
            Get
                Return ResourceManager.GetString("Carico_termico_latente_per_umi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Carico_termico_sensibile_richi() As String
            Get
                Return ResourceManager.GetString("Carico_termico_sensibile_richi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property cassonetto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cassonetto_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property cassonetto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cassonetto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Categoria() As String
            Get
                Return ResourceManager.GetString("Categoria", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CATEGORIA_CAT() As String
            Get
                Return ResourceManager.GetString("CATEGORIA_CAT", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Categoria_catastale_dell_appar() As String
            Get
                Return ResourceManager.GetString("Categoria_catastale_dell_appar", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Categoria_di_edificio() As String
            Get
                Return ResourceManager.GetString("Categoria_di_edificio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Categoria_E_1_1_edifici_adibit() As String
            Get
                Return ResourceManager.GetString("Categoria_E_1_1_edifici_adibit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property cened_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cened_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property centrale_termica_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("centrale_termica_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Centralizzato_a_distribuzione_() As String
            Get
                Return ResourceManager.GetString("Centralizzato_a_distribuzione_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Centralizzato_con_montanti_di_() As String
            Get
                Return ResourceManager.GetString("Centralizzato_con_montanti_di_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Centro_commerciale() As String
            Get
                Return ResourceManager.GetString("Centro_commerciale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property cerca_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cerca_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Cerca_in_internet_il_logo_del_() As String
            Get
                Return ResourceManager.GetString("Cerca_in_internet_il_logo_del_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property certificatore_cornice() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("certificatore_cornice", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Certificazione_edificio_esistente() As String
            Get
                Return ResourceManager.GetString("Certificazione_edificio_esistente", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property check3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("check3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property check4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("check4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Chiaro() As String
            Get
                Return ResourceManager.GetString("Chiaro", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Chiavi_di_ricerca() As String
            Get
                Return ResourceManager.GetString("Chiavi_di_ricerca", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property chiudi_ricerca() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chiudi_ricerca", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property chiudi_ricerca_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chiudi_ricerca_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property chiuso_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chiuso_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Ci_scusiamo_per_il_disagio_e_t() As String
            Get
                Return ResourceManager.GetString("Ci_scusiamo_per_il_disagio_e_t", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Classe() As String
            Get
                Return ResourceManager.GetString("Classe", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CLASSE0() As String
            Get
                Return ResourceManager.GetString("CLASSE0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Classi_di_concentrazione() As String
            Get
                Return ResourceManager.GetString("Classi_di_concentrazione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Classificazione_energetica() As String
            Get
                Return ResourceManager.GetString("Classificazione_energetica", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clic_per_aprire() As String
            Get
                Return ResourceManager.GetString("Clic_per_aprire", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CLIC_per_modificare_PREFERITO_() As String
            Get
                Return ResourceManager.GetString("CLIC_per_modificare_PREFERITO_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CLIC_SINISTRO_per_aprire_la_mo() As String
            Get
                Return ResourceManager.GetString("CLIC_SINISTRO_per_aprire_la_mo", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_aggiungere_un_immag() As String
            Get
                Return ResourceManager.GetString("Clicca_per_aggiungere_un_immag", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_aprire() As String
            Get
                Return ResourceManager.GetString("Clicca_per_aprire", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_associare_un_immagi() As String
            Get
                Return ResourceManager.GetString("Clicca_per_associare_un_immagi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_caricare() As String
            Get
                Return ResourceManager.GetString("Clicca_per_caricare", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_compilare_automatic() As String
            Get
                Return ResourceManager.GetString("Clicca_per_compilare_automatic", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_rimuovere() As String
            Get
                Return ResourceManager.GetString("Clicca_per_rimuovere", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_scaricare() As String
            Get
                Return ResourceManager.GetString("Clicca_per_scaricare", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_visualizzare_i() As String
            Get
                Return ResourceManager.GetString("Clicca_per_visualizzare_i", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_visualizzare_i_pros() As String
            Get
                Return ResourceManager.GetString("Clicca_per_visualizzare_i_pros", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_per_visualizzare_l_elem() As String
            Get
                Return ResourceManager.GetString("Clicca_per_visualizzare_l_elem", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Clicca_su_una_riga_per_ottener() As String
            Get
                Return ResourceManager.GetString("Clicca_su_una_riga_per_ottener", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Click_to_change_color() As String
            Get
                Return ResourceManager.GetString("Click_to_change_color", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Climatica_ambiente_con_regolat() As String
            Get
                Return ResourceManager.GetString("Climatica_ambiente_con_regolat", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Climatica_zona_con_regolatore() As String
            Get
                Return ResourceManager.GetString("Climatica_zona_con_regolatore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property cloud_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cloud_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property cloud_download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cloud_download", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property cloud_over_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cloud_over_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property cmbSpessore() As String
            Get
                Return ResourceManager.GetString("cmbSpessore", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Codice_a_8_caratteri_del_ripar() As String
            Get
                Return ResourceManager.GetString("Codice_a_8_caratteri_del_ripar", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Codice_del_radiatore_non_sono_() As String
            Get
                Return ResourceManager.GetString("Codice_del_radiatore_non_sono_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CODICE_IDENTIFICATIVO() As String
            Get
                Return ResourceManager.GetString("CODICE_IDENTIFICATIVO", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Coefficiente_caratteristico_C() As String
            Get
                Return ResourceManager.GetString("Coefficiente_caratteristico_C", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Coefficiente_di_accoppiamento_() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_accoppiamento_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Coefficiente_di_emissione_term() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_emissione_term", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property cogenerazione() As String
            Get
                Return ResourceManager.GetString("cogenerazione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cognome() As String
            Get
                Return ResourceManager.GetString("Cognome", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cognome_dell_inquilino() As String
            Get
                Return ResourceManager.GetString("Cognome_dell_inquilino", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property COGNOME0() As String
            Get
                Return ResourceManager.GetString("COGNOME0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Collegi_caserme_case_di_pena_e() As String
            Get
                Return ResourceManager.GetString("Collegi_caserme_case_di_pena_e", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property COLMO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLMO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property colonnina_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colonnina_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property colonnina_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colonnina_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property colonnina_new_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colonnina_new_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property colori_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colori_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property combustibili() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("combustibili", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property combustibili_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("combustibili_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property COMMENTO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COMMENTO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property community_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("community_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Compluvio() As String
            Get
                Return ResourceManager.GetString("Compluvio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Compressione_effettuata_Adesso() As String
            Get
                Return ResourceManager.GetString("Compressione_effettuata_Adesso", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Compressione_effettuata_Adesso0() As String
            Get
                Return ResourceManager.GetString("Compressione_effettuata_Adesso0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property comprimi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("comprimi_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized Bitmap.
        '''</summary>
        Public ReadOnly Property computo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("computo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Comune() As String
            Get
                Return ResourceManager.GetString("Comune", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
