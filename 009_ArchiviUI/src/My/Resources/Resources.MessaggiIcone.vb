' My.Resources members the files read and Resources.Designer.vb lacks (values in Resources.resx)
Namespace My.Resources
    Partial Public Module Resources
        Public ReadOnly Property Altezza() As String
            Get
                Return ResourceManager.GetString("Altezza", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Annulla2() As String
            Get
                Return ResourceManager.GetString("Annulla2", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Archivio_della_relazione_Dati_() As String
            Get
                Return ResourceManager.GetString("Archivio_della_relazione_Dati_", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Attenzione_i_dati_che_hai_modi() As String
            Get
                Return ResourceManager.GetString("Attenzione_i_dati_che_hai_modi", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Attenzione_l_eliminazione_del_() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_eliminazione_del_", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property CAP() As String
            Get
                Return ResourceManager.GetString("CAP", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property CLIC_per_modificare_PREFERITO_() As String
            Get
                Return ResourceManager.GetString("CLIC_per_modificare_PREFERITO_", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Cerca_in_internet_il_logo_del_() As String
            Get
                Return ResourceManager.GetString("Cerca_in_internet_il_logo_del_", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Clicca_su_una_riga_per_ottener() As String
            Get
                Return ResourceManager.GetString("Clicca_su_una_riga_per_ottener", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Comune() As String
            Get
                Return ResourceManager.GetString("Comune", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Controllo() As String
            Get
                Return ResourceManager.GetString("Controllo", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property DOPPIO_CLIC_per_modificare0() As String
            Get
                Return ResourceManager.GetString("DOPPIO_CLIC_per_modificare0", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Dati_climatici() As String
            Get
                Return ResourceManager.GetString("Dati_climatici", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Delta_teta_C_Escursione_media_() As String
            Get
                Return ResourceManager.GetString("Delta_teta_C_Escursione_media_", resourceCulture)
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
        Public ReadOnly Property Devi_indicare_la_marca_del_gen() As String
            Get
                Return ResourceManager.GetString("Devi_indicare_la_marca_del_gen", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Doppio_clic_per_modificare() As String
            Get
                Return ResourceManager.GetString("Doppio_clic_per_modificare", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_inserire_cinque_n() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_cinque_n", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_inserire_il_nome_() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_nome_", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_inserire_la_provi0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_la_provi0", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_inserire_un_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_non_inserire_cara() As String
            Get
                Return ResourceManager.GetString("E_necessario_non_inserire_cara", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_selezionare_il_da() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_da", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_selezionare_il_da0() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_da0", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_selezionare_il_da1() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_da1", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_selezionare_il_da2() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_da2", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_selezionare_la_re() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_la_re", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property E_necessario_specificare_le_co() As String
            Get
                Return ResourceManager.GetString("E_necessario_specificare_le_co", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Elimino_il_generatore_selezion() As String
            Get
                Return ResourceManager.GetString("Elimino_il_generatore_selezion", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Errore() As String
            Get
                Return ResourceManager.GetString("Errore", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Errore_durante_lo_scaricamento() As String
            Get
                Return ResourceManager.GetString("Errore_durante_lo_scaricamento", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Escursione_media_giornaliera_d() As String
            Get
                Return ResourceManager.GetString("Escursione_media_giornaliera_d", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property FavoriteStar_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FavoriteStar_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property FolderOpen_16x16_72() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FolderOpen_16x16_72", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property Folder_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property Gradi_Giorno() As String
            Get
                Return ResourceManager.GetString("Gradi_Giorno", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Hbh_MJ_m_Irradiazione_solare_g() As String
            Get
                Return ResourceManager.GetString("Hbh_MJ_m_Irradiazione_solare_g", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Hdh_MJ_m_Irradiazione_solare_g() As String
            Get
                Return ResourceManager.GetString("Hdh_MJ_m_Irradiazione_solare_g", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property I_dati_correnti_saranno_cancel() As String
            Get
                Return ResourceManager.GetString("I_dati_correnti_saranno_cancel", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property I_dati_sono_corretti() As String
            Get
                Return ResourceManager.GetString("I_dati_sono_corretti", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property I_generatori_di_archivio_che_s() As String
            Get
                Return ResourceManager.GetString("I_generatori_di_archivio_che_s", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property I_valori_attuali_dei_dati_clim() As String
            Get
                Return ResourceManager.GetString("I_valori_attuali_dei_dati_clim", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Il_comune_che_hai_selezionato_() As String
            Get
                Return ResourceManager.GetString("Il_comune_che_hai_selezionato_", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Il_comune_con_il_nome_inserito() As String
            Get
                Return ResourceManager.GetString("Il_comune_con_il_nome_inserito", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Il_periodo_selezionato_non_è_c() As String
            Get
                Return ResourceManager.GetString("Il_periodo_selezionato_non_è_c", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Irradiazione_solare_giornalier() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_giornalier", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Irradiazione_solare_giornalier0() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_giornalier0", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Mancano_la_tua_email_e_passwor() As String
            Get
                Return ResourceManager.GetString("Mancano_la_tua_email_e_passwor", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property OraGiorno() As String
            Get
                Return ResourceManager.GetString("OraGiorno", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Passo2() As String
            Get
                Return ResourceManager.GetString("Passo2", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Passo_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Passo_di_calcolo", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Pe_Pa_Valore_medio_mensile_del() As String
            Get
                Return ResourceManager.GetString("Pe_Pa_Valore_medio_mensile_del", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Salva_diagramma() As String
            Get
                Return ResourceManager.GetString("Salva_diagramma", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Seleziona_un_elemento() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_elemento", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Si() As String
            Get
                Return ResourceManager.GetString("Si", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Te_C_Valore_mensile_della_temp() As String
            Get
                Return ResourceManager.GetString("Te_C_Valore_mensile_della_temp", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Trif() As String
            Get
                Return ResourceManager.GetString("Trif", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Uno_o_più_campi_obbligatori_no() As String
            Get
                Return ResourceManager.GetString("Uno_o_più_campi_obbligatori_no", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Valore_medio_mensile_della_pre() As String
            Get
                Return ResourceManager.GetString("Valore_medio_mensile_della_pre", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Valore_mensile_della_temperatu() As String
            Get
                Return ResourceManager.GetString("Valore_mensile_della_temperatu", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Web1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Web1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property Would_you_Like_To_open_the_fil() As String
            Get
                Return ResourceManager.GetString("Would_you_Like_To_open_the_fil", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property Zona() As String
            Get
                Return ResourceManager.GetString("Zona", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property _nel_nome_del_comune() As String
            Get
                Return ResourceManager.GetString("_nel_nome_del_comune", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property _nel_nome_del_generatore() As String
            Get
                Return ResourceManager.GetString("_nel_nome_del_generatore", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property aggiorna_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aggiorna_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property aggiorna_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aggiorna_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property aggiungi_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aggiungi_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property apri_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apri_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property archivio_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("archivio_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property biomasse() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("biomasse", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property biomasseliquidegassose() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("biomasseliquidegassose", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property butano() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("butano", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property carbone() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("carbone", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property check3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("check3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property duplica_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("duplica_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property elimina_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elimina_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property energia_elettica() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("energia_elettica", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property esporta_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("esporta_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property etano() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("etano", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property find() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("find", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property freccia_sx() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("freccia_sx", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property gas_naturale() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gas_naturale", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property gasolio() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gasolio", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property generica_TV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generica_TV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property giorno() As String
            Get
                Return ResourceManager.GetString("giorno", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property gpl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gpl", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property localizza_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("localizza_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property logo_comune() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logo_comune", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("modifica_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property non_sono_disponibili_dati_per_() As String
            Get
                Return ResourceManager.GetString("non_sono_disponibili_dati_per_", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property olio_combustibile() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("olio_combustibile", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property ora_del_giorno0() As String
            Get
                Return ResourceManager.GetString("ora_del_giorno0", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property propano() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("propano", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property quantità_di_umidità() As String
            Get
                Return ResourceManager.GetString("quantità_di_umidità", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property radiazione_solare_diretta_inci() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property radiazione_solare_diretta_inci0() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci0", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property radiazione_solare_diretta_inci1() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci1", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property radiazione_solare_diretta_inci2() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci2", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property radiazione_solare_diretta_inci3() As String
            Get
                Return ResourceManager.GetString("radiazione_solare_diretta_inci3", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property rifiutisolidiurbani() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rifiutisolidiurbani", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property salva() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("salva", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property salva_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("salva_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property stampa_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stampa_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property teleraffrescamento() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("teleraffrescamento", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property temperatura_dell_aria_esterna() As String
            Get
                Return ResourceManager.GetString("temperatura_dell_aria_esterna", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property temperatura_esterna_minima_di_() As String
            Get
                Return ResourceManager.GetString("temperatura_esterna_minima_di_", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property velocità_del_vento() As String
            Get
                Return ResourceManager.GetString("velocità_del_vento", resourceCulture)
            End Get
        End Property
        Public ReadOnly Property visibile_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("visibile_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Public ReadOnly Property xls_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("xls_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
