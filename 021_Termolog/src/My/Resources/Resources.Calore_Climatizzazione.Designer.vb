Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Calore_specifico_kJ_kgK() As String
            Get
                Return ResourceManager.GetString("Calore_specifico_kJ_kgK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Approvvigionamento_energetico() As String
            Get
                Return ResourceManager.GetString("cam_Approvvigionamento_energetico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Comfort_acustico() As String
            Get
                Return ResourceManager.GetString("cam_Comfort_acustico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Comfort_termo_igrometrico() As String
            Get
                Return ResourceManager.GetString("cam_Comfort_termo_igrometrico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Criteri() As String
            Get
                Return ResourceManager.GetString("cam_Criteri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Dati_generali() As String
            Get
                Return ResourceManager.GetString("cam_Dati_generali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Descrizione_criterio__() As String
            Get
                Return ResourceManager.GetString("cam_Descrizione_criterio__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Disassemblabilita_e_materia_riciclata() As String
            Get
                Return ResourceManager.GetString("cam_Disassemblabilita_e_materia_riciclata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Dispositivi_di_protezione_solare() As String
            Get
                Return ResourceManager.GetString("cam_Dispositivi_di_protezione_solare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Illuminazione_naturale() As String
            Get
                Return ResourceManager.GetString("cam_Illuminazione_naturale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Immagini() As String
            Get
                Return ResourceManager.GetString("cam_Immagini", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Prestazione_energetica_DM_Requisiti_Minimi() As String
            Get
                Return ResourceManager.GetString("cam_Prestazione_energetica_DM_Requisiti_Minimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Prestazione_energetica_Temperatura_operante() As String
            Get
                Return ResourceManager.GetString("cam_Prestazione_energetica_Temperatura_operante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Seleziona_l_immagine_da_inserire_nella_relazione() As String
            Get
                Return ResourceManager.GetString("cam_Seleziona_l_immagine_da_inserire_nella_relazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Stampa() As String
            Get
                Return ResourceManager.GetString("cam_Stampa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cam_Ventilazione() As String
            Get
                Return ResourceManager.GetString("cam_Ventilazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cambia_l_orientamento_del_dise() As String
            Get
                Return ResourceManager.GetString("Cambia_l_orientamento_del_dise", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cambia_l_orientamento_di_tutte() As String
            Get
                Return ResourceManager.GetString("Cambia_l_orientamento_di_tutte", resourceCulture)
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

        Friend ReadOnly Property Caminetto() As String
            Get
                Return ResourceManager.GetString("Caminetto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property camino_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camino_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CAMPO_DI_VARIAZIONE_differenza() As String
            Get
                Return ResourceManager.GetString("CAMPO_DI_VARIAZIONE_differenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Canale_di_distribuzione_alla_z() As String
            Get
                Return ResourceManager.GetString("Canale_di_distribuzione_alla_z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Canale_fittizio_di_distribuzio() As String
            Get
                Return ResourceManager.GetString("Canale_fittizio_di_distribuzio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Canale_principale() As String
            Get
                Return ResourceManager.GetString("Canale_principale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CANALI_D_ARIA_PERDITE_E_TEMPER() As String
            Get
                Return ResourceManager.GetString("CANALI_D_ARIA_PERDITE_E_TEMPER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancella() As String
            Get
                Return ResourceManager.GetString("Cancella", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancella_colonna() As String
            Get
                Return ResourceManager.GetString("Cancella_colonna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancella_gli_elementi_selezion() As String
            Get
                Return ResourceManager.GetString("Cancella_gli_elementi_selezion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancella_i_dati_correnti() As String
            Get
                Return ResourceManager.GetString("Cancella_i_dati_correnti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancella_l_analisi_selezionata() As String
            Get
                Return ResourceManager.GetString("Cancella_l_analisi_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancella_struttura() As String
            Get
                Return ResourceManager.GetString("Cancella_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancello_la_cronologia_di_rice() As String
            Get
                Return ResourceManager.GetString("Cancello_la_cronologia_di_rice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancello_la_ricerca_in_corso() As String
            Get
                Return ResourceManager.GetString("Cancello_la_ricerca_in_corso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cantina() As String
            Get
                Return ResourceManager.GetString("Cantina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Capacità_termica_ASC() As String
            Get
                Return ResourceManager.GetString("Capacità_termica_ASC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Capacità_termica_della_struttu() As String
            Get
                Return ResourceManager.GetString("Capacità_termica_della_struttu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Capacità_termica_DESC() As String
            Get
                Return ResourceManager.GetString("Capacità_termica_DESC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Capacità_termica_esterna_C2() As String
            Get
                Return ResourceManager.GetString("Capacità_termica_esterna_C2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Capacità_termica_interna_C1() As String
            Get
                Return ResourceManager.GetString("Capacità_termica_interna_C1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carattere_non_valido_alla_posi() As String
            Get
                Return ResourceManager.GetString("Carattere_non_valido_alla_posi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Caratteristiche() As String
            Get
                Return ResourceManager.GetString("Caratteristiche", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carbone() As String
            Get
                Return ResourceManager.GetString("Carbone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carica_i_dati_climatici_da_un_() As String
            Get
                Return ResourceManager.GetString("Carica_i_dati_climatici_da_un_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carica_i_dati_di_schedule_da_u() As String
            Get
                Return ResourceManager.GetString("Carica_i_dati_di_schedule_da_u", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carica_strutture_da_un_file_CS() As String
            Get
                Return ResourceManager.GetString("Carica_strutture_da_un_file_CS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carica_un_modello_di_analisi_p() As String
            Get
                Return ResourceManager.GetString("Carica_un_modello_di_analisi_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carica_un_progetto_da_file() As String
            Get
                Return ResourceManager.GetString("Carica_un_progetto_da_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Caricamento() As String
            Get
                Return ResourceManager.GetString("Caricamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Caricamento_dati() As String
            Get
                Return ResourceManager.GetString("Caricamento_dati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Caricamento_dati_dal_motore_CE() As String
            Get
                Return ResourceManager.GetString("Caricamento_dati_dal_motore_CE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Caricamento_dei_dati_di_involu() As String
            Get
                Return ResourceManager.GetString("Caricamento_dei_dati_di_involu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Caricamento_documento() As String
            Get
                Return ResourceManager.GetString("Caricamento_documento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Caricamento_informazioni_aggiu() As String
            Get
                Return ResourceManager.GetString("Caricamento_informazioni_aggiu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carichi_interni() As String
            Get
                Return ResourceManager.GetString("Carichi_interni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CARICHI_TERMICI_ESTIVI_Calcolo() As String
            Get
                Return ResourceManager.GetString("CARICHI_TERMICI_ESTIVI_Calcolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carichi_termici_totali() As String
            Get
                Return ResourceManager.GetString("Carichi_termici_totali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_50() As String
            Get
                Return ResourceManager.GetString("Carico_50", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_70() As String
            Get
                Return ResourceManager.GetString("Carico_70", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_le_dispersioni() As String
            Get
                Return ResourceManager.GetString("Carico_le_dispersioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_medio_sul_supporto_del_() As String
            Get
                Return ResourceManager.GetString("Carico_medio_sul_supporto_del_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_minimo() As String
            Get
                Return ResourceManager.GetString("Carico_minimo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_risultati_condominio() As String
            Get
                Return ResourceManager.GetString("Carico_risultati_condominio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_termico_ESTIVO_br() As String
            Get
                Return ResourceManager.GetString("Carico_termico_ESTIVO_br", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_termico_estivo_dell_int() As String
            Get
                Return ResourceManager.GetString("Carico_termico_estivo_dell_int", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_termico_estivo_per_sing() As String
            Get
                Return ResourceManager.GetString("Carico_termico_estivo_per_sing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_termico_estivo_per_unit() As String
            Get
                Return ResourceManager.GetString("Carico_termico_estivo_per_unit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Carico_termico_INVERNALE_br() As String
            Get
                Return ResourceManager.GetString("Carico_termico_INVERNALE_br", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cartella_non_impostata_o_manca() As String
            Get
                Return ResourceManager.GetString("Cartella_non_impostata_o_manca", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property casaclima_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("casaclima_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property casaclima_logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("casaclima_logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cassonetti() As String
            Get
                Return ResourceManager.GetString("Cassonetti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cassonetto() As String
            Get
                Return ResourceManager.GetString("Cassonetto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cassonetto0() As String
            Get
                Return ResourceManager.GetString("cassonetto0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Categoria() As String
            Get
                Return ResourceManager.GetString("Categoria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CATEGORIA_CAT() As String
            Get
                Return ResourceManager.GetString("CATEGORIA_CAT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Categoria_catastale() As String
            Get
                Return ResourceManager.GetString("Categoria_catastale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Categoria_catastale_dell_appar() As String
            Get
                Return ResourceManager.GetString("Categoria_catastale_dell_appar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property celle_sottolineate_in_rosso_po() As String
            Get
                Return ResourceManager.GetString("celle_sottolineate_in_rosso_po", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cemento_armato() As String
            Get
                Return ResourceManager.GetString("Cemento_armato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_generatore_1_il_ren() As String
            Get
                Return ResourceManager.GetString("Centrale_0_generatore_1_il_ren", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_generatore_1_il_val() As String
            Get
                Return ResourceManager.GetString("Centrale_0_generatore_1_il_val", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_generatore_1_la_per() As String
            Get
                Return ResourceManager.GetString("Centrale_0_generatore_1_la_per", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_generatore_1_la_per0() As String
            Get
                Return ResourceManager.GetString("Centrale_0_generatore_1_la_per0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_il_valore_di_ripart() As String
            Get
                Return ResourceManager.GetString("Centrale_0_il_valore_di_ripart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_in_un_sistema_diret() As String
            Get
                Return ResourceManager.GetString("Centrale_0_in_un_sistema_diret", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_in_un_sistema_idron() As String
            Get
                Return ResourceManager.GetString("Centrale_0_in_un_sistema_idron", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_l_unico_generatore_() As String
            Get
                Return ResourceManager.GetString("Centrale_0_l_unico_generatore_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_non_è_possibile_col() As String
            Get
                Return ResourceManager.GetString("Centrale_0_non_è_possibile_col", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_non_è_possibile_usa() As String
            Get
                Return ResourceManager.GetString("Centrale_0_non_è_possibile_usa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_non_e_possibile_utilizzare_questo_tipo_di_generatore_() As String
            Get
                Return ResourceManager.GetString("Centrale_0_non_e_possibile_utilizzare_questo_tipo_di_generatore_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_pdc_assorbimento() As String
            Get
                Return ResourceManager.GetString("Centrale_0_pdc_assorbimento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_un_sistema_diretto_() As String
            Get
                Return ResourceManager.GetString("Centrale_0_un_sistema_diretto_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_0_un_sistema_diretto_0() As String
            Get
                Return ResourceManager.GetString("Centrale_0_un_sistema_diretto_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property centrale_aria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("centrale_aria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Centrale_frigorifera_0_i_mille() As String
            Get
                Return ResourceManager.GetString("Centrale_frigorifera_0_i_mille", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_frigorifera_0_il_volu() As String
            Get
                Return ResourceManager.GetString("Centrale_frigorifera_0_il_volu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_frigorifera_0_la_perc() As String
            Get
                Return ResourceManager.GetString("Centrale_frigorifera_0_la_perc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_frigorifera_0_la_supe() As String
            Get
                Return ResourceManager.GetString("Centrale_frigorifera_0_la_supe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_raffrescamento_0_Il_g() As String
            Get
                Return ResourceManager.GetString("Centrale_raffrescamento_0_Il_g", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_raffrescamento_0_Il_g0() As String
            Get
                Return ResourceManager.GetString("Centrale_raffrescamento_0_Il_g0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_raffrescamento_0_Il_g1() As String
            Get
                Return ResourceManager.GetString("Centrale_raffrescamento_0_Il_g1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_SI_Non_Associato() As String
            Get
                Return ResourceManager.GetString("Centrale_SI_Non_Associato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_generatore_() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_generatore_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_generatore_0() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_generatore_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_generatore_1() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_generatore_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_generatore_2() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_generatore_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_generatore_3() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_generatore_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_i_millesimi() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_i_millesimi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_il_metodo_d() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_il_metodo_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_il_volume_d() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_il_volume_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_la_centrale() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_la_centrale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_la_centrale0() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_la_centrale0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_la_percentu() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_la_percentu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centrale_termica_0_la_superfic() As String
            Get
                Return ResourceManager.GetString("Centrale_termica_0_la_superfic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property centraleibrida_sistemidiscordi() As String
            Get
                Return ResourceManager.GetString("centraleibrida_sistemidiscordi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Centralizzato() As String
            Get
                Return ResourceManager.GetString("Centralizzato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cerca_FAQ() As String
            Get
                Return ResourceManager.GetString("Cerca_FAQ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cerca_nelle_FAQ() As String
            Get
                Return ResourceManager.GetString("Cerca_nelle_FAQ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Certificato() As String
            Get
                Return ResourceManager.GetString("Certificato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Certificazione_edificio() As String
            Get
                Return ResourceManager.GetString("Certificazione_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Certificazione_energetica_seco() As String
            Get
                Return ResourceManager.GetString("Certificazione_energetica_seco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chiaro() As String
            Get
                Return ResourceManager.GetString("chiaro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chiese() As String
            Get
                Return ResourceManager.GetString("Chiese", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chiude_il_progetto_corrente() As String
            Get
                Return ResourceManager.GetString("Chiude_il_progetto_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chiude_questa_finestra() As String
            Get
                Return ResourceManager.GetString("Chiude_questa_finestra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chiudi() As String
            Get
                Return ResourceManager.GetString("Chiudi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chiusura_aria_comburente_all_a() As String
            Get
                Return ResourceManager.GetString("chiusura_aria_comburente_all_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chiusure_osc() As String
            Get
                Return ResourceManager.GetString("chiusure_osc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property chiusure_oscuranti_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chiusure_oscuranti_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Chiusure_verticali_opache_coib() As String
            Get
                Return ResourceManager.GetString("Chiusure_verticali_opache_coib", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chiusure_verticali_opache_coib0() As String
            Get
                Return ResourceManager.GetString("Chiusure_verticali_opache_coib0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ci_scusiamo_per_il_disagio_e_t() As String
            Get
                Return ResourceManager.GetString("Ci_scusiamo_per_il_disagio_e_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ci_sono_degli_errori_nello_sce() As String
            Get
                Return ResourceManager.GetString("Ci_sono_degli_errori_nello_sce", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ciascun_flusso_di_cassa_defini() As String
            Get
                Return ResourceManager.GetString("Ciascun_flusso_di_cassa_defini", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circolare() As String
            Get
                Return ResourceManager.GetString("Circolare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circolazione_permanente_di_acq() As String
            Get
                Return ResourceManager.GetString("Circolazione_permanente_di_acq", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circuiti_di_zona() As String
            Get
                Return ResourceManager.GetString("Circuiti_di_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circuito_accumulo() As String
            Get
                Return ResourceManager.GetString("Circuito_accumulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circuito_ausiliario() As String
            Get
                Return ResourceManager.GetString("Circuito_ausiliario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circuito_ausiliario_del_genera() As String
            Get
                Return ResourceManager.GetString("Circuito_ausiliario_del_genera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circuito_generatore_accumulo() As String
            Get
                Return ResourceManager.GetString("Circuito_generatore_accumulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circuito_generatore_accumulo_n() As String
            Get
                Return ResourceManager.GetString("Circuito_generatore_accumulo_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Classe() As String
            Get
                Return ResourceManager.GetString("Classe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Classe_Classificazione_energet() As String
            Get
                Return ResourceManager.GetString("Classe_Classificazione_energet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Classe_energetica_ACS() As String
            Get
                Return ResourceManager.GetString("Classe_energetica_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Classe_energetica_globale() As String
            Get
                Return ResourceManager.GetString("Classe_energetica_globale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Classe_energetica_raggiungibil() As String
            Get
                Return ResourceManager.GetString("Classe_energetica_raggiungibil", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Classe_energetica_riscaldament() As String
            Get
                Return ResourceManager.GetString("Classe_energetica_riscaldament", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Classe_raggiunta() As String
            Get
                Return ResourceManager.GetString("Classe_raggiunta", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property classificazione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("classificazione", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Classificazione_dell_edificio_() As String
            Get
                Return ResourceManager.GetString("Classificazione_dell_edificio_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CLIC_per_modificare_PREFERITO_() As String
            Get
                Return ResourceManager.GetString("CLIC_per_modificare_PREFERITO_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CLIC_per_visualizzare_e_modifi() As String
            Get
                Return ResourceManager.GetString("CLIC_per_visualizzare_e_modifi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clic_sinistro_mostra_il_genera() As String
            Get
                Return ResourceManager.GetString("Clic_sinistro_mostra_il_genera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CLIC_SINISTRO_per_sezione() As String
            Get
                Return ResourceManager.GetString("CLIC_SINISTRO_per_sezione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_e_trascina_a_sinistra_p() As String
            Get
                Return ResourceManager.GetString("Clicca_e_trascina_a_sinistra_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_e_trascina_il_generator() As String
            Get
                Return ResourceManager.GetString("Clicca_e_trascina_il_generator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_accedere_a_Logical_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_accedere_a_Logical_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_associare_un_immagi() As String
            Get
                Return ResourceManager.GetString("Clicca_per_associare_un_immagi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_attivare_il_calcolo() As String
            Get
                Return ResourceManager.GetString("Clicca_per_attivare_il_calcolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disattivare_il_calc() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disattivare_il_calc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disattivare_il_salv() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disattivare_il_salv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_questo_el() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_questo_el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_un_locale() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_un_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_un_lucern() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_un_lucern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_un_ostaco() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_un_ostaco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_un_pavime() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_un_pavime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_un_ponte_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_un_ponte_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_un_ponte_0() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_un_ponte_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_un_soffit() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_un_soffit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_una_coper() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_una_coper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_una_fines() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_una_fines", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_una_paret() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_una_paret", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_una_paret0() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_una_paret0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_una_strut() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_una_strut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_disegnare_una_zona_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_disegnare_una_zona_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property clicca_per_impostare() As String
            Get
                Return ResourceManager.GetString("clicca_per_impostare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_includere_questo_sc() As String
            Get
                Return ResourceManager.GetString("Clicca_per_includere_questo_sc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_nascondere_l_aiuto_() As String
            Get
                Return ResourceManager.GetString("Clicca_per_nascondere_l_aiuto_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_per_visualizzare_l_aiut() As String
            Get
                Return ResourceManager.GetString("Clicca_per_visualizzare_l_aiut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_qui_per_eseguire() As String
            Get
                Return ResourceManager.GetString("Clicca_qui_per_eseguire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_su_una_parete_che_inten() As String
            Get
                Return ResourceManager.GetString("Clicca_su_una_parete_che_inten", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ClicVisualizza() As String
            Get
                Return ResourceManager.GetString("ClicVisualizza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ClicVisualizzaProssimo() As String
            Get
                Return ResourceManager.GetString("ClicVisualizzaProssimo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clim_est() As String
            Get
                Return ResourceManager.GetString("Clim_est", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clim_inv() As String
            Get
                Return ResourceManager.GetString("Clim_inv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Climatica_ambiente_con_regolat() As String
            Get
                Return ResourceManager.GetString("Climatica_ambiente_con_regolat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Climatica_zona_con_regolatore() As String
            Get
                Return ResourceManager.GetString("Climatica_zona_con_regolatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Climatizzazione_estiva() As String
            Get
                Return ResourceManager.GetString("Climatizzazione_estiva", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
