Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Aggiorna_l_elenco_delle_strutt() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_delle_strutt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiorna_le_anteprime_delle_im() As String
            Get
                Return ResourceManager.GetString("Aggiorna_le_anteprime_delle_im", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_archivi() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_archivi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_configurazioni_e() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_configurazioni_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_database_in_cors() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_database_in_cors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_degli_archivi() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_degli_archivi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_delle_strutture() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_delle_strutture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_dispersioni_1() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_dispersioni_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_dispersioni_2() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_dispersioni_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_dispersioni_20() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_dispersioni_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_dispersioni_zone() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_dispersioni_zone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_dispersioni_zone0() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_dispersioni_zone0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_informazioni_edi() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_informazioni_edi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_scaricato_e_inst() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_scaricato_e_inst", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_scaricato_e_inst0() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_scaricato_e_inst0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_titolo() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_titolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_ultimi_files_ape() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_ultimi_files_ape", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_zone_climatizzat() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_zone_climatizzat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiornamento_Zone_confinanti() As String
            Get
                Return ResourceManager.GetString("Aggiornamento_Zone_confinanti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiorno_elenco_ultimi_files() As String
            Get
                Return ResourceManager.GetString("Aggiorno_elenco_ultimi_files", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiorno_i_dati() As String
            Get
                Return ResourceManager.GetString("Aggiorno_i_dati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiorno_tutti_gli_edifici() As String
            Get
                Return ResourceManager.GetString("Aggiorno_tutti_gli_edifici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_accumulo() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_accumulo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_allegato() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_allegato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_cogeneratore() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_cogeneratore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_intervento_copiand() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_intervento_copiand", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_minieolico() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_minieolico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_pannello_fotovolta() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_pannello_fotovolta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_pannello_solare_te() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_pannello_solare_te", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_pannello_solare_te0() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_pannello_solare_te0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_terminale_di_emiss() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_terminale_di_emiss", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_UTA() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_UTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_un_vertice_ad_un_loca() As String
            Get
                Return ResourceManager.GetString("Aggiunge_un_vertice_ad_un_loca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_centrale() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_centrale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_riga() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_riga", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_struttura_all_ele() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_struttura_all_ele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_temperatura_alla_() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_temperatura_alla_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_temperatura_alla_0() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_temperatura_alla_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi() As String
            Get
                Return ResourceManager.GetString("Aggiungi", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aggiungi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi_la_struttura_alla_rel() As String
            Get
                Return ResourceManager.GetString("Aggiungi_la_struttura_alla_rel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aggiungi_map16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_map16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi_un_ascensore() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_ascensore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi_un_livello_al_disegno() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_livello_al_disegno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi_un_nontacarico() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_nontacarico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi_un_nuovo_ascensore_mo() As String
            Get
                Return ResourceManager.GetString("Aggiungi_un_nuovo_ascensore_mo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi_una_bolletta() As String
            Get
                Return ResourceManager.GetString("Aggiungi_una_bolletta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi_una_nuova_voce_all_el() As String
            Get
                Return ResourceManager.GetString("Aggiungi_una_nuova_voce_all_el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiungi_uno_strato_di_materia() As String
            Get
                Return ResourceManager.GetString("Aggiungi_uno_strato_di_materia", resourceCulture)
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

        Friend ReadOnly Property Aggiunti_una_scala_mobile() As String
            Get
                Return ResourceManager.GetString("Aggiunti_una_scala_mobile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ago() As String
            Get
                Return ResourceManager.GetString("Ago", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AGO0() As String
            Get
                Return ResourceManager.GetString("AGO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Agosto() As String
            Get
                Return ResourceManager.GetString("Agosto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ai_fini_della_certificazione_e() As String
            Get
                Return ResourceManager.GetString("Ai_fini_della_certificazione_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ai_fini_della_certificazione_e0() As String
            Get
                Return ResourceManager.GetString("Ai_fini_della_certificazione_e0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aiuto() As String
            Get
                Return ResourceManager.GetString("Aiuto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aiuto_clicca_qui_per_approfond() As String
            Get
                Return ResourceManager.GetString("Aiuto_clicca_qui_per_approfond", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Al() As String
            Get
                Return ResourceManager.GetString("Al", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Al_termine_della_vita_utile_de() As String
            Get
                Return ResourceManager.GetString("Al_termine_della_vita_utile_de", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Alcune_strutture_disperdenti_a() As String
            Get
                Return ResourceManager.GetString("Alcune_strutture_disperdenti_a", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AlertHprimoT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AlertHprimoT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Alfa_air_coefficiente_di_scamb() As String
            Get
                Return ResourceManager.GetString("Alfa_air_coefficiente_di_scamb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property All_aperto() As String
            Get
                Return ResourceManager.GetString("All_aperto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property all_Edificio_riscaldato_confin() As String
            Get
                Return ResourceManager.GetString("all_Edificio_riscaldato_confin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property All_esterno() As String
            Get
                Return ResourceManager.GetString("All_esterno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property All_interno() As String
            Get
                Return ResourceManager.GetString("All_interno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property alla_Serra_solare() As String
            Get
                Return ResourceManager.GetString("alla_Serra_solare", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property alla_Zona_non_riscaldata() As String
            Get
                Return ResourceManager.GetString("alla_Zona_non_riscaldata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Allegati_ministeriali() As String
            Get
                Return ResourceManager.GetString("Allegati_ministeriali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Allinea_le_pareti_selezionate() As String
            Get
                Return ResourceManager.GetString("Allinea_le_pareti_selezionate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Allinea_SFONDO() As String
            Get
                Return ResourceManager.GetString("Allinea_SFONDO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Almeno_un_serramento_o_una_por() As String
            Get
                Return ResourceManager.GetString("Almeno_un_serramento_o_una_por", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Almeno_una_delle_ramificazioni() As String
            Get
                Return ResourceManager.GetString("Almeno_una_delle_ramificazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Almeno_una_delle_ramificazioni0() As String
            Get
                Return ResourceManager.GetString("Almeno_una_delle_ramificazioni0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Almeno_uno_dei_parametri_deve_() As String
            Get
                Return ResourceManager.GetString("Almeno_uno_dei_parametri_deve_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Alt_m() As String
            Get
                Return ResourceManager.GetString("Alt_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Alta() As String
            Get
                Return ResourceManager.GetString("Alta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Alterna_la_visualizzazione_gra() As String
            Get
                Return ResourceManager.GetString("Alterna_la_visualizzazione_gra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza() As String
            Get
                Return ResourceManager.GetString("Altezza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_2() As String
            Get
                Return ResourceManager.GetString("Altezza_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_arco() As String
            Get
                Return ResourceManager.GetString("Altezza_arco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_della_finestra() As String
            Get
                Return ResourceManager.GetString("Altezza_della_finestra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_della_portafinestra() As String
            Get
                Return ResourceManager.GetString("Altezza_della_portafinestra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_della_struttura_in_m() As String
            Get
                Return ResourceManager.GetString("Altezza_della_struttura_in_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_dx() As String
            Get
                Return ResourceManager.GetString("Altezza_dx", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_in_cm_del_serramento() As String
            Get
                Return ResourceManager.GetString("Altezza_in_cm_del_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_in_metri_dell_elemento() As String
            Get
                Return ResourceManager.GetString("Altezza_in_metri_dell_elemento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_lorda_in_metri_del_loc() As String
            Get
                Return ResourceManager.GetString("Altezza_lorda_in_metri_del_loc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_netta_in_metri_del_loc() As String
            Get
                Return ResourceManager.GetString("Altezza_netta_in_metri_del_loc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_più_alta_per_interpola() As String
            Get
                Return ResourceManager.GetString("Altezza_più_alta_per_interpola", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_più_bassa_per_interpol() As String
            Get
                Return ResourceManager.GetString("Altezza_più_bassa_per_interpol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_ponte_m() As String
            Get
                Return ResourceManager.GetString("Altezza_ponte_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altezza_sx() As String
            Get
                Return ResourceManager.GetString("Altezza_sx", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Alto() As String
            Get
                Return ResourceManager.GetString("Alto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altri_appartamenti_o_edifici() As String
            Get
                Return ResourceManager.GetString("Altri_appartamenti_o_edifici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Altri_risultati() As String
            Get
                Return ResourceManager.GetString("Altri_risultati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property altro() As String
            Get
                Return ResourceManager.GetString("altro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambiente_con_serramenti_estern() As String
            Get
                Return ResourceManager.GetString("Ambiente_con_serramenti_estern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambiente_con_tre_pareti_estern() As String
            Get
                Return ResourceManager.GetString("Ambiente_con_tre_pareti_estern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambiente_con_una_parete_estern() As String
            Get
                Return ResourceManager.GetString("Ambiente_con_una_parete_estern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambiente_confinante() As String
            Get
                Return ResourceManager.GetString("Ambiente_confinante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambiente_esterno() As String
            Get
                Return ResourceManager.GetString("Ambiente_esterno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambiente_senza_serramenti_este() As String
            Get
                Return ResourceManager.GetString("Ambiente_senza_serramenti_este", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambienti_confinanti() As String
            Get
                Return ResourceManager.GetString("Ambienti_confinanti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambienti_confinanti_non_riscal() As String
            Get
                Return ResourceManager.GetString("Ambienti_confinanti_non_riscal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ambienti_confinanti_riscaldati() As String
            Get
                Return ResourceManager.GetString("Ambienti_confinanti_riscaldati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ammettenza_interna() As String
            Get
                Return ResourceManager.GetString("Ammettenza_interna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ammettenza_termica_esterna() As String
            Get
                Return ResourceManager.GetString("Ammettenza_termica_esterna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Anagrafiche() As String
            Get
                Return ResourceManager.GetString("Anagrafiche", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analisi_ponti_termici() As String
            Get
                Return ResourceManager.GetString("Analisi_ponti_termici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analisi_preliminare_dei_dati_i() As String
            Get
                Return ResourceManager.GetString("Analisi_preliminare_dei_dati_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analisi_preliminare_menù_gener() As String
            Get
                Return ResourceManager.GetString("Analisi_preliminare_menù_gener", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analitica() As String
            Get
                Return ResourceManager.GetString("Analitica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property analitico() As String
            Get
                Return ResourceManager.GetString("analitico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analitico_appendice_B2_Generat() As String
            Get
                Return ResourceManager.GetString("Analitico_appendice_B2_Generat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analitico_appendice_B3_Procedu() As String
            Get
                Return ResourceManager.GetString("Analitico_appendice_B3_Procedu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analitico0() As String
            Get
                Return ResourceManager.GetString("Analitico0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analizza_edificio() As String
            Get
                Return ResourceManager.GetString("Analizza_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analizza_la_verifica_negativa() As String
            Get
                Return ResourceManager.GetString("Analizza_la_verifica_negativa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Analogia_con_altro_edificio() As String
            Get
                Return ResourceManager.GetString("Analogia_con_altro_edificio", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property angolo_parete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("angolo_parete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Anno() As String
            Get
                Return ResourceManager.GetString("Anno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Anno_di_inizio() As String
            Get
                Return ResourceManager.GetString("Anno_di_inizio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Anno_in_cui_si_sostiene_la_spe() As String
            Get
                Return ResourceManager.GetString("Anno_in_cui_si_sostiene_la_spe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Anno_inizio() As String
            Get
                Return ResourceManager.GetString("Anno_inizio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Anno0() As String
            Get
                Return ResourceManager.GetString("Anno0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property anno1() As String
            Get
                Return ResourceManager.GetString("anno1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Annulla() As String
            Get
                Return ResourceManager.GetString("Annulla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Annulla_l_ultimo_comando() As String
            Get
                Return ResourceManager.GetString("Annulla_l_ultimo_comando", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Annullamento() As String
            Get
                Return ResourceManager.GetString("Annullamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Annullo_l_operazione() As String
            Get
                Return ResourceManager.GetString("Annullo_l_operazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Annuncio_immobiliare_formato_0() As String
            Get
                Return ResourceManager.GetString("Annuncio_immobiliare_formato_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ANTEPRIMA() As String
            Get
                Return ResourceManager.GetString("ANTEPRIMA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Anteprima_non_disponibile() As String
            Get
                Return ResourceManager.GetString("Anteprima_non_disponibile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ape() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ape", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property APE_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APE_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property APE_formato_0() As String
            Get
                Return ResourceManager.GetString("APE_formato_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property APE_formato_PDF() As String
            Get
                Return ResourceManager.GetString("APE_formato_PDF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ape_L_esportazione_del_file_XML_() As String
            Get
                Return ResourceManager.GetString("ape_L_esportazione_del_file_XML_", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property APE_POST_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APE_POST_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ape_pre2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ape_pre2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ape_smart_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ape_smart_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property APE_SMARTgaiatesto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APE SMARTgaiatesto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property APE_xml() As String
            Get
                Return ResourceManager.GetString("APE_xml", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ape110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ape110", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apeSmart_Definisci_i_dettagli_dell_illuminazione() As String
            Get
                Return ResourceManager.GetString("apeSmart_Definisci_i_dettagli_dell_illuminazione", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apesmart_fine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apesmart_fine", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apesmart_fine_testo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apesmart_fine_testo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apeSmart_ILLUMINAZIONE() As String
            Get
                Return ResourceManager.GetString("apeSmart_ILLUMINAZIONE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apesmart_intermezzo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apesmart_intermezzo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apesmart_intermezzo1_testo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apesmart_intermezzo1_testo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apeSmart_Lunghezza_netta_parete_m() As String
            Get
                Return ResourceManager.GetString("apeSmart_Lunghezza_netta_parete_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property APESMART_permette_l_inseriment() As String
            Get
                Return ResourceManager.GetString("APESMART_permette_l_inseriment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property APESMART_permette_l_inseriment0() As String
            Get
                Return ResourceManager.GetString("APESMART_permette_l_inseriment0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property APESMART_permette_l_inseriment1() As String
            Get
                Return ResourceManager.GetString("APESMART_permette_l_inseriment1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property apeSmart_Profondita_balcone() As String
            Get
                Return ResourceManager.GetString("apeSmart_Profondita_balcone", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property APESmartNuovo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APESmartNuovo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Appartamenti_unifamiliari() As String
            Get
                Return ResourceManager.GetString("Appartamenti_unifamiliari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Appartamento() As String
            Get
                Return ResourceManager.GetString("Appartamento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property appartamento_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("appartamento_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property appartamento_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("appartamento_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property appartamento_on1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("appartamento_on1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property appartamento1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("appartamento1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apporti_di_energia_termica_dov() As String
            Get
                Return ResourceManager.GetString("apporti_di_energia_termica_dov", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property apporti_di_energia_termica_dov0() As String
            Get
                Return ResourceManager.GetString("apporti_di_energia_termica_dov0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property apporti_di_energia_termica_dov1() As String
            Get
                Return ResourceManager.GetString("apporti_di_energia_termica_dov1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property apporti_totali_di_energia_term() As String
            Get
                Return ResourceManager.GetString("apporti_totali_di_energia_term", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apr() As String
            Get
                Return ResourceManager.GetString("Apr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property APR0() As String
            Get
                Return ResourceManager.GetString("APR0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apre_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apre_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apri_file_esistente() As String
            Get
                Return ResourceManager.GetString("Apri_file_esistente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Apri_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apri_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property apriechiudi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("apriechiudi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property APRIECHIUDI2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APRIECHIUDI2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Aprile() As String
            Get
                Return ResourceManager.GetString("Aprile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivi_delle_versioni_precede() As String
            Get
                Return ResourceManager.GetString("Archivi_delle_versioni_precede", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivia_il_modello_dell_anali() As String
            Get
                Return ResourceManager.GetString("Archivia_il_modello_dell_anali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_degli_elementi_vetrat() As String
            Get
                Return ResourceManager.GetString("Archivio_degli_elementi_vetrat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_cassonetti() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_cassonetti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_combustibili() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_combustibili", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_materiali() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_materiali", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
