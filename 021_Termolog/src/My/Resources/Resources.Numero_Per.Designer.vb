Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Numero_di_piani_dell_edificio() As String
            Get
                Return ResourceManager.GetString("Numero_di_piani_dell_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_di_portafinestre_presen() As String
            Get
                Return ResourceManager.GetString("Numero_di_portafinestre_presen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property numero_giorni_di_raffrescament() As String
            Get
                Return ResourceManager.GetString("numero_giorni_di_raffrescament", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property numero_giorni_di_riscaldamento() As String
            Get
                Return ResourceManager.GetString("numero_giorni_di_riscaldamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_medio_di_corse_giornali() As String
            Get
                Return ResourceManager.GetString("Numero_medio_di_corse_giornali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_totale_di_elementi_per_() As String
            Get
                Return ResourceManager.GetString("Numero_totale_di_elementi_per_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Numero_totale_di_elementi_per_0() As String
            Get
                Return ResourceManager.GetString("Numero_totale_di_elementi_per_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NUOVA() As String
            Get
                Return ResourceManager.GetString("NUOVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_certificazione() As String
            Get
                Return ResourceManager.GetString("Nuova_certificazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_certificazione_APE_Smart() As String
            Get
                Return ResourceManager.GetString("Nuova_certificazione_APE_Smart", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuova_pre() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_pre", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuova_pre_dis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_pre_dis", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuova_pre_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_pre_over", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Nuova_Serra_Solare() As String
            Get
                Return ResourceManager.GetString("Nuova_Serra_Solare", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuova_strat() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_strat", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuova_strat_dis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_strat_dis", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuova_strat_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_strat_over", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Nuova_struttura() As String
            Get
                Return ResourceManager.GetString("Nuova_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_voce() As String
            Get
                Return ResourceManager.GetString("Nuova_voce", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuova_Zona_Non_Riscaldata() As String
            Get
                Return ResourceManager.GetString("Nuova_Zona_Non_Riscaldata", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuove_bollette() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuove_bollette", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuove_bollette_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuove_bollette_over", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Nuovo() As String
            Get
                Return ResourceManager.GetString("Nuovo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_Edificio_Riscaldato_Conf() As String
            Get
                Return ResourceManager.GetString("Nuovo_Edificio_Riscaldato_Conf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_elemento() As String
            Get
                Return ResourceManager.GetString("Nuovo_elemento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_file() As String
            Get
                Return ResourceManager.GetString("Nuovo_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_generatore() As String
            Get
                Return ResourceManager.GetString("Nuovo_generatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_locale() As String
            Get
                Return ResourceManager.GetString("Nuovo_locale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_materiale() As String
            Get
                Return ResourceManager.GetString("Nuovo_materiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_nome_certificato_APE() As String
            Get
                Return ResourceManager.GetString("Nuovo_nome_certificato_APE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_nome_progetto_ex_L10() As String
            Get
                Return ResourceManager.GetString("Nuovo_nome_progetto_ex_L10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_scenario() As String
            Get
                Return ResourceManager.GetString("Nuovo_scenario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Nuovo_serramento() As String
            Get
                Return ResourceManager.GetString("Nuovo_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NUOVO0() As String
            Get
                Return ResourceManager.GetString("NUOVO0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuovocircutio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovocircutio", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Olio_combustibile() As String
            Get
                Return ResourceManager.GetString("Olio_combustibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Olio_Combustibile0() As String
            Get
                Return ResourceManager.GetString("Olio_Combustibile0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property oltre_90() As String
            Get
                Return ResourceManager.GetString("oltre_90", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ombreggiamenti() As String
            Get
                Return ResourceManager.GetString("Ombreggiamenti", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ombreggiamenti1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ombreggiamenti1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Operazione_non_consentita() As String
            Get
                Return ResourceManager.GetString("Operazione_non_consentita", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzione_non_disponibile_in_que() As String
            Get
                Return ResourceManager.GetString("Opzione_non_disponibile_in_que", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni() As String
            Get
                Return ResourceManager.GetString("Opzioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_del_programma() As String
            Get
                Return ResourceManager.GetString("Opzioni_del_programma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_dell_impianto() As String
            Get
                Return ResourceManager.GetString("Opzioni_dell_impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Opzioni_di_calcolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_di_calcolo_carico_esti() As String
            Get
                Return ResourceManager.GetString("Opzioni_di_calcolo_carico_esti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_di_calcolo_del_fabbiso() As String
            Get
                Return ResourceManager.GetString("Opzioni_di_calcolo_del_fabbiso", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_di_calcolo_per_i_caric() As String
            Get
                Return ResourceManager.GetString("Opzioni_di_calcolo_per_i_caric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_di_stampa() As String
            Get
                Return ResourceManager.GetString("Opzioni_di_stampa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_di_visualizzazione() As String
            Get
                Return ResourceManager.GetString("Opzioni_di_visualizzazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Opzioni_impianto() As String
            Get
                Return ResourceManager.GetString("Opzioni_impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Or_Orientamento_cardinale() As String
            Get
                Return ResourceManager.GetString("Or_Orientamento_cardinale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ora() As String
            Get
                Return ResourceManager.GetString("Ora", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ora_del_giorno() As String
            Get
                Return ResourceManager.GetString("Ora_del_giorno", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property orario() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orario", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property orario_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orario_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ordina_alfabeticamente_per_nom() As String
            Get
                Return ResourceManager.GetString("Ordina_alfabeticamente_per_nom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ordina_materiali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ordina_materiali", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ordina_per_trasmittanza_decres() As String
            Get
                Return ResourceManager.GetString("Ordina_per_trasmittanza_decres", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ordina_strutture_per_nome() As String
            Get
                Return ResourceManager.GetString("Ordina_strutture_per_nome", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ordina_strutture_per_U() As String
            Get
                Return ResourceManager.GetString("Ordina_strutture_per_U", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ore_di_accensione_giornaliere() As String
            Get
                Return ResourceManager.GetString("Ore_di_accensione_giornaliere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Orientamento_cardinale() As String
            Get
                Return ResourceManager.GetString("Orientamento_cardinale", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property orizzontale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orizzontale", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property orizzontale_finestra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orizzontale_finestra", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ostacoli() As String
            Get
                Return ResourceManager.GetString("Ostacoli", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ostruzione1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ostruzione1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ostruzione2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ostruzione2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ostruzioni_esterne() As String
            Get
                Return ResourceManager.GetString("Ostruzioni_esterne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ostruzioni_esterne_e_aggetti_p() As String
            Get
                Return ResourceManager.GetString("Ostruzioni_esterne_e_aggetti_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ott() As String
            Get
                Return ResourceManager.GetString("Ott", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OTT0() As String
            Get
                Return ResourceManager.GetString("OTT0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ottobre() As String
            Get
                Return ResourceManager.GetString("Ottobre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property P_banda_prop_0_5_C() As String
            Get
                Return ResourceManager.GetString("P_banda_prop_0_5_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property P_banda_prop_1_C() As String
            Get
                Return ResourceManager.GetString("P_banda_prop_1_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property P_banda_prop_2_C() As String
            Get
                Return ResourceManager.GetString("P_banda_prop_2_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PA_per_le_pareti_PV_per_i_pavi() As String
            Get
                Return ResourceManager.GetString("PA_per_le_pareti_PV_per_i_pavi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pan_del_disegno() As String
            Get
                Return ResourceManager.GetString("Pan_del_disegno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PANNELLI() As String
            Get
                Return ResourceManager.GetString("PANNELLI", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pannelli_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannelli_", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pannelli_annegati_nelle_strutt() As String
            Get
                Return ResourceManager.GetString("Pannelli_annegati_nelle_strutt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannelli_Eolico() As String
            Get
                Return ResourceManager.GetString("Pannelli_Eolico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannelli_integrati_nelle_strut() As String
            Get
                Return ResourceManager.GetString("Pannelli_integrati_nelle_strut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannelli_radianti_n_1_1() As String
            Get
                Return ResourceManager.GetString("Pannelli_radianti_n_1_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannello_fotovoltaico_0_area_n() As String
            Get
                Return ResourceManager.GetString("Pannello_fotovoltaico_0_area_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannello_fotovoltaico_0_il_num() As String
            Get
                Return ResourceManager.GetString("Pannello_fotovoltaico_0_il_num", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannello_fotovoltaico_0_non_ha() As String
            Get
                Return ResourceManager.GetString("Pannello_fotovoltaico_0_non_ha", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannello_fotovoltaico_0_potenz() As String
            Get
                Return ResourceManager.GetString("Pannello_fotovoltaico_0_potenz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannello_prefabbricato_in_calc() As String
            Get
                Return ResourceManager.GetString("Pannello_prefabbricato_in_calc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannello_radiante_a_pavimento_() As String
            Get
                Return ResourceManager.GetString("Pannello_radiante_a_pavimento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pannello_radiante_a_soffitto_e() As String
            Get
                Return ResourceManager.GetString("Pannello_radiante_a_soffitto_e", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pannello_solare_installa_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pannello_solare_installa_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pannello_solare_termico_0_l_ar() As String
            Get
                Return ResourceManager.GetString("Pannello_solare_termico_0_l_ar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parallelo() As String
            Get
                Return ResourceManager.GetString("Parallelo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parametri() As String
            Get
                Return ResourceManager.GetString("Parametri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parametri_dei_terminali_di_emi() As String
            Get
                Return ResourceManager.GetString("Parametri_dei_terminali_di_emi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parametri_dei_terminali_di_emi0() As String
            Get
                Return ResourceManager.GetString("Parametri_dei_terminali_di_emi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parametri_del_materiale() As String
            Get
                Return ResourceManager.GetString("Parametri_del_materiale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parametri_di_calcolo() As String
            Get
                Return ResourceManager.GetString("Parametri_di_calcolo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parametri_m() As String
            Get
                Return ResourceManager.GetString("Parametri_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parametro() As String
            Get
                Return ResourceManager.GetString("Parametro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parametro_dimensionale() As String
            Get
                Return ResourceManager.GetString("Parametro_dimensionale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property pareggia1() As String
            Get
                Return ResourceManager.GetString("pareggia1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property pareggia2() As String
            Get
                Return ResourceManager.GetString("pareggia2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property pareggia3() As String
            Get
                Return ResourceManager.GetString("pareggia3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete() As String
            Get
                Return ResourceManager.GetString("Parete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_a_cassa_vuota_con_matto() As String
            Get
                Return ResourceManager.GetString("Parete_a_cassa_vuota_con_matto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_di_peso_medio() As String
            Get
                Return ResourceManager.GetString("Parete_di_peso_medio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_di_peso_medio_pesante() As String
            Get
                Return ResourceManager.GetString("Parete_di_peso_medio_pesante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_in_calcestruzzo() As String
            Get
                Return ResourceManager.GetString("Parete_in_calcestruzzo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_in_laterizio_pannello_p() As String
            Get
                Return ResourceManager.GetString("Parete_in_laterizio_pannello_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_L() As String
            Get
                Return ResourceManager.GetString("Parete_L", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_leggera_Blocchi() As String
            Get
                Return ResourceManager.GetString("Parete_leggera_Blocchi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_pesante() As String
            Get
                Return ResourceManager.GetString("Parete_pesante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_prefabbricata_in_calces() As String
            Get
                Return ResourceManager.GetString("Parete_prefabbricata_in_calces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Parete_prefabbricata_in_calces0() As String
            Get
                Return ResourceManager.GetString("Parete_prefabbricata_in_calces0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property parete_select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_select", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property parete_unselect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parete_unselect", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Parete_vetrata_L() As String
            Get
                Return ResourceManager.GetString("Parete_vetrata_L", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property parete0() As String
            Get
                Return ResourceManager.GetString("parete0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pareteAPESmart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pareteAPESmart", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pareti() As String
            Get
                Return ResourceManager.GetString("Pareti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pareti_di_spessore_di_45_cm() As String
            Get
                Return ResourceManager.GetString("Pareti_di_spessore_di_45_cm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pareti_di_spessore_fino_a_45_c() As String
            Get
                Return ResourceManager.GetString("Pareti_di_spessore_fino_a_45_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pareti_vetrate() As String
            Get
                Return ResourceManager.GetString("Pareti_vetrate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PARTICELLA() As String
            Get
                Return ResourceManager.GetString("PARTICELLA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Particella_dell_appartamento() As String
            Get
                Return ResourceManager.GetString("Particella_dell_appartamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Particella0() As String
            Get
                Return ResourceManager.GetString("Particella0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_a_centralizzato() As String
            Get
                Return ResourceManager.GetString("Passa_a_centralizzato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_a_termoautonomo() As String
            Get
                Return ResourceManager.GetString("Passa_a_termoautonomo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_al_calcolo_del_fabbisogn() As String
            Get
                Return ResourceManager.GetString("Passa_al_calcolo_del_fabbisogn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_all_input_grafico() As String
            Get
                Return ResourceManager.GetString("Passa_all_input_grafico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_definizione_del_sis() As String
            Get
                Return ResourceManager.GetString("Passa_alla_definizione_del_sis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_definizione_dell_im() As String
            Get
                Return ResourceManager.GetString("Passa_alla_definizione_dell_im", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_definizione_dell_in() As String
            Get
                Return ResourceManager.GetString("Passa_alla_definizione_dell_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_definizione_delle_c() As String
            Get
                Return ResourceManager.GetString("Passa_alla_definizione_delle_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_definizione_delle_z() As String
            Get
                Return ResourceManager.GetString("Passa_alla_definizione_delle_z", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_modalità_di_selezio() As String
            Get
                Return ResourceManager.GetString("Passa_alla_modalità_di_selezio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_selezione_delle_str() As String
            Get
                Return ResourceManager.GetString("Passa_alla_selezione_delle_str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_stampa_dei_document() As String
            Get
                Return ResourceManager.GetString("Passa_alla_stampa_dei_document", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passa_alla_verifica_degli_indi() As String
            Get
                Return ResourceManager.GetString("Passa_alla_verifica_degli_indi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pavimenti() As String
            Get
                Return ResourceManager.GetString("Pavimenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pavimenti_su_terreno() As String
            Get
                Return ResourceManager.GetString("Pavimenti_su_terreno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pavimenti_su_terreno0() As String
            Get
                Return ResourceManager.GetString("Pavimenti_su_terreno0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pavimento() As String
            Get
                Return ResourceManager.GetString("Pavimento", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Pavimento_0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pavimento_0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PAVIMENTO_0_il_Volume_dell_ambiente() As String
            Get
                Return ResourceManager.GetString("PAVIMENTO_0_il_Volume_dell_ambiente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pavimento_0_lo_spessore_dell_i() As String
            Get
                Return ResourceManager.GetString("Pavimento_0_lo_spessore_dell_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Pavimento_0_terreno_analitico() As String
            Get
                Return ResourceManager.GetString("Pavimento_0_terreno_analitico", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Pavimento_11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pavimento_11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Pavimento_1B() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pavimento_1B", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Pavimento_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pavimento_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Pavimento_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pavimento_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Pavimento_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pavimento_4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Pavimento_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pavimento_5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pavimento_appoggiato_su_terren() As String
            Get
                Return ResourceManager.GetString("Pavimento_appoggiato_su_terren", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pavimento_select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pavimento_select", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pavimento_su_spazio_aerato_int() As String
            Get
                Return ResourceManager.GetString("Pavimento_su_spazio_aerato_int", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pavimento_unselect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pavimento_unselect", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pavimento0() As String
            Get
                Return ResourceManager.GetString("pavimento0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pavimento1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pavimento1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pellicole_solari_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pellicole_solari_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Per_12_ore_di_funzionamento_si() As String
            Get
                Return ResourceManager.GetString("Per_12_ore_di_funzionamento_si", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_16_ore_di_funzionamento_si() As String
            Get
                Return ResourceManager.GetString("Per_16_ore_di_funzionamento_si", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_accedere_al_servizio_è_nec() As String
            Get
                Return ResourceManager.GetString("Per_accedere_al_servizio_è_nec", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_calcolare_la_trasmittanza_() As String
            Get
                Return ResourceManager.GetString("Per_calcolare_la_trasmittanza_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property per_classi_12_da_12_a_24_oltre() As String
            Get
                Return ResourceManager.GetString("per_classi_12_da_12_a_24_oltre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_effettuare_la_valutazione_() As String
            Get
                Return ResourceManager.GetString("Per_effettuare_la_valutazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_effettuare_la_valutazione_0() As String
            Get
                Return ResourceManager.GetString("Per_effettuare_la_valutazione_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_effettuare_la_valutazione_1() As String
            Get
                Return ResourceManager.GetString("Per_effettuare_la_valutazione_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_effettuare_la_valutazione_2() As String
            Get
                Return ResourceManager.GetString("Per_effettuare_la_valutazione_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_eseguire_il_calcolo_del_fa() As String
            Get
                Return ResourceManager.GetString("Per_eseguire_il_calcolo_del_fa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_esportare_il_file_XML_è_ne() As String
            Get
                Return ResourceManager.GetString("Per_esportare_il_file_XML_è_ne", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_esportare_il_file_XML_per_() As String
            Get
                Return ResourceManager.GetString("Per_esportare_il_file_XML_per_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Per_esportare_il_file_XML_per_0() As String
            Get
                Return ResourceManager.GetString("Per_esportare_il_file_XML_per_0", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
