Namespace My.Resources

    Partial Public Module Resources

        Public ReadOnly Property EMISSIONI_DI_CO2() As String
            Get
                Return ResourceManager.GetString("EMISSIONI_DI_CO2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ENERGETICA() As String
            Get
                Return ResourceManager.GetString("ENERGETICA", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Energia() As String
            Get
                Return ResourceManager.GetString("Energia", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property energia_elettica() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("energia_elettica", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property ENERGIA_PRIMARIA_ACS() As String
            Get
                Return ResourceManager.GetString("ENERGIA_PRIMARIA_ACS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ENERGIA_PRIMARIA_GLOBALE() As String
            Get
                Return ResourceManager.GetString("ENERGIA_PRIMARIA_GLOBALE", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ENERGIA_PRIMARIA_INVERNALE() As String
            Get
                Return ResourceManager.GetString("ENERGIA_PRIMARIA_INVERNALE", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Energy_manager() As String
            Get
                Return ResourceManager.GetString("Energy_manager", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property eng1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eng1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Ente_Organismo_pubblico() As String
            Get
                Return ResourceManager.GetString("Ente_Organismo_pubblico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property EnvelopeHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EnvelopeHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property eolico_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eolico_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ep1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ep1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Errore() As String
            Get
                Return ResourceManager.GetString("Errore", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Errore_durante_il_ripristino_d() As String
            Get
                Return ResourceManager.GetString("Errore_durante_il_ripristino_d", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Errore_durante_la_comunicazion() As String
            Get
                Return ResourceManager.GetString("Errore_durante_la_comunicazion", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Errore_durante_la_creazione_de() As String
            Get
                Return ResourceManager.GetString("Errore_durante_la_creazione_de", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Errore_durante_lo_scaricamento() As String
            Get
                Return ResourceManager.GetString("Errore_durante_lo_scaricamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esci_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esci_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Escursione_media_giornaliera_d() As String
            Get
                Return ResourceManager.GetString("Escursione_media_giornaliera_d", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Esegui_il_login() As String
            Get
                Return ResourceManager.GetString("Esegui_il_login", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esempi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esempi_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esempio_ocr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esempio_ocr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Esercizi_commerciali() As String
            Get
                Return ResourceManager.GetString("Esercizi_commerciali", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property espandi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("espandi_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property espandi_selezione_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("espandi_selezione_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esporta_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esporta_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esporta_ape_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esporta_ape_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esporta_bim_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esporta_bim_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esporta_cad_bim_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esporta_cad_bim_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Esporta_in_formato_Excel_compa() As String
            Get
                Return ResourceManager.GetString("Esporta_in_formato_Excel_compa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esporta_ucredil_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esporta_ucredil_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property esportazione() As String
            Get
                Return ResourceManager.GetString("esportazione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Estate() As String
            Get
                Return ResourceManager.GetString("Estate", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Esterno() As String
            Get
                Return ResourceManager.GetString("Esterno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property esterno_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esterno_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property estivo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("estivo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property estrazione() As String
            Get
                Return ResourceManager.GetString("estrazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property etano() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("etano", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Fabbisogno_di_involucro_KWh() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_involucro_KWh", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Facciata_continua() As String
            Get
                Return ResourceManager.GetString("Facciata_continua", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property falda_allinea_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("falda_allinea_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property falda_angolo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("falda_angolo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property falda_sposta_punto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("falda_sposta_punto_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property falda_sposta_verticale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("falda_sposta_verticale_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property falda_taglia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("falda_taglia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property faq_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("faq_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property faq_aiuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("faq_aiuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property fascia_bi() As String
            Get
                Return ResourceManager.GetString("fascia_bi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Fattore_di_resistenza_al_vapor() As String
            Get
                Return ResourceManager.GetString("Fattore_di_resistenza_al_vapor", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Fattore_di_resistenza_al_vapor0() As String
            Get
                Return ResourceManager.GetString("Fattore_di_resistenza_al_vapor0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FavoriteStar_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FavoriteStar_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FavoriteStar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FavoriteStar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FavoriteStar_24_dis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FavoriteStar_24_dis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Febbraio() As String
            Get
                Return ResourceManager.GetString("Febbraio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property File_Excel_compatibile_xlsx_xl() As String
            Get
                Return ResourceManager.GetString("File_Excel_compatibile_xlsx_xl", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property File_recenti() As String
            Get
                Return ResourceManager.GetString("File_recenti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property file_vuoto_cerx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_vuoto_cerx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property file_vuoto_relx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_vuoto_relx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fill_brick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fill_brick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fill_cellular2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fill_cellular2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fill_concrete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fill_concrete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fill_grid() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fill_grid", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fill_intonaco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fill_intonaco", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fill_styro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fill_styro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fill_wall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fill_wall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fill_wood3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fill_wood3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property filtra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("filtra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property finestr_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("finestr_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property finestr_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("finestr_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Finestre() As String
            Get
                Return ResourceManager.GetString("Finestre", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Finitura() As String
            Get
                Return ResourceManager.GetString("Finitura", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property firma_energetica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("firma_energetica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property firma1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("firma1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Fluido_termovettore() As String
            Get
                Return ResourceManager.GetString("Fluido_termovettore", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FOGLIO() As String
            Get
                Return ResourceManager.GetString("FOGLIO", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Foglio_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Foglio_dell_appartamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Folder_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Folder_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FolderOpen_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FolderOpen_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property form_muro_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("form_muro_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property form_muro2_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("form_muro2_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Formato_del_disegno_non_ricono() As String
            Get
                Return ResourceManager.GetString("Formato_del_disegno_non_ricono", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Formato_non_riconosciuto() As String
            Get
                Return ResourceManager.GetString("Formato_non_riconosciuto", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Formazione_di_condensa() As String
            Get
                Return ResourceManager.GetString("Formazione_di_condensa", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property foto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("foto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property fra1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fra1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property freccia_cilas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("freccia_cilas", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property freccia_sx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("freccia_sx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property funnel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("funnel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Funzione_non_abilitata_nella_v() As String
            Get
                Return ResourceManager.GetString("Funzione_non_abilitata_nella_v", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property g_sett() As String
            Get
                Return ResourceManager.GetString("g_sett", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_8", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_9", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property GAIA_LOW_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GAIA_LOW_OK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property gamma() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gamma", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property gas_naturale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gas_naturale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property gasolio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gasolio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Generatore() As String
            Get
                Return ResourceManager.GetString("Generatore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generatore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatore_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Generatore_a_bassa_temperatura() As String
            Get
                Return ResourceManager.GetString("Generatore_a_bassa_temperatura", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property generatore_a_biomassa() As String
            Get
                Return ResourceManager.GetString("generatore_a_biomassa", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_a_condensazione() As String
            Get
                Return ResourceManager.GetString("Generatore_a_condensazione", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_a_condensazione_a_g() As String
            Get
                Return ResourceManager.GetString("Generatore_a_condensazione_a_g", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_a_condensazione_a_g0() As String
            Get
                Return ResourceManager.GetString("Generatore_a_condensazione_a_g0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_a_condensazione_mon() As String
            Get
                Return ResourceManager.GetString("Generatore_a_condensazione_mon", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_a_condensazione_mul() As String
            Get
                Return ResourceManager.GetString("Generatore_a_condensazione_mul", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_a_gas_ad_accumulo_p() As String
            Get
                Return ResourceManager.GetString("Generatore_a_gas_ad_accumulo_p", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_a_gas_di_tipo_istan() As String
            Get
                Return ResourceManager.GetString("Generatore_a_gas_di_tipo_istan", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_d_aria_calda_singol() As String
            Get
                Return ResourceManager.GetString("Generatore_d_aria_calda_singol", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_d_aria_calda_singol0() As String
            Get
                Return ResourceManager.GetString("Generatore_d_aria_calda_singol0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_di_aria_calda_a_gas() As String
            Get
                Return ResourceManager.GetString("Generatore_di_aria_calda_a_gas", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_di_aria_calda_a_gas0() As String
            Get
                Return ResourceManager.GetString("Generatore_di_aria_calda_a_gas0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_di_aria_calda_a_gas1() As String
            Get
                Return ResourceManager.GetString("Generatore_di_aria_calda_a_gas1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_di_calore_a_camera_() As String
            Get
                Return ResourceManager.GetString("Generatore_di_calore_a_camera_", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_di_calore_a_gas_a_c() As String
            Get
                Return ResourceManager.GetString("Generatore_di_calore_a_gas_a_c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_di_calore_a_gas_o_g() As String
            Get
                Return ResourceManager.GetString("Generatore_di_calore_a_gas_o_g", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_di_calore_atmosferi() As String
            Get
                Return ResourceManager.GetString("Generatore_di_calore_atmosferi", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_standard() As String
            Get
                Return ResourceManager.GetString("Generatore_standard", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_standard_monostadio() As String
            Get
                Return ResourceManager.GetString("Generatore_standard_monostadio", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatore_standard_multistadi() As String
            Get
                Return ResourceManager.GetString("Generatore_standard_multistadi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generatori_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatori_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generatori_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatori_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Generatori_d_aria_calda_canali() As String
            Get
                Return ResourceManager.GetString("Generatori_d_aria_calda_canali", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatori_d_aria_calda_non_ca() As String
            Get
                Return ResourceManager.GetString("Generatori_d_aria_calda_non_ca", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatori_di_calore_a_biomass() As String
            Get
                Return ResourceManager.GetString("Generatori_di_calore_a_biomass", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatori_di_calore_a_biomass0() As String
            Get
                Return ResourceManager.GetString("Generatori_di_calore_a_biomass0", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Generatori_di_calore_a_biomass1() As String
            Get
                Return ResourceManager.GetString("Generatori_di_calore_a_biomass1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generatori_freddo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatori_freddo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generica_TV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generica_TV_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generica_TV_arancio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV_arancio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property generica_TV_disattivo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV_disattivo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property Gennaio() As String
            Get
                Return ResourceManager.GetString("Gennaio", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
