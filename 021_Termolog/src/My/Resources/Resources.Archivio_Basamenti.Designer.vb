Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Archivio_dei_materiali_Puoi_vi() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_materiali_Puoi_vi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_pavimenti() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_pavimenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_ponti_termici() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_ponti_termici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_serramenti() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_serramenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_dei_soffitti() As String
            Get
                Return ResourceManager.GetString("Archivio_dei_soffitti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_della_relazione_aggio() As String
            Get
                Return ResourceManager.GetString("Archivio_della_relazione_aggio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_adduttanze() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_adduttanze", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_coperture() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_coperture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_pareti_opache() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_pareti_opache", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_porte() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_porte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Archivio_delle_strutture_preca() As String
            Get
                Return ResourceManager.GetString("Archivio_delle_strutture_preca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_ASC() As String
            Get
                Return ResourceManager.GetString("Area_ASC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_della_parete_solare_venti() As String
            Get
                Return ResourceManager.GetString("Area_della_parete_solare_venti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_della_struttura_in_m() As String
            Get
                Return ResourceManager.GetString("Area_della_struttura_in_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_delle_strutture_al_lordo_() As String
            Get
                Return ResourceManager.GetString("Area_delle_strutture_al_lordo_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_delle_strutture_al_netto_() As String
            Get
                Return ResourceManager.GetString("Area_delle_strutture_al_netto_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_DESC() As String
            Get
                Return ResourceManager.GetString("Area_DESC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_esterna_e_infiltrazioni() As String
            Get
                Return ResourceManager.GetString("Area_esterna_e_infiltrazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_in_m_dell_elemento_per_le() As String
            Get
                Return ResourceManager.GetString("Area_in_m_dell_elemento_per_le", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_m() As String
            Get
                Return ResourceManager.GetString("Area_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_serramento() As String
            Get
                Return ResourceManager.GetString("Area_serramento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AREA_SOLARE_EQUIVALENTE_ESTIVA() As String
            Get
                Return ResourceManager.GetString("AREA_SOLARE_EQUIVALENTE_ESTIVA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_solare_estiva_equivalente() As String
            Get
                Return ResourceManager.GetString("Area_solare_estiva_equivalente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Area_struttura_in_detrazione_m() As String
            Get
                Return ResourceManager.GetString("Area_struttura_in_detrazione_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aree_interne_di_circolazione_l() As String
            Get
                Return ResourceManager.GetString("Aree_interne_di_circolazione_l", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aree_interne_di_circolazione_s() As String
            Get
                Return ResourceManager.GetString("Aree_interne_di_circolazione_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property aria() As String
            Get
                Return ResourceManager.GetString("aria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property aria_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aria_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Aria_esterna() As String
            Get
                Return ResourceManager.GetString("Aria_esterna", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aria_esterna_e_infiltrazioni() As String
            Get
                Return ResourceManager.GetString("Aria_esterna_e_infiltrazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ascensore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ascensore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Asilo_nido() As String
            Get
                Return ResourceManager.GetString("Asilo_nido", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Asol_est_Asup_utile() As String
            Get
                Return ResourceManager.GetString("Asol_est_Asup_utile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Asol_est_Asup_utile_edificio_i() As String
            Get
                Return ResourceManager.GetString("Asol_est_Asup_utile_edificio_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Asol_est_Sutile() As String
            Get
                Return ResourceManager.GetString("Asol_est_Sutile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Asol_est_Sutile_Area_solare_es() As String
            Get
                Return ResourceManager.GetString("Asol_est_Sutile_Area_solare_es", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Assegna_un_valore_di_potenza() As String
            Get
                Return ResourceManager.GetString("Assegna_un_valore_di_potenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Assegnamento_nome_di_default_a() As String
            Get
                Return ResourceManager.GetString("Assegnamento_nome_di_default_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Assegno_il_valore_0_a_tutti_i_() As String
            Get
                Return ResourceManager.GetString("Assegno_il_valore_0_a_tutti_i_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Assente_Esterno() As String
            Get
                Return ResourceManager.GetString("Assente_Esterno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Associazione_ponti_termici() As String
            Get
                Return ResourceManager.GetString("Associazione_ponti_termici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Assorbimenti_elettrici_potenza() As String
            Get
                Return ResourceManager.GetString("Assorbimenti_elettrici_potenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property assorbimento_elettrico_degli_a() As String
            Get
                Return ResourceManager.GetString("assorbimento_elettrico_degli_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Assorbimento_W() As String
            Get
                Return ResourceManager.GetString("Assorbimento_W", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Atmosferico() As String
            Get
                Return ResourceManager.GetString("Atmosferico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property attendere() As String
            Get
                Return ResourceManager.GetString("attendere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attendere_aggiorno_i_materiali() As String
            Get
                Return ResourceManager.GetString("Attendere_aggiorno_i_materiali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attendere0() As String
            Get
                Return ResourceManager.GetString("Attendere0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenuazione_calcolata() As String
            Get
                Return ResourceManager.GetString("Attenuazione_calcolata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione__questo_è_un_file_di_progetto_legato_() As String
            Get
                Return ResourceManager.GetString("Attenzione__questo_è_un_file_di_progetto_legato_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_concludi_l_operazio() As String
            Get
                Return ResourceManager.GetString("Attenzione_concludi_l_operazio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_controlla_le_temper() As String
            Get
                Return ResourceManager.GetString("Attenzione_controlla_le_temper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_devi_definire_le_zo() As String
            Get
                Return ResourceManager.GetString("Attenzione_devi_definire_le_zo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_devi_definire_le_zo0() As String
            Get
                Return ResourceManager.GetString("Attenzione_devi_definire_le_zo0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_devi_digitare_la_tu() As String
            Get
                Return ResourceManager.GetString("Attenzione_devi_digitare_la_tu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_devi_selezionare_o_() As String
            Get
                Return ResourceManager.GetString("Attenzione_devi_selezionare_o_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_due_o_più_unità_imm() As String
            Get
                Return ResourceManager.GetString("Attenzione_due_o_più_unità_imm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Esiste_già_una_cond() As String
            Get
                Return ResourceManager.GetString("Attenzione_Esiste_già_una_cond", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Esiste_già_una_cond0() As String
            Get
                Return ResourceManager.GetString("Attenzione_Esiste_già_una_cond0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_esiste_già_una_zona() As String
            Get
                Return ResourceManager.GetString("Attenzione_esiste_già_una_zona", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Hai_scelto_la_proce() As String
            Get
                Return ResourceManager.GetString("Attenzione_Hai_scelto_la_proce", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_hai_selezionato_tut() As String
            Get
                Return ResourceManager.GetString("Attenzione_hai_selezionato_tut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_ho_rilevato_un_prob() As String
            Get
                Return ResourceManager.GetString("Attenzione_ho_rilevato_un_prob", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_ho_riscontrato_un_p() As String
            Get
                Return ResourceManager.GetString("Attenzione_ho_riscontrato_un_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_ho_riscontrato_un_p0() As String
            Get
                Return ResourceManager.GetString("Attenzione_ho_riscontrato_un_p0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_ho_riscontrato_un_p1() As String
            Get
                Return ResourceManager.GetString("Attenzione_ho_riscontrato_un_p1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property attenzione_Il_calcolo_completo() As String
            Get
                Return ResourceManager.GetString("attenzione_Il_calcolo_completo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Il_calore_specifico() As String
            Get
                Return ResourceManager.GetString("Attenzione_Il_calore_specifico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_cambio_di_codice() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_cambio_di_codice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_catasto_energeti() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_catasto_energeti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_comune_che_hai_s() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_comune_che_hai_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_documento() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_documento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Il_fattore_di_resis() As String
            Get
                Return ResourceManager.GetString("Attenzione_Il_fattore_di_resis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_file() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_file_che_hai_ric() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_file_che_hai_ric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_generatore_0_non() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_generatore_0_non", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_generatore_0_non0() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_generatore_0_non0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_generatore_ad_ar() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_generatore_ad_ar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_materiale_dello_() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_materiale_dello_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_metodo_di_calcol() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_metodo_di_calcol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_motore_di_calcol() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_motore_di_calcol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Il_numero_dei_giorn() As String
            Get
                Return ResourceManager.GetString("Attenzione_Il_numero_dei_giorn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Il_numero_dei_giorn0() As String
            Get
                Return ResourceManager.GetString("Attenzione_Il_numero_dei_giorn0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Il_programma_ha_ris() As String
            Get
                Return ResourceManager.GetString("Attenzione_Il_programma_ha_ris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_ricambio_d_aria_() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_ricambio_d_aria_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_ricambio_d_aria_0() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_ricambio_d_aria_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_tipo_di_edificio() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_tipo_di_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_tipo_di_permeabi() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_tipo_di_permeabi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_tipo_di_schermat() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_tipo_di_schermat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_valore_del_fabbi() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_valore_del_fabbi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Il_valore_della_cap() As String
            Get
                Return ResourceManager.GetString("Attenzione_Il_valore_della_cap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_il_valore_di_r0_all() As String
            Get
                Return ResourceManager.GetString("Attenzione_il_valore_di_r0_all", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_in_CENED_2_non_è_po() As String
            Get
                Return ResourceManager.GetString("Attenzione_in_CENED_2_non_è_po", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_l_accumulo_0_non_è_() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_accumulo_0_non_è_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_l_anno_di_costruzio() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_anno_di_costruzio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_L_orientamento_impo() As String
            Get
                Return ResourceManager.GetString("Attenzione_L_orientamento_impo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_l_umidità_percentua() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_umidità_percentua", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_l_umidità_percentua0() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_umidità_percentua0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_l_umidità_percentua1() As String
            Get
                Return ResourceManager.GetString("Attenzione_l_umidità_percentua1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_caldaia_che_hai_() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_caldaia_che_hai_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_centrale_0_serve() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_centrale_0_serve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_classificazione_() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_classificazione_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_classificazione_0() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_classificazione_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_diagnosi_energet() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_diagnosi_energet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_diagnosi_energet0() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_diagnosi_energet0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_pompa_di_calore_() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_pompa_di_calore_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_pompa_di_calore_0() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_pompa_di_calore_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_pompa_di_calore_1() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_pompa_di_calore_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_pompa_di_calore_2() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_pompa_di_calore_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_struttura() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_struttura", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_versione_corrent() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_versione_corrent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_versione_corrent0() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_versione_corrent0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_versione_corrent1() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_versione_corrent1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_la_versione_del_mot() As String
            Get
                Return ResourceManager.GetString("Attenzione_la_versione_del_mot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_le_zone_termiche_so() As String
            Get
                Return ResourceManager.GetString("Attenzione_le_zone_termiche_so", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_lo_spessore_dello_s() As String
            Get
                Return ResourceManager.GetString("Attenzione_lo_spessore_dello_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_lo_strato_n() As String
            Get
                Return ResourceManager.GetString("Attenzione_lo_strato_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Modificando_il_tipo() As String
            Get
                Return ResourceManager.GetString("Attenzione_Modificando_il_tipo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Modificando_la_tipo() As String
            Get
                Return ResourceManager.GetString("Attenzione_Modificando_la_tipo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_nel_calcolo_sono_pr() As String
            Get
                Return ResourceManager.GetString("Attenzione_nel_calcolo_sono_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_nel_progetto_tutti_() As String
            Get
                Return ResourceManager.GetString("Attenzione_nel_progetto_tutti_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_nell_edificio_non_s() As String
            Get
                Return ResourceManager.GetString("Attenzione_nell_edificio_non_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_nell_edificio_senza() As String
            Get
                Return ResourceManager.GetString("Attenzione_nell_edificio_senza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_nell_edificio_senza0() As String
            Get
                Return ResourceManager.GetString("Attenzione_nell_edificio_senza0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_nell_edificio_senza1() As String
            Get
                Return ResourceManager.GetString("Attenzione_nell_edificio_senza1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Non_è_noto_il_valor() As String
            Get
                Return ResourceManager.GetString("Attenzione_Non_è_noto_il_valor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Non_è_possibile_dup() As String
            Get
                Return ResourceManager.GetString("Attenzione_Non_è_possibile_dup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Non_è_possibile_dup0() As String
            Get
                Return ResourceManager.GetString("Attenzione_Non_è_possibile_dup0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Non_è_possibile_dup1() As String
            Get
                Return ResourceManager.GetString("Attenzione_Non_è_possibile_dup1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Non_è_possibile_dup2() As String
            Get
                Return ResourceManager.GetString("Attenzione_Non_è_possibile_dup2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Non_è_possibile_dup3() As String
            Get
                Return ResourceManager.GetString("Attenzione_Non_è_possibile_dup3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Non_è_possibile_dup4() As String
            Get
                Return ResourceManager.GetString("Attenzione_Non_è_possibile_dup4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_è_stato_selezio() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_è_stato_selezio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_esistono_tubazi() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_esistono_tubazi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_hai_selezionato() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_hai_selezionato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_ho_trovato_nell() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_ho_trovato_nell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_posso_eseguire_() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_posso_eseguire_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_sono_riuscito_a() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_sono_riuscito_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_sono_riuscito_a0() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_sono_riuscito_a0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_Non_sono_stati_inse() As String
            Get
                Return ResourceManager.GetString("Attenzione_Non_sono_stati_inse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_per_definire_corret() As String
            Get
                Return ResourceManager.GetString("Attenzione_per_definire_corret", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_per_stampare_questo() As String
            Get
                Return ResourceManager.GetString("Attenzione_per_stampare_questo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_per_utilizzare_il_m() As String
            Get
                Return ResourceManager.GetString("Attenzione_per_utilizzare_il_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ATTENZIONE_Per_utilizzare_la_p() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE_Per_utilizzare_la_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_prima_di_aprire_un_() As String
            Get
                Return ResourceManager.GetString("Attenzione_prima_di_aprire_un_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_proseguendo_perdera() As String
            Get
                Return ResourceManager.GetString("Attenzione_proseguendo_perdera", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_quando_chiudi_il_pr() As String
            Get
                Return ResourceManager.GetString("Attenzione_quando_chiudi_il_pr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_questa_portata_non_() As String
            Get
                Return ResourceManager.GetString("Attenzione_questa_portata_non_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_questo_combustibile() As String
            Get
                Return ResourceManager.GetString("Attenzione_questo_combustibile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ATTENZIONE_questo_file_non_può() As String
            Get
                Return ResourceManager.GetString("ATTENZIONE_questo_file_non_può", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_rimuovo_la_riga_n() As String
            Get
                Return ResourceManager.GetString("Attenzione_rimuovo_la_riga_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_sto_incontrando_del() As String
            Get
                Return ResourceManager.GetString("Attenzione_sto_incontrando_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_tutti_i_sistemi_imp() As String
            Get
                Return ResourceManager.GetString("Attenzione_tutti_i_sistemi_imp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_tutti_i_sistemi_imp0() As String
            Get
                Return ResourceManager.GetString("Attenzione_tutti_i_sistemi_imp0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_verifica_i_dati_del() As String
            Get
                Return ResourceManager.GetString("Attenzione_verifica_i_dati_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione0() As String
            Get
                Return ResourceManager.GetString("Attenzione0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property attenzione1() As String
            Get
                Return ResourceManager.GetString("attenzione1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attestato_APE_xml_xml() As String
            Get
                Return ResourceManager.GetString("Attestato_APE_xml_xml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attestato_di_certificazione_di() As String
            Get
                Return ResourceManager.GetString("Attestato_di_certificazione_di", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attiva_disattiva_lo_snap_ortogonale_per_il_disegno_delle_linee() As String
            Get
                Return ResourceManager.GetString("Attiva_disattiva_lo_snap_ortogonale_per_il_disegno_delle_linee", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ATTIVA_il_salvataggio_automati() As String
            Get
                Return ResourceManager.GetString("ATTIVA_il_salvataggio_automati", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attiva_o_disattiva_il_calcolo_() As String
            Get
                Return ResourceManager.GetString("Attiva_o_disattiva_il_calcolo_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ATTIVO() As String
            Get
                Return ResourceManager.GetString("ATTIVO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Auditorium() As String
            Get
                Return ResourceManager.GetString("Auditorium", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aule_scolastiche() As String
            Get
                Return ResourceManager.GetString("Aule_scolastiche", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Autoclave_il_valore_della_port() As String
            Get
                Return ResourceManager.GetString("Autoclave_il_valore_della_port", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AVANTI_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AVANTI_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AVANTI_2_ENG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AVANTI_2_ENG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Avvia_Classificazione_di_Travilog() As String
            Get
                Return ResourceManager.GetString("Avvia_Classificazione_di_Travilog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Avvia_il_calcolo_del_progetto_() As String
            Get
                Return ResourceManager.GetString("Avvia_il_calcolo_del_progetto_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Avvia_il_calcolo_del_progetto_0() As String
            Get
                Return ResourceManager.GetString("Avvia_il_calcolo_del_progetto_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Avvia_il_calcolo_per_le_detrazioni() As String
            Get
                Return ResourceManager.GetString("Avvia_il_calcolo_per_le_detrazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Avvia_il_calcolo_per_le_verifiche() As String
            Get
                Return ResourceManager.GetString("Avvia_il_calcolo_per_le_verifiche", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Avvia_il_programma_per_la_gest() As String
            Get
                Return ResourceManager.GetString("Avvia_il_programma_per_la_gest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Avvia_la_creazione_guidata_di_() As String
            Get
                Return ResourceManager.GetString("Avvia_la_creazione_guidata_di_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Avvia_wizard_interventi() As String
            Get
                Return ResourceManager.GetString("Avvia_wizard_interventi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Bagni() As String
            Get
                Return ResourceManager.GetString("Bagni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Balcone() As String
            Get
                Return ResourceManager.GetString("Balcone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Balcone_parete_0() As String
            Get
                Return ResourceManager.GetString("Balcone_parete_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property balconeAPESmart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("balconeAPESmart", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bar_ristorante() As String
            Get
                Return ResourceManager.GetString("Bar_ristorante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property barra_emissioni() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("barra emissioni", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Basamenti_su_pilotis_coibentat() As String
            Get
                Return ResourceManager.GetString("Basamenti_su_pilotis_coibentat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Basamenti_su_terreno_coibentat() As String
            Get
                Return ResourceManager.GetString("Basamenti_su_terreno_coibentat", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
