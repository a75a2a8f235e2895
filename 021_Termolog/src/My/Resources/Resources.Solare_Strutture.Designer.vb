Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property solare_fotovoltaico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solare_fotovoltaico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SOLARE_TERMICO() As String
            Get
                Return ResourceManager.GetString("SOLARE_TERMICO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solare_termico_e_fotovoltaico() As String
            Get
                Return ResourceManager.GetString("Solare_termico_e_fotovoltaico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solari_Fotovoltaici() As String
            Get
                Return ResourceManager.GetString("Solari_Fotovoltaici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solari_Termici() As String
            Get
                Return ResourceManager.GetString("Solari_Termici", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sole() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sole", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sole_nuvola() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sole_nuvola", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Soletta_in_laterocemento_su_am() As String
            Get
                Return ResourceManager.GetString("Soletta_in_laterocemento_su_am", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Soletta_in_laterocemento_su_ca() As String
            Get
                Return ResourceManager.GetString("Soletta_in_laterocemento_su_ca", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Soletta_in_laterocemento_su_ve() As String
            Get
                Return ResourceManager.GetString("Soletta_in_laterocemento_su_ve", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_ambiente_con_regolazione() As String
            Get
                Return ResourceManager.GetString("Solo_ambiente_con_regolazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_climatica_compensazione_c() As String
            Get
                Return ResourceManager.GetString("Solo_climatica_compensazione_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_di_zona() As String
            Get
                Return ResourceManager.GetString("Solo_di_zona", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_per_singolo_ambiente() As String
            Get
                Return ResourceManager.GetString("Solo_per_singolo_ambiente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_riscaldamento() As String
            Get
                Return ResourceManager.GetString("Solo_riscaldamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_una_facciata_esposta() As String
            Get
                Return ResourceManager.GetString("Solo_una_facciata_esposta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_una_zona() As String
            Get
                Return ResourceManager.GetString("Solo_una_zona", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Solo_zona_con_regolatore() As String
            Get
                Return ResourceManager.GetString("Solo_zona_con_regolatore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SOMMANO() As String
            Get
                Return ResourceManager.GetString("SOMMANO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property sonda_tooltip() As String
            Get
                Return ResourceManager.GetString("sonda_tooltip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sono_costi_periodici_ad_esempi() As String
            Get
                Return ResourceManager.GetString("Sono_costi_periodici_ad_esempi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sono_presenti_degli_aggiorname() As String
            Get
                Return ResourceManager.GetString("Sono_presenti_degli_aggiorname", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sono_presenti_uno_o_più_genera() As String
            Get
                Return ResourceManager.GetString("Sono_presenti_uno_o_più_genera", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sono_presenti_uno_o_più_genera0() As String
            Get
                Return ResourceManager.GetString("Sono_presenti_uno_o_più_genera0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sopralluogo() As String
            Get
                Return ResourceManager.GetString("Sopralluogo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sorgente_fredda() As String
            Get
                Return ResourceManager.GetString("Sorgente_fredda", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property sost_Non_e_possibile_sostituire_una_struttura_dotata_() As String
            Get
                Return ResourceManager.GetString("sost_Non_e_possibile_sostituire_una_struttura_dotata_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property sost_Non_e_possibile_sostituire_una_struttura_precalcolata_() As String
            Get
                Return ResourceManager.GetString("sost_Non_e_possibile_sostituire_una_struttura_precalcolata_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sostituisci_parete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_parete_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sostituisci_pompa_est_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_pompa_est_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sostituisci_pompa_inv_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_pompa_inv_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sostituisci_trasp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_trasp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sostituisci_una_o_più_struttur() As String
            Get
                Return ResourceManager.GetString("Sostituisci_una_o_più_struttur", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sostituisci_una_struttura_con_() As String
            Get
                Return ResourceManager.GetString("Sostituisci_una_struttura_con_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sostituisci_uta_estate_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_uta_estate_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sostituisci_uta_inverno_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sostituisci_uta_inverno_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sostituizione_di_struttura() As String
            Get
                Return ResourceManager.GetString("Sostituizione_di_struttura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sostituzione_applicabile_solo_() As String
            Get
                Return ResourceManager.GetString("Sostituzione_applicabile_solo_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sottotetto() As String
            Get
                Return ResourceManager.GetString("Sottotetto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sottotetto_altro_tetto_non_iso() As String
            Get
                Return ResourceManager.GetString("Sottotetto_altro_tetto_non_iso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sottotetto_tasso_di_ventilazio() As String
            Get
                Return ResourceManager.GetString("Sottotetto_tasso_di_ventilazio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sottotetto_tetto_isolato() As String
            Get
                Return ResourceManager.GetString("Sottotetto_tetto_isolato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property sovradimensionamento_1_riferit() As String
            Get
                Return ResourceManager.GetString("sovradimensionamento_1_riferit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property specchia_selezione() As String
            Get
                Return ResourceManager.GetString("specchia_selezione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spesa_massima() As String
            Get
                Return ResourceManager.GetString("Spesa_massima", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spesa_massima_ammissibile_() As String
            Get
                Return ResourceManager.GetString("Spesa_massima_ammissibile_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spesa_riscaldamento() As String
            Get
                Return ResourceManager.GetString("Spesa_riscaldamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore() As String
            Get
                Return ResourceManager.GetString("Spessore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_ASC() As String
            Get
                Return ResourceManager.GetString("Spessore_ASC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_cappotto() As String
            Get
                Return ResourceManager.GetString("Spessore_cappotto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_del_materiale_in_mill() As String
            Get
                Return ResourceManager.GetString("Spessore_del_materiale_in_mill", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_del_materiale_In_mill0() As String
            Get
                Return ResourceManager.GetString("Spessore_del_materiale_In_mill0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_del_vetro_non_accetta() As String
            Get
                Return ResourceManager.GetString("Spessore_del_vetro_non_accetta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_DESC() As String
            Get
                Return ResourceManager.GetString("Spessore_DESC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_equiv_aggiuntivo_per_() As String
            Get
                Return ResourceManager.GetString("Spessore_equiv_aggiuntivo_per_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_equivalente_totale_de() As String
            Get
                Return ResourceManager.GetString("Spessore_equivalente_totale_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_equivalente_totale_de0() As String
            Get
                Return ResourceManager.GetString("Spessore_equivalente_totale_de0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_in_centimetri_del_cap() As String
            Get
                Return ResourceManager.GetString("Spessore_in_centimetri_del_cap", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_in_centimetri_dell_el() As String
            Get
                Return ResourceManager.GetString("Spessore_in_centimetri_dell_el", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_in_cm_della_struttura() As String
            Get
                Return ResourceManager.GetString("Spessore_in_cm_della_struttura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_intercapedine_non_acc() As String
            Get
                Return ResourceManager.GetString("Spessore_intercapedine_non_acc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_isolante_cm() As String
            Get
                Return ResourceManager.GetString("Spessore_isolante_cm", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_mm() As String
            Get
                Return ResourceManager.GetString("Spessore_mm", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_struttura() As String
            Get
                Return ResourceManager.GetString("Spessore_struttura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Spessore_trasversale_mm() As String
            Get
                Return ResourceManager.GetString("Spessore_trasversale_mm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property split() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("split", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_dopo_il_generatore_sele() As String
            Get
                Return ResourceManager.GetString("Sposta_dopo_il_generatore_sele", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_dopo_l_elemento_selezio() As String
            Get
                Return ResourceManager.GetString("Sposta_dopo_l_elemento_selezio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_gli_oggetti_selezionati() As String
            Get
                Return ResourceManager.GetString("Sposta_gli_oggetti_selezionati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_gli_oggetti_selezionati0() As String
            Get
                Return ResourceManager.GetString("Sposta_gli_oggetti_selezionati0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_in_giù_la_posizione_del() As String
            Get
                Return ResourceManager.GetString("Sposta_in_giù_la_posizione_del", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_in_su_il_sistema_impian() As String
            Get
                Return ResourceManager.GetString("Sposta_in_su_il_sistema_impian", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_in_su_la_posizione_dell() As String
            Get
                Return ResourceManager.GetString("Sposta_in_su_la_posizione_dell", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_prima_il_generatore_sel() As String
            Get
                Return ResourceManager.GetString("Sposta_prima_il_generatore_sel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_prima_l_elemento_selezi() As String
            Get
                Return ResourceManager.GetString("Sposta_prima_l_elemento_selezi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property sposta_sfondo() As String
            Get
                Return ResourceManager.GetString("sposta_sfondo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_verso_l_esterno_lo_stra() As String
            Get
                Return ResourceManager.GetString("Sposta_verso_l_esterno_lo_stra", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sposta_verso_l_interno_lo_stra() As String
            Get
                Return ResourceManager.GetString("Sposta_verso_l_interno_lo_stra", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SpostaOrigine_Sfondo() As String
            Get
                Return ResourceManager.GetString("SpostaOrigine_Sfondo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stagione_di_raffrescamento() As String
            Get
                Return ResourceManager.GetString("Stagione_di_raffrescamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stagione_di_raffrescamento_app() As String
            Get
                Return ResourceManager.GetString("Stagione_di_raffrescamento_app", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stagione_di_raffrescamento_sca() As String
            Get
                Return ResourceManager.GetString("Stagione_di_raffrescamento_sca", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stagione_di_riscaldamento() As String
            Get
                Return ResourceManager.GetString("Stagione_di_riscaldamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stagione_di_riscaldamento_appo() As String
            Get
                Return ResourceManager.GetString("Stagione_di_riscaldamento_appo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stagione_di_riscaldamento_scam() As String
            Get
                Return ResourceManager.GetString("Stagione_di_riscaldamento_scam", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property STAMPA() As String
            Get
                Return ResourceManager.GetString("STAMPA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_allegati() As String
            Get
                Return ResourceManager.GetString("Stampa_allegati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_allegati_relazione() As String
            Get
                Return ResourceManager.GetString("Stampa_allegati_relazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_APE() As String
            Get
                Return ResourceManager.GetString("Stampa_APE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_asseverazione() As String
            Get
                Return ResourceManager.GetString("Stampa_asseverazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_dati_generali_di_unità_() As String
            Get
                Return ResourceManager.GetString("Stampa_dati_generali_di_unità_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_della_relazione_tecnica() As String
            Get
                Return ResourceManager.GetString("Stampa_della_relazione_tecnica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_delle_relazioni_e_degli() As String
            Get
                Return ResourceManager.GetString("Stampa_delle_relazioni_e_degli", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_dettaglio() As String
            Get
                Return ResourceManager.GetString("Stampa_dettaglio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_dettaglio_carichi_estiv() As String
            Get
                Return ResourceManager.GetString("Stampa_dettaglio_carichi_estiv", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_dettaglio_dell_isolamento() As String
            Get
                Return ResourceManager.GetString("Stampa_dettaglio_dell_isolamento", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_dettaglio_illuminazione() As String
            Get
                Return ResourceManager.GetString("Stampa_dettaglio_illuminazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_esporta_e_calcola_il_co() As String
            Get
                Return ResourceManager.GetString("Stampa_esporta_e_calcola_il_co", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_grafico() As String
            Get
                Return ResourceManager.GetString("Stampa_grafico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_il_computo() As String
            Get
                Return ResourceManager.GetString("Stampa_il_computo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_il_disegno_corrente() As String
            Get
                Return ResourceManager.GetString("Stampa_il_disegno_corrente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_il_documento_corrente() As String
            Get
                Return ResourceManager.GetString("Stampa_il_documento_corrente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_il_documento_selezionat() As String
            Get
                Return ResourceManager.GetString("Stampa_il_documento_selezionat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_il_modello_2_per_la_val() As String
            Get
                Return ResourceManager.GetString("Stampa_il_modello_2_per_la_val", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_la_diagnosi() As String
            Get
                Return ResourceManager.GetString("Stampa_la_diagnosi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_la_diagnosi_dinamica() As String
            Get
                Return ResourceManager.GetString("Stampa_la_diagnosi_dinamica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_la_relazione() As String
            Get
                Return ResourceManager.GetString("Stampa_la_relazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_la_relazione_di_asseverazione() As String
            Get
                Return ResourceManager.GetString("Stampa_la_relazione_di_asseverazione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_la_relazione_di_progetto() As String
            Get
                Return ResourceManager.GetString("Stampa_la_relazione_di_progetto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_la_relazione_di_rilievo() As String
            Get
                Return ResourceManager.GetString("Stampa_la_relazione_di_rilievo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_la_tabella_o_il_disegno() As String
            Get
                Return ResourceManager.GetString("Stampa_la_tabella_o_il_disegno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_le_zone() As String
            Get
                Return ResourceManager.GetString("Stampa_le_zone", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_modello_2() As String
            Get
                Return ResourceManager.GetString("Stampa_modello_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_relazione_di_diagnosi() As String
            Get
                Return ResourceManager.GetString("Stampa_relazione_di_diagnosi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_risultati_principali() As String
            Get
                Return ResourceManager.GetString("Stampa_risultati_principali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_Stru_vs_terreno_della_r() As String
            Get
                Return ResourceManager.GetString("Stampa_Stru_vs_terreno_della_r", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_strutture_della_relazio() As String
            Get
                Return ResourceManager.GetString("Stampa_strutture_della_relazio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_strutture_opache_della_() As String
            Get
                Return ResourceManager.GetString("Stampa_strutture_opache_della_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_strutture_precalcolate_() As String
            Get
                Return ResourceManager.GetString("Stampa_strutture_precalcolate_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_strutture_serramento_de() As String
            Get
                Return ResourceManager.GetString("Stampa_strutture_serramento_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_una_relazione_della_str() As String
            Get
                Return ResourceManager.GetString("Stampa_una_relazione_della_str", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa_una_relazione_o_un_cert() As String
            Get
                Return ResourceManager.GetString("Stampa_una_relazione_o_un_cert", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa0() As String
            Get
                Return ResourceManager.GetString("Stampa0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampa1() As String
            Get
                Return ResourceManager.GetString("Stampa1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stampe_di_progetto_e_di_dettag() As String
            Get
                Return ResourceManager.GetString("Stampe_di_progetto_e_di_dettag", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stato_di_fatto() As String
            Get
                Return ResourceManager.GetString("Stato_di_fatto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property STATO_DI_FATTO_Condizioni_STAN() As String
            Get
                Return ResourceManager.GetString("STATO_DI_FATTO_Condizioni_STAN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property STATO_DI_FATTO_DIAGNOSI_Condiz() As String
            Get
                Return ResourceManager.GetString("STATO_DI_FATTO_DIAGNOSI_Condiz", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property STATO_DI_FATTO0() As String
            Get
                Return ResourceManager.GetString("STATO_DI_FATTO0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stellinaNo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stellinaNo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stellinaSi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stellinaSi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sto_riscontrando_difficoltà_a_() As String
            Get
                Return ResourceManager.GetString("Sto_riscontrando_difficoltà_a_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Strati() As String
            Get
                Return ResourceManager.GetString("Strati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String10() As String
            Get
                Return ResourceManager.GetString("String10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String11() As String
            Get
                Return ResourceManager.GetString("String11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String12() As String
            Get
                Return ResourceManager.GetString("String12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String13() As String
            Get
                Return ResourceManager.GetString("String13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String14() As String
            Get
                Return ResourceManager.GetString("String14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String15() As String
            Get
                Return ResourceManager.GetString("String15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String16() As String
            Get
                Return ResourceManager.GetString("String16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String17() As String
            Get
                Return ResourceManager.GetString("String17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String18() As String
            Get
                Return ResourceManager.GetString("String18", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String19() As String
            Get
                Return ResourceManager.GetString("String19", resourceCulture)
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
        
        Friend ReadOnly Property String21() As String
            Get
                Return ResourceManager.GetString("String21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String22() As String
            Get
                Return ResourceManager.GetString("String22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String23() As String
            Get
                Return ResourceManager.GetString("String23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String24() As String
            Get
                Return ResourceManager.GetString("String24", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String25() As String
            Get
                Return ResourceManager.GetString("String25", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String26() As String
            Get
                Return ResourceManager.GetString("String26", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String27() As String
            Get
                Return ResourceManager.GetString("String27", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String28() As String
            Get
                Return ResourceManager.GetString("String28", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String29() As String
            Get
                Return ResourceManager.GetString("String29", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String30() As String
            Get
                Return ResourceManager.GetString("String30", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String31() As String
            Get
                Return ResourceManager.GetString("String31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String32() As String
            Get
                Return ResourceManager.GetString("String32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String33() As String
            Get
                Return ResourceManager.GetString("String33", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String34() As String
            Get
                Return ResourceManager.GetString("String34", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String35() As String
            Get
                Return ResourceManager.GetString("String35", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String36() As String
            Get
                Return ResourceManager.GetString("String36", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String37() As String
            Get
                Return ResourceManager.GetString("String37", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String38() As String
            Get
                Return ResourceManager.GetString("String38", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String39() As String
            Get
                Return ResourceManager.GetString("String39", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String4() As String
            Get
                Return ResourceManager.GetString("String4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String40() As String
            Get
                Return ResourceManager.GetString("String40", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String41() As String
            Get
                Return ResourceManager.GetString("String41", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String42() As String
            Get
                Return ResourceManager.GetString("String42", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String8() As String
            Get
                Return ResourceManager.GetString("String8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property String9() As String
            Get
                Return ResourceManager.GetString("String9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Strumenti() As String
            Get
                Return ResourceManager.GetString("Strumenti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Strumenti_di_disegno() As String
            Get
                Return ResourceManager.GetString("Strumenti_di_disegno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Strumenti_di_modifica() As String
            Get
                Return ResourceManager.GetString("Strumenti_di_modifica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Strumenti_per_gestire_l_archiv() As String
            Get
                Return ResourceManager.GetString("Strumenti_per_gestire_l_archiv", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Strumenti_per_la_visualizzazio() As String
            Get
                Return ResourceManager.GetString("Strumenti_per_la_visualizzazio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura() As String
            Get
                Return ResourceManager.GetString("Struttura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_0_il_materiale_1_ha_() As String
            Get
                Return ResourceManager.GetString("Struttura_0_il_materiale_1_ha_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_0_il_materiale_1_non() As String
            Get
                Return ResourceManager.GetString("Struttura_0_il_materiale_1_non", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property struttura_dotata_di_stratigraf() As String
            Get
                Return ResourceManager.GetString("struttura_dotata_di_stratigraf", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_inserita_in_tabella() As String
            Get
                Return ResourceManager.GetString("Struttura_inserita_in_tabella", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_inserita_in_tabella_() As String
            Get
                Return ResourceManager.GetString("Struttura_inserita_in_tabella_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_inserita_tramite_il_() As String
            Get
                Return ResourceManager.GetString("Struttura_inserita_tramite_il_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_mista_in_c_a_muratur() As String
            Get
                Return ResourceManager.GetString("Struttura_mista_in_c_a_muratur", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_precalcolata_0_capac() As String
            Get
                Return ResourceManager.GetString("Struttura_precalcolata_0_capac", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_precalcolata_0_trasm() As String
            Get
                Return ResourceManager.GetString("Struttura_precalcolata_0_trasm", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_soggetta_ad_interven() As String
            Get
                Return ResourceManager.GetString("Struttura_soggetta_ad_interven", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_verso_terreno() As String
            Get
                Return ResourceManager.GetString("Struttura_verso_terreno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_verso_terreno_0_il_p() As String
            Get
                Return ResourceManager.GetString("Struttura_verso_terreno_0_il_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_verso_terreno_0_l_ar() As String
            Get
                Return ResourceManager.GetString("Struttura_verso_terreno_0_l_ar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_verso_terreno_0_la_p() As String
            Get
                Return ResourceManager.GetString("Struttura_verso_terreno_0_la_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_verso_terreno_0_la_p0() As String
            Get
                Return ResourceManager.GetString("Struttura_verso_terreno_0_la_p0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_verso_terreno_0_la_p1() As String
            Get
                Return ResourceManager.GetString("Struttura_verso_terreno_0_la_p1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_verso_terreno_0_la_s() As String
            Get
                Return ResourceManager.GetString("Struttura_verso_terreno_0_la_s", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Struttura_verso_terreno_0_la_s0() As String
            Get
                Return ResourceManager.GetString("Struttura_verso_terreno_0_la_s0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Strutture() As String
            Get
                Return ResourceManager.GetString("Strutture", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
