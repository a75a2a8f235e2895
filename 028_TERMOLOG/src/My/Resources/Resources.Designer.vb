Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.Solare.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property _0_Latitudine_Nord() As String
            Get
                Return ResourceManager.GetString("_0_Latitudine_Nord", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _0_RalvaLin_Tutti_i_diritt() As String
            Get
                Return ResourceManager.GetString("_0_RalvaLin_Tutti_i_diritt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _023_Tip_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_023_Tip_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _1_stella() As String
            Get
                Return ResourceManager.GetString("_1_stella", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _2017_0_Codice_cliente_1_2() As String
            Get
                Return ResourceManager.GetString("_2017_0_Codice_cliente_1_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _24_mostra_diagrammi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_24_mostra_diagrammi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _2_stelle() As String
            Get
                Return ResourceManager.GetString("_2_stelle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _3_stelle() As String
            Get
                Return ResourceManager.GetString("_3_stelle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _4_stelle() As String
            Get
                Return ResourceManager.GetString("_4_stelle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _all_archivio() As String
            Get
                Return ResourceManager.GetString("_all_archivio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _all_archivio0() As String
            Get
                Return ResourceManager.GetString("_all_archivio0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Copertura() As String
            Get
                Return ResourceManager.GetString("_Copertura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Dati_pannello_solare_fotovolt() As String
            Get
                Return ResourceManager.GetString("_Dati_pannello_solare_fotovolt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Dati_pannello_solare_termico() As String
            Get
                Return ResourceManager.GetString("_Dati_pannello_solare_termico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Doppio_clic_per_modificare() As String
            Get
                Return ResourceManager.GetString("_Doppio_clic_per_modificare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _è_stato_aperto_in_sola_lettur() As String
            Get
                Return ResourceManager.GetString("_è_stato_aperto_in_sola_lettur", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _elementi() As String
            Get
                Return ResourceManager.GetString("_elementi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _elementi_trovati_in_archivio() As String
            Get
                Return ResourceManager.GetString("_elementi_trovati_in_archivio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Il_metodo_F_CHART_potrebbe_no0() As String
            Get
                Return ResourceManager.GetString("_Il_metodo_F_CHART_potrebbe_no0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Invia_il_file_al_Servizio_di_() As String
            Get
                Return ResourceManager.GetString("_Invia_il_file_al_Servizio_di_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Latitudine_Nord() As String
            Get
                Return ResourceManager.GetString("_Latitudine_Nord", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _nell_archivi_o() As String
            Get
                Return ResourceManager.GetString("_nell_archivi_o", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _nell_archivio() As String
            Get
                Return ResourceManager.GetString("_nell_archivio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Nuovo_pannello_solare_fotovol() As String
            Get
                Return ResourceManager.GetString("_Nuovo_pannello_solare_fotovol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Nuovo_pannello_solare_termico() As String
            Get
                Return ResourceManager.GetString("_Nuovo_pannello_solare_termico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Versione_dimostrativa() As String
            Get
                Return ResourceManager.GetString("_Versione_dimostrativa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Versione_in_prova() As String
            Get
                Return ResourceManager.GetString("_Versione_in_prova", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Abbandonare_le_modifiche() As String
            Get
                Return ResourceManager.GetString("Abbandonare_le_modifiche", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Abbonamento_scaduto_il_0() As String
            Get
                Return ResourceManager.GetString("Abbonamento_scaduto_il_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Abbonato_fino_a_0() As String
            Get
                Return ResourceManager.GetString("Abbonato_fino_a_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Accedi_all_archivio_anagrafico() As String
            Get
                Return ResourceManager.GetString("Accedi_all_archivio_anagrafico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Accesso_Cloud_font_color_Gray_() As String
            Get
                Return ResourceManager.GetString("Accesso_Cloud_font_color_Gray_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Accesso_Cloud_font_color_Gray_0() As String
            Get
                Return ResourceManager.GetString("Accesso_Cloud_font_color_Gray_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ad_esempio_80_Vedi_EN_12975() As String
            Get
                Return ResourceManager.GetString("Ad_esempio_80_Vedi_EN_12975", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ad_esempio_da_0_05_a_0_015_Ved() As String
            Get
                Return ResourceManager.GetString("Ad_esempio_da_0_05_a_0_015_Ved", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ad_esempio_da_1_2_a_4_Vedi_EN_() As String
            Get
                Return ResourceManager.GetString("Ad_esempio_da_1_2_a_4_Vedi_EN_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ad_esempio_un_ostacolo_è_un_ed() As String
            Get
                Return ResourceManager.GetString("Ad_esempio_un_ostacolo_è_un_ed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Affiancamento_Tecnico() As String
            Get
                Return ResourceManager.GetString("Affiancamento_Tecnico", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aggiorna_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiorna_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aggiorna_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiorna_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Aggiorna_l_elenco_degli_ultimi() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_ultimi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Aggiunge_un_ostacolo_al_percor() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_ostacolo_al_percor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AGGIUNGI_PUNTO() As String
            Get
                Return ResourceManager.GetString("AGGIUNGI_PUNTO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Aggiungi_un_ostacolo_poligonal() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_ostacolo_poligonal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Aggiungi_un_ostacolo_rettangol() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_ostacolo_rettangol", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aggiungiConTesto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungiConTesto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aggiungiConTesto_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungiConTesto_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Ago() As String
            Get
                Return ResourceManager.GetString("Ago", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Altre_attività_ricettive_diver() As String
            Get
                Return ResourceManager.GetString("Altre_attività_ricettive_diver", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Altri_strati_di_film_sottile() As String
            Get
                Return ResourceManager.GetString("Altri_strati_di_film_sottile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property altro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("altro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Anagrafica() As String
            Get
                Return ResourceManager.GetString("Anagrafica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Angolo_formato_dalla_proiezion() As String
            Get
                Return ResourceManager.GetString("Angolo_formato_dalla_proiezion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Angolo_in_tra_la_superficie_de() As String
            Get
                Return ResourceManager.GetString("Angolo_in_tra_la_superficie_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ANNULLA_INSERIMENTO() As String
            Get
                Return ResourceManager.GetString("ANNULLA_INSERIMENTO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property anteprima() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anteprima", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apparecchio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apparecchio_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Apr() As String
            Get
                Return ResourceManager.GetString("Apr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Apre_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apre_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Apre_un_impianto_a_pannelli_so() As String
            Get
                Return ResourceManager.GetString("Apre_un_impianto_a_pannelli_so", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Apri_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apri_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Apri_un_impianto_a_pannelli_da() As String
            Get
                Return ResourceManager.GetString("Apri_un_impianto_a_pannelli_da", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Archivio_generale_di_TERMOLOG_() As String
            Get
                Return ResourceManager.GetString("Archivio_generale_di_TERMOLOG_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Archivio_pannelli_fotovoltaici() As String
            Get
                Return ResourceManager.GetString("Archivio_pannelli_fotovoltaici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Archivio_pannelli_fotovoltaici0() As String
            Get
                Return ResourceManager.GetString("Archivio_pannelli_fotovoltaici0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Archivio_pannelli_solari_termi() As String
            Get
                Return ResourceManager.GetString("Archivio_pannelli_solari_termi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Archivio_pannelli_solari_termi0() As String
            Get
                Return ResourceManager.GetString("Archivio_pannelli_solari_termi0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Area() As String
            Get
                Return ResourceManager.GetString("Area", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property area_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("area_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property AREA_DEL_PANNELLO() As String
            Get
                Return ResourceManager.GetString("AREA_DEL_PANNELLO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Area_del_singolo_pannello_sola() As String
            Get
                Return ResourceManager.GetString("Area_del_singolo_pannello_sola", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Area_m() As String
            Get
                Return ResourceManager.GetString("Area_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Area_minima_necessaria() As String
            Get
                Return ResourceManager.GetString("Area_minima_necessaria", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Area_totale_di_captazione() As String
            Get
                Return ResourceManager.GetString("Area_totale_di_captazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Asfalto_invecchiato_0_10() As String
            Get
                Return ResourceManager.GetString("Asfalto_invecchiato_0_10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ATTENZIONE() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione_elimino_gli_ostacol() As String
            Get
                Return ResourceManager.GetString("Attenzione_elimino_gli_ostacol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione_il_file() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_file", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione_il_progetto_corrent() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_progetto_corrent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione_l_area_dei_pannelli() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_area_dei_pannelli", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione_l_area_dei_pannelli0() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_area_dei_pannelli0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione_l_ostacolo_ha_un_ar() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_ostacolo_ha_un_ar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione_questo_oggetto_è_bl() As String
            Get
                Return ResourceManager.GetString("Attenzione_questo_oggetto_è_bl", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione0() As String
            Get
                Return ResourceManager.GetString("Attenzione0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attiva_una_connessione_in_desk() As String
            Get
                Return ResourceManager.GetString("Attiva_una_connessione_in_desk", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attività_ospedaliera_con_perno() As String
            Get
                Return ResourceManager.GetString("Attività_ospedaliera_con_perno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attività_ospedaliera_day_hospi() As String
            Get
                Return ResourceManager.GetString("Attività_ospedaliera_day_hospi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attività_sportive_palestre() As String
            Get
                Return ResourceManager.GetString("Attività_sportive_palestre", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Avvia_il_calcolo_del_pannello_() As String
            Get
                Return ResourceManager.GetString("Avvia_il_calcolo_del_pannello_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Avvia_il_calcolo_dell_impianto() As String
            Get
                Return ResourceManager.GetString("Avvia_il_calcolo_dell_impianto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Azimut() As String
            Get
                Return ResourceManager.GetString("Azimut", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Bosco_di_conifere_d_inverno_0_() As String
            Get
                Return ResourceManager.GetString("Bosco_di_conifere_d_inverno_0_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Bosco_in_autunno_Campi_con_rac() As String
            Get
                Return ResourceManager.GetString("Bosco_in_autunno_Campi_con_rac", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Calcestruzzo_invecchiato_0_22() As String
            Get
                Return ResourceManager.GetString("Calcestruzzo_invecchiato_0_22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Calcola_il_fabbisogno_elettric() As String
            Get
                Return ResourceManager.GetString("Calcola_il_fabbisogno_elettric", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Calcola_il_fabbisogno_energeti() As String
            Get
                Return ResourceManager.GetString("Calcola_il_fabbisogno_energeti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Calcola_l_impianto_a_pannelli_() As String
            Get
                Return ResourceManager.GetString("Calcola_l_impianto_a_pannelli_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property calcolato() As String
            Get
                Return ResourceManager.GetString("calcolato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CALCOLO_AUTOMATICO_DELL_AREA() As String
            Get
                Return ResourceManager.GetString("CALCOLO_AUTOMATICO_DELL_AREA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Calcolo_del_coefficiente_globa() As String
            Get
                Return ResourceManager.GetString("Calcolo_del_coefficiente_globa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Calcolo_del_rendimento_del_cir() As String
            Get
                Return ResourceManager.GetString("Calcolo_del_rendimento_del_cir", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Cambia_la_cartella_dei_progett() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_dei_progett", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Cambia_la_cartella_dei_progett0() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_dei_progett0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Capacità_nominale_del_serbatoi() As String
            Get
                Return ResourceManager.GetString("Capacità_nominale_del_serbatoi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Caratteristiche_dell_impianto_() As String
            Get
                Return ResourceManager.GetString("Caratteristiche_dell_impianto_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Carichi_elettrici() As String
            Get
                Return ResourceManager.GetString("Carichi_elettrici", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property carico_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carico_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Carico_elettrico() As String
            Get
                Return ResourceManager.GetString("Carico_elettrico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Carico_elettrico_del_mese_dopp() As String
            Get
                Return ResourceManager.GetString("Carico_elettrico_del_mese_dopp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property carta_solare1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carta_solare1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property carta_solare2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carta_solare2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Catering_e_self_service() As String
            Get
                Return ResourceManager.GetString("Catering_e_self_service", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property chiudi_ricerca_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chiudi_ricerca_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CLIC_per_modificare_PREFERITO_() As String
            Get
                Return ResourceManager.GetString("CLIC_per_modificare_PREFERITO_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CLIC_SINISTRO_e_trascina_per_d() As String
            Get
                Return ResourceManager.GetString("CLIC_SINISTRO_e_trascina_per_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CLIC_SINISTRO_o_CLIC_ROTELLA_o() As String
            Get
                Return ResourceManager.GetString("CLIC_SINISTRO_o_CLIC_ROTELLA_o", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CLIC_SINISTRO_per_definire_l_o() As String
            Get
                Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_l_o", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CLIC_SINISTRO_per_definire_un_() As String
            Get
                Return ResourceManager.GetString("CLIC_SINISTRO_per_definire_un_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CLIC_SINISTRO_per_selezionare_() As String
            Get
                Return ResourceManager.GetString("CLIC_SINISTRO_per_selezionare_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CLIC_sinistro_TRASCINA_per_def() As String
            Get
                Return ResourceManager.GetString("CLIC_sinistro_TRASCINA_per_def", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_il_pulsante_per_poter_s() As String
            Get
                Return ResourceManager.GetString("Clicca_il_pulsante_per_poter_s", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_accedere_a_Logical_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_accedere_a_Logical_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_aggiungere_un_punto() As String
            Get
                Return ResourceManager.GetString("Clicca_per_aggiungere_un_punto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_annullare_l_operazi() As String
            Get
                Return ResourceManager.GetString("Clicca_per_annullare_l_operazi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_definire_ingrandire() As String
            Get
                Return ResourceManager.GetString("Clicca_per_definire_ingrandire", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_eliminare_gli_ogget() As String
            Get
                Return ResourceManager.GetString("Clicca_per_eliminare_gli_ogget", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_eliminare_l_ultimo_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_eliminare_l_ultimo_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property clicca_per_impostare() As String
            Get
                Return ResourceManager.GetString("clicca_per_impostare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_inquadrare_tutto_il() As String
            Get
                Return ResourceManager.GetString("Clicca_per_inquadrare_tutto_il", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_modificare_le_propr() As String
            Get
                Return ResourceManager.GetString("Clicca_per_modificare_le_propr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_per_vedere_l_anteprima_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_vedere_l_anteprima_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clicca_qui_per_assegnare_la_du() As String
            Get
                Return ResourceManager.GetString("Clicca_qui_per_assegnare_la_du", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coeff_a1() As String
            Get
                Return ResourceManager.GetString("Coeff_a1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coeff_a2() As String
            Get
                Return ResourceManager.GetString("Coeff_a2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coeff_di_perdita_a1() As String
            Get
                Return ResourceManager.GetString("Coeff_di_perdita_a1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coeff_di_perdita_a2() As String
            Get
                Return ResourceManager.GetString("Coeff_di_perdita_a2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COEFF_LINEARE_DI_PERDITA() As String
            Get
                Return ResourceManager.GetString("COEFF_LINEARE_DI_PERDITA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coeff_lineare_di_perdita_per_d() As String
            Get
                Return ResourceManager.GetString("Coeff_lineare_di_perdita_per_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COEFF_QUADRATICO_DI_PERDITA() As String
            Get
                Return ResourceManager.GetString("COEFF_QUADRATICO_DI_PERDITA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coeff_quadratico_di_perdita_pe() As String
            Get
                Return ResourceManager.GetString("Coeff_quadratico_di_perdita_pe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Coefficiente_di_correzione_del() As String
            Get
                Return ResourceManager.GetString("Coefficiente_di_correzione_del", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COEFFICIENTE_DI_DISPERSIONE_TE() As String
            Get
                Return ResourceManager.GetString("COEFFICIENTE_DI_DISPERSIONE_TE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COEFFICIENTE_GLOBALE_DI_PERDIT() As String
            Get
                Return ResourceManager.GetString("COEFFICIENTE_GLOBALE_DI_PERDIT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COEFFICIENTE_LINEARE_DI_VARIAZ() As String
            Get
                Return ResourceManager.GetString("COEFFICIENTE_LINEARE_DI_VARIAZ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Collettore_a_tubi_sottovuoto_c() As String
            Get
                Return ResourceManager.GetString("Collettore_a_tubi_sottovuoto_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Collettore_a_tubi_sottovuoto_c0() As String
            Get
                Return ResourceManager.GetString("Collettore_a_tubi_sottovuoto_c0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Collettore_piano_non_vetrato() As String
            Get
                Return ResourceManager.GetString("Collettore_piano_non_vetrato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Collettore_piano_vetrato() As String
            Get
                Return ResourceManager.GetString("Collettore_piano_vetrato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property COMUNE() As String
            Get
                Return ResourceManager.GetString("COMUNE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condividi_l_elemento_seleziona() As String
            Get
                Return ResourceManager.GetString("Condividi_l_elemento_seleziona", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Condivisione_di() As String
            Get
                Return ResourceManager.GetString("Condivisione_di", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property condominio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condominio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property copertura_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copertura_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_elemento() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_elemento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_un_nuovo_pannello_solare_() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_pannello_solare_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Crea_una_relazione_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Crea_una_relazione_di_calcolo", resourceCulture)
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
        
        Friend ReadOnly Property Dati_del_mio_studio_font_color() As String
            Get
                Return ResourceManager.GetString("Dati_del_mio_studio_font_color", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dati_di_consumo_mese_di() As String
            Get
                Return ResourceManager.GetString("Dati_di_consumo_mese_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property demo() As String
            Get
                Return ResourceManager.GetString("demo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione() As String
            Get
                Return ResourceManager.GetString("Descrizione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DESTINAZIONE_IMPIANTO_TERMICO_() As String
            Get
                Return ResourceManager.GetString("DESTINAZIONE_IMPIANTO_TERMICO_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Devi_prima_salvare_il_lavoro_c() As String
            Get
                Return ResourceManager.GetString("Devi_prima_salvare_il_lavoro_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Diagramma_solare_di() As String
            Get
                Return ResourceManager.GetString("Diagramma_solare_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Diagramma_solare_di_0_1() As String
            Get
                Return ResourceManager.GetString("Diagramma_solare_di_0_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Diagramma_solare_di0() As String
            Get
                Return ResourceManager.GetString("Diagramma_solare_di0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dic() As String
            Get
                Return ResourceManager.GetString("Dic", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Diffusa() As String
            Get
                Return ResourceManager.GetString("Diffusa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Digita_il_nome_del_comune_o_un() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_comune_o_un", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Digita_il_testo_da_cercare_e_p() As String
            Get
                Return ResourceManager.GetString("Digita_il_testo_da_cercare_e_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Digita_l_indirizzo_del_sito_da() As String
            Get
                Return ResourceManager.GetString("Digita_l_indirizzo_del_sito_da", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Diretta() As String
            Get
                Return ResourceManager.GetString("Diretta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property disegnaPoligonale() As String
            Get
                Return ResourceManager.GetString("disegnaPoligonale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property disegnaRettangolare() As String
            Get
                Return ResourceManager.GetString("disegnaRettangolare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dlgs_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dlgs_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DOPPIO_CLIC_per_modificare() As String
            Get
                Return ResourceManager.GetString("DOPPIO_CLIC_per_modificare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DUPLICA() As String
            Get
                Return ResourceManager.GetString("DUPLICA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Duplica_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Duplica_l_elemento_selezionato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Durata_h_gg() As String
            Get
                Return ResourceManager.GetString("Durata_h_gg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_il_fattore_di_conversione_pe() As String
            Get
                Return ResourceManager.GetString("E_il_fattore_di_conversione_pe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_il_fattore_di_potenza_di_pic() As String
            Get
                Return ResourceManager.GetString("E_il_fattore_di_potenza_di_pic", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_Irradiazione_solare_sul_pian() As String
            Get
                Return ResourceManager.GetString("E_Irradiazione_solare_sul_pian", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_indicare_il_coeff() As String
            Get
                Return ResourceManager.GetString("E_necessario_indicare_il_coeff", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_indicare_l_area_d() As String
            Get
                Return ResourceManager.GetString("E_necessario_indicare_l_area_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_il_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_il_valor0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_il_valor1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_il_valor2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_il_valor2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_un_valor() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_un_valor0() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_un_valor1() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_un_valor2() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_un_valor3() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_inserire_un_valor4() As String
            Get
                Return ResourceManager.GetString("E_necessario_inserire_un_valor4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_necessario_selezionare_il_co() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_il_co", resourceCulture)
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
        
        Friend ReadOnly Property E_necessario_selezionare_le_un() As String
            Get
                Return ResourceManager.GetString("E_necessario_selezionare_le_un", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property E_ostr_Irradiazione_solare_sul() As String
            Get
                Return ResourceManager.GetString("E_ostr_Irradiazione_solare_sul", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Eel_Carico_elettrico_annuale() As String
            Get
                Return ResourceManager.GetString("Eel_Carico_elettrico_annuale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Eel_pv_out_Energia_elettrica_p() As String
            Get
                Return ResourceManager.GetString("Eel_pv_out_Energia_elettrica_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Eel_pv_rete_Energia_elettrica_() As String
            Get
                Return ResourceManager.GetString("Eel_pv_rete_Energia_elettrica_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Efficienza() As String
            Get
                Return ResourceManager.GetString("Efficienza", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EFFICIENZA_DELL_INVERTER() As String
            Get
                Return ResourceManager.GetString("EFFICIENZA_DELL_INVERTER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Efficienza_ottica() As String
            Get
                Return ResourceManager.GetString("Efficienza_ottica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EFFICIENZA_PANNELLO() As String
            Get
                Return ResourceManager.GetString("EFFICIENZA_PANNELLO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Efficienza0() As String
            Get
                Return ResourceManager.GetString("Efficienza0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Efficienza1() As String
            Get
                Return ResourceManager.GetString("Efficienza1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Efficienza2() As String
            Get
                Return ResourceManager.GetString("Efficienza2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ELIMINA() As String
            Get
                Return ResourceManager.GetString("ELIMINA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Elimina_gli_oggetti_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimina_gli_oggetti_selezionat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Elimina_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elemento_selezionato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Elimina_l_elenco_degli_ultimi_() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elenco_degli_ultimi_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ELIMINA_PUNTO() As String
            Get
                Return ResourceManager.GetString("ELIMINA_PUNTO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Elimina_tutti_gli_ostacoli_ins() As String
            Get
                Return ResourceManager.GetString("Elimina_tutti_gli_ostacoli_ins", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Elimino_gli_oggetti_selezionat() As String
            Get
                Return ResourceManager.GetString("Elimino_gli_oggetti_selezionat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Elimino_l_elemento() As String
            Get
                Return ResourceManager.GetString("Elimino_l_elemento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Energia() As String
            Get
                Return ResourceManager.GetString("Energia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Energia_fornita() As String
            Get
                Return ResourceManager.GetString("Energia_fornita", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Energia_prodotta() As String
            Get
                Return ResourceManager.GetString("Energia_prodotta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Energia_richiesta() As String
            Get
                Return ResourceManager.GetString("Energia_richiesta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Energia_solare_prodotta_per_pr() As String
            Get
                Return ResourceManager.GetString("Energia_solare_prodotta_per_pr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Energia_solare_prodotta_per_pr0() As String
            Get
                Return ResourceManager.GetString("Energia_solare_prodotta_per_pr0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Energia_solare_prodotta_per_ri() As String
            Get
                Return ResourceManager.GetString("Energia_solare_prodotta_per_ri", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Energia_solare_prodotta_per_ri0() As String
            Get
                Return ResourceManager.GetString("Energia_solare_prodotta_per_ri0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Erba_secca_0_20() As String
            Get
                Return ResourceManager.GetString("Erba_secca_0_20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Erba_verde_0_26() As String
            Get
                Return ResourceManager.GetString("Erba_verde_0_26", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property esempio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("esempio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Esempio_puoi_esportare_in_form() As String
            Get
                Return ResourceManager.GetString("Esempio_puoi_esportare_in_form", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Esempio_rendimento_a_perdite_n() As String
            Get
                Return ResourceManager.GetString("Esempio_rendimento_a_perdite_n", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property euro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("euro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Fabbisogni_termici_per_riscald() As String
            Get
                Return ResourceManager.GetString("Fabbisogni_termici_per_riscald", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fabbisogno_di_energia_in_uscit() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_in_uscit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fabbisogno_di_energia_in_uscit0() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_in_uscit0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fabbisogno_di_energia_per_prod() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_per_prod", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fabbisogno_di_energia_per_risc() As String
            Get
                Return ResourceManager.GetString("Fabbisogno_di_energia_per_risc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FABBISOGNO_MENSILE_PER_ACS() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_MENSILE_PER_ACS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FABBISOGNO_MENSILE_PER_RISCALD() As String
            Get
                Return ResourceManager.GetString("FABBISOGNO_MENSILE_PER_RISCALD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FATTORE_DI_CONVERSIONE() As String
            Get
                Return ResourceManager.GetString("FATTORE_DI_CONVERSIONE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fattore_di_potenza_di_picco() As String
            Get
                Return ResourceManager.GetString("Fattore_di_potenza_di_picco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Feb() As String
            Get
                Return ResourceManager.GetString("Feb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fel_Frazione_di_copertura_del_() As String
            Get
                Return ResourceManager.GetString("fel_Frazione_di_copertura_del_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fH_Frazione_di_copertura_del_f() As String
            Get
                Return ResourceManager.GetString("fH_Frazione_di_copertura_del_f", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Film_sottile_di_diseleniuro_di() As String
            Get
                Return ResourceManager.GetString("Film_sottile_di_diseleniuro_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Film_sottile_di_silicio_amorfo() As String
            Get
                Return ResourceManager.GetString("Film_sottile_di_silicio_amorfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Film_sottile_di_telluro_di_cad() As String
            Get
                Return ResourceManager.GetString("Film_sottile_di_telluro_di_cad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property filtra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("filtra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Foglie_morte_0_30() As String
            Get
                Return ResourceManager.GetString("Foglie_morte_0_30", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property foto_110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("foto_110", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property foto_accumulo_alone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("foto_accumulo_alone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property foto_accumulo_rete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("foto_accumulo_rete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property foto_comunita() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("foto_comunita", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property foto_nzeb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("foto_nzeb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property foto_rete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("foto_rete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Frazione_di_copertura_del_fabb() As String
            Get
                Return ResourceManager.GetString("Frazione_di_copertura_del_fabb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Frazione_di_copertura_del_fabb0() As String
            Get
                Return ResourceManager.GetString("Frazione_di_copertura_del_fabb0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Frazione_di_copertura_del_fabb1() As String
            Get
                Return ResourceManager.GetString("Frazione_di_copertura_del_fabb1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Frazione_di_copertura_del_fabb2() As String
            Get
                Return ResourceManager.GetString("Frazione_di_copertura_del_fabb2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FRAZIONE_MINIMA_DI_COPERTURA_D() As String
            Get
                Return ResourceManager.GetString("FRAZIONE_MINIMA_DI_COPERTURA_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Funzione_non_disponibile_in_ve() As String
            Get
                Return ResourceManager.GetString("Funzione_non_disponibile_in_ve", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fW_Frazione_di_copertura_del_f() As String
            Get
                Return ResourceManager.GetString("fW_Frazione_di_copertura_del_f", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Gen() As String
            Get
                Return ResourceManager.GetString("Gen", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Generalmente_intorno_a_0_4_o_0() As String
            Get
                Return ResourceManager.GetString("Generalmente_intorno_a_0_4_o_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Generalmente_superiore_al_90() As String
            Get
                Return ResourceManager.GetString("Generalmente_superiore_al_90", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Generalmente_varia_tra_i_42_e_() As String
            Get
                Return ResourceManager.GetString("Generalmente_varia_tra_i_42_e_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property gg() As String
            Get
                Return ResourceManager.GetString("gg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Giorni() As String
            Get
                Return ResourceManager.GetString("Giorni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Giu() As String
            Get
                Return ResourceManager.GetString("Giu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GRADO_DI_VENTILAZIONE() As String
            Get
                Return ResourceManager.GetString("GRADO_DI_VENTILAZIONE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gse() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gse", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Hh_Irradiazione_totale_su_pian() As String
            Get
                Return ResourceManager.GetString("Hh_Irradiazione_totale_su_pian", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ho_aggiunto_l_elemento() As String
            Get
                Return ResourceManager.GetString("Ho_aggiunto_l_elemento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ho_sovrascritto_l_elemento() As String
            Get
                Return ResourceManager.GetString("Ho_sovrascritto_l_elemento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Hotel_con_lavanderia() As String
            Get
                Return ResourceManager.GetString("Hotel_con_lavanderia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Hotel_senza_lavanderia() As String
            Get
                Return ResourceManager.GetString("Hotel_senza_lavanderia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property I_dati_di_alcuni_pannelli_sara() As String
            Get
                Return ResourceManager.GetString("I_dati_di_alcuni_pannelli_sara", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property il_carico_elettrico_specifico_() As String
            Get
                Return ResourceManager.GetString("il_carico_elettrico_specifico_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_comando_è_attivo_solo_se_il() As String
            Get
                Return ResourceManager.GetString("Il_comando_è_attivo_solo_se_il", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_comune_che_hai_selezionato_() As String
            Get
                Return ResourceManager.GetString("Il_comune_che_hai_selezionato_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_comune_che_hai_specificato_() As String
            Get
                Return ResourceManager.GetString("Il_comune_che_hai_specificato_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_fattore_di_potenza_di_picco() As String
            Get
                Return ResourceManager.GetString("Il_fattore_di_potenza_di_picco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_file_richiesto_non_esiste() As String
            Get
                Return ResourceManager.GetString("Il_file_richiesto_non_esiste", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_file_selezionato_non_è_un_i() As String
            Get
                Return ResourceManager.GetString("Il_file_selezionato_non_è_un_i", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_file_selezionato_non_è_un_i0() As String
            Get
                Return ResourceManager.GetString("Il_file_selezionato_non_è_un_i0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_mio_abbonamento_font_color_() As String
            Get
                Return ResourceManager.GetString("Il_mio_abbonamento_font_color_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_numero_totale_dei_pannelli_() As String
            Get
                Return ResourceManager.GetString("Il_numero_totale_dei_pannelli_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_programma_non_è_stato_avvia() As String
            Get
                Return ResourceManager.GetString("Il_programma_non_è_stato_avvia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_valore_di_fpv_tiene_conto_d() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_fpv_tiene_conto_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_valore_di_uno_tra_i_paramet() As String
            Get
                Return ResourceManager.GetString("Il_valore_di_uno_tra_i_paramet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_valore_standard_è_0_2() As String
            Get
                Return ResourceManager.GetString("Il_valore_standard_è_0_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impara_TERMOLOG_con_il_b_Vi_de0() As String
            Get
                Return ResourceManager.GetString("Impara_TERMOLOG_con_il_b_Vi_de0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IMPORTA() As String
            Get
                Return ResourceManager.GetString("IMPORTA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property importa_excel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("importa_excel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property importa_excel_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("importa_excel_over", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_uno_o_più_pannelli_da_() As String
            Get
                Return ResourceManager.GetString("Importa_uno_o_più_pannelli_da_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importati() As String
            Get
                Return ResourceManager.GetString("Importati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importato_un_elemento() As String
            Get
                Return ResourceManager.GetString("Importato_un_elemento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importazione() As String
            Get
                Return ResourceManager.GetString("Importazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importazione_effettuata() As String
            Get
                Return ResourceManager.GetString("Importazione_effettuata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importazione_in_corso() As String
            Get
                Return ResourceManager.GetString("Importazione_in_corso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importazione_in_corso_di() As String
            Get
                Return ResourceManager.GetString("Importazione_in_corso_di", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Imposta_il_servizio_collegato_() As String
            Get
                Return ResourceManager.GetString("Imposta_il_servizio_collegato_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property In_caso_di_integrazione_termic() As String
            Get
                Return ResourceManager.GetString("In_caso_di_integrazione_termic", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inclinazione() As String
            Get
                Return ResourceManager.GetString("Inclinazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_il_nome_del_progetto() As String
            Get
                Return ResourceManager.GetString("Indica_il_nome_del_progetto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_la_percentuale_di_coper() As String
            Get
                Return ResourceManager.GetString("Indica_la_percentuale_di_coper", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_la_percentuale_di_coper0() As String
            Get
                Return ResourceManager.GetString("Indica_la_percentuale_di_coper0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_la_quota_di_fabbisogno_() As String
            Get
                Return ResourceManager.GetString("Indica_la_quota_di_fabbisogno_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_la_quota_di_fabbisogno_0() As String
            Get
                Return ResourceManager.GetString("Indica_la_quota_di_fabbisogno_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_la_quota_mensile_annual() As String
            Get
                Return ResourceManager.GetString("Indica_la_quota_mensile_annual", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Indica_se_è_presente_il_pozzo_() As String
            Get
                Return ResourceManager.GetString("Indica_se_è_presente_il_pozzo_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inizia_un_nuovo_impianto_a_pan() As String
            Get
                Return ResourceManager.GetString("Inizia_un_nuovo_impianto_a_pan", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserimento_Prima_i_più_recent() As String
            Get
                Return ResourceManager.GetString("Inserimento_Prima_i_più_recent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserimento_Prima_i_più_vecchi() As String
            Get
                Return ResourceManager.GetString("Inserimento_Prima_i_più_vecchi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_il_modello() As String
            Get
                Return ResourceManager.GetString("Inserire_il_modello", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_il_numero_dei_giorni_() As String
            Get
                Return ResourceManager.GetString("Inserire_il_numero_dei_giorni_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_il_tempo_di_funzionam() As String
            Get
                Return ResourceManager.GetString("Inserire_il_tempo_di_funzionam", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_la_descrizione_dell_a() As String
            Get
                Return ResourceManager.GetString("Inserire_la_descrizione_dell_a", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_la_marca() As String
            Get
                Return ResourceManager.GetString("Inserire_la_marca", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_la_potenza_elettrica_() As String
            Get
                Return ResourceManager.GetString("Inserire_la_potenza_elettrica_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_n_valore_numerico_per() As String
            Get
                Return ResourceManager.GetString("Inserire_n_valore_numerico_per", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_n_valore_numerico_per0() As String
            Get
                Return ResourceManager.GetString("Inserire_n_valore_numerico_per0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_n_valore_numerico_per1() As String
            Get
                Return ResourceManager.GetString("Inserire_n_valore_numerico_per1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe0() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe1() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe10() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe11() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe12() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe13() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe2() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe3() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe4() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe5() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe6() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe7() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe8() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inserire_un_valore_numerico_pe9() As String
            Get
                Return ResourceManager.GetString("Inserire_un_valore_numerico_pe9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Invia_il_file_solo_se_ti_è_sta() As String
            Get
                Return ResourceManager.GetString("Invia_il_file_solo_se_ti_è_sta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Irradiazione_solare_E_sul_pian() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_E_sul_pian", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Irradiazione_solare_E_sul_pian0() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_E_sul_pian0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Irradiazione_solare_giornalier() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_giornalier", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Irradiazione_solare_mensile_su() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_mensile_su", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Irradiazione_totale_Hh_su_pian() As String
            Get
                Return ResourceManager.GetString("Irradiazione_totale_Hh_su_pian", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Irradiazione_totale_media_mens() As String
            Get
                Return ResourceManager.GetString("Irradiazione_totale_media_mens", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property L_accumulo_selezionato_è_già_c() As String
            Get
                Return ResourceManager.GetString("L_accumulo_selezionato_è_già_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property L_altezza_dell_ostacolo_è_infe() As String
            Get
                Return ResourceManager.GetString("L_altezza_dell_ostacolo_è_infe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property L_applicazione_non_può_essere_() As String
            Get
                Return ResourceManager.GetString("L_applicazione_non_può_essere_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property L_area_totale_dei_pannelli_è_n() As String
            Get
                Return ResourceManager.GetString("L_area_totale_dei_pannelli_è_n", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property L_efficienza_del_pannello_non_() As String
            Get
                Return ResourceManager.GetString("L_efficienza_del_pannello_non_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property L_elemento_non_è_stato_selezio() As String
            Get
                Return ResourceManager.GetString("L_elemento_non_è_stato_selezio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property L_impianto_con_il_nome_inserit() As String
            Get
                Return ResourceManager.GetString("L_impianto_con_il_nome_inserit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property La_larghezza_dell_ostacolo_è_i() As String
            Get
                Return ResourceManager.GetString("La_larghezza_dell_ostacolo_è_i", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property La_superficie_assorbente_non_è() As String
            Get
                Return ResourceManager.GetString("La_superficie_assorbente_non_è", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property La_superficie_dei_pannelli_sol() As String
            Get
                Return ResourceManager.GetString("La_superficie_dei_pannelli_sol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property La_superficie_dei_pannelli_sol0() As String
            Get
                Return ResourceManager.GetString("La_superficie_dei_pannelli_sol0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property La_superficie_in_pianta_dell_e() As String
            Get
                Return ResourceManager.GetString("La_superficie_in_pianta_dell_e", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Legenda() As String
            Get
                Return ResourceManager.GetString("Legenda", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lug() As String
            Get
                Return ResourceManager.GetString("Lug", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mag() As String
            Get
                Return ResourceManager.GetString("Mag", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mar() As String
            Get
                Return ResourceManager.GetString("Mar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Marca_Modello() As String
            Get
                Return ResourceManager.GetString("Marca_Modello", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mese() As String
            Get
                Return ResourceManager.GetString("Mese", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property minima_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("minima_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property misura() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misura", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MODIFICA() As String
            Get
                Return ResourceManager.GetString("MODIFICA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modifica_comune() As String
            Get
                Return ResourceManager.GetString("Modifica_comune", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modifica_l_elemento_selezionat() As String
            Get
                Return ResourceManager.GetString("Modifica_l_elemento_selezionat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mostra_le_informazioni_sul_pro() As String
            Get
                Return ResourceManager.GetString("Mostra_le_informazioni_sul_pro", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mostra_le_risposte_alle_domand() As String
            Get
                Return ResourceManager.GetString("Mostra_le_risposte_alle_domand", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mostra_le_ultime_notizie_da_ww() As String
            Get
                Return ResourceManager.GetString("Mostra_le_ultime_notizie_da_ww", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property N_appartamenti_con_Su_50_m_e_2() As String
            Get
                Return ResourceManager.GetString("N_appartamenti_con_Su_50_m_e_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property N_B_Non_selezionare_la_casella() As String
            Get
                Return ResourceManager.GetString("N_B_Non_selezionare_la_casella", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property N_di_bambini() As String
            Get
                Return ResourceManager.GetString("N_di_bambini", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property N_docce_installate() As String
            Get
                Return ResourceManager.GetString("N_docce_installate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property N_gg_utilizzo() As String
            Get
                Return ResourceManager.GetString("N_gg_utilizzo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property N_letti() As String
            Get
                Return ResourceManager.GetString("N_letti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property N_ospiti() As String
            Get
                Return ResourceManager.GetString("N_ospiti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property N_pannelli() As String
            Get
                Return ResourceManager.GetString("N_pannelli", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Negozi() As String
            Get
                Return ResourceManager.GetString("Negozi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nella_versione_dimostrativa_qu() As String
            Get
                Return ResourceManager.GetString("Nella_versione_dimostrativa_qu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nessun_comune_in_archivio_cont() As String
            Get
                Return ResourceManager.GetString("Nessun_comune_in_archivio_cont", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nessun_elemento_è_stato_import() As String
            Get
                Return ResourceManager.GetString("Nessun_elemento_è_stato_import", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nessun_elemento_in_archivio() As String
            Get
                Return ResourceManager.GetString("Nessun_elemento_in_archivio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Neve_caduta_di_fresco_o_con_fi() As String
            Get
                Return ResourceManager.GetString("Neve_caduta_di_fresco_o_con_fi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NOCT() As String
            Get
                Return ResourceManager.GetString("NOCT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nome_A_Z() As String
            Get
                Return ResourceManager.GetString("Nome_A_Z", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nome_Z_A() As String
            Get
                Return ResourceManager.GetString("Nome_Z_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Non_ci_sono_ostacoli_da_elimin() As String
            Get
                Return ResourceManager.GetString("Non_ci_sono_ostacoli_da_elimin", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Non_è_possibile_calcolare_il_r() As String
            Get
                Return ResourceManager.GetString("Non_è_possibile_calcolare_il_r", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Non_riesco_a_connettermi_al_se() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_connettermi_al_se", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Non_trovo_l_archivio_della_ver() As String
            Get
                Return ResourceManager.GetString("Non_trovo_l_archivio_della_ver", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Normal_Operating_Cell_Temperat() As String
            Get
                Return ResourceManager.GetString("Normal_Operating_Cell_Temperat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nov() As String
            Get
                Return ResourceManager.GetString("Nov", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Numero_di_pannelli_del_sistema() As String
            Get
                Return ResourceManager.GetString("Numero_di_pannelli_del_sistema", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuove_bollette() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuove_bollette", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuove_bollette_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuove_bollette_over", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property NUOVO() As String
            Get
                Return ResourceManager.GetString("NUOVO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuovo_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Nuovo_pannello() As String
            Get
                Return ResourceManager.GetString("Nuovo_pannello", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Opzioni() As String
            Get
                Return ResourceManager.GetString("Opzioni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OSTACOLO() As String
            Get
                Return ResourceManager.GetString("OSTACOLO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ott() As String
            Get
                Return ResourceManager.GetString("Ott", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pan11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pan11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pannello_solare_fotovoltaico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannello_solare_fotovoltaico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pannello_solare_termico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannello_solare_termico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PARAMETRI_DEL_CIRCUITO_SOLARE() As String
            Get
                Return ResourceManager.GetString("PARAMETRI_DEL_CIRCUITO_SOLARE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Parametri_del_pannello() As String
            Get
                Return ResourceManager.GetString("Parametri_del_pannello", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Passa_alla_modalita_disegno_ostacoli() As String
            Get
                Return ResourceManager.GetString("Passa_alla_modalita_disegno_ostacoli", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Passa_alla_visualizzazione_3D() As String
            Get
                Return ResourceManager.GetString("Passa_alla_visualizzazione_3D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Passa_alla_visualizzazione_circolare() As String
            Get
                Return ResourceManager.GetString("Passa_alla_visualizzazione_circolare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_impostare_i_dati_di_calcol() As String
            Get
                Return ResourceManager.GetString("Per_impostare_i_dati_di_calcol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_inviare_il_file_all_assist() As String
            Get
                Return ResourceManager.GetString("Per_inviare_il_file_all_assist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_scostamenti_minimi_i_risul() As String
            Get
                Return ResourceManager.GetString("Per_scostamenti_minimi_i_risul", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Per_selezionare_il_comune_digi() As String
            Get
                Return ResourceManager.GetString("Per_selezionare_il_comune_digi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PERCENTUALE_DI_COPERTURA_DEL_F() As String
            Get
                Return ResourceManager.GetString("PERCENTUALE_DI_COPERTURA_DEL_F", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PERCENTUALE_DI_COPERTURA_DEL_F0() As String
            Get
                Return ResourceManager.GetString("PERCENTUALE_DI_COPERTURA_DEL_F0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Percentuale_di_copertura_richi() As String
            Get
                Return ResourceManager.GetString("Percentuale_di_copertura_richi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Permanente() As String
            Get
                Return ResourceManager.GetString("Permanente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Permette_di_annullare_l_ultima() As String
            Get
                Return ResourceManager.GetString("Permette_di_annullare_l_ultima", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Permette_di_ripetere_l_ultima_() As String
            Get
                Return ResourceManager.GetString("Permette_di_ripetere_l_ultima_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Permette_di_spostare_il_punto_() As String
            Get
                Return ResourceManager.GetString("Permette_di_spostare_il_punto_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pietrisco_0_2() As String
            Get
                Return ResourceManager.GetString("Pietrisco_0_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property potenza_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("potenza_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Potenza_W() As String
            Get
                Return ResourceManager.GetString("Potenza_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PREFERITA() As String
            Get
                Return ResourceManager.GetString("PREFERITA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Preparazione_della_relazione() As String
            Get
                Return ResourceManager.GetString("Preparazione_della_relazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prima_di_condividere_devi_effe() As String
            Get
                Return ResourceManager.GetString("Prima_di_condividere_devi_effe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property prodotta_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prodotta_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Producibilità_di_energia_elett() As String
            Get
                Return ResourceManager.GetString("Producibilità_di_energia_elett", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Producibilità_impianto_per_ACS() As String
            Get
                Return ResourceManager.GetString("Producibilità_impianto_per_ACS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Producibilità_impianto_per_ris() As String
            Get
                Return ResourceManager.GetString("Producibilità_impianto_per_ris", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Progetto_BLOCCATO() As String
            Get
                Return ResourceManager.GetString("Progetto_BLOCCATO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Progetto_Solare_Fotovoltaico_s() As String
            Get
                Return ResourceManager.GetString("Progetto_Solare_Fotovoltaico_s", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Progetto_Solare_Termico_slrx_s() As String
            Get
                Return ResourceManager.GetString("Progetto_Solare_Termico_slrx_s", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pulsante_ANNULLA() As String
            Get
                Return ResourceManager.GetString("Pulsante_ANNULLA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pulsante_ANTEPRIMA_DI_STAMPA() As String
            Get
                Return ResourceManager.GetString("Pulsante_ANTEPRIMA_DI_STAMPA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pulsante_ELIMINA() As String
            Get
                Return ResourceManager.GetString("Pulsante_ELIMINA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pulsante_PROPRIETA() As String
            Get
                Return ResourceManager.GetString("Pulsante_PROPRIETA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pulsante_RIPETI() As String
            Get
                Return ResourceManager.GetString("Pulsante_RIPETI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pulsante_SELEZIONA() As String
            Get
                Return ResourceManager.GetString("Pulsante_SELEZIONA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pulsante_ZOOM_FINESTRA() As String
            Get
                Return ResourceManager.GetString("Pulsante_ZOOM_FINESTRA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pulsante_ZOOM_TUTTO() As String
            Get
                Return ResourceManager.GetString("Pulsante_ZOOM_TUTTO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property punti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("punti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Puoi_digitare_anche_una_parte_() As String
            Get
                Return ResourceManager.GetString("Puoi_digitare_anche_una_parte_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Qgn_out_H_Fabbisogno_di_energi() As String
            Get
                Return ResourceManager.GetString("Qgn_out_H_Fabbisogno_di_energi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Qgn_out_W_Fabbisogno_di_energi() As String
            Get
                Return ResourceManager.GetString("Qgn_out_W_Fabbisogno_di_energi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Qsol_out_H_Energia_solare_prod() As String
            Get
                Return ResourceManager.GetString("Qsol_out_H_Energia_solare_prod", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Qsol_out_W_Energia_solare_prod() As String
            Get
                Return ResourceManager.GetString("Qsol_out_W_Energia_solare_prod", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Rappresenta_il_grado_di_riflet() As String
            Get
                Return ResourceManager.GetString("Rappresenta_il_grado_di_riflet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RENDIMENTO_DEL_CIRCUITO_SOLARE() As String
            Get
                Return ResourceManager.GetString("RENDIMENTO_DEL_CIRCUITO_SOLARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rete_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rete_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rettangolare_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rettangolare_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RIFLETTANZA_DELL_AMBIENTE() As String
            Get
                Return ResourceManager.GetString("RIFLETTANZA_DELL_AMBIENTE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ripete_l_ultima_azione_annulla() As String
            Get
                Return ResourceManager.GetString("Ripete_l_ultima_azione_annulla", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ristoranti() As String
            Get
                Return ResourceManager.GetString("Ristoranti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property S_esterna_m() As String
            Get
                Return ResourceManager.GetString("S_esterna_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Salva_l_impianto_a_pannelli_co() As String
            Get
                Return ResourceManager.GetString("Salva_l_impianto_a_pannelli_co", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Salva_l_impianto_corrente() As String
            Get
                Return ResourceManager.GetString("Salva_l_impianto_corrente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Scuole() As String
            Get
                Return ResourceManager.GetString("Scuole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Scuole_materne_e_asili_nido() As String
            Get
                Return ResourceManager.GetString("Scuole_materne_e_asili_nido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Se_il_valore_non_è_noto_puoi_r() As String
            Get
                Return ResourceManager.GetString("Se_il_valore_non_è_noto_puoi_r", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sei_sicuro_di_voler_eliminare_() As String
            Get
                Return ResourceManager.GetString("Sei_sicuro_di_voler_eliminare_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property seleziona() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("seleziona", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_dall_elenco_il_grado() As String
            Get
                Return ResourceManager.GetString("Seleziona_dall_elenco_il_grado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_dall_elenco_una_tipo() As String
            Get
                Return ResourceManager.GetString("Seleziona_dall_elenco_una_tipo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_dall_elenco_una_tipo0() As String
            Get
                Return ResourceManager.GetString("Seleziona_dall_elenco_una_tipo0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_l_elemento_che_vuoi_() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_elemento_che_vuoi_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_l_elemento_che_vuoi_0() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_elemento_che_vuoi_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_l_elemento_che_vuoi_1() As String
            Get
                Return ResourceManager.GetString("Seleziona_l_elemento_che_vuoi_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_la_casella_se_la_pom() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_casella_se_la_pom", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_la_tipologia_di_pann() As String
            Get
                Return ResourceManager.GetString("Seleziona_la_tipologia_di_pann", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_questa_casella_per_c() As String
            Get
                Return ResourceManager.GetString("Seleziona_questa_casella_per_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_questa_casella_per_r() As String
            Get
                Return ResourceManager.GetString("Seleziona_questa_casella_per_r", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_questa_casella_se_vu() As String
            Get
                Return ResourceManager.GetString("Seleziona_questa_casella_se_vu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_un_comune_prima_di_p() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_comune_prima_di_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_un_file_da_caricare() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_file_da_caricare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Selezionare_la_riga_da_modific() As String
            Get
                Return ResourceManager.GetString("Selezionare_la_riga_da_modific", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Selezionare_la_riga_da_modific0() As String
            Get
                Return ResourceManager.GetString("Selezionare_la_riga_da_modific0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sett() As String
            Get
                Return ResourceManager.GetString("Sett", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Si_desidera_eliminare_la_tipol() As String
            Get
                Return ResourceManager.GetString("Si_desidera_eliminare_la_tipol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Silicio_monocristallino() As String
            Get
                Return ResourceManager.GetString("Silicio_monocristallino", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Silicio_policristallino() As String
            Get
                Return ResourceManager.GetString("Silicio_policristallino", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sistema_installato_dopo_la_373() As String
            Get
                Return ResourceManager.GetString("Sistema_installato_dopo_la_373", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sistema_installato_dopo_la_3730() As String
            Get
                Return ResourceManager.GetString("Sistema_installato_dopo_la_3730", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sistema_installato_dopo_la_3731() As String
            Get
                Return ResourceManager.GetString("Sistema_installato_dopo_la_3731", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sistema_installato_prima_della() As String
            Get
                Return ResourceManager.GetString("Sistema_installato_prima_della", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Solare_Backup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Solare_Backup", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property solare_circolare_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solare_circolare_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Solare_Preriscaldamento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Solare_Preriscaldamento", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property solare_rett_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solare_rett_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Solare_termico() As String
            Get
                Return ResourceManager.GetString("Solare_termico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solare_Termico0() As String
            Get
                Return ResourceManager.GetString("Solare_Termico0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_durante_la_notte() As String
            Get
                Return ResourceManager.GetString("Solo_durante_la_notte", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_in_caso_di_emergenza() As String
            Get
                Return ResourceManager.GetString("Solo_in_caso_di_emergenza", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Specifica_in_questa_casella_il() As String
            Get
                Return ResourceManager.GetString("Specifica_in_questa_casella_il", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stagione_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stagione_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_relazione() As String
            Get
                Return ResourceManager.GetString("Stampa_relazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Strade_sterrate_0_04() As String
            Get
                Return ResourceManager.GetString("Strade_sterrate_0_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String20() As String
            Get
                Return ResourceManager.GetString("String20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Suolo_creta_marne_0_14() As String
            Get
                Return ResourceManager.GetString("Suolo_creta_marne_0_14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sup_Esterna_m() As String
            Get
                Return ResourceManager.GetString("Sup_Esterna_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sup_utile_di_pav_appartam_m() As String
            Get
                Return ResourceManager.GetString("Sup_utile_di_pav_appartam_m", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Superfici_acquose_0_07() As String
            Get
                Return ResourceManager.GetString("Superfici_acquose_0_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Superfici_chiare_di_edifici_ma() As String
            Get
                Return ResourceManager.GetString("Superfici_chiare_di_edifici_ma", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Superfici_scure_di_edifici_mat() As String
            Get
                Return ResourceManager.GetString("Superfici_scure_di_edifici_mat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Superficie_esterna() As String
            Get
                Return ResourceManager.GetString("Superficie_esterna", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Tetti_o_terrazze_in_bitume_0_1() As String
            Get
                Return ResourceManager.GetString("Tetti_o_terrazze_in_bitume_0_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Tiene_conto_della_variazione_d() As String
            Get
                Return ResourceManager.GetString("Tiene_conto_della_variazione_d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Tipo() As String
            Get
                Return ResourceManager.GetString("Tipo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Tipo_di_attività() As String
            Get
                Return ResourceManager.GetString("Tipo_di_attività", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TIPO_DI_COLLETTORE() As String
            Get
                Return ResourceManager.GetString("TIPO_DI_COLLETTORE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TIPO_DI_PANNELLO_FOTOVOLTAICO() As String
            Get
                Return ResourceManager.GetString("TIPO_DI_PANNELLO_FOTOVOLTAICO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TIPO_DI_SISTEMA() As String
            Get
                Return ResourceManager.GetString("TIPO_DI_SISTEMA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TOTALI() As String
            Get
                Return ResourceManager.GetString("TOTALI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TROVA() As String
            Get
                Return ResourceManager.GetString("TROVA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Uffici() As String
            Get
                Return ResourceManager.GetString("Uffici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Un_elemento_trovato_in_archivi() As String
            Get
                Return ResourceManager.GetString("Un_elemento_trovato_in_archivi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Valore_di_rendimento_in_percen() As String
            Get
                Return ResourceManager.GetString("Valore_di_rendimento_in_percen", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Valore_non_accettabile() As String
            Get
                Return ResourceManager.GetString("Valore_non_accettabile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Valore_non_valido() As String
            Get
                Return ResourceManager.GetString("Valore_non_valido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ValoreNumerico() As String
            Get
                Return ResourceManager.GetString("ValoreNumerico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property VERIFICA_DELLA_COPERTURA_DEL_C() As String
            Get
                Return ResourceManager.GetString("VERIFICA_DELLA_COPERTURA_DEL_C", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Verrà_inserito_il_valore_di_de() As String
            Get
                Return ResourceManager.GetString("Verrà_inserito_il_valore_di_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property VERSIONE_DEMO() As String
            Get
                Return ResourceManager.GetString("VERSIONE_DEMO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property villetta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("villetta", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Visualizza_i_dati_climatici_de() As String
            Get
                Return ResourceManager.GetString("Visualizza_i_dati_climatici_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Visualizza_il_diagramma_solare() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_diagramma_solare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Visualizza_il_manuale() As String
            Get
                Return ResourceManager.GetString("Visualizza_il_manuale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Visualizza_l_archivio_dei_pann() As String
            Get
                Return ResourceManager.GetString("Visualizza_l_archivio_dei_pann", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Visualizza_la_licenza_d_uso() As String
            Get
                Return ResourceManager.GetString("Visualizza_la_licenza_d_uso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Visualizza_solo_gli_elementi_p() As String
            Get
                Return ResourceManager.GetString("Visualizza_solo_gli_elementi_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Vuoi_abbandonare_le_modifiche_() As String
            Get
                Return ResourceManager.GetString("Vuoi_abbandonare_le_modifiche_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Vuoi_salvare_la_relazione_dell() As String
            Get
                Return ResourceManager.GetString("Vuoi_salvare_la_relazione_dell", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property FolderOpen_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FolderOpen_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Folder_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Folder_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshArrow_Green_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Team_Viewer_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Team_Viewer_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _16_pan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16_pan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _24_orienta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_24_orienta", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _24_pan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_24_pan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property acs_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acs_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property aggetto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggetto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property aggiungi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property aperto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aperto_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apri_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apri_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property apriechiudi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apriechiudi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property archivio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archivio_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ascensore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ascensore_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bonus_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bonus_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property calcolo_estivo24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo_estivo24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property chiuso_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chiuso_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property colonnina_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colonnina_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property colonnina_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colonnina_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property colori_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colori_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property condividi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condividi_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property copia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property download_MINI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_MINI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property duplica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("duplica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property elimina_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property elimina_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property elimina_24_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("elimina_24_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property generica_TV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property generica_TV_arancio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generica_TV_arancio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property illuminazione_tab() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("illuminazione_tab", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("modifica_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nuovo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property raffrescamento16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raffrescamento16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property redo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("redo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property riscaldamento_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riscaldamento_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property risultati_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("risultati_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ruota_sfondo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ruota_sfondo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property salva_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("salva_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property stampa_rilievo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_rilievo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tabellare_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabellare_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property top_interfaccia_TRM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_interfaccia_TRM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property undo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property unisci_pareti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unisci_pareti_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ventilazione_meccanica_vent_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ventilazione_meccanica_vent_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property visibile_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("visibile_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property visibile_non_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("visibile_non_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property web() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("web", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property xls_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("xls_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property zoom_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property zoom_finestra_16___Copia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_finestra_16___Copia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Inserisci_una_nuova_batteria_di_accumul() As String
            Get
                Return ResourceManager.GetString("Inserisci_una_nuova_batteria_di_accumul", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Vuoi_aprire_il_file_appena_esp() As String
            Get
                Return ResourceManager.GetString("Vuoi_aprire_il_file_appena_esp", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
