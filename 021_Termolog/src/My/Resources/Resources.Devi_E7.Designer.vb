Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Devi_prima_salvare_il_lavoro_c() As String
            Get
                Return ResourceManager.GetString("Devi_prima_salvare_il_lavoro_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_scrivere_il_luogo_di_nasc() As String
            Get
                Return ResourceManager.GetString("Devi_scrivere_il_luogo_di_nasc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_scrivere_la_data_di_nasci() As String
            Get
                Return ResourceManager.GetString("Devi_scrivere_la_data_di_nasci", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_selezionare_il_circuito_a() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_il_circuito_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_selezionare_il_file_da_ca() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_il_file_da_ca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_selezionare_il_tipo_di_st() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_il_tipo_di_st", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_selezionare_l_immagine() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_l_immagine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_selezionare_la_centrale() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_la_centrale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_selezionare_la_centrale_e() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_la_centrale_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_selezionare_una_struttura() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_una_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devi_selezionare_uno_scenario_() As String
            Get
                Return ResourceManager.GetString("Devi_selezionare_uno_scenario_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Devono_essere_presenti_entramb() As String
            Get
                Return ResourceManager.GetString("Devono_essere_presenti_entramb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va0() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va1() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va2() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va3() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va4() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va5() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va6() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Di_seguito_sono_riportati_i_va7() As String
            Get
                Return ResourceManager.GetString("Di_seguito_sono_riportati_i_va7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DIAGNOSI() As String
            Get
                Return ResourceManager.GetString("DIAGNOSI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diagnosi_energetica() As String
            Get
                Return ResourceManager.GetString("Diagnosi_energetica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diagnosi_energetica_br_font_co() As String
            Get
                Return ResourceManager.GetString("Diagnosi_energetica_br_font_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diametro() As String
            Get
                Return ResourceManager.GetString("Diametro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diametro_del_pilastro_cm() As String
            Get
                Return ResourceManager.GetString("Diametro_del_pilastro_cm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diametro_esterno() As String
            Get
                Return ResourceManager.GetString("Diametro_esterno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diametro_esterno_del_tubo_comp() As String
            Get
                Return ResourceManager.GetString("Diametro_esterno_del_tubo_comp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diametro_esterno_della_sola_tu() As String
            Get
                Return ResourceManager.GetString("Diametro_esterno_della_sola_tu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diametro_pilastro() As String
            Get
                Return ResourceManager.GetString("Diametro_pilastro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dic() As String
            Get
                Return ResourceManager.GetString("Dic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DIC0() As String
            Get
                Return ResourceManager.GetString("DIC0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dicembre() As String
            Get
                Return ResourceManager.GetString("Dicembre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property differenza_di_temperatura_tra_() As String
            Get
                Return ResourceManager.GetString("differenza_di_temperatura_tra_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Differenza_sulla_rata() As String
            Get
                Return ResourceManager.GetString("Differenza_sulla_rata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Diffusione_combinata_dell_aria() As String
            Get
                Return ResourceManager.GetString("Diffusione_combinata_dell_aria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_codice_di_sblocco_te() As String
            Get
                Return ResourceManager.GetString("Digita_il_codice_di_sblocco_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_comune_di_ubicazione() As String
            Get
                Return ResourceManager.GetString("Digita_il_comune_di_ubicazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_del_comune() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_comune", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_del_comune_e_pr() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_comune_e_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_del_locale() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_del_materiale() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_materiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_del_nuovo_local() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_nuovo_local", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_del_ponte() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_ponte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_del_terminale_d() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_del_terminale_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_della_finestra() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_della_finestra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_della_nuova_zon() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_della_nuova_zon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_nome_della_struttura() As String
            Get
                Return ResourceManager.GetString("Digita_il_nome_della_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_testo_da_cercare_e_p() As String
            Get
                Return ResourceManager.GetString("Digita_il_testo_da_cercare_e_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_il_valore_del_Bonus_fis() As String
            Get
                Return ResourceManager.GetString("Digita_il_valore_del_Bonus_fis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_l_indirizzo_dell_edific() As String
            Get
                Return ResourceManager.GetString("Digita_l_indirizzo_dell_edific", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_la_copertura() As String
            Get
                Return ResourceManager.GetString("Digita_la_copertura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_la_descrizione_dell_edi() As String
            Get
                Return ResourceManager.GetString("Digita_la_descrizione_dell_edi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_la_struttura() As String
            Get
                Return ResourceManager.GetString("Digita_la_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_le_motivazioni() As String
            Get
                Return ResourceManager.GetString("Digita_le_motivazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digita_un_testo_e_premi_INVIO_() As String
            Get
                Return ResourceManager.GetString("Digita_un_testo_e_premi_INVIO_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Digitare_il_nome_della_nuova_s() As String
            Get
                Return ResourceManager.GetString("Digitare_il_nome_della_nuova_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dimensione_caratteristica_del_() As String
            Get
                Return ResourceManager.GetString("Dimensione_caratteristica_del_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dimensioni() As String
            Get
                Return ResourceManager.GetString("Dimensioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dimensioni_aggetti_automatici_() As String
            Get
                Return ResourceManager.GetString("dimensioni_aggetti_automatici_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dimensioni1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dimensioni1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_diagramma() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_diagramma", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_fabbideale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_fabbideale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_fabbideale_check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_fabbideale_check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_fabbisogno() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_fabbisogno", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_noimpianto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_noimpianto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_noimpianto_check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_noimpianto_check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_potenzainf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_potenzainf", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_potenzainf_check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_potenzainf_check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_profili() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_profili", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_reale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_reale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_reale_check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_reale_check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_righello() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_righello", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_sonda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_sonda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_termometro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_termometro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dinamico_user() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dinamico_user", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property diretto() As String
            Get
                Return ResourceManager.GetString("diretto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Direzioni_geografiche() As String
            Get
                Return ResourceManager.GetString("Direzioni_geografiche", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disattiva_il_salvataggio_autom() As String
            Get
                Return ResourceManager.GetString("Disattiva_il_salvataggio_autom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISATTIVA_il_salvataggio_autom0() As String
            Get
                Return ResourceManager.GetString("DISATTIVA_il_salvataggio_autom0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disegna_un_aggetto_oriz() As String
            Get
                Return ResourceManager.GetString("Disegna_un_aggetto_oriz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disegna_un_aggetto_vert() As String
            Get
                Return ResourceManager.GetString("Disegna_un_aggetto_vert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disegna_un_elemento_vetrato_ve() As String
            Get
                Return ResourceManager.GetString("Disegna_un_elemento_vetrato_ve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disegna_un_ostacolo() As String
            Get
                Return ResourceManager.GetString("Disegna_un_ostacolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disegna_una_copertura_vetrata() As String
            Get
                Return ResourceManager.GetString("Disegna_una_copertura_vetrata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disperde_verso() As String
            Get
                Return ResourceManager.GetString("Disperde_verso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dispersione_termica_dell_inter() As String
            Get
                Return ResourceManager.GetString("Dispersione_termica_dell_inter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dispersioni_per_singolo_tratto() As String
            Get
                Return ResourceManager.GetString("dispersioni_per_singolo_tratto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dispersioni_per_trasmissione() As String
            Get
                Return ResourceManager.GetString("Dispersioni_per_trasmissione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dispersioni_per_trasmissione_v() As String
            Get
                Return ResourceManager.GetString("Dispersioni_per_trasmissione_v", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dispersioni_per_ventilazione_e() As String
            Get
                Return ResourceManager.GetString("Dispersioni_per_ventilazione_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISPERSIONI_SOFFITTO_E_PAVIMEN() As String
            Get
                Return ResourceManager.GetString("DISPERSIONI_SOFFITTO_E_PAVIMEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Disposizione() As String
            Get
                Return ResourceManager.GetString("Disposizione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Distanza_barrette_mm() As String
            Get
                Return ResourceManager.GetString("Distanza_barrette_mm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Distanza_di_produzione_del_mat() As String
            Get
                Return ResourceManager.GetString("Distanza_di_produzione_del_mat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Distanza_km() As String
            Get
                Return ResourceManager.GetString("Distanza_km", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Distribuzione() As String
            Get
                Return ResourceManager.GetString("Distribuzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISTRIBUZIONE_ANALITICA() As String
            Get
                Return ResourceManager.GetString("DISTRIBUZIONE_ANALITICA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISTRIBUZIONE_DETTAGLIATA_rici() As String
            Get
                Return ResourceManager.GetString("DISTRIBUZIONE_DETTAGLIATA_rici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISTRIBUZIONE_PRIMARIA() As String
            Get
                Return ResourceManager.GetString("DISTRIBUZIONE_PRIMARIA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISTRIBUZIONE_SECONDARIA() As String
            Get
                Return ResourceManager.GetString("DISTRIBUZIONE_SECONDARIA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISTRIBUZIONE_TABELLARE() As String
            Get
                Return ResourceManager.GetString("DISTRIBUZIONE_TABELLARE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISTRIBUZIONE_TERZIARIA() As String
            Get
                Return ResourceManager.GetString("DISTRIBUZIONE_TERZIARIA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Distribuzione_terziaria0() As String
            Get
                Return ResourceManager.GetString("Distribuzione_terziaria0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Distribuzione_utenza() As String
            Get
                Return ResourceManager.GetString("Distribuzione_utenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Distribuzione0() As String
            Get
                Return ResourceManager.GetString("Distribuzione0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DISTRIBUZIONE1() As String
            Get
                Return ResourceManager.GetString("DISTRIBUZIONE1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dividi_due_o_più_aree_in_un_un() As String
            Get
                Return ResourceManager.GetString("Dividi_due_o_più_aree_in_un_un", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dividi_in_due_una_parete() As String
            Get
                Return ResourceManager.GetString("Dividi_in_due_una_parete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dividi_la_parete_selezionata_n() As String
            Get
                Return ResourceManager.GetString("Dividi_la_parete_selezionata_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Divisione_carichi_elettrici_da() As String
            Get
                Return ResourceManager.GetString("Divisione_carichi_elettrici_da", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Document() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Document", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Documentazione() As String
            Get
                Return ResourceManager.GetString("Documentazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Documenti() As String
            Get
                Return ResourceManager.GetString("Documenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Documento_compatibile_con_Word() As String
            Get
                Return ResourceManager.GetString("Documento_compatibile_con_Word", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Documento_compatibile_con_Word0() As String
            Get
                Return ResourceManager.GetString("Documento_compatibile_con_Word0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Documento_compatibile_con_Word1() As String
            Get
                Return ResourceManager.GetString("Documento_compatibile_con_Word1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property doppio() As String
            Get
                Return ResourceManager.GetString("doppio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Doppio_clic_per_modificare() As String
            Get
                Return ResourceManager.GetString("Doppio_clic_per_modificare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Doppio_clic_per_modificare_opp() As String
            Get
                Return ResourceManager.GetString("Doppio_clic_per_modificare_opp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOPPIO_CLIC_per_modificare_un_() As String
            Get
                Return ResourceManager.GetString("DOPPIO_CLIC_per_modificare_un_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOPPIO_CLIC_per_modificare0() As String
            Get
                Return ResourceManager.GetString("DOPPIO_CLIC_per_modificare0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Doppio_click_per_aggiungere_un() As String
            Get
                Return ResourceManager.GetString("Doppio_click_per_aggiungere_un", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Doppio_click_per_modificare() As String
            Get
                Return ResourceManager.GetString("Doppio_click_per_modificare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dove_disperde_la_struttura_est() As String
            Get
                Return ResourceManager.GetString("Dove_disperde_la_struttura_est", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property download_immagine_in_corso() As String
            Get
                Return ResourceManager.GetString("download_immagine_in_corso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica() As String
            Get
                Return ResourceManager.GetString("Duplica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_il_file_corrente() As String
            Get
                Return ResourceManager.GetString("Duplica_il_file_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_il_generatore_selezion() As String
            Get
                Return ResourceManager.GetString("Duplica_il_generatore_selezion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_il_locale() As String
            Get
                Return ResourceManager.GetString("Duplica_il_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_il_locale_selezionato() As String
            Get
                Return ResourceManager.GetString("Duplica_il_locale_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_il_pannello_selezionat() As String
            Get
                Return ResourceManager.GetString("Duplica_il_pannello_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_il_ponte_termico_corre() As String
            Get
                Return ResourceManager.GetString("Duplica_il_ponte_termico_corre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_il_terminale_di_emissi() As String
            Get
                Return ResourceManager.GetString("Duplica_il_terminale_di_emissi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_l_accumulo_selezionato() As String
            Get
                Return ResourceManager.GetString("Duplica_l_accumulo_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_l_edificio_selezionato() As String
            Get
                Return ResourceManager.GetString("Duplica_l_edificio_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_l_elemento_selezionato() As String
            Get
                Return ResourceManager.GetString("Duplica_l_elemento_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_l_elemento_selezionato0() As String
            Get
                Return ResourceManager.GetString("Duplica_l_elemento_selezionato0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_l_intervento_seleziona() As String
            Get
                Return ResourceManager.GetString("Duplica_l_intervento_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_l_unità_immobiliare_se() As String
            Get
                Return ResourceManager.GetString("Duplica_l_unità_immobiliare_se", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_l_UTA_selezionata() As String
            Get
                Return ResourceManager.GetString("Duplica_l_UTA_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_bolletta_selezionat() As String
            Get
                Return ResourceManager.GetString("Duplica_la_bolletta_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_centrale_selezionat() As String
            Get
                Return ResourceManager.GetString("Duplica_la_centrale_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_diagnosi_selezionat() As String
            Get
                Return ResourceManager.GetString("Duplica_la_diagnosi_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_riga_corrente() As String
            Get
                Return ResourceManager.GetString("Duplica_la_riga_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_struttura() As String
            Get
                Return ResourceManager.GetString("Duplica_la_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_struttura_seleziona() As String
            Get
                Return ResourceManager.GetString("Duplica_la_struttura_seleziona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_voce_selezionata() As String
            Get
                Return ResourceManager.GetString("Duplica_la_voce_selezionata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_zona() As String
            Get
                Return ResourceManager.GetString("Duplica_la_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_zona_climatizzata_s() As String
            Get
                Return ResourceManager.GetString("Duplica_la_zona_climatizzata_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_la_zona_confinante_sel() As String
            Get
                Return ResourceManager.GetString("Duplica_la_zona_confinante_sel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_lo_scenario_selezionat() As String
            Get
                Return ResourceManager.GetString("Duplica_lo_scenario_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_una_struttura() As String
            Get
                Return ResourceManager.GetString("Duplica_una_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplica_zona() As String
            Get
                Return ResourceManager.GetString("Duplica_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DUPLICA0() As String
            Get
                Return ResourceManager.GetString("DUPLICA0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplicazione_locale() As String
            Get
                Return ResourceManager.GetString("Duplicazione_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Duplicazione_zona() As String
            Get
                Return ResourceManager.GetString("Duplicazione_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Durante_l_esportazione_del_fil() As String
            Get
                Return ResourceManager.GetString("Durante_l_esportazione_del_fil", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Durante_la_conversione_del_fil() As String
            Get
                Return ResourceManager.GetString("Durante_la_conversione_del_fil", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Durante_la_vita_utile_dell_edi() As String
            Get
                Return ResourceManager.GetString("Durante_la_vita_utile_dell_edi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Durata() As String
            Get
                Return ResourceManager.GetString("Durata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Durata_di_calcolo_del_bin() As String
            Get
                Return ResourceManager.GetString("Durata_di_calcolo_del_bin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Durata_Durata_della_stagione_d() As String
            Get
                Return ResourceManager.GetString("Durata_Durata_della_stagione_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Durata_in_anni() As String
            Get
                Return ResourceManager.GetString("Durata_in_anni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Durata_in_giorni_del_periodo_d() As String
            Get
                Return ResourceManager.GetString("Durata_in_giorni_del_periodo_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_1_1_Abitazioni_adibite_a_res() As String
            Get
                Return ResourceManager.GetString("E_1_1_Abitazioni_adibite_a_res", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_1_2_Abitazioni_adibite_a_res() As String
            Get
                Return ResourceManager.GetString("E_1_2_Abitazioni_adibite_a_res", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_1_3_Edifici_adibiti_ad_alber() As String
            Get
                Return ResourceManager.GetString("E_1_3_Edifici_adibiti_ad_alber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_2_Edifici_adibiti_ad_uffici_() As String
            Get
                Return ResourceManager.GetString("E_2_Edifici_adibiti_ad_uffici_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_3_Edifici_adibiti_a_ospedali() As String
            Get
                Return ResourceManager.GetString("E_3_Edifici_adibiti_a_ospedali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_4_1_Edifici_adibiti_ad_attiv() As String
            Get
                Return ResourceManager.GetString("E_4_1_Edifici_adibiti_ad_attiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_4_2_Edifici_adibiti_ad_attiv() As String
            Get
                Return ResourceManager.GetString("E_4_2_Edifici_adibiti_ad_attiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_4_3_Edifici_adibiti_ad_attiv() As String
            Get
                Return ResourceManager.GetString("E_4_3_Edifici_adibiti_ad_attiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_5_Edifici_adibiti_ad_attivit() As String
            Get
                Return ResourceManager.GetString("E_5_Edifici_adibiti_ad_attivit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_6_1_Edifici_adibiti_ad_attiv() As String
            Get
                Return ResourceManager.GetString("E_6_1_Edifici_adibiti_ad_attiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_6_2_Edifici_adibiti_ad_attiv() As String
            Get
                Return ResourceManager.GetString("E_6_2_Edifici_adibiti_ad_attiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_6_3_Edifici_adibiti_ad_attiv() As String
            Get
                Return ResourceManager.GetString("E_6_3_Edifici_adibiti_ad_attiv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E_7_Edifici_adibiti_ad_attivit() As String
            Get
                Return ResourceManager.GetString("E_7_Edifici_adibiti_ad_attivit", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
