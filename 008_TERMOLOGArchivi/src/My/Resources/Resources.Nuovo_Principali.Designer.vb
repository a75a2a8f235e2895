Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Public Module Resources
        
        Public ReadOnly Property nuovo_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_accumulo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_accumulo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_edificio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_edificio_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_generatore_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_generatore_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_local_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_local_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_locale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_locale_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Nuovo_materiale() As String
            Get
                Return ResourceManager.GetString("Nuovo_materiale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_pannello_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_pannello_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Nuovo_progetto() As String
            Get
                Return ResourceManager.GetString("Nuovo_progetto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property nuovo_uta_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_uta_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Nuovo0() As String
            Get
                Return ResourceManager.GetString("Nuovo0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property off_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("off_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property off_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("off_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property off_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("off_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ok_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property olio_combustibile() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("olio_combustibile", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property on_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("on_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property on_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("on_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property on_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("on_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property OpenExistingPlace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenExistingPlace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Opzioni() As String
            Get
                Return ResourceManager.GetString("Opzioni", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property opzioni_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Opzioni_di_visualizzazione() As String
            Get
                Return ResourceManager.GetString("Opzioni_di_visualizzazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property opzioni_grigio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni_grigio_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property opzioni_stampa_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni_stampa_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property opzioni_TV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni_TV", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property opzioni1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ora_del_giorno() As String
            Get
                Return ResourceManager.GetString("Ora_del_giorno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ora_del_giorno0() As String
            Get
                Return ResourceManager.GetString("ora_del_giorno0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property OraGiorno() As String
            Get
                Return ResourceManager.GetString("OraGiorno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ore_di_apertura_giornaliere() As String
            Get
                Return ResourceManager.GetString("Ore_di_apertura_giornaliere", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Organismo_Società() As String
            Get
                Return ResourceManager.GetString("Organismo_Società", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property orientamento2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orientamento2_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property orizzontali_pareti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orizzontali_pareti_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ortogonale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ortogonale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ospedale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ospedale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ostacoli() As String
            Get
                Return ResourceManager.GetString("Ostacoli", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ostacolo() As String
            Get
                Return ResourceManager.GetString("Ostacolo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ostacolo1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ostacolo1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ostruzione_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ostruzione_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ottobre() As String
            Get
                Return ResourceManager.GetString("Ottobre", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property P() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("P", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Pacchetto_di_sincronizzazione_() As String
            Get
                Return ResourceManager.GetString("Pacchetto_di_sincronizzazione_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Palestre_cucina_mense() As String
            Get
                Return ResourceManager.GetString("Palestre_cucina_mense", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli() As String
            Get
                Return ResourceManager.GetString("Pannelli", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property pannelli_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannelli_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_a_parete() As String
            Get
                Return ResourceManager.GetString("Pannelli_a_parete", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_a_pavimento_annegati() As String
            Get
                Return ResourceManager.GetString("Pannelli_a_pavimento_annegati", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_a_pavimento_isolati() As String
            Get
                Return ResourceManager.GetString("Pannelli_a_pavimento_isolati", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_a_pavimento_isolati0() As String
            Get
                Return ResourceManager.GetString("Pannelli_a_pavimento_isolati0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_annegati_a_pavimento() As String
            Get
                Return ResourceManager.GetString("Pannelli_annegati_a_pavimento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_annegati_a_soffitto() As String
            Get
                Return ResourceManager.GetString("Pannelli_annegati_a_soffitto", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_isolati_annegato_a_pa() As String
            Get
                Return ResourceManager.GetString("Pannelli_isolati_annegato_a_pa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannelli_non_isolati_annegati_() As String
            Get
                Return ResourceManager.GetString("Pannelli_non_isolati_annegati_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property pannello_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannello_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Pannello_con_area_utile_assegn() As String
            Get
                Return ResourceManager.GetString("Pannello_con_area_utile_assegn", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannello_con_percentuale_di_ca() As String
            Get
                Return ResourceManager.GetString("Pannello_con_percentuale_di_ca", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannello_con_potenza_assegnata() As String
            Get
                Return ResourceManager.GetString("Pannello_con_potenza_assegnata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannello_con_temperatura_del_l() As String
            Get
                Return ResourceManager.GetString("Pannello_con_temperatura_del_l", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pannello_del_locale() As String
            Get
                Return ResourceManager.GetString("Pannello_del_locale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property pannello_solare_fotovoltaico_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannello_solare_fotovoltaico_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pannello_solare_termico_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannello_solare_termico_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Parametri_del_materiale() As String
            Get
                Return ResourceManager.GetString("Parametri_del_materiale", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parametro_TipoInterpolazione_n() As String
            Get
                Return ResourceManager.GetString("Parametro_TipoInterpolazione_n", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parametro_TipoParametro_non_im() As String
            Get
                Return ResourceManager.GetString("Parametro_TipoParametro_non_im", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parapetto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Parapetto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property parapetto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parapetto_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property parete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property parete_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Parete_con_pavimento() As String
            Get
                Return ResourceManager.GetString("Parete_con_pavimento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_con_pavimento_e_balcone() As String
            Get
                Return ResourceManager.GetString("Parete_con_pavimento_e_balcone", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_con_pilastro() As String
            Get
                Return ResourceManager.GetString("Parete_con_pilastro", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Parete_esterna_con_parete_inte() As String
            Get
                Return ResourceManager.GetString("Parete_esterna_con_parete_inte", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pareti() As String
            Get
                Return ResourceManager.GetString("Pareti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property pareti0() As String
            Get
                Return ResourceManager.GetString("pareti0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PARTICELLA() As String
            Get
                Return ResourceManager.GetString("PARTICELLA", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Particella_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Particella_dell_appartamento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Passaggio_di_proprieta() As String
            Get
                Return ResourceManager.GetString("Passaggio_di_proprieta", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Passo_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Passo_di_calcolo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property passo0() As String
            Get
                Return ResourceManager.GetString("passo0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Passo2() As String
            Get
                Return ResourceManager.GetString("Passo2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pavimenti() As String
            Get
                Return ResourceManager.GetString("Pavimenti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property pavimenti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pavimenti_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pavimento_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pavimento_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Pe_Pa_Valore_medio_mensile_del() As String
            Get
                Return ResourceManager.GetString("Pe_Pa_Valore_medio_mensile_del", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Penitenziari() As String
            Get
                Return ResourceManager.GetString("Penitenziari", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_accedere_al_servizio_è_nec() As String
            Get
                Return ResourceManager.GetString("Per_accedere_al_servizio_è_nec", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_poter_accedere_a_Logical_C() As String
            Get
                Return ResourceManager.GetString("Per_poter_accedere_a_Logical_C", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_scostamenti_minimi_i_risul() As String
            Get
                Return ResourceManager.GetString("Per_scostamenti_minimi_i_risul", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_singolo_ambiente_climatica() As String
            Get
                Return ResourceManager.GetString("Per_singolo_ambiente_climatica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_tua_comodità_ti_è_appena_s() As String
            Get
                Return ResourceManager.GetString("Per_tua_comodità_ti_è_appena_s", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_tubazioni_incassate_nella_() As String
            Get
                Return ResourceManager.GetString("Per_tubazioni_incassate_nella_", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_tubazioni_interrate_Lambda() As String
            Get
                Return ResourceManager.GetString("Per_tubazioni_interrate_Lambda", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Per_utilizzare_il_servizio_dev() As String
            Get
                Return ResourceManager.GetString("Per_utilizzare_il_servizio_dev", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Persiane() As String
            Get
                Return ResourceManager.GetString("Persiane", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property persone_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("persone_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property persone_60() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("persone_60", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Piace_a() As String
            Get
                Return ResourceManager.GetString("Piace_a", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Piana() As String
            Get
                Return ResourceManager.GetString("Piana", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PIANI() As String
            Get
                Return ResourceManager.GetString("PIANI", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Piano() As String
            Get
                Return ResourceManager.GetString("Piano", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PIANO0() As String
            Get
                Return ResourceManager.GetString("PIANO0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pilastro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pilastro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pilastro_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pilastro_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property piu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("piu_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property piu_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("piu_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Plastica() As String
            Get
                Return ResourceManager.GetString("Plastica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property pointer_grigio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pointer_grigio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property polilinea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("polilinea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pompa_di_calore() As String
            Get
                Return ResourceManager.GetString("pompa_di_calore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ponte_fem_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponte_fem_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ponte_oriz_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponte_oriz_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ponte_termico_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponte_termico_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ponte_termico_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponte_termico_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_di_tipo_geometri() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_di_tipo_geometri", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_di_tipo_geometri0() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_di_tipo_geometri0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_formato_dal_cont() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_formato_dal_cont", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Ponte_termico_formato_dalla_gi() As String
            Get
                Return ResourceManager.GetString("Ponte_termico_formato_dalla_gi", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ponte_vert_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponte_vert_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ponte_verticale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ponte_verticale_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pontefix() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pontefix", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pontemiglioratofix() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pontemiglioratofix", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PontiTermici_Orizzontali() As String
            Get
                Return ResourceManager.GetString("PontiTermici_Orizzontali", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PontiTermici_Verticali() As String
            Get
                Return ResourceManager.GetString("PontiTermici_Verticali", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property porta_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("porta_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property porta_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("porta_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property portata_m_h() As String
            Get
                Return ResourceManager.GetString("portata_m_h", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Porte() As String
            Get
                Return ResourceManager.GetString("Porte", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Portelloni() As String
            Get
                Return ResourceManager.GetString("Portelloni", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property PortraitHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PortraitHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Posizione_di_regolazione() As String
            Get
                Return ResourceManager.GetString("Posizione_di_regolazione", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Potenza_in_Watt_del_radiatore() As String
            Get
                Return ResourceManager.GetString("Potenza_in_Watt_del_radiatore", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Potenza_W() As String
            Get
                Return ResourceManager.GetString("Potenza_W", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property POTENZA_W0() As String
            Get
                Return ResourceManager.GetString("POTENZA_W0", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pozzo_caldo() As String
            Get
                Return ResourceManager.GetString("Pozzo_caldo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pozzo_freddo() As String
            Get
                Return ResourceManager.GetString("Pozzo_freddo", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property precalcolate_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("precalcolate_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Precedente() As String
            Get
                Return ResourceManager.GetString("Precedente", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Preferiti() As String
            Get
                Return ResourceManager.GetString("Preferiti", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property preferiti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferiti_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property preferiti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferiti_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property preferiti2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferiti2_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property preferiti2_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preferiti2_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Premia_con_Mi_piace_l_elemento() As String
            Get
                Return ResourceManager.GetString("Premia_con_Mi_piace_l_elemento", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Preparazione_fattori_di_calcol() As String
            Get
                Return ResourceManager.GetString("Preparazione_fattori_di_calcol", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property presenti_nel_pacchetto_di_sinc() As String
            Get
                Return ResourceManager.GetString("presenti_nel_pacchetto_di_sinc", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Presenza_nell_edificio() As String
            Get
                Return ResourceManager.GetString("Presenza_nell_edificio", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pressione_di_saturazione_Pa() As String
            Get
                Return ResourceManager.GetString("Pressione_di_saturazione_Pa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Pressione_di_vapore_Pa() As String
            Get
                Return ResourceManager.GetString("Pressione_di_vapore_Pa", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property prima_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prima_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Prima_di_condividere_devi_effe() As String
            Get
                Return ResourceManager.GetString("Prima_di_condividere_devi_effe", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property primo_livello() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("primo_livello", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PRINCIPALI_RISULTATI_DEL_CALCO() As String
            Get
                Return ResourceManager.GetString("PRINCIPALI_RISULTATI_DEL_CALCO", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
