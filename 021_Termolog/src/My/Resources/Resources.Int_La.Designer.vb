Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property Int_PONTI_TERMICI_OVER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_PONTI_TERMICI_OVER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Int_PORTE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_PORTE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Int_PORTE_OVER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_PORTE_OVER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Int_SERRAMENTO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_SERRAMENTO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Int_SERRAMENTO_OVER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_SERRAMENTO_OVER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Int_SOFFITTO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_SOFFITTO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Int_SOFFITTO_OVER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Int_SOFFITTO_OVER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Interfaccia() As String
            Get
                Return ResourceManager.GetString("Interfaccia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INTERNO() As String
            Get
                Return ResourceManager.GetString("INTERNO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Interno_al_lordo_dei_tramezzi() As String
            Get
                Return ResourceManager.GetString("Interno_al_lordo_dei_tramezzi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Interno_al_netto_dei_tramezzi() As String
            Get
                Return ResourceManager.GetString("Interno_al_netto_dei_tramezzi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Interno0() As String
            Get
                Return ResourceManager.GetString("Interno0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interno1() As String
            Get
                Return ResourceManager.GetString("interno1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intero_edificio() As String
            Get
                Return ResourceManager.GetString("Intero_edificio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intero_edificio_br_font_color_() As String
            Get
                Return ResourceManager.GetString("Intero_edificio_br_font_color_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intero_edificio_br_font_color_0() As String
            Get
                Return ResourceManager.GetString("Intero_edificio_br_font_color_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intero_edificio_br_font_color_1() As String
            Get
                Return ResourceManager.GetString("Intero_edificio_br_font_color_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Interrata() As String
            Get
                Return ResourceManager.GetString("Interrata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Interruzione_della_circolazion() As String
            Get
                Return ResourceManager.GetString("Interruzione_della_circolazion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Interruzione_della_circolazion0() As String
            Get
                Return ResourceManager.GetString("Interruzione_della_circolazion0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Interruzione_della_circolazion1() As String
            Get
                Return ResourceManager.GetString("Interruzione_della_circolazion1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervallo_temporale_errato() As String
            Get
                Return ResourceManager.GetString("Intervallo_temporale_errato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interventi() As String
            Get
                Return ResourceManager.GetString("interventi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INTERVENTI_MAPPA_INTERATTIVA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INTERVENTI_MAPPA_INTERATTIVA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Intervento() As String
            Get
                Return ResourceManager.GetString("Intervento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_migliorativo() As String
            Get
                Return ResourceManager.GetString("Intervento_migliorativo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_migliorativo_centra() As String
            Get
                Return ResourceManager.GetString("Intervento_migliorativo_centra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_non_permesso_hai_gi() As String
            Get
                Return ResourceManager.GetString("Intervento_non_permesso_hai_gi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_non_permesso_hai_gi0() As String
            Get
                Return ResourceManager.GetString("Intervento_non_permesso_hai_gi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_non_permesso_hai_gi1() As String
            Get
                Return ResourceManager.GetString("Intervento_non_permesso_hai_gi1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_non_permesso_hai_gi2() As String
            Get
                Return ResourceManager.GetString("Intervento_non_permesso_hai_gi2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_non_permesso_non_ha() As String
            Get
                Return ResourceManager.GetString("Intervento_non_permesso_non_ha", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_non_permesso_non_so() As String
            Get
                Return ResourceManager.GetString("Intervento_non_permesso_non_so", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Intervento_sui_ponti_termici() As String
            Get
                Return ResourceManager.GetString("Intervento_sui_ponti_termici", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INTERVENTO0() As String
            Get
                Return ResourceManager.GetString("INTERVENTO0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Inverti_lo_strato_con_quello_s() As String
            Get
                Return ResourceManager.GetString("Inverti_lo_strato_con_quello_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Invio_password() As String
            Get
                Return ResourceManager.GetString("Invio_password", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property INVOLUCRO() As String
            Get
                Return ResourceManager.GetString("INVOLUCRO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Involucro_inserisci_una_strutt() As String
            Get
                Return ResourceManager.GetString("Involucro_inserisci_una_strutt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ipotesi_rateizzazione() As String
            Get
                Return ResourceManager.GetString("Ipotesi_rateizzazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Irradiazione_globale_giornalie() As String
            Get
                Return ResourceManager.GetString("Irradiazione_globale_giornalie", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Irradiazione_solare_giornalier() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_giornalier", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Irradiazione_solare_giornalier0() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_giornalier0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Irradiazione_solare_giornalier1() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_giornalier1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Irradiazione_solare_giornalier2() As String
            Get
                Return ResourceManager.GetString("Irradiazione_solare_giornalier2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Irragg() As String
            Get
                Return ResourceManager.GetString("Irragg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Iscritto_all_albo() As String
            Get
                Return ResourceManager.GetString("Iscritto_all_albo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Isolamento() As String
            Get
                Return ResourceManager.GetString("Isolamento", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Isolata() As String
            Get
                Return ResourceManager.GetString("Isolata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ita1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ita1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ko() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ko", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property kWh_m_anno() As String
            Get
                Return ResourceManager.GetString("kWh_m_anno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_accumulo_con_il_nome_inserit() As String
            Get
                Return ResourceManager.GetString("L_accumulo_con_il_nome_inserit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_accumulo_selezionato_non_può() As String
            Get
                Return ResourceManager.GetString("L_accumulo_selezionato_non_può", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_accumulo_selezionato_non_può0() As String
            Get
                Return ResourceManager.GetString("L_accumulo_selezionato_non_può0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_aggiornamento_del_software_n() As String
            Get
                Return ResourceManager.GetString("L_aggiornamento_del_software_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_altezza_media_lorda_della_zo() As String
            Get
                Return ResourceManager.GetString("L_altezza_media_lorda_della_zo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_altezza_media_netta_della_zo() As String
            Get
                Return ResourceManager.GetString("L_altezza_media_netta_della_zo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_altezza_netta_non_è_accettab() As String
            Get
                Return ResourceManager.GetString("L_altezza_netta_non_è_accettab", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_altezza_netta_non_può_essere() As String
            Get
                Return ResourceManager.GetString("L_altezza_netta_non_può_essere", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_angolo_di_ostruzione_è_nullo() As String
            Get
                Return ResourceManager.GetString("L_angolo_di_ostruzione_è_nullo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_anno_è_obbligatorio() As String
            Get
                Return ResourceManager.GetString("L_anno_è_obbligatorio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_area_totale_delle_aperture_t() As String
            Get
                Return ResourceManager.GetString("L_area_totale_delle_aperture_t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_attestato_di_prestazione_ene() As String
            Get
                Return ResourceManager.GetString("L_attestato_di_prestazione_ene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_Balcone_m() As String
            Get
                Return ResourceManager.GetString("L_Balcone_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_edificio_è_privo_di_zone_ter() As String
            Get
                Return ResourceManager.GetString("L_edificio_è_privo_di_zone_ter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_edificio_non_ha_nessuna_stru() As String
            Get
                Return ResourceManager.GetString("L_edificio_non_ha_nessuna_stru", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_efficienza_media_stagionale_() As String
            Get
                Return ResourceManager.GetString("L_efficienza_media_stagionale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_elemento_non_è_stato_selezio() As String
            Get
                Return ResourceManager.GetString("L_elemento_non_è_stato_selezio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_elemento_selezionato_non_è_p() As String
            Get
                Return ResourceManager.GetString("L_elemento_selezionato_non_è_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_eliminazione_del_materiale_è() As String
            Get
                Return ResourceManager.GetString("L_eliminazione_del_materiale_è", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_eliminazione_è_una_operazion() As String
            Get
                Return ResourceManager.GetString("L_eliminazione_è_una_operazion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_email_o_la_password_sono_err() As String
            Get
                Return ResourceManager.GetString("L_email_o_la_password_sono_err", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_emissività_della_superficie_() As String
            Get
                Return ResourceManager.GetString("L_emissività_della_superficie_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_emissività_della_superficie_0() As String
            Get
                Return ResourceManager.GetString("L_emissività_della_superficie_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_esportazione_del_file_XML_no() As String
            Get
                Return ResourceManager.GetString("L_esportazione_del_file_XML_no", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_esportazione_del_file_XML_no0() As String
            Get
                Return ResourceManager.GetString("L_esportazione_del_file_XML_no0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_esportazione_del_file_XML_no1() As String
            Get
                Return ResourceManager.GetString("L_esportazione_del_file_XML_no1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_esportazione_del_file_XML_no2() As String
            Get
                Return ResourceManager.GetString("L_esportazione_del_file_XML_no2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_esportazione_del_file_XML_no3() As String
            Get
                Return ResourceManager.GetString("L_esportazione_del_file_XML_no3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_esportazione_del_file_XML_no4() As String
            Get
                Return ResourceManager.GetString("L_esportazione_del_file_XML_no4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_esportazione_del_file_XML_no5() As String
            Get
                Return ResourceManager.GetString("L_esportazione_del_file_XML_no5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_esportazione_del_file_XML_no6() As String
            Get
                Return ResourceManager.GetString("L_esportazione_del_file_XML_no6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property l_file_XML_compatibile_con_il_() As String
            Get
                Return ResourceManager.GetString("l_file_XML_compatibile_con_il_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property l_file_XML_Piemonte_è_stato_es() As String
            Get
                Return ResourceManager.GetString("l_file_XML_Piemonte_è_stato_es", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_finestra_cm() As String
            Get
                Return ResourceManager.GetString("L_finestra_cm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property l_giorno() As String
            Get
                Return ResourceManager.GetString("l_giorno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_impianto_di_distribuzione_de() As String
            Get
                Return ResourceManager.GetString("L_impianto_di_distribuzione_de", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_impianto_di_distribuzione_si() As String
            Get
                Return ResourceManager.GetString("L_impianto_di_distribuzione_si", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_impianto_di_riscaldamento_e_() As String
            Get
                Return ResourceManager.GetString("L_impianto_di_riscaldamento_e_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_impianto_di_riscaldamento_è_() As String
            Get
                Return ResourceManager.GetString("L_impianto_di_riscaldamento_è_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_impianto_solare_termico_copr() As String
            Get
                Return ResourceManager.GetString("L_impianto_solare_termico_copr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property l_indirizzo_e_mail_deve_corris() As String
            Get
                Return ResourceManager.GetString("l_indirizzo_e_mail_deve_corris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_indirizzo_è_necessario() As String
            Get
                Return ResourceManager.GetString("L_indirizzo_è_necessario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_indirizzo_email_è_necessario() As String
            Get
                Return ResourceManager.GetString("L_indirizzo_email_è_necessario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_informazione_di_riproporzion() As String
            Get
                Return ResourceManager.GetString("L_informazione_di_riproporzion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_inserimento_di_questo_elemen() As String
            Get
                Return ResourceManager.GetString("L_inserimento_di_questo_elemen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_inserimento_di_questo_elemen0() As String
            Get
                Return ResourceManager.GetString("L_inserimento_di_questo_elemen0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_inserimento_di_questo_elemen1() As String
            Get
                Return ResourceManager.GetString("L_inserimento_di_questo_elemen1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_installazione_di_un_impianto() As String
            Get
                Return ResourceManager.GetString("L_installazione_di_un_impianto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property l_intervento_consente_() As String
            Get
                Return ResourceManager.GetString("l_intervento_consente_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_intervento_è_obbligatorio() As String
            Get
                Return ResourceManager.GetString("L_intervento_è_obbligatorio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_intervento_scelto_è_sostituz() As String
            Get
                Return ResourceManager.GetString("L_intervento_scelto_è_sostituz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_intervento_scelto_riguarda_l() As String
            Get
                Return ResourceManager.GetString("L_intervento_scelto_riguarda_l", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_oggetto_dell_attestato_deve_() As String
            Get
                Return ResourceManager.GetString("L_oggetto_dell_attestato_deve_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_operazione_di_conversione_no() As String
            Get
                Return ResourceManager.GetString("L_operazione_di_conversione_no", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_operazione_di_conversione_no0() As String
            Get
                Return ResourceManager.GetString("L_operazione_di_conversione_no0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_ordine_di_priorità_del_siste() As String
            Get
                Return ResourceManager.GetString("L_ordine_di_priorità_del_siste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_portafinestra_cm() As String
            Get
                Return ResourceManager.GetString("L_portafinestra_cm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_unità_immobiliare_() As String
            Get
                Return ResourceManager.GetString("L_unità_immobiliare_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property L_uta_con_il_nome_inserito_ris() As String
            Get
                Return ResourceManager.GetString("L_uta_con_il_nome_inserito_ris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_caldaia_è_stata_importata_R() As String
            Get
                Return ResourceManager.GetString("La_caldaia_è_stata_importata_R", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_centrale_0_è_combinata_ma_h() As String
            Get
                Return ResourceManager.GetString("La_centrale_0_è_combinata_ma_h", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_centrale_0_è_combinata_ma_h0() As String
            Get
                Return ResourceManager.GetString("La_centrale_0_è_combinata_ma_h0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_centrale_0_non_contiene_nes() As String
            Get
                Return ResourceManager.GetString("La_centrale_0_non_contiene_nes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_centrale_0_non_ha_generator() As String
            Get
                Return ResourceManager.GetString("La_centrale_0_non_ha_generator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_centrale_frigorifera_0_è_co() As String
            Get
                Return ResourceManager.GetString("La_centrale_frigorifera_0_è_co", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_centrale_frigorifera_0_non_() As String
            Get
                Return ResourceManager.GetString("La_centrale_frigorifera_0_non_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_centrale_termica_con_il_nom() As String
            Get
                Return ResourceManager.GetString("La_centrale_termica_con_il_nom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_creazione_assistita_dell_im() As String
            Get
                Return ResourceManager.GetString("La_creazione_assistita_dell_im", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_descrizione_è_obbligatoria() As String
            Get
                Return ResourceManager.GetString("La_descrizione_è_obbligatoria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_descrizione_è_obbligatoria0() As String
            Get
                Return ResourceManager.GetString("La_descrizione_è_obbligatoria0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_destinazione_d_uso_prevalen() As String
            Get
                Return ResourceManager.GetString("La_destinazione_d_uso_prevalen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_destinazione_d_uso_prevalen0() As String
            Get
                Return ResourceManager.GetString("La_destinazione_d_uso_prevalen0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_destinazione_d_uso_prevalente_dell_edificio_e_residenziale() As String
            Get
                Return ResourceManager.GetString("La_destinazione_d_uso_prevalente_dell_edificio_e_residenziale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_dispersione_0_della_zona_1_() As String
            Get
                Return ResourceManager.GetString("La_dispersione_0_della_zona_1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_dispersione_0_della_zona_1_0() As String
            Get
                Return ResourceManager.GetString("La_dispersione_0_della_zona_1_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_dispersione_0_della_zona_1_1() As String
            Get
                Return ResourceManager.GetString("La_dispersione_0_della_zona_1_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_dispersione_0_della_zona_1_2() As String
            Get
                Return ResourceManager.GetString("La_dispersione_0_della_zona_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_dispersione_0_è_associata_a() As String
            Get
                Return ResourceManager.GetString("La_dispersione_0_è_associata_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_dispersione_0_ha_un_ombregg() As String
            Get
                Return ResourceManager.GetString("La_dispersione_0_ha_un_ombregg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_dispersione_0_usa_la_strutt() As String
            Get
                Return ResourceManager.GetString("La_dispersione_0_usa_la_strutt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_duplicazione_non_è_riuscita() As String
            Get
                Return ResourceManager.GetString("La_duplicazione_non_è_riuscita", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_finestra() As String
            Get
                Return ResourceManager.GetString("La_finestra", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_finestra_0_non_è_definita_c() As String
            Get
                Return ResourceManager.GetString("La_finestra_0_non_è_definita_c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_finestra_selezionata_non_es() As String
            Get
                Return ResourceManager.GetString("La_finestra_selezionata_non_es", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_massa_è_nulla_Non_posso_cal() As String
            Get
                Return ResourceManager.GetString("La_massa_è_nulla_Non_posso_cal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_modifica_della_tipologia_de() As String
            Get
                Return ResourceManager.GetString("La_modifica_della_tipologia_de", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_motivazione_Altro_non_può_e() As String
            Get
                Return ResourceManager.GetString("La_motivazione_Altro_non_può_e", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_particella_è_necessaria() As String
            Get
                Return ResourceManager.GetString("La_particella_è_necessaria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_password_è_necessaria() As String
            Get
                Return ResourceManager.GetString("La_password_è_necessaria", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_percentuale_relativa_al_ACS() As String
            Get
                Return ResourceManager.GetString("La_percentuale_relativa_al_ACS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_percentuale_relativa_al_ris() As String
            Get
                Return ResourceManager.GetString("La_percentuale_relativa_al_ris", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_pompa_di_calore() As String
            Get
                Return ResourceManager.GetString("La_pompa_di_calore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_porta_disperde_verso_il_van() As String
            Get
                Return ResourceManager.GetString("La_porta_disperde_verso_il_van", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_portata_del_raffrescamento_() As String
            Get
                Return ResourceManager.GetString("La_portata_del_raffrescamento_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_portata_del_riscaldamento_d() As String
            Get
                Return ResourceManager.GetString("La_portata_del_riscaldamento_d", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_portata_indiretta_con_la_de() As String
            Get
                Return ResourceManager.GetString("La_portata_indiretta_con_la_de", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_assorbita_da_pompe_() As String
            Get
                Return ResourceManager.GetString("La_potenza_assorbita_da_pompe_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_degli_ausiliari_ele() As String
            Get
                Return ResourceManager.GetString("La_potenza_degli_ausiliari_ele", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_degli_ausiliari_non() As String
            Get
                Return ResourceManager.GetString("La_potenza_degli_ausiliari_non", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_dei_terminali_di_em() As String
            Get
                Return ResourceManager.GetString("La_potenza_dei_terminali_di_em", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_dei_terminali_di_em0() As String
            Get
                Return ResourceManager.GetString("La_potenza_dei_terminali_di_em0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_dei_terminali_è_nul() As String
            Get
                Return ResourceManager.GetString("La_potenza_dei_terminali_è_nul", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_del_generatore() As String
            Get
                Return ResourceManager.GetString("La_potenza_del_generatore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_della_pompa_di_calo() As String
            Get
                Return ResourceManager.GetString("La_potenza_della_pompa_di_calo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_emessa_dai_terminal() As String
            Get
                Return ResourceManager.GetString("La_potenza_emessa_dai_terminal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_intermedia_del_gene() As String
            Get
                Return ResourceManager.GetString("La_potenza_intermedia_del_gene", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_intermedia_per_ACS_() As String
            Get
                Return ResourceManager.GetString("La_potenza_intermedia_per_ACS_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_minima_del_generato() As String
            Get
                Return ResourceManager.GetString("La_potenza_minima_del_generato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_potenza_termica_di_riferime() As String
            Get
                Return ResourceManager.GetString("La_potenza_termica_di_riferime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_presenza_dell_accumulo_rich() As String
            Get
                Return ResourceManager.GetString("La_presenza_dell_accumulo_rich", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_presenza_di_un_ricircolo_ri() As String
            Get
                Return ResourceManager.GetString("La_presenza_di_un_ricircolo_ri", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_profondità_di_posa_del_pann() As String
            Get
                Return ResourceManager.GetString("La_profondità_di_posa_del_pann", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_profondità_di_posa_del_pann0() As String
            Get
                Return ResourceManager.GetString("La_profondità_di_posa_del_pann0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_profondità_di_posa_del_pann1() As String
            Get
                Return ResourceManager.GetString("La_profondità_di_posa_del_pann1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_profondità_di_posa_del_pann2() As String
            Get
                Return ResourceManager.GetString("La_profondità_di_posa_del_pann2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_profondità_di_posa_del_tubo() As String
            Get
                Return ResourceManager.GetString("La_profondità_di_posa_del_tubo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_profondità_di_posa_del_tubo2() As String
            Get
                Return ResourceManager.GetString("La_profondità_di_posa_del_tubo2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quantità_deve_essere_un_num() As String
            Get
                Return ResourceManager.GetString("La_quantità_deve_essere_un_num", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_degli_apporti_interni() As String
            Get
                Return ResourceManager.GetString("La_quota_degli_apporti_interni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_degli_apporti_interni0() As String
            Get
                Return ResourceManager.GetString("La_quota_degli_apporti_interni0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_degli_apporti_solari_() As String
            Get
                Return ResourceManager.GetString("La_quota_degli_apporti_solari_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_degli_apporti_solari_0() As String
            Get
                Return ResourceManager.GetString("La_quota_degli_apporti_solari_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_degli_apporti_solari_1() As String
            Get
                Return ResourceManager.GetString("La_quota_degli_apporti_solari_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_degli_apporti_solari_2() As String
            Get
                Return ResourceManager.GetString("La_quota_degli_apporti_solari_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_di_energia_dispersa_p() As String
            Get
                Return ResourceManager.GetString("La_quota_di_energia_dispersa_p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_di_energia_dispersa_p0() As String
            Get
                Return ResourceManager.GetString("La_quota_di_energia_dispersa_p0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_di_energia_dispersa_p1() As String
            Get
                Return ResourceManager.GetString("La_quota_di_energia_dispersa_p1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_di_energia_dispersa_p2() As String
            Get
                Return ResourceManager.GetString("La_quota_di_energia_dispersa_p2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_di_extra_flusso_termi() As String
            Get
                Return ResourceManager.GetString("La_quota_di_extra_flusso_termi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_quota_di_extra_flusso_termi0() As String
            Get
                Return ResourceManager.GetString("La_quota_di_extra_flusso_termi0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_ramificazione_attiva_della_() As String
            Get
                Return ResourceManager.GetString("La_ramificazione_attiva_della_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_Regione_Veneto_richiede_che() As String
            Get
                Return ResourceManager.GetString("La_Regione_Veneto_richiede_che", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
